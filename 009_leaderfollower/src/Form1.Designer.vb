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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lf_number = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Pick_Button = New System.Windows.Forms.Button()
        Me.Cancal_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Delete_Button = New System.Windows.Forms.Button()
        Me.Save_Button = New System.Windows.Forms.Button()
        Me.Add_Button = New System.Windows.Forms.Button()
        Me.DataGridView_line = New NewRowGrid()
        Me.ComboBox_3D = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox = New System.Windows.Forms.GroupBox()
        Me.GroupBox_3D = New System.Windows.Forms.GroupBox()
        Me.DataGridView_point = New NewRowGrid()
        Me.DataGridView_Node = New NewRowGrid()
        Me.DataGridView_Surface = New NewRowGrid()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        CType(Me.DataGridView_line, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox.SuspendLayout()
        Me.GroupBox_3D.SuspendLayout()
        CType(Me.DataGridView_point, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_Node, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_Surface, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Follower Type"
        '
        'lf_number
        '
        Me.lf_number.FormattingEnabled = True
        Me.lf_number.Location = New System.Drawing.Point(120, 16)
        Me.lf_number.Name = "lf_number"
        Me.lf_number.Size = New System.Drawing.Size(60, 21)
        Me.lf_number.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Leader-Follower No."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(200, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Defined by"
        '
        'Pick_Button
        '
        Me.Pick_Button.Location = New System.Drawing.Point(341, 15)
        Me.Pick_Button.Name = "Pick_Button"
        Me.Pick_Button.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button.TabIndex = 3
        Me.Pick_Button.Text = "&Pick..."
        Me.Pick_Button.UseVisualStyleBackColor = True
        Me.Pick_Button.Visible = False
        '
        'Cancal_Button
        '
        Me.Cancal_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancal_Button.Location = New System.Drawing.Point(10, 288)
        Me.Cancal_Button.Name = "Cancal_Button"
        Me.Cancal_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancal_Button.TabIndex = 13
        Me.Cancal_Button.Text = "&Cancel"
        Me.Cancal_Button.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(10, 257)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 12
        Me.OK_Button.Text = "&OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Delete_Button
        '
        Me.Delete_Button.Location = New System.Drawing.Point(18, 168)
        Me.Delete_Button.Name = "Delete_Button"
        Me.Delete_Button.Size = New System.Drawing.Size(60, 22)
        Me.Delete_Button.TabIndex = 10
        Me.Delete_Button.Text = "&Delete"
        Me.Delete_Button.UseVisualStyleBackColor = True
        '
        'Save_Button
        '
        Me.Save_Button.Location = New System.Drawing.Point(18, 202)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(60, 22)
        Me.Save_Button.TabIndex = 11
        Me.Save_Button.Text = "&Save"
        Me.Save_Button.UseVisualStyleBackColor = True
        '
        'Add_Button
        '
        Me.Add_Button.Location = New System.Drawing.Point(18, 134)
        Me.Add_Button.Name = "Add_Button"
        Me.Add_Button.Size = New System.Drawing.Size(60, 22)
        Me.Add_Button.TabIndex = 9
        Me.Add_Button.Text = "&Add..."
        Me.Add_Button.UseVisualStyleBackColor = True
        '
        'DataGridView_line
        '
        Me.DataGridView_line.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_line.Location = New System.Drawing.Point(4, 18)
        Me.DataGridView_line.Name = "DataGridView_line"
        Me.DataGridView_line.Size = New System.Drawing.Size(282, 170)
        Me.DataGridView_line.TabIndex = 1
        '
        'ComboBox_3D
        '
        Me.ComboBox_3D.FormattingEnabled = True
        Me.ComboBox_3D.Items.AddRange(New Object() {"Nodes", "Points"})
        Me.ComboBox_3D.Location = New System.Drawing.Point(263, 16)
        Me.ComboBox_3D.Name = "ComboBox_3D"
        Me.ComboBox_3D.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_3D.TabIndex = 2
        Me.ComboBox_3D.Text = "Points"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(200, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Angle (Degrees 0 to 90)"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(330, 46)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = "0.0"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Parallel", "Closest", "Cone"})
        Me.ComboBox1.Location = New System.Drawing.Point(120, 47)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox1.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Displacement Factor"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(120, 77)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox2.TabIndex = 6
        Me.TextBox2.Text = "1.0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(200, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Slipping Boundary No."
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"0"})
        Me.ComboBox2.Location = New System.Drawing.Point(330, 76)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox2.TabIndex = 7
        Me.ComboBox2.Text = "0"
        '
        'GroupBox
        '
        Me.GroupBox.Controls.Add(Me.GroupBox_3D)
        Me.GroupBox.Location = New System.Drawing.Point(94, 111)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(305, 220)
        Me.GroupBox.TabIndex = 8
        Me.GroupBox.TabStop = False
        '
        'GroupBox_3D
        '
        Me.GroupBox_3D.Controls.Add(Me.DataGridView_point)
        Me.GroupBox_3D.Controls.Add(Me.DataGridView_Node)
        Me.GroupBox_3D.Controls.Add(Me.DataGridView_line)
        Me.GroupBox_3D.Controls.Add(Me.DataGridView_Surface)
        Me.GroupBox_3D.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox_3D.Name = "GroupBox_3D"
        Me.GroupBox_3D.Size = New System.Drawing.Size(293, 195)
        Me.GroupBox_3D.TabIndex = 20
        Me.GroupBox_3D.TabStop = False
        Me.GroupBox_3D.Text = "Apply to Following Entities"
        '
        'DataGridView_point
        '
        Me.DataGridView_point.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_point.Location = New System.Drawing.Point(4, 18)
        Me.DataGridView_point.Name = "DataGridView_point"
        Me.DataGridView_point.Size = New System.Drawing.Size(282, 170)
        Me.DataGridView_point.TabIndex = 2
        '
        'DataGridView_Node
        '
        Me.DataGridView_Node.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Node.Location = New System.Drawing.Point(4, 18)
        Me.DataGridView_Node.Name = "DataGridView_Node"
        Me.DataGridView_Node.Size = New System.Drawing.Size(282, 170)
        Me.DataGridView_Node.TabIndex = 24
        '
        'DataGridView_Surface
        '
        Me.DataGridView_Surface.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Surface.Location = New System.Drawing.Point(4, 18)
        Me.DataGridView_Surface.Name = "DataGridView_Surface"
        Me.DataGridView_Surface.Size = New System.Drawing.Size(282, 170)
        Me.DataGridView_Surface.TabIndex = 23
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(226, 364)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(64, 17)
        Me.RadioButton2.TabIndex = 22
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Follower"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(134, 364)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(58, 17)
        Me.RadioButton1.TabIndex = 21
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Leader"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Visible = False
        '
        'Form1
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancal_Button
        Me.ClientSize = New System.Drawing.Size(411, 341)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Pick_Button)
        Me.Controls.Add(Me.ComboBox_3D)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Cancal_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Delete_Button)
        Me.Controls.Add(Me.Save_Button)
        Me.Controls.Add(Me.Add_Button)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lf_number)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Define Leader-Follower"
        CType(Me.DataGridView_line, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox_3D.ResumeLayout(False)
        CType(Me.DataGridView_point, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_Node, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_Surface, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lf_number As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Pick_Button As System.Windows.Forms.Button
    Friend WithEvents Cancal_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Delete_Button As System.Windows.Forms.Button
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Friend WithEvents Add_Button As System.Windows.Forms.Button
    Friend WithEvents DataGridView_line As NewRowGrid
    Friend WithEvents ComboBox_3D As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_3D As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridView_point As NewRowGrid
    Friend WithEvents DataGridView_Surface As NewRowGrid
    Friend WithEvents DataGridView_Node As NewRowGrid
End Class
