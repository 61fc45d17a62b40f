<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Cancal_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Add_Button = New System.Windows.Forms.Button()
        Me.Delete_Button = New System.Windows.Forms.Button()
        Me.Save_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.prop_number = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Truss_TextBox_1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Apply_to = New System.Windows.Forms.ComboBox()
        Me.Truss_GroupBox_1 = New System.Windows.Forms.GroupBox()
        Me.Truss_TextBox_2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox_Truss = New System.Windows.Forms.GroupBox()
        Me.GroupBox_Beam = New System.Windows.Forms.GroupBox()
        Me.Beam_GroupBox_1 = New System.Windows.Forms.GroupBox()
        Me.Beam_TextBox_2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Beam_TextBox_1 = New System.Windows.Forms.TextBox()
        Me.GroupBox_2D_Solid = New System.Windows.Forms.GroupBox()
        Me.Solid_2D_GroupBox_2 = New System.Windows.Forms.GroupBox()
        Me.Solid_2D_TextBox_3 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Solid_2D_GroupBox_1 = New System.Windows.Forms.GroupBox()
        Me.Solid_2D_TextBox_2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Solid_2D_TextBox_1 = New System.Windows.Forms.TextBox()
        Me.GroupBox_3D_Solid = New System.Windows.Forms.GroupBox()
        Me.Solid_3D_GroupBox_2 = New System.Windows.Forms.GroupBox()
        Me.Solid_3D_TextBox_3 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Solid_3D_GroupBox_1 = New System.Windows.Forms.GroupBox()
        Me.Solid_3D_TextBox_2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Solid_3D_TextBox_1 = New System.Windows.Forms.TextBox()
        Me.GroupBox_Shell = New System.Windows.Forms.GroupBox()
        Me.Shell_GroupBox_2 = New System.Windows.Forms.GroupBox()
        Me.Shell_TextBox_3 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Shell_GroupBox_1 = New System.Windows.Forms.GroupBox()
        Me.Shell_TextBox_2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Shell_TextBox_1 = New System.Windows.Forms.TextBox()
        Me.GroupBox_Spring = New System.Windows.Forms.GroupBox()
        Me.Spring_GroupBox_1 = New System.Windows.Forms.GroupBox()
        Me.Spring_TextBox_2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Spring_TextBox_1 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Truss_GroupBox_1.SuspendLayout()
        Me.GroupBox_Truss.SuspendLayout()
        Me.GroupBox_Beam.SuspendLayout()
        Me.Beam_GroupBox_1.SuspendLayout()
        Me.GroupBox_2D_Solid.SuspendLayout()
        Me.Solid_2D_GroupBox_2.SuspendLayout()
        Me.Solid_2D_GroupBox_1.SuspendLayout()
        Me.GroupBox_3D_Solid.SuspendLayout()
        Me.Solid_3D_GroupBox_2.SuspendLayout()
        Me.Solid_3D_GroupBox_1.SuspendLayout()
        Me.GroupBox_Shell.SuspendLayout()
        Me.Shell_GroupBox_2.SuspendLayout()
        Me.Shell_GroupBox_1.SuspendLayout()
        Me.GroupBox_Spring.SuspendLayout()
        Me.Spring_GroupBox_1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancal_Button
        '
        Me.Cancal_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancal_Button.Location = New System.Drawing.Point(191, 297)
        Me.Cancal_Button.Name = "Cancal_Button"
        Me.Cancal_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancal_Button.TabIndex = 13
        Me.Cancal_Button.Text = "&Cancel"
        Me.Cancal_Button.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(55, 297)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 12
        Me.OK_Button.Text = "&OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Add_Button
        '
        Me.Add_Button.Location = New System.Drawing.Point(30, 263)
        Me.Add_Button.Name = "Add_Button"
        Me.Add_Button.Size = New System.Drawing.Size(60, 22)
        Me.Add_Button.TabIndex = 9
        Me.Add_Button.Text = "&Add..."
        Me.Add_Button.UseVisualStyleBackColor = True
        '
        'Delete_Button
        '
        Me.Delete_Button.Location = New System.Drawing.Point(128, 263)
        Me.Delete_Button.Name = "Delete_Button"
        Me.Delete_Button.Size = New System.Drawing.Size(60, 22)
        Me.Delete_Button.TabIndex = 10
        Me.Delete_Button.Text = "&Delete"
        Me.Delete_Button.UseVisualStyleBackColor = True
        '
        'Save_Button
        '
        Me.Save_Button.Location = New System.Drawing.Point(226, 263)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(60, 22)
        Me.Save_Button.TabIndex = 11
        Me.Save_Button.Text = "&Save"
        Me.Save_Button.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Property ID"
        '
        'prop_number
        '
        Me.prop_number.FormattingEnabled = True
        Me.prop_number.Location = New System.Drawing.Point(75, 12)
        Me.prop_number.Name = "prop_number"
        Me.prop_number.Size = New System.Drawing.Size(80, 21)
        Me.prop_number.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Birth Time"
        '
        'Truss_TextBox_1
        '
        Me.Truss_TextBox_1.Location = New System.Drawing.Point(63, 20)
        Me.Truss_TextBox_1.Name = "Truss_TextBox_1"
        Me.Truss_TextBox_1.Size = New System.Drawing.Size(60, 20)
        Me.Truss_TextBox_1.TabIndex = 6
        Me.Truss_TextBox_1.Text = "0.0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Apply to"
        '
        'Apply_to
        '
        Me.Apply_to.FormattingEnabled = True
        Me.Apply_to.Location = New System.Drawing.Point(75, 40)
        Me.Apply_to.Name = "Apply_to"
        Me.Apply_to.Size = New System.Drawing.Size(220, 21)
        Me.Apply_to.TabIndex = 2
        '
        'Truss_GroupBox_1
        '
        Me.Truss_GroupBox_1.Controls.Add(Me.Truss_TextBox_2)
        Me.Truss_GroupBox_1.Controls.Add(Me.Label12)
        Me.Truss_GroupBox_1.Controls.Add(Me.Label2)
        Me.Truss_GroupBox_1.Controls.Add(Me.Truss_TextBox_1)
        Me.Truss_GroupBox_1.Location = New System.Drawing.Point(10, 20)
        Me.Truss_GroupBox_1.Name = "Truss_GroupBox_1"
        Me.Truss_GroupBox_1.Size = New System.Drawing.Size(280, 50)
        Me.Truss_GroupBox_1.TabIndex = 0
        Me.Truss_GroupBox_1.TabStop = False
        Me.Truss_GroupBox_1.Text = "Element Birth/Death Time"
        '
        'Truss_TextBox_2
        '
        Me.Truss_TextBox_2.Location = New System.Drawing.Point(206, 20)
        Me.Truss_TextBox_2.Name = "Truss_TextBox_2"
        Me.Truss_TextBox_2.Size = New System.Drawing.Size(60, 20)
        Me.Truss_TextBox_2.TabIndex = 7
        Me.Truss_TextBox_2.Text = "0.0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(143, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Death Time"
        '
        'GroupBox_Truss
        '
        Me.GroupBox_Truss.Controls.Add(Me.Truss_GroupBox_1)
        Me.GroupBox_Truss.Location = New System.Drawing.Point(10, 70)
        Me.GroupBox_Truss.Name = "GroupBox_Truss"
        Me.GroupBox_Truss.Size = New System.Drawing.Size(300, 135)
        Me.GroupBox_Truss.TabIndex = 3
        Me.GroupBox_Truss.TabStop = False
        Me.GroupBox_Truss.Text = "MELVAREL Truss Element"
        '
        'GroupBox_Beam
        '
        Me.GroupBox_Beam.Controls.Add(Me.Beam_GroupBox_1)
        Me.GroupBox_Beam.Location = New System.Drawing.Point(10, 70)
        Me.GroupBox_Beam.Name = "GroupBox_Beam"
        Me.GroupBox_Beam.Size = New System.Drawing.Size(300, 135)
        Me.GroupBox_Beam.TabIndex = 4
        Me.GroupBox_Beam.TabStop = False
        Me.GroupBox_Beam.Text = "MELVAREL Beam Element"
        '
        'Beam_GroupBox_1
        '
        Me.Beam_GroupBox_1.Controls.Add(Me.Beam_TextBox_2)
        Me.Beam_GroupBox_1.Controls.Add(Me.Label4)
        Me.Beam_GroupBox_1.Controls.Add(Me.Label5)
        Me.Beam_GroupBox_1.Controls.Add(Me.Beam_TextBox_1)
        Me.Beam_GroupBox_1.Location = New System.Drawing.Point(10, 20)
        Me.Beam_GroupBox_1.Name = "Beam_GroupBox_1"
        Me.Beam_GroupBox_1.Size = New System.Drawing.Size(280, 50)
        Me.Beam_GroupBox_1.TabIndex = 1
        Me.Beam_GroupBox_1.TabStop = False
        Me.Beam_GroupBox_1.Text = "Element Birth/Death Time"
        '
        'Beam_TextBox_2
        '
        Me.Beam_TextBox_2.Location = New System.Drawing.Point(206, 20)
        Me.Beam_TextBox_2.Name = "Beam_TextBox_2"
        Me.Beam_TextBox_2.Size = New System.Drawing.Size(60, 20)
        Me.Beam_TextBox_2.TabIndex = 7
        Me.Beam_TextBox_2.Text = "0.0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(143, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Death Time"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Birth Time"
        '
        'Beam_TextBox_1
        '
        Me.Beam_TextBox_1.Location = New System.Drawing.Point(63, 20)
        Me.Beam_TextBox_1.Name = "Beam_TextBox_1"
        Me.Beam_TextBox_1.Size = New System.Drawing.Size(60, 20)
        Me.Beam_TextBox_1.TabIndex = 6
        Me.Beam_TextBox_1.Text = "0.0"
        '
        'GroupBox_2D_Solid
        '
        Me.GroupBox_2D_Solid.Controls.Add(Me.GroupBox1)
        Me.GroupBox_2D_Solid.Controls.Add(Me.Solid_2D_GroupBox_2)
        Me.GroupBox_2D_Solid.Controls.Add(Me.Solid_2D_GroupBox_1)
        Me.GroupBox_2D_Solid.Location = New System.Drawing.Point(10, 70)
        Me.GroupBox_2D_Solid.Name = "GroupBox_2D_Solid"
        Me.GroupBox_2D_Solid.Size = New System.Drawing.Size(300, 185)
        Me.GroupBox_2D_Solid.TabIndex = 5
        Me.GroupBox_2D_Solid.TabStop = False
        Me.GroupBox_2D_Solid.Text = "MELVAREL 2D Solid Element"
        '
        'Solid_2D_GroupBox_2
        '
        Me.Solid_2D_GroupBox_2.Controls.Add(Me.Solid_2D_TextBox_3)
        Me.Solid_2D_GroupBox_2.Controls.Add(Me.Label15)
        Me.Solid_2D_GroupBox_2.Location = New System.Drawing.Point(10, 75)
        Me.Solid_2D_GroupBox_2.Name = "Solid_2D_GroupBox_2"
        Me.Solid_2D_GroupBox_2.Size = New System.Drawing.Size(280, 50)
        Me.Solid_2D_GroupBox_2.TabIndex = 4
        Me.Solid_2D_GroupBox_2.TabStop = False
        Me.Solid_2D_GroupBox_2.Text = "Element Rupture"
        '
        'Solid_2D_TextBox_3
        '
        Me.Solid_2D_TextBox_3.Location = New System.Drawing.Point(206, 19)
        Me.Solid_2D_TextBox_3.Name = "Solid_2D_TextBox_3"
        Me.Solid_2D_TextBox_3.Size = New System.Drawing.Size(60, 20)
        Me.Solid_2D_TextBox_3.TabIndex = 7
        Me.Solid_2D_TextBox_3.Text = "0.0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(187, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Max. Allowable Effective Plastic Strain"
        '
        'Solid_2D_GroupBox_1
        '
        Me.Solid_2D_GroupBox_1.Controls.Add(Me.Solid_2D_TextBox_2)
        Me.Solid_2D_GroupBox_1.Controls.Add(Me.Label6)
        Me.Solid_2D_GroupBox_1.Controls.Add(Me.Label7)
        Me.Solid_2D_GroupBox_1.Controls.Add(Me.Solid_2D_TextBox_1)
        Me.Solid_2D_GroupBox_1.Location = New System.Drawing.Point(10, 20)
        Me.Solid_2D_GroupBox_1.Name = "Solid_2D_GroupBox_1"
        Me.Solid_2D_GroupBox_1.Size = New System.Drawing.Size(280, 50)
        Me.Solid_2D_GroupBox_1.TabIndex = 2
        Me.Solid_2D_GroupBox_1.TabStop = False
        Me.Solid_2D_GroupBox_1.Text = "Element Birth/Death Time"
        '
        'Solid_2D_TextBox_2
        '
        Me.Solid_2D_TextBox_2.Location = New System.Drawing.Point(206, 20)
        Me.Solid_2D_TextBox_2.Name = "Solid_2D_TextBox_2"
        Me.Solid_2D_TextBox_2.Size = New System.Drawing.Size(60, 20)
        Me.Solid_2D_TextBox_2.TabIndex = 7
        Me.Solid_2D_TextBox_2.Text = "0.0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(143, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Death Time"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Birth Time"
        '
        'Solid_2D_TextBox_1
        '
        Me.Solid_2D_TextBox_1.Location = New System.Drawing.Point(63, 20)
        Me.Solid_2D_TextBox_1.Name = "Solid_2D_TextBox_1"
        Me.Solid_2D_TextBox_1.Size = New System.Drawing.Size(60, 20)
        Me.Solid_2D_TextBox_1.TabIndex = 6
        Me.Solid_2D_TextBox_1.Text = "0.0"
        '
        'GroupBox_3D_Solid
        '
        Me.GroupBox_3D_Solid.Controls.Add(Me.GroupBox2)
        Me.GroupBox_3D_Solid.Controls.Add(Me.Solid_3D_GroupBox_2)
        Me.GroupBox_3D_Solid.Controls.Add(Me.Solid_3D_GroupBox_1)
        Me.GroupBox_3D_Solid.Location = New System.Drawing.Point(10, 70)
        Me.GroupBox_3D_Solid.Name = "GroupBox_3D_Solid"
        Me.GroupBox_3D_Solid.Size = New System.Drawing.Size(300, 185)
        Me.GroupBox_3D_Solid.TabIndex = 6
        Me.GroupBox_3D_Solid.TabStop = False
        Me.GroupBox_3D_Solid.Text = "MELVAREL 3D Solid Element"
        '
        'Solid_3D_GroupBox_2
        '
        Me.Solid_3D_GroupBox_2.Controls.Add(Me.Solid_3D_TextBox_3)
        Me.Solid_3D_GroupBox_2.Controls.Add(Me.Label16)
        Me.Solid_3D_GroupBox_2.Location = New System.Drawing.Point(10, 75)
        Me.Solid_3D_GroupBox_2.Name = "Solid_3D_GroupBox_2"
        Me.Solid_3D_GroupBox_2.Size = New System.Drawing.Size(280, 50)
        Me.Solid_3D_GroupBox_2.TabIndex = 5
        Me.Solid_3D_GroupBox_2.TabStop = False
        Me.Solid_3D_GroupBox_2.Text = "Element Rupture"
        '
        'Solid_3D_TextBox_3
        '
        Me.Solid_3D_TextBox_3.Location = New System.Drawing.Point(206, 19)
        Me.Solid_3D_TextBox_3.Name = "Solid_3D_TextBox_3"
        Me.Solid_3D_TextBox_3.Size = New System.Drawing.Size(60, 20)
        Me.Solid_3D_TextBox_3.TabIndex = 7
        Me.Solid_3D_TextBox_3.Text = "0.0"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(187, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Max. Allowable Effective Plastic Strain"
        '
        'Solid_3D_GroupBox_1
        '
        Me.Solid_3D_GroupBox_1.Controls.Add(Me.Solid_3D_TextBox_2)
        Me.Solid_3D_GroupBox_1.Controls.Add(Me.Label8)
        Me.Solid_3D_GroupBox_1.Controls.Add(Me.Label9)
        Me.Solid_3D_GroupBox_1.Controls.Add(Me.Solid_3D_TextBox_1)
        Me.Solid_3D_GroupBox_1.Location = New System.Drawing.Point(10, 20)
        Me.Solid_3D_GroupBox_1.Name = "Solid_3D_GroupBox_1"
        Me.Solid_3D_GroupBox_1.Size = New System.Drawing.Size(280, 50)
        Me.Solid_3D_GroupBox_1.TabIndex = 3
        Me.Solid_3D_GroupBox_1.TabStop = False
        Me.Solid_3D_GroupBox_1.Text = "Element Birth/Death Time"
        '
        'Solid_3D_TextBox_2
        '
        Me.Solid_3D_TextBox_2.Location = New System.Drawing.Point(206, 20)
        Me.Solid_3D_TextBox_2.Name = "Solid_3D_TextBox_2"
        Me.Solid_3D_TextBox_2.Size = New System.Drawing.Size(60, 20)
        Me.Solid_3D_TextBox_2.TabIndex = 7
        Me.Solid_3D_TextBox_2.Text = "0.0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(143, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Death Time"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Birth Time"
        '
        'Solid_3D_TextBox_1
        '
        Me.Solid_3D_TextBox_1.Location = New System.Drawing.Point(63, 20)
        Me.Solid_3D_TextBox_1.Name = "Solid_3D_TextBox_1"
        Me.Solid_3D_TextBox_1.Size = New System.Drawing.Size(60, 20)
        Me.Solid_3D_TextBox_1.TabIndex = 6
        Me.Solid_3D_TextBox_1.Text = "0.0"
        '
        'GroupBox_Shell
        '
        Me.GroupBox_Shell.Controls.Add(Me.Shell_GroupBox_2)
        Me.GroupBox_Shell.Controls.Add(Me.Shell_GroupBox_1)
        Me.GroupBox_Shell.Location = New System.Drawing.Point(10, 70)
        Me.GroupBox_Shell.Name = "GroupBox_Shell"
        Me.GroupBox_Shell.Size = New System.Drawing.Size(300, 135)
        Me.GroupBox_Shell.TabIndex = 7
        Me.GroupBox_Shell.TabStop = False
        Me.GroupBox_Shell.Text = "MELVAREL Shell Element"
        '
        'Shell_GroupBox_2
        '
        Me.Shell_GroupBox_2.Controls.Add(Me.Shell_TextBox_3)
        Me.Shell_GroupBox_2.Controls.Add(Me.Label17)
        Me.Shell_GroupBox_2.Location = New System.Drawing.Point(10, 75)
        Me.Shell_GroupBox_2.Name = "Shell_GroupBox_2"
        Me.Shell_GroupBox_2.Size = New System.Drawing.Size(280, 50)
        Me.Shell_GroupBox_2.TabIndex = 6
        Me.Shell_GroupBox_2.TabStop = False
        Me.Shell_GroupBox_2.Text = "Element Rupture"
        '
        'Shell_TextBox_3
        '
        Me.Shell_TextBox_3.Location = New System.Drawing.Point(206, 19)
        Me.Shell_TextBox_3.Name = "Shell_TextBox_3"
        Me.Shell_TextBox_3.Size = New System.Drawing.Size(60, 20)
        Me.Shell_TextBox_3.TabIndex = 7
        Me.Shell_TextBox_3.Text = "0.0"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(187, 13)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Max. Allowable Effective Plastic Strain"
        '
        'Shell_GroupBox_1
        '
        Me.Shell_GroupBox_1.Controls.Add(Me.Shell_TextBox_2)
        Me.Shell_GroupBox_1.Controls.Add(Me.Label10)
        Me.Shell_GroupBox_1.Controls.Add(Me.Label11)
        Me.Shell_GroupBox_1.Controls.Add(Me.Shell_TextBox_1)
        Me.Shell_GroupBox_1.Location = New System.Drawing.Point(10, 20)
        Me.Shell_GroupBox_1.Name = "Shell_GroupBox_1"
        Me.Shell_GroupBox_1.Size = New System.Drawing.Size(280, 50)
        Me.Shell_GroupBox_1.TabIndex = 4
        Me.Shell_GroupBox_1.TabStop = False
        Me.Shell_GroupBox_1.Text = "Element Birth/Death Time"
        '
        'Shell_TextBox_2
        '
        Me.Shell_TextBox_2.Location = New System.Drawing.Point(206, 20)
        Me.Shell_TextBox_2.Name = "Shell_TextBox_2"
        Me.Shell_TextBox_2.Size = New System.Drawing.Size(60, 20)
        Me.Shell_TextBox_2.TabIndex = 7
        Me.Shell_TextBox_2.Text = "0.0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(143, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Death Time"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Birth Time"
        '
        'Shell_TextBox_1
        '
        Me.Shell_TextBox_1.Location = New System.Drawing.Point(63, 20)
        Me.Shell_TextBox_1.Name = "Shell_TextBox_1"
        Me.Shell_TextBox_1.Size = New System.Drawing.Size(60, 20)
        Me.Shell_TextBox_1.TabIndex = 6
        Me.Shell_TextBox_1.Text = "0.0"
        '
        'GroupBox_Spring
        '
        Me.GroupBox_Spring.Controls.Add(Me.Spring_GroupBox_1)
        Me.GroupBox_Spring.Location = New System.Drawing.Point(10, 70)
        Me.GroupBox_Spring.Name = "GroupBox_Spring"
        Me.GroupBox_Spring.Size = New System.Drawing.Size(300, 135)
        Me.GroupBox_Spring.TabIndex = 8
        Me.GroupBox_Spring.TabStop = False
        Me.GroupBox_Spring.Text = "MELVAREL Spring Element"
        '
        'Spring_GroupBox_1
        '
        Me.Spring_GroupBox_1.Controls.Add(Me.Spring_TextBox_2)
        Me.Spring_GroupBox_1.Controls.Add(Me.Label13)
        Me.Spring_GroupBox_1.Controls.Add(Me.Label14)
        Me.Spring_GroupBox_1.Controls.Add(Me.Spring_TextBox_1)
        Me.Spring_GroupBox_1.Location = New System.Drawing.Point(10, 20)
        Me.Spring_GroupBox_1.Name = "Spring_GroupBox_1"
        Me.Spring_GroupBox_1.Size = New System.Drawing.Size(280, 50)
        Me.Spring_GroupBox_1.TabIndex = 5
        Me.Spring_GroupBox_1.TabStop = False
        Me.Spring_GroupBox_1.Text = "Element Birth/Death Time"
        '
        'Spring_TextBox_2
        '
        Me.Spring_TextBox_2.Location = New System.Drawing.Point(206, 20)
        Me.Spring_TextBox_2.Name = "Spring_TextBox_2"
        Me.Spring_TextBox_2.Size = New System.Drawing.Size(60, 20)
        Me.Spring_TextBox_2.TabIndex = 7
        Me.Spring_TextBox_2.Text = "0.0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(143, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Death Time"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(54, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Birth Time"
        '
        'Spring_TextBox_1
        '
        Me.Spring_TextBox_1.Location = New System.Drawing.Point(63, 20)
        Me.Spring_TextBox_1.Name = "Spring_TextBox_1"
        Me.Spring_TextBox_1.Size = New System.Drawing.Size(60, 20)
        Me.Spring_TextBox_1.TabIndex = 6
        Me.Spring_TextBox_1.Text = "0.0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 126)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 47)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Stresss Reference System"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(20, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(55, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Global"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(110, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(74, 17)
        Me.RadioButton2.TabIndex = 0
        Me.RadioButton2.Text = "Material"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(200, 20)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.Text = "Local"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton5)
        Me.GroupBox2.Controls.Add(Me.RadioButton4)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 126)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 47)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Stress Reference System"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(166, 20)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(74, 17)
        Me.RadioButton5.TabIndex = 0
        Me.RadioButton5.Text = "Material"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(47, 20)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(55, 17)
        Me.RadioButton4.TabIndex = 0
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Global"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancal_Button
        Me.ClientSize = New System.Drawing.Size(319, 329)
        Me.Controls.Add(Me.Cancal_Button)
        Me.Controls.Add(Me.prop_number)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Apply_to)
        Me.Controls.Add(Me.Add_Button)
        Me.Controls.Add(Me.Delete_Button)
        Me.Controls.Add(Me.Save_Button)
        Me.Controls.Add(Me.GroupBox_3D_Solid)
        Me.Controls.Add(Me.GroupBox_2D_Solid)
        Me.Controls.Add(Me.GroupBox_Truss)
        Me.Controls.Add(Me.GroupBox_Beam)
        Me.Controls.Add(Me.GroupBox_Spring)
        Me.Controls.Add(Me.GroupBox_Shell)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Define Property"
        Me.Truss_GroupBox_1.ResumeLayout(False)
        Me.Truss_GroupBox_1.PerformLayout()
        Me.GroupBox_Truss.ResumeLayout(False)
        Me.GroupBox_Beam.ResumeLayout(False)
        Me.Beam_GroupBox_1.ResumeLayout(False)
        Me.Beam_GroupBox_1.PerformLayout()
        Me.GroupBox_2D_Solid.ResumeLayout(False)
        Me.Solid_2D_GroupBox_2.ResumeLayout(False)
        Me.Solid_2D_GroupBox_2.PerformLayout()
        Me.Solid_2D_GroupBox_1.ResumeLayout(False)
        Me.Solid_2D_GroupBox_1.PerformLayout()
        Me.GroupBox_3D_Solid.ResumeLayout(False)
        Me.Solid_3D_GroupBox_2.ResumeLayout(False)
        Me.Solid_3D_GroupBox_2.PerformLayout()
        Me.Solid_3D_GroupBox_1.ResumeLayout(False)
        Me.Solid_3D_GroupBox_1.PerformLayout()
        Me.GroupBox_Shell.ResumeLayout(False)
        Me.Shell_GroupBox_2.ResumeLayout(False)
        Me.Shell_GroupBox_2.PerformLayout()
        Me.Shell_GroupBox_1.ResumeLayout(False)
        Me.Shell_GroupBox_1.PerformLayout()
        Me.GroupBox_Spring.ResumeLayout(False)
        Me.Spring_GroupBox_1.ResumeLayout(False)
        Me.Spring_GroupBox_1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancal_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Add_Button As System.Windows.Forms.Button
    Friend WithEvents Delete_Button As System.Windows.Forms.Button
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents prop_number As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Truss_TextBox_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Apply_to As System.Windows.Forms.ComboBox
    Friend WithEvents Truss_GroupBox_1 As System.Windows.Forms.GroupBox
    Friend WithEvents Truss_TextBox_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Truss As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Beam As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_2D_Solid As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_3D_Solid As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Shell As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Spring As System.Windows.Forms.GroupBox
    Friend WithEvents Beam_GroupBox_1 As System.Windows.Forms.GroupBox
    Friend WithEvents Beam_TextBox_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Beam_TextBox_1 As System.Windows.Forms.TextBox
    Friend WithEvents Solid_2D_GroupBox_1 As System.Windows.Forms.GroupBox
    Friend WithEvents Solid_2D_TextBox_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Solid_2D_TextBox_1 As System.Windows.Forms.TextBox
    Friend WithEvents Solid_3D_GroupBox_1 As System.Windows.Forms.GroupBox
    Friend WithEvents Solid_3D_TextBox_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Solid_3D_TextBox_1 As System.Windows.Forms.TextBox
    Friend WithEvents Shell_GroupBox_1 As System.Windows.Forms.GroupBox
    Friend WithEvents Shell_TextBox_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Shell_TextBox_1 As System.Windows.Forms.TextBox
    Friend WithEvents Spring_GroupBox_1 As System.Windows.Forms.GroupBox
    Friend WithEvents Spring_TextBox_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Spring_TextBox_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Solid_2D_GroupBox_2 As System.Windows.Forms.GroupBox
    Friend WithEvents Solid_2D_TextBox_3 As System.Windows.Forms.TextBox
    Friend WithEvents Solid_3D_GroupBox_2 As System.Windows.Forms.GroupBox
    Friend WithEvents Solid_3D_TextBox_3 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Shell_GroupBox_2 As System.Windows.Forms.GroupBox
    Friend WithEvents Shell_TextBox_3 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton

End Class
