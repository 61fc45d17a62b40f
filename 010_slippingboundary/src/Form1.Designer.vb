<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.model_type = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.sb_number = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox_2D = New System.Windows.Forms.GroupBox()
        Me.DataGridView_2d_1 = New NewRowGrid()
        Me.DataGridView_2d_2 = New NewRowGrid()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox_2D = New System.Windows.Forms.ComboBox()
        Me.Pick_Button = New System.Windows.Forms.Button()
        Me.Cancal_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Delete_Button = New System.Windows.Forms.Button()
        Me.Save_Button = New System.Windows.Forms.Button()
        Me.Add_Button = New System.Windows.Forms.Button()
        Me.GroupBox_3D = New System.Windows.Forms.GroupBox()
        Me.DataGridView_3d_2 = New NewRowGrid()
        Me.DataGridView_3d_1 = New NewRowGrid()
        Me.ComboBox_3D = New System.Windows.Forms.ComboBox()
        Me.GroupBox = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.bcell_number = New System.Windows.Forms.ComboBox()
        Me.GroupBox_2D.SuspendLayout()
        CType(Me.DataGridView_2d_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_2d_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_3D.SuspendLayout()
        CType(Me.DataGridView_3d_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_3d_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'model_type
        '
        Me.model_type.FormattingEnabled = True
        Me.model_type.Items.AddRange(New Object() {"2D in YZ", "General 3D"})
        Me.model_type.Location = New System.Drawing.Point(244, 16)
        Me.model_type.Name = "model_type"
        Me.model_type.Size = New System.Drawing.Size(76, 21)
        Me.model_type.TabIndex = 2
        Me.model_type.Text = "General 3D"
        Me.model_type.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(207, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Type"
        Me.Label2.Visible = False
        '
        'sb_number
        '
        Me.sb_number.FormattingEnabled = True
        Me.sb_number.Location = New System.Drawing.Point(124, 16)
        Me.sb_number.Name = "sb_number"
        Me.sb_number.Size = New System.Drawing.Size(60, 21)
        Me.sb_number.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Boundary Number"
        '
        'GroupBox_2D
        '
        Me.GroupBox_2D.Controls.Add(Me.DataGridView_2d_1)
        Me.GroupBox_2D.Controls.Add(Me.DataGridView_2d_2)
        Me.GroupBox_2D.Location = New System.Drawing.Point(2, 44)
        Me.GroupBox_2D.Name = "GroupBox_2D"
        Me.GroupBox_2D.Size = New System.Drawing.Size(226, 150)
        Me.GroupBox_2D.TabIndex = 3
        Me.GroupBox_2D.TabStop = False
        Me.GroupBox_2D.Text = "Apply to Following Entities"
        '
        'DataGridView_2d_1
        '
        Me.DataGridView_2d_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_2d_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_2d_1.Name = "DataGridView_2d_1"
        Me.DataGridView_2d_1.Size = New System.Drawing.Size(214, 126)
        Me.DataGridView_2d_1.TabIndex = 0
        '
        'DataGridView_2d_2
        '
        Me.DataGridView_2d_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_2d_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_2d_2.Name = "DataGridView_2d_2"
        Me.DataGridView_2d_2.Size = New System.Drawing.Size(214, 126)
        Me.DataGridView_2d_2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Apply to"
        '
        'ComboBox_2D
        '
        Me.ComboBox_2D.FormattingEnabled = True
        Me.ComboBox_2D.Items.AddRange(New Object() {"Curve", "Element"})
        Me.ComboBox_2D.Location = New System.Drawing.Point(72, 14)
        Me.ComboBox_2D.Name = "ComboBox_2D"
        Me.ComboBox_2D.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_2D.TabIndex = 16
        Me.ComboBox_2D.Text = "Curve"
        '
        'Pick_Button
        '
        Me.Pick_Button.Location = New System.Drawing.Point(156, 14)
        Me.Pick_Button.Name = "Pick_Button"
        Me.Pick_Button.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button.TabIndex = 2
        Me.Pick_Button.Text = "&Pick..."
        Me.Pick_Button.UseVisualStyleBackColor = True
        '
        'Cancal_Button
        '
        Me.Cancal_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancal_Button.Location = New System.Drawing.Point(8, 223)
        Me.Cancal_Button.Name = "Cancal_Button"
        Me.Cancal_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancal_Button.TabIndex = 8
        Me.Cancal_Button.Text = "&Cancel"
        Me.Cancal_Button.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(8, 195)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 7
        Me.OK_Button.Text = "&OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Delete_Button
        '
        Me.Delete_Button.Location = New System.Drawing.Point(14, 109)
        Me.Delete_Button.Name = "Delete_Button"
        Me.Delete_Button.Size = New System.Drawing.Size(60, 22)
        Me.Delete_Button.TabIndex = 5
        Me.Delete_Button.Text = "&Delete"
        Me.Delete_Button.UseVisualStyleBackColor = True
        '
        'Save_Button
        '
        Me.Save_Button.Location = New System.Drawing.Point(14, 143)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(60, 22)
        Me.Save_Button.TabIndex = 6
        Me.Save_Button.Text = "&Save"
        Me.Save_Button.UseVisualStyleBackColor = True
        '
        'Add_Button
        '
        Me.Add_Button.Location = New System.Drawing.Point(14, 75)
        Me.Add_Button.Name = "Add_Button"
        Me.Add_Button.Size = New System.Drawing.Size(60, 22)
        Me.Add_Button.TabIndex = 4
        Me.Add_Button.Text = "&Add..."
        Me.Add_Button.UseVisualStyleBackColor = True
        '
        'GroupBox_3D
        '
        Me.GroupBox_3D.Controls.Add(Me.DataGridView_3d_2)
        Me.GroupBox_3D.Controls.Add(Me.DataGridView_3d_1)
        Me.GroupBox_3D.Location = New System.Drawing.Point(2, 44)
        Me.GroupBox_3D.Name = "GroupBox_3D"
        Me.GroupBox_3D.Size = New System.Drawing.Size(226, 150)
        Me.GroupBox_3D.TabIndex = 20
        Me.GroupBox_3D.TabStop = False
        Me.GroupBox_3D.Text = "Apply to Following Entities"
        '
        'DataGridView_3d_2
        '
        Me.DataGridView_3d_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_3d_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_3d_2.Name = "DataGridView_3d_2"
        Me.DataGridView_3d_2.Size = New System.Drawing.Size(214, 126)
        Me.DataGridView_3d_2.TabIndex = 1
        '
        'DataGridView_3d_1
        '
        Me.DataGridView_3d_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_3d_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_3d_1.Name = "DataGridView_3d_1"
        Me.DataGridView_3d_1.Size = New System.Drawing.Size(214, 126)
        Me.DataGridView_3d_1.TabIndex = 2
        '
        'ComboBox_3D
        '
        Me.ComboBox_3D.FormattingEnabled = True
        Me.ComboBox_3D.Items.AddRange(New Object() {"Surface", "Element"})
        Me.ComboBox_3D.Location = New System.Drawing.Point(72, 14)
        Me.ComboBox_3D.Name = "ComboBox_3D"
        Me.ComboBox_3D.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_3D.TabIndex = 1
        Me.ComboBox_3D.Text = "Surface"
        '
        'GroupBox
        '
        Me.GroupBox.Controls.Add(Me.ComboBox_3D)
        Me.GroupBox.Controls.Add(Me.Pick_Button)
        Me.GroupBox.Controls.Add(Me.Label3)
        Me.GroupBox.Controls.Add(Me.ComboBox_2D)
        Me.GroupBox.Controls.Add(Me.GroupBox_3D)
        Me.GroupBox.Controls.Add(Me.GroupBox_2D)
        Me.GroupBox.Location = New System.Drawing.Point(90, 65)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(230, 196)
        Me.GroupBox.TabIndex = 9
        Me.GroupBox.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Boundary Cell Number"
        '
        'bcell_number
        '
        Me.bcell_number.FormattingEnabled = True
        Me.bcell_number.Location = New System.Drawing.Point(124, 43)
        Me.bcell_number.Name = "bcell_number"
        Me.bcell_number.Size = New System.Drawing.Size(60, 21)
        Me.bcell_number.TabIndex = 3
        Me.bcell_number.Text = "0"
        '
        'Form1
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancal_Button
        Me.ClientSize = New System.Drawing.Size(332, 270)
        Me.Controls.Add(Me.bcell_number)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox)
        Me.Controls.Add(Me.Cancal_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Delete_Button)
        Me.Controls.Add(Me.Save_Button)
        Me.Controls.Add(Me.Add_Button)
        Me.Controls.Add(Me.model_type)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.sb_number)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Define Slipping Boundary"
        Me.GroupBox_2D.ResumeLayout(False)
        CType(Me.DataGridView_2d_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_2d_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_3D.ResumeLayout(False)
        CType(Me.DataGridView_3d_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_3d_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents model_type As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents sb_number As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_2D As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView_2d_1 As NewRowGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_2D As System.Windows.Forms.ComboBox
    Friend WithEvents Pick_Button As System.Windows.Forms.Button
    Friend WithEvents Cancal_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Delete_Button As System.Windows.Forms.Button
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Friend WithEvents Add_Button As System.Windows.Forms.Button
    Friend WithEvents DataGridView_2d_2 As NewRowGrid
    Friend WithEvents GroupBox_3D As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView_3d_1 As NewRowGrid
    Friend WithEvents DataGridView_3d_2 As NewRowGrid
    Friend WithEvents ComboBox_3D As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bcell_number As System.Windows.Forms.ComboBox

End Class
