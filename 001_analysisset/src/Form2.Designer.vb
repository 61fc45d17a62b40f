<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ERTYPE_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EPSER_TextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VRTYPE_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.EPSVR_TextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.P_INTERPOLATION_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NODE_INTERPOLATION_TextBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FTSTYPE_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FTS_TextBox = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PVCOUP_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ORDER_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MS_SOLVER_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.VPT_MAXIT_TextBox = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.VP_MAXIT_TextBox = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.KE_MAXIT_TextBox = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.FLUID_MAXIT_TextBox = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DISP_MAXIT_TextBox = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ITSMAX_TextBox = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.MINITE_TextBox = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.INIITE_TextBox = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.SKEWNESS_CheckBox = New System.Windows.Forms.CheckBox()
        Me.PISO_CheckBox = New System.Windows.Forms.CheckBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Equation Residual Type"
        '
        'ERTYPE_ComboBox
        '
        Me.ERTYPE_ComboBox.FormattingEnabled = True
        Me.ERTYPE_ComboBox.Items.AddRange(New Object() {"MASS"})
        Me.ERTYPE_ComboBox.Location = New System.Drawing.Point(287, 15)
        Me.ERTYPE_ComboBox.Name = "ERTYPE_ComboBox"
        Me.ERTYPE_ComboBox.Size = New System.Drawing.Size(120, 20)
        Me.ERTYPE_ComboBox.TabIndex = 1
        Me.ERTYPE_ComboBox.Text = "MASS"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(260, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Equation Residual Tolerance"
        '
        'EPSER_TextBox
        '
        Me.EPSER_TextBox.Location = New System.Drawing.Point(287, 43)
        Me.EPSER_TextBox.Name = "EPSER_TextBox"
        Me.EPSER_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.EPSER_TextBox.TabIndex = 3
        Me.EPSER_TextBox.Text = "1.0E-4"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(260, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Variable Residual Type"
        '
        'VRTYPE_ComboBox
        '
        Me.VRTYPE_ComboBox.FormattingEnabled = True
        Me.VRTYPE_ComboBox.Items.AddRange(New Object() {"ALL"})
        Me.VRTYPE_ComboBox.Location = New System.Drawing.Point(287, 71)
        Me.VRTYPE_ComboBox.Name = "VRTYPE_ComboBox"
        Me.VRTYPE_ComboBox.Size = New System.Drawing.Size(120, 20)
        Me.VRTYPE_ComboBox.TabIndex = 5
        Me.VRTYPE_ComboBox.Text = "ALL"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(260, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Variable Residual Tolerance"
        '
        'EPSVR_TextBox
        '
        Me.EPSVR_TextBox.Location = New System.Drawing.Point(287, 99)
        Me.EPSVR_TextBox.Name = "EPSVR_TextBox"
        Me.EPSVR_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.EPSVR_TextBox.TabIndex = 7
        Me.EPSVR_TextBox.Text = "1.0E-3"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(260, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Pressure Interpolation"
        '
        'P_INTERPOLATION_ComboBox
        '
        Me.P_INTERPOLATION_ComboBox.FormattingEnabled = True
        Me.P_INTERPOLATION_ComboBox.Items.AddRange(New Object() {"SS"})
        Me.P_INTERPOLATION_ComboBox.Location = New System.Drawing.Point(287, 127)
        Me.P_INTERPOLATION_ComboBox.Name = "P_INTERPOLATION_ComboBox"
        Me.P_INTERPOLATION_ComboBox.Size = New System.Drawing.Size(120, 20)
        Me.P_INTERPOLATION_ComboBox.TabIndex = 9
        Me.P_INTERPOLATION_ComboBox.Text = "SS"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(260, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Nodal Variables Interpolation"
        '
        'NODE_INTERPOLATION_TextBox
        '
        Me.NODE_INTERPOLATION_TextBox.Location = New System.Drawing.Point(287, 155)
        Me.NODE_INTERPOLATION_TextBox.Name = "NODE_INTERPOLATION_TextBox"
        Me.NODE_INTERPOLATION_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.NODE_INTERPOLATION_TextBox.TabIndex = 11
        Me.NODE_INTERPOLATION_TextBox.Text = "2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(260, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "False Time Step Type"
        '
        'FTSTYPE_ComboBox
        '
        Me.FTSTYPE_ComboBox.FormattingEnabled = True
        Me.FTSTYPE_ComboBox.Items.AddRange(New Object() {"NO"})
        Me.FTSTYPE_ComboBox.Location = New System.Drawing.Point(287, 183)
        Me.FTSTYPE_ComboBox.Name = "FTSTYPE_ComboBox"
        Me.FTSTYPE_ComboBox.Size = New System.Drawing.Size(120, 20)
        Me.FTSTYPE_ComboBox.TabIndex = 13
        Me.FTSTYPE_ComboBox.Text = "NO"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 214)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(260, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "False Time Step"
        '
        'FTS_TextBox
        '
        Me.FTS_TextBox.Location = New System.Drawing.Point(287, 211)
        Me.FTS_TextBox.Name = "FTS_TextBox"
        Me.FTS_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.FTS_TextBox.TabIndex = 15
        Me.FTS_TextBox.Text = "1.0E+21"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 242)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(260, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Pressure-Velocity Coupling Method"
        '
        'PVCOUP_ComboBox
        '
        Me.PVCOUP_ComboBox.FormattingEnabled = True
        Me.PVCOUP_ComboBox.Items.AddRange(New Object() {"SIMPLE"})
        Me.PVCOUP_ComboBox.Location = New System.Drawing.Point(287, 239)
        Me.PVCOUP_ComboBox.Name = "PVCOUP_ComboBox"
        Me.PVCOUP_ComboBox.Size = New System.Drawing.Size(120, 20)
        Me.PVCOUP_ComboBox.TabIndex = 17
        Me.PVCOUP_ComboBox.Text = "SIMPLE"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 270)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(260, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Space Discretization Accuracy Order"
        '
        'ORDER_ComboBox
        '
        Me.ORDER_ComboBox.FormattingEnabled = True
        Me.ORDER_ComboBox.Items.AddRange(New Object() {"FIRST"})
        Me.ORDER_ComboBox.Location = New System.Drawing.Point(287, 267)
        Me.ORDER_ComboBox.Name = "ORDER_ComboBox"
        Me.ORDER_ComboBox.Size = New System.Drawing.Size(120, 20)
        Me.ORDER_ComboBox.TabIndex = 19
        Me.ORDER_ComboBox.Text = "FIRST"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 298)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(260, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Moving Mesh Solver"
        '
        'MS_SOLVER_ComboBox
        '
        Me.MS_SOLVER_ComboBox.FormattingEnabled = True
        Me.MS_SOLVER_ComboBox.Items.AddRange(New Object() {"DEFAULT"})
        Me.MS_SOLVER_ComboBox.Location = New System.Drawing.Point(287, 295)
        Me.MS_SOLVER_ComboBox.Name = "MS_SOLVER_ComboBox"
        Me.MS_SOLVER_ComboBox.Size = New System.Drawing.Size(120, 20)
        Me.MS_SOLVER_ComboBox.TabIndex = 21
        Me.MS_SOLVER_ComboBox.Text = "DEFAULT"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(432, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(260, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Max. Iterations (Velocity, Pressure, Temperature)"
        '
        'VPT_MAXIT_TextBox
        '
        Me.VPT_MAXIT_TextBox.Location = New System.Drawing.Point(707, 15)
        Me.VPT_MAXIT_TextBox.Name = "VPT_MAXIT_TextBox"
        Me.VPT_MAXIT_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.VPT_MAXIT_TextBox.TabIndex = 23
        Me.VPT_MAXIT_TextBox.Text = "1"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(432, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(260, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Max. Iterations (Velocity, Pressure in VPT)"
        '
        'VP_MAXIT_TextBox
        '
        Me.VP_MAXIT_TextBox.Location = New System.Drawing.Point(707, 43)
        Me.VP_MAXIT_TextBox.Name = "VP_MAXIT_TextBox"
        Me.VP_MAXIT_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.VP_MAXIT_TextBox.TabIndex = 25
        Me.VP_MAXIT_TextBox.Text = "1"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(432, 74)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(260, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Max. Iterations (Turbulence)"
        '
        'KE_MAXIT_TextBox
        '
        Me.KE_MAXIT_TextBox.Location = New System.Drawing.Point(707, 71)
        Me.KE_MAXIT_TextBox.Name = "KE_MAXIT_TextBox"
        Me.KE_MAXIT_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.KE_MAXIT_TextBox.TabIndex = 27
        Me.KE_MAXIT_TextBox.Text = "1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(432, 102)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(260, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Max. Iterations (Fluid Variables)"
        '
        'FLUID_MAXIT_TextBox
        '
        Me.FLUID_MAXIT_TextBox.Location = New System.Drawing.Point(707, 99)
        Me.FLUID_MAXIT_TextBox.Name = "FLUID_MAXIT_TextBox"
        Me.FLUID_MAXIT_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.FLUID_MAXIT_TextBox.TabIndex = 29
        Me.FLUID_MAXIT_TextBox.Text = "1"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(432, 130)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(260, 13)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Max. Iterations (Displacement)"
        '
        'DISP_MAXIT_TextBox
        '
        Me.DISP_MAXIT_TextBox.Location = New System.Drawing.Point(707, 127)
        Me.DISP_MAXIT_TextBox.Name = "DISP_MAXIT_TextBox"
        Me.DISP_MAXIT_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.DISP_MAXIT_TextBox.TabIndex = 31
        Me.DISP_MAXIT_TextBox.Text = "1"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(432, 158)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(260, 13)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "ITSMAX"
        '
        'ITSMAX_TextBox
        '
        Me.ITSMAX_TextBox.Location = New System.Drawing.Point(707, 155)
        Me.ITSMAX_TextBox.Name = "ITSMAX_TextBox"
        Me.ITSMAX_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.ITSMAX_TextBox.TabIndex = 33
        Me.ITSMAX_TextBox.Text = "1"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(432, 186)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(260, 13)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "Minimum Number of Outer Iterations"
        '
        'MINITE_TextBox
        '
        Me.MINITE_TextBox.Location = New System.Drawing.Point(707, 183)
        Me.MINITE_TextBox.Name = "MINITE_TextBox"
        Me.MINITE_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.MINITE_TextBox.TabIndex = 35
        Me.MINITE_TextBox.Text = "5"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(432, 214)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(260, 13)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "Number of Initial Iterations"
        '
        'INIITE_TextBox
        '
        Me.INIITE_TextBox.Location = New System.Drawing.Point(707, 211)
        Me.INIITE_TextBox.Name = "INIITE_TextBox"
        Me.INIITE_TextBox.Size = New System.Drawing.Size(120, 20)
        Me.INIITE_TextBox.TabIndex = 37
        Me.INIITE_TextBox.Text = "5"
        '
        'SKEWNESS_CheckBox
        '
        Me.SKEWNESS_CheckBox.AutoSize = True
        Me.SKEWNESS_CheckBox.Location = New System.Drawing.Point(432, 241)
        Me.SKEWNESS_CheckBox.Name = "SKEWNESS_CheckBox"
        Me.SKEWNESS_CheckBox.Size = New System.Drawing.Size(250, 17)
        Me.SKEWNESS_CheckBox.TabIndex = 39
        Me.SKEWNESS_CheckBox.Text = "Skewness Correction"
        Me.SKEWNESS_CheckBox.UseVisualStyleBackColor = True
        '
        'PISO_CheckBox
        '
        Me.PISO_CheckBox.AutoSize = True
        Me.PISO_CheckBox.Location = New System.Drawing.Point(432, 269)
        Me.PISO_CheckBox.Name = "PISO_CheckBox"
        Me.PISO_CheckBox.Size = New System.Drawing.Size(250, 17)
        Me.PISO_CheckBox.TabIndex = 41
        Me.PISO_CheckBox.Text = "PISO"
        Me.PISO_CheckBox.UseVisualStyleBackColor = True
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(672, 335)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(75, 23)
        Me.OK.TabIndex = 50
        Me.OK.Text = "&OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(753, 335)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 51
        Me.Cancel.Text = "&Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(840, 370)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ERTYPE_ComboBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EPSER_TextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.VRTYPE_ComboBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.EPSVR_TextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.P_INTERPOLATION_ComboBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NODE_INTERPOLATION_TextBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.FTSTYPE_ComboBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.FTS_TextBox)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PVCOUP_ComboBox)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ORDER_ComboBox)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.MS_SOLVER_ComboBox)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.VPT_MAXIT_TextBox)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.VP_MAXIT_TextBox)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.KE_MAXIT_TextBox)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.FLUID_MAXIT_TextBox)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.DISP_MAXIT_TextBox)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ITSMAX_TextBox)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.MINITE_TextBox)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.INIITE_TextBox)
        Me.Controls.Add(Me.SKEWNESS_CheckBox)
        Me.Controls.Add(Me.PISO_CheckBox)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Outer Iteration Advanced Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ERTYPE_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EPSER_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents VRTYPE_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents EPSVR_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents P_INTERPOLATION_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NODE_INTERPOLATION_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FTSTYPE_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FTS_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PVCOUP_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ORDER_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents MS_SOLVER_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents VPT_MAXIT_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents VP_MAXIT_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents KE_MAXIT_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents FLUID_MAXIT_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents DISP_MAXIT_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ITSMAX_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents MINITE_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents INIITE_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents SKEWNESS_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PISO_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
End Class
