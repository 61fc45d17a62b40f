<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bolt_plane_form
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
    Me.GroupBox4 = New System.Windows.Forms.GroupBox()
    Me.TextBox6 = New System.Windows.Forms.TextBox()
    Me.Label21 = New System.Windows.Forms.Label()
    Me.GroupBox3 = New System.Windows.Forms.GroupBox()
    Me.TextBox5 = New System.Windows.Forms.TextBox()
    Me.Label20 = New System.Windows.Forms.Label()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.TextBox2 = New System.Windows.Forms.TextBox()
    Me.TextBox1 = New System.Windows.Forms.TextBox()
    Me.Label14 = New System.Windows.Forms.Label()
    Me.Label13 = New System.Windows.Forms.Label()
    Me.GroupBox5 = New System.Windows.Forms.GroupBox()
    Me.TextBox9 = New System.Windows.Forms.TextBox()
    Me.TextBox8 = New System.Windows.Forms.TextBox()
    Me.TextBox7 = New System.Windows.Forms.TextBox()
    Me.Label19 = New System.Windows.Forms.Label()
    Me.Label18 = New System.Windows.Forms.Label()
    Me.Label17 = New System.Windows.Forms.Label()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.TextBox4 = New System.Windows.Forms.TextBox()
    Me.TextBox3 = New System.Windows.Forms.TextBox()
    Me.Label16 = New System.Windows.Forms.Label()
    Me.Label15 = New System.Windows.Forms.Label()
    Me.plane_type = New System.Windows.Forms.ComboBox()
    Me.Label12 = New System.Windows.Forms.Label()
    Me.Plane_Cancal_Button = New System.Windows.Forms.Button()
    Me.Plane_OK_Button = New System.Windows.Forms.Button()
    Me.Plane_Add_Button = New System.Windows.Forms.Button()
    Me.Plane_Delete_Button = New System.Windows.Forms.Button()
    Me.Plane_Save_Button = New System.Windows.Forms.Button()
    Me.plane_number = New System.Windows.Forms.ComboBox()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.GroupBox4.SuspendLayout
    Me.GroupBox3.SuspendLayout
    Me.GroupBox1.SuspendLayout
    Me.GroupBox5.SuspendLayout
    Me.GroupBox2.SuspendLayout
    Me.SuspendLayout
    '
    'GroupBox4
    '
    Me.GroupBox4.Controls.Add(Me.TextBox6)
    Me.GroupBox4.Controls.Add(Me.Label21)
    Me.GroupBox4.Location = New System.Drawing.Point(176, 144)
    Me.GroupBox4.Name = "GroupBox4"
    Me.GroupBox4.Size = New System.Drawing.Size(140, 46)
    Me.GroupBox4.TabIndex = 9
    Me.GroupBox4.TabStop = false
    Me.GroupBox4.Text = "Two Points/Nodes"
    '
    'TextBox6
    '
    Me.TextBox6.Location = New System.Drawing.Point(84, 20)
    Me.TextBox6.Name = "TextBox6"
    Me.TextBox6.Size = New System.Drawing.Size(50, 20)
    Me.TextBox6.TabIndex = 1
    '
    'Label21
    '
    Me.Label21.AutoSize = true
    Me.Label21.Location = New System.Drawing.Point(8, 24)
    Me.Label21.Name = "Label21"
    Me.Label21.Size = New System.Drawing.Size(67, 13)
    Me.Label21.TabIndex = 0
    Me.Label21.Text = "Factor Value"
    '
    'GroupBox3
    '
    Me.GroupBox3.Controls.Add(Me.TextBox5)
    Me.GroupBox3.Controls.Add(Me.Label20)
    Me.GroupBox3.Location = New System.Drawing.Point(12, 144)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(158, 46)
    Me.GroupBox3.TabIndex = 8
    Me.GroupBox3.TabStop = false
    Me.GroupBox3.Text = "X,Y, or Z Plane"
    '
    'TextBox5
    '
    Me.TextBox5.Location = New System.Drawing.Point(102, 20)
    Me.TextBox5.Name = "TextBox5"
    Me.TextBox5.Size = New System.Drawing.Size(50, 20)
    Me.TextBox5.TabIndex = 1
    '
    'Label20
    '
    Me.Label20.AutoSize = true
    Me.Label20.Location = New System.Drawing.Point(8, 24)
    Me.Label20.Name = "Label20"
    Me.Label20.Size = New System.Drawing.Size(88, 13)
    Me.Label20.TabIndex = 0
    Me.Label20.Text = "Coordinate Value"
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.TextBox2)
    Me.GroupBox1.Controls.Add(Me.TextBox1)
    Me.GroupBox1.Controls.Add(Me.Label14)
    Me.GroupBox1.Controls.Add(Me.Label13)
    Me.GroupBox1.Location = New System.Drawing.Point(12, 70)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(158, 70)
    Me.GroupBox1.TabIndex = 6
    Me.GroupBox1.TabStop = false
    Me.GroupBox1.Text = "Two Points"
    '
    'TextBox2
    '
    Me.TextBox2.Location = New System.Drawing.Point(102, 46)
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.Size = New System.Drawing.Size(50, 20)
    Me.TextBox2.TabIndex = 2
    '
    'TextBox1
    '
    Me.TextBox1.Location = New System.Drawing.Point(102, 20)
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(50, 20)
    Me.TextBox1.TabIndex = 1
    '
    'Label14
    '
    Me.Label14.AutoSize = true
    Me.Label14.Location = New System.Drawing.Point(10, 48)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(40, 13)
    Me.Label14.TabIndex = 0
    Me.Label14.Text = "Point 2"
    '
    'Label13
    '
    Me.Label13.AutoSize = true
    Me.Label13.Location = New System.Drawing.Point(10, 26)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(40, 13)
    Me.Label13.TabIndex = 0
    Me.Label13.Text = "Point 1"
    '
    'GroupBox5
    '
    Me.GroupBox5.Controls.Add(Me.TextBox9)
    Me.GroupBox5.Controls.Add(Me.TextBox8)
    Me.GroupBox5.Controls.Add(Me.TextBox7)
    Me.GroupBox5.Controls.Add(Me.Label19)
    Me.GroupBox5.Controls.Add(Me.Label18)
    Me.GroupBox5.Controls.Add(Me.Label17)
    Me.GroupBox5.Location = New System.Drawing.Point(12, 196)
    Me.GroupBox5.Name = "GroupBox5"
    Me.GroupBox5.Size = New System.Drawing.Size(306, 46)
    Me.GroupBox5.TabIndex = 10
    Me.GroupBox5.TabStop = false
    Me.GroupBox5.Text = "Normal Vector"
    '
    'TextBox9
    '
    Me.TextBox9.Location = New System.Drawing.Point(240, 20)
    Me.TextBox9.Name = "TextBox9"
    Me.TextBox9.Size = New System.Drawing.Size(60, 20)
    Me.TextBox9.TabIndex = 3
    '
    'TextBox8
    '
    Me.TextBox8.Location = New System.Drawing.Point(136, 20)
    Me.TextBox8.Name = "TextBox8"
    Me.TextBox8.Size = New System.Drawing.Size(60, 20)
    Me.TextBox8.TabIndex = 2
    '
    'TextBox7
    '
    Me.TextBox7.Location = New System.Drawing.Point(32, 20)
    Me.TextBox7.Name = "TextBox7"
    Me.TextBox7.Size = New System.Drawing.Size(60, 20)
    Me.TextBox7.TabIndex = 1
    '
    'Label19
    '
    Me.Label19.AutoSize = true
    Me.Label19.Location = New System.Drawing.Point(220, 24)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(14, 13)
    Me.Label19.TabIndex = 0
    Me.Label19.Text = "Z"
    '
    'Label18
    '
    Me.Label18.AutoSize = true
    Me.Label18.Location = New System.Drawing.Point(114, 24)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(14, 13)
    Me.Label18.TabIndex = 0
    Me.Label18.Text = "Y"
    '
    'Label17
    '
    Me.Label17.AutoSize = true
    Me.Label17.Location = New System.Drawing.Point(12, 24)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(14, 13)
    Me.Label17.TabIndex = 0
    Me.Label17.Text = "X"
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.TextBox4)
    Me.GroupBox2.Controls.Add(Me.TextBox3)
    Me.GroupBox2.Controls.Add(Me.Label16)
    Me.GroupBox2.Controls.Add(Me.Label15)
    Me.GroupBox2.Location = New System.Drawing.Point(176, 70)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(140, 70)
    Me.GroupBox2.TabIndex = 7
    Me.GroupBox2.TabStop = false
    Me.GroupBox2.Text = "Two Nodes"
    '
    'TextBox4
    '
    Me.TextBox4.Location = New System.Drawing.Point(84, 44)
    Me.TextBox4.Name = "TextBox4"
    Me.TextBox4.Size = New System.Drawing.Size(50, 20)
    Me.TextBox4.TabIndex = 2
    '
    'TextBox3
    '
    Me.TextBox3.Location = New System.Drawing.Point(84, 20)
    Me.TextBox3.Name = "TextBox3"
    Me.TextBox3.Size = New System.Drawing.Size(50, 20)
    Me.TextBox3.TabIndex = 1
    '
    'Label16
    '
    Me.Label16.AutoSize = true
    Me.Label16.Location = New System.Drawing.Point(10, 48)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(42, 13)
    Me.Label16.TabIndex = 0
    Me.Label16.Text = "Node 2"
    '
    'Label15
    '
    Me.Label15.AutoSize = true
    Me.Label15.Location = New System.Drawing.Point(10, 24)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(42, 13)
    Me.Label15.TabIndex = 0
    Me.Label15.Text = "Node 1"
    '
    'plane_type
    '
    Me.plane_type.FormattingEnabled = true
    Me.plane_type.Items.AddRange(New Object() {"X-Plane", "Y-Plane", "Z-Plane", "Two Points", "One Point, Auto Normal", "One Point, Normal", "Two Nodes", "One Node, Auto Normal", "One Node, Normal"})
    Me.plane_type.Location = New System.Drawing.Point(196, 42)
    Me.plane_type.MaxDropDownItems = 9
    Me.plane_type.Name = "plane_type"
    Me.plane_type.Size = New System.Drawing.Size(120, 21)
    Me.plane_type.TabIndex = 5
    Me.plane_type.Text = "X-Plane"
    '
    'Label12
    '
    Me.Label12.AutoSize = true
    Me.Label12.Location = New System.Drawing.Point(136, 46)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(58, 13)
    Me.Label12.TabIndex = 0
    Me.Label12.Text = "Defined by"
    '
    'Plane_Cancal_Button
    '
    Me.Plane_Cancal_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Plane_Cancal_Button.Location = New System.Drawing.Point(200, 250)
    Me.Plane_Cancal_Button.Name = "Plane_Cancal_Button"
    Me.Plane_Cancal_Button.Size = New System.Drawing.Size(75, 23)
    Me.Plane_Cancal_Button.TabIndex = 12
    Me.Plane_Cancal_Button.Text = "&Cancel"
    Me.Plane_Cancal_Button.UseVisualStyleBackColor = true
    '
    'Plane_OK_Button
    '
    Me.Plane_OK_Button.Location = New System.Drawing.Point(60, 250)
    Me.Plane_OK_Button.Name = "Plane_OK_Button"
    Me.Plane_OK_Button.Size = New System.Drawing.Size(75, 23)
    Me.Plane_OK_Button.TabIndex = 11
    Me.Plane_OK_Button.Text = "&OK"
    Me.Plane_OK_Button.UseVisualStyleBackColor = true
    '
    'Plane_Add_Button
    '
    Me.Plane_Add_Button.Location = New System.Drawing.Point(22, 10)
    Me.Plane_Add_Button.Name = "Plane_Add_Button"
    Me.Plane_Add_Button.Size = New System.Drawing.Size(60, 22)
    Me.Plane_Add_Button.TabIndex = 1
    Me.Plane_Add_Button.Text = "&Add..."
    Me.Plane_Add_Button.UseVisualStyleBackColor = true
    '
    'Plane_Delete_Button
    '
    Me.Plane_Delete_Button.Location = New System.Drawing.Point(136, 10)
    Me.Plane_Delete_Button.Name = "Plane_Delete_Button"
    Me.Plane_Delete_Button.Size = New System.Drawing.Size(60, 22)
    Me.Plane_Delete_Button.TabIndex = 2
    Me.Plane_Delete_Button.Text = "&Delete"
    Me.Plane_Delete_Button.UseVisualStyleBackColor = true
    '
    'Plane_Save_Button
    '
    Me.Plane_Save_Button.Location = New System.Drawing.Point(250, 10)
    Me.Plane_Save_Button.Name = "Plane_Save_Button"
    Me.Plane_Save_Button.Size = New System.Drawing.Size(60, 22)
    Me.Plane_Save_Button.TabIndex = 3
    Me.Plane_Save_Button.Text = "&Save"
    Me.Plane_Save_Button.UseVisualStyleBackColor = true
    '
    'plane_number
    '
    Me.plane_number.FormattingEnabled = true
    Me.plane_number.Location = New System.Drawing.Point(70, 42)
    Me.plane_number.Name = "plane_number"
    Me.plane_number.Size = New System.Drawing.Size(50, 21)
    Me.plane_number.TabIndex = 4
    '
    'Label11
    '
    Me.Label11.AutoSize = true
    Me.Label11.Location = New System.Drawing.Point(14, 46)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(54, 13)
    Me.Label11.TabIndex = 0
    Me.Label11.Text = "Plane No."
    '
    'bolt_plane_form
    '
    Me.AcceptButton = Me.Plane_OK_Button
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.Plane_Cancal_Button
    Me.ClientSize = New System.Drawing.Size(328, 283)
    Me.Controls.Add(Me.plane_number)
    Me.Controls.Add(Me.Label11)
    Me.Controls.Add(Me.Plane_Add_Button)
    Me.Controls.Add(Me.Plane_Delete_Button)
    Me.Controls.Add(Me.Plane_Save_Button)
    Me.Controls.Add(Me.Plane_Cancal_Button)
    Me.Controls.Add(Me.Plane_OK_Button)
    Me.Controls.Add(Me.GroupBox4)
    Me.Controls.Add(Me.GroupBox3)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.GroupBox5)
    Me.Controls.Add(Me.GroupBox2)
    Me.Controls.Add(Me.plane_type)
    Me.Controls.Add(Me.Label12)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.MaximizeBox = false
    Me.Name = "bolt_plane_form"
    Me.ShowIcon = false
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Define 3D-Bolt Plane"
    Me.GroupBox4.ResumeLayout(false)
    Me.GroupBox4.PerformLayout
    Me.GroupBox3.ResumeLayout(false)
    Me.GroupBox3.PerformLayout
    Me.GroupBox1.ResumeLayout(false)
    Me.GroupBox1.PerformLayout
    Me.GroupBox5.ResumeLayout(false)
    Me.GroupBox5.PerformLayout
    Me.GroupBox2.ResumeLayout(false)
    Me.GroupBox2.PerformLayout
    Me.ResumeLayout(false)
    Me.PerformLayout

End Sub
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
  Friend WithEvents Label21 As System.Windows.Forms.Label
  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
  Friend WithEvents Label20 As System.Windows.Forms.Label
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
  Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
  Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
  Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
  Friend WithEvents Label19 As System.Windows.Forms.Label
  Friend WithEvents Label18 As System.Windows.Forms.Label
  Friend WithEvents Label17 As System.Windows.Forms.Label
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
  Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
  Friend WithEvents Label16 As System.Windows.Forms.Label
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents plane_type As System.Windows.Forms.ComboBox
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents Plane_Cancal_Button As System.Windows.Forms.Button
  Friend WithEvents Plane_OK_Button As System.Windows.Forms.Button
  Friend WithEvents Plane_Add_Button As System.Windows.Forms.Button
  Friend WithEvents Plane_Delete_Button As System.Windows.Forms.Button
  Friend WithEvents Plane_Save_Button As System.Windows.Forms.Button
  Friend WithEvents plane_number As System.Windows.Forms.ComboBox
  Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
