Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tab2_ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Tab2_ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Tab2_ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Tab1_GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Tab1_TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Tab1_ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Tab1_GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Tab1_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Tab1_ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Tab1_ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Tab2_GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Tab2_ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Tab2_GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Tab2_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Tab2_CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Tab2_CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Tab2_GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Tab2_ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Tab2_CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Tab3_ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Tab3_CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Tab3_CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Tab3_GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Tab3_TextBox5 = New System.Windows.Forms.TextBox()
        Me.Tab3_TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Tab3_GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Tab3_TextBox3 = New System.Windows.Forms.TextBox()
        Me.Tab3_TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Tab3_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Tab3_ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Tab3_ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Tab4_ComboBox0 = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Tab4_ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Tab4_GroupBox1a = New System.Windows.Forms.GroupBox()
        Me.Tab4_GroupBox1_RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Tab4_GroupBox1_RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Tab4_GroupBox1b = New System.Windows.Forms.GroupBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox1_TextBox6 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox1_TextBox5 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox1_TextBox4 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox1_TextBox3 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox1_TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox1_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Tab4_GroupBox2_RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Tab4_GroupBox2_RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Tab4_GroupBox2_RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Tab4_GroupBox2_RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Tab4_GroupBox2d = New System.Windows.Forms.GroupBox()
        Me.Tab4_GroupBox2d_TextBox4 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2d_TextBox3 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2d_TextBox2 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2d_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox2a = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Tab4_GroupBox2a_TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox2a_TextBox9 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2a_TextBox8 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2a_TextBox7 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2a_TextBox6 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2a_TextBox5 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2a_TextBox4 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2a_TextBox3 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2a_TextBox2 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2a_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox2_ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox2c = New System.Windows.Forms.GroupBox()
        Me.Tab4_GroupBox2c_CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.Tab4_GroupBox2c_CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Tab4_GroupBox2c_CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Tab4_GroupBox2c_CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Tab4_GroupBox2c_CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Tab4_GroupBox2c_CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Tab4_GroupBox2c_CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Tab4_GroupBox2c_CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Tab4_GroupBox2c_CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Tab4_GroupBox2b = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox2b_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox2b_TextBox10 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2b_TextBox9 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2b_TextBox8 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2b_TextBox7 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2b_TextBox6 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2b_TextBox5 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2b_TextBox4 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2b_TextBox3 = New System.Windows.Forms.TextBox()
        Me.Tab4_GroupBox2b_TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Tab4_GroupBox2_ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Tab5_CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Tab5_GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Tab5_ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Tab5_TextBox4 = New System.Windows.Forms.TextBox()
        Me.Tab5_TextBox3 = New System.Windows.Forms.TextBox()
        Me.Tab5_ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Tab5_GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Tab5_TextBox2 = New System.Windows.Forms.TextBox()
        Me.Tab5_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Tab5_ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Tab5_ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Tab5_GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Tab5_RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Tab5_RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Tab1_GroupBox2.SuspendLayout()
        Me.Tab1_GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Tab2_GroupBox3.SuspendLayout()
        Me.Tab2_GroupBox2.SuspendLayout()
        Me.Tab2_GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Tab3_GroupBox2.SuspendLayout()
        Me.Tab3_GroupBox1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Tab4_GroupBox1.SuspendLayout()
        Me.Tab4_GroupBox1a.SuspendLayout()
        Me.Tab4_GroupBox1b.SuspendLayout()
        Me.Tab4_GroupBox2.SuspendLayout()
        Me.Tab4_GroupBox2d.SuspendLayout()
        Me.Tab4_GroupBox2a.SuspendLayout()
        Me.Tab4_GroupBox2c.SuspendLayout()
        Me.Tab4_GroupBox2b.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Tab5_GroupBox2.SuspendLayout()
        Me.Tab5_GroupBox1.SuspendLayout()
        Me.Tab5_GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Flow Dimension"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Flow Type"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Flow Model"
        '
        'Tab2_ComboBox1
        '
        Me.Tab2_ComboBox1.FormattingEnabled = True
        Me.Tab2_ComboBox1.Items.AddRange(New Object() {"General 3D", "2D (in YZ plane)", "No Flow"})
        Me.Tab2_ComboBox1.Location = New System.Drawing.Point(109, 9)
        Me.Tab2_ComboBox1.Name = "Tab2_ComboBox1"
        Me.Tab2_ComboBox1.Size = New System.Drawing.Size(145, 21)
        Me.Tab2_ComboBox1.TabIndex = 1
        Me.Tab2_ComboBox1.Text = "General 3D"
        '
        'Tab2_ComboBox2
        '
        Me.Tab2_ComboBox2.FormattingEnabled = True
        Me.Tab2_ComboBox2.Items.AddRange(New Object() {"Incompressible", "Low Speed Compressible", "Slightly Compressible", "High Speed Compressible"})
        Me.Tab2_ComboBox2.Location = New System.Drawing.Point(109, 34)
        Me.Tab2_ComboBox2.Name = "Tab2_ComboBox2"
        Me.Tab2_ComboBox2.Size = New System.Drawing.Size(145, 21)
        Me.Tab2_ComboBox2.TabIndex = 2
        Me.Tab2_ComboBox2.Text = "Incompressible"
        '
        'Tab2_ComboBox3
        '
        Me.Tab2_ComboBox3.FormattingEnabled = True
        Me.Tab2_ComboBox3.Items.AddRange(New Object() {"Laminar", "Turbulent K-Epsilon", "Turbulent K-Omega/SST"})
        Me.Tab2_ComboBox3.Location = New System.Drawing.Point(109, 61)
        Me.Tab2_ComboBox3.Name = "Tab2_ComboBox3"
        Me.Tab2_ComboBox3.Size = New System.Drawing.Size(145, 21)
        Me.Tab2_ComboBox3.TabIndex = 3
        Me.Tab2_ComboBox3.Text = "Laminar"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(10, 10)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(448, 346)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Tab1_GroupBox2)
        Me.TabPage1.Controls.Add(Me.Tab1_GroupBox1)
        Me.TabPage1.Controls.Add(Me.Tab1_ComboBox1)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(440, 320)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Analysis Type"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Tab1_GroupBox2
        '
        Me.Tab1_GroupBox2.Controls.Add(Me.Tab1_TextBox2)
        Me.Tab1_GroupBox2.Controls.Add(Me.Label8)
        Me.Tab1_GroupBox2.Controls.Add(Me.Tab1_ComboBox3)
        Me.Tab1_GroupBox2.Controls.Add(Me.Label5)
        Me.Tab1_GroupBox2.Location = New System.Drawing.Point(10, 116)
        Me.Tab1_GroupBox2.Name = "Tab1_GroupBox2"
        Me.Tab1_GroupBox2.Size = New System.Drawing.Size(240, 72)
        Me.Tab1_GroupBox2.TabIndex = 3
        Me.Tab1_GroupBox2.TabStop = False
        Me.Tab1_GroupBox2.Text = "Automatic Time Stepping (ATS)"
        '
        'Tab1_TextBox2
        '
        Me.Tab1_TextBox2.Location = New System.Drawing.Point(132, 45)
        Me.Tab1_TextBox2.Name = "Tab1_TextBox2"
        Me.Tab1_TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.Tab1_TextBox2.TabIndex = 2
        Me.Tab1_TextBox2.Text = "1.0E+20"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Courant Number"
        '
        'Tab1_ComboBox3
        '
        Me.Tab1_ComboBox3.FormattingEnabled = True
        Me.Tab1_ComboBox3.Items.AddRange(New Object() {"None", "Courant Number"})
        Me.Tab1_ComboBox3.Location = New System.Drawing.Point(132, 20)
        Me.Tab1_ComboBox3.Name = "Tab1_ComboBox3"
        Me.Tab1_ComboBox3.Size = New System.Drawing.Size(100, 21)
        Me.Tab1_ComboBox3.TabIndex = 1
        Me.Tab1_ComboBox3.Text = "None"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "ATS Scheme"
        '
        'Tab1_GroupBox1
        '
        Me.Tab1_GroupBox1.Controls.Add(Me.Tab1_TextBox1)
        Me.Tab1_GroupBox1.Controls.Add(Me.Tab1_ComboBox2)
        Me.Tab1_GroupBox1.Controls.Add(Me.Label6)
        Me.Tab1_GroupBox1.Controls.Add(Me.Label7)
        Me.Tab1_GroupBox1.Location = New System.Drawing.Point(10, 36)
        Me.Tab1_GroupBox1.Name = "Tab1_GroupBox1"
        Me.Tab1_GroupBox1.Size = New System.Drawing.Size(240, 72)
        Me.Tab1_GroupBox1.TabIndex = 2
        Me.Tab1_GroupBox1.TabStop = False
        Me.Tab1_GroupBox1.Text = "Transient Analysis"
        '
        'Tab1_TextBox1
        '
        Me.Tab1_TextBox1.Location = New System.Drawing.Point(132, 45)
        Me.Tab1_TextBox1.Name = "Tab1_TextBox1"
        Me.Tab1_TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.Tab1_TextBox1.TabIndex = 2
        Me.Tab1_TextBox1.Text = "1.0"
        '
        'Tab1_ComboBox2
        '
        Me.Tab1_ComboBox2.FormattingEnabled = True
        Me.Tab1_ComboBox2.Items.AddRange(New Object() {"Euler", "Composite"})
        Me.Tab1_ComboBox2.Location = New System.Drawing.Point(132, 20)
        Me.Tab1_ComboBox2.Name = "Tab1_ComboBox2"
        Me.Tab1_ComboBox2.Size = New System.Drawing.Size(100, 21)
        Me.Tab1_ComboBox2.TabIndex = 1
        Me.Tab1_ComboBox2.Text = "Euler"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Integration Method"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Integration Parameter"
        '
        'Tab1_ComboBox1
        '
        Me.Tab1_ComboBox1.FormattingEnabled = True
        Me.Tab1_ComboBox1.Items.AddRange(New Object() {"Steady-State", "Transient"})
        Me.Tab1_ComboBox1.Location = New System.Drawing.Point(142, 8)
        Me.Tab1_ComboBox1.Name = "Tab1_ComboBox1"
        Me.Tab1_ComboBox1.Size = New System.Drawing.Size(100, 21)
        Me.Tab1_ComboBox1.TabIndex = 1
        Me.Tab1_ComboBox1.Text = "Steady-State"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Analysis Type"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Tab2_GroupBox3)
        Me.TabPage2.Controls.Add(Me.Tab2_GroupBox2)
        Me.TabPage2.Controls.Add(Me.Tab2_GroupBox1)
        Me.TabPage2.Controls.Add(Me.Tab2_ComboBox2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Tab2_ComboBox3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Tab2_ComboBox1)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(440, 320)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Flow Assumptions"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Tab2_GroupBox3
        '
        Me.Tab2_GroupBox3.Controls.Add(Me.Tab2_ComboBox5)
        Me.Tab2_GroupBox3.Controls.Add(Me.Label63)
        Me.Tab2_GroupBox3.Location = New System.Drawing.Point(12, 245)
        Me.Tab2_GroupBox3.Name = "Tab2_GroupBox3"
        Me.Tab2_GroupBox3.Size = New System.Drawing.Size(242, 49)
        Me.Tab2_GroupBox3.TabIndex = 7
        Me.Tab2_GroupBox3.TabStop = False
        Me.Tab2_GroupBox3.Text = "Joule Heat"
        '
        'Tab2_ComboBox5
        '
        Me.Tab2_ComboBox5.FormattingEnabled = True
        Me.Tab2_ComboBox5.Items.AddRange(New Object() {"No Electro-Magnetic Effects", "Static Current Effects", "Electro-Static Effects"})
        Me.Tab2_ComboBox5.Location = New System.Drawing.Point(71, 18)
        Me.Tab2_ComboBox5.Name = "Tab2_ComboBox5"
        Me.Tab2_ComboBox5.Size = New System.Drawing.Size(156, 21)
        Me.Tab2_ComboBox5.TabIndex = 1
        Me.Tab2_ComboBox5.Text = "No Electro-Magnetic Effects"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(10, 22)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(41, 13)
        Me.Label63.TabIndex = 0
        Me.Label63.Text = "Source"
        '
        'Tab2_GroupBox2
        '
        Me.Tab2_GroupBox2.Controls.Add(Me.Tab2_TextBox1)
        Me.Tab2_GroupBox2.Controls.Add(Me.Label36)
        Me.Tab2_GroupBox2.Controls.Add(Me.Tab2_CheckBox3)
        Me.Tab2_GroupBox2.Controls.Add(Me.Tab2_CheckBox2)
        Me.Tab2_GroupBox2.Location = New System.Drawing.Point(12, 152)
        Me.Tab2_GroupBox2.Name = "Tab2_GroupBox2"
        Me.Tab2_GroupBox2.Size = New System.Drawing.Size(242, 91)
        Me.Tab2_GroupBox2.TabIndex = 6
        Me.Tab2_GroupBox2.TabStop = False
        Me.Tab2_GroupBox2.Text = "Mass Transfer"
        '
        'Tab2_TextBox1
        '
        Me.Tab2_TextBox1.Enabled = False
        Me.Tab2_TextBox1.Location = New System.Drawing.Point(176, 63)
        Me.Tab2_TextBox1.Name = "Tab2_TextBox1"
        Me.Tab2_TextBox1.Size = New System.Drawing.Size(51, 20)
        Me.Tab2_TextBox1.TabIndex = 8
        Me.Tab2_TextBox1.Text = "0"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 66)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(124, 13)
        Me.Label36.TabIndex = 7
        Me.Label36.Text = "Total Number of Species"
        '
        'Tab2_CheckBox3
        '
        Me.Tab2_CheckBox3.AutoSize = True
        Me.Tab2_CheckBox3.Enabled = False
        Me.Tab2_CheckBox3.Location = New System.Drawing.Point(12, 42)
        Me.Tab2_CheckBox3.Name = "Tab2_CheckBox3"
        Me.Tab2_CheckBox3.Size = New System.Drawing.Size(230, 17)
        Me.Tab2_CheckBox3.TabIndex = 6
        Me.Tab2_CheckBox3.Text = "Mass Equation Coupled with Fluid Equation"
        Me.Tab2_CheckBox3.UseVisualStyleBackColor = True
        '
        'Tab2_CheckBox2
        '
        Me.Tab2_CheckBox2.AutoSize = True
        Me.Tab2_CheckBox2.Location = New System.Drawing.Point(12, 20)
        Me.Tab2_CheckBox2.Name = "Tab2_CheckBox2"
        Me.Tab2_CheckBox2.Size = New System.Drawing.Size(139, 17)
        Me.Tab2_CheckBox2.TabIndex = 5
        Me.Tab2_CheckBox2.Text = "Includes Mass Transfer "
        Me.Tab2_CheckBox2.UseVisualStyleBackColor = True
        '
        'Tab2_GroupBox1
        '
        Me.Tab2_GroupBox1.Controls.Add(Me.Tab2_ComboBox4)
        Me.Tab2_GroupBox1.Controls.Add(Me.Label35)
        Me.Tab2_GroupBox1.Controls.Add(Me.Tab2_CheckBox1)
        Me.Tab2_GroupBox1.Location = New System.Drawing.Point(12, 83)
        Me.Tab2_GroupBox1.Name = "Tab2_GroupBox1"
        Me.Tab2_GroupBox1.Size = New System.Drawing.Size(242, 68)
        Me.Tab2_GroupBox1.TabIndex = 5
        Me.Tab2_GroupBox1.TabStop = False
        Me.Tab2_GroupBox1.Text = "Heat Transfer"
        '
        'Tab2_ComboBox4
        '
        Me.Tab2_ComboBox4.FormattingEnabled = True
        Me.Tab2_ComboBox4.Items.AddRange(New Object() {"Heat Transfer", "Total Energy"})
        Me.Tab2_ComboBox4.Location = New System.Drawing.Point(135, 39)
        Me.Tab2_ComboBox4.Name = "Tab2_ComboBox4"
        Me.Tab2_ComboBox4.Size = New System.Drawing.Size(92, 21)
        Me.Tab2_ComboBox4.TabIndex = 6
        Me.Tab2_ComboBox4.Text = "Heat Transfer"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 43)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(117, 13)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Temperature Equations"
        '
        'Tab2_CheckBox1
        '
        Me.Tab2_CheckBox1.AutoSize = True
        Me.Tab2_CheckBox1.Checked = True
        Me.Tab2_CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab2_CheckBox1.Location = New System.Drawing.Point(12, 19)
        Me.Tab2_CheckBox1.Name = "Tab2_CheckBox1"
        Me.Tab2_CheckBox1.Size = New System.Drawing.Size(137, 17)
        Me.Tab2_CheckBox1.TabIndex = 4
        Me.Tab2_CheckBox1.Text = "Includes Heat Transfer "
        Me.Tab2_CheckBox1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Tab3_ComboBox3)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.Tab3_CheckBox2)
        Me.TabPage3.Controls.Add(Me.Tab3_CheckBox1)
        Me.TabPage3.Controls.Add(Me.Tab3_GroupBox2)
        Me.TabPage3.Controls.Add(Me.Tab3_GroupBox1)
        Me.TabPage3.Controls.Add(Me.Tab3_TextBox1)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.Tab3_ComboBox2)
        Me.TabPage3.Controls.Add(Me.Tab3_ComboBox1)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(440, 320)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "FSI"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Tab3_ComboBox3
        '
        Me.Tab3_ComboBox3.FormattingEnabled = True
        Me.Tab3_ComboBox3.Items.AddRange(New Object() {"No Thermal Coupling", "Through Solid Domain in Fluid Model", "Through Fluid-Structure Interface Boundary"})
        Me.Tab3_ComboBox3.Location = New System.Drawing.Point(102, 133)
        Me.Tab3_ComboBox3.Name = "Tab3_ComboBox3"
        Me.Tab3_ComboBox3.Size = New System.Drawing.Size(226, 21)
        Me.Tab3_ComboBox3.TabIndex = 6
        Me.Tab3_ComboBox3.Text = "No Thermal Coupling"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(12, 136)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(89, 13)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "Thermal Coupling"
        '
        'Tab3_CheckBox2
        '
        Me.Tab3_CheckBox2.AutoSize = True
        Me.Tab3_CheckBox2.Location = New System.Drawing.Point(14, 110)
        Me.Tab3_CheckBox2.Name = "Tab3_CheckBox2"
        Me.Tab3_CheckBox2.Size = New System.Drawing.Size(146, 17)
        Me.Tab3_CheckBox2.TabIndex = 5
        Me.Tab3_CheckBox2.Text = "Includes Porous Coupling"
        Me.Tab3_CheckBox2.UseVisualStyleBackColor = True
        '
        'Tab3_CheckBox1
        '
        Me.Tab3_CheckBox1.AutoSize = True
        Me.Tab3_CheckBox1.Checked = True
        Me.Tab3_CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab3_CheckBox1.Location = New System.Drawing.Point(14, 86)
        Me.Tab3_CheckBox1.Name = "Tab3_CheckBox1"
        Me.Tab3_CheckBox1.Size = New System.Drawing.Size(295, 17)
        Me.Tab3_CheckBox1.TabIndex = 4
        Me.Tab3_CheckBox1.Text = "Perform Additional Convergence Check for Structure Part"
        Me.Tab3_CheckBox1.UseVisualStyleBackColor = True
        '
        'Tab3_GroupBox2
        '
        Me.Tab3_GroupBox2.Controls.Add(Me.Tab3_TextBox5)
        Me.Tab3_GroupBox2.Controls.Add(Me.Tab3_TextBox4)
        Me.Tab3_GroupBox2.Controls.Add(Me.Label14)
        Me.Tab3_GroupBox2.Controls.Add(Me.Label15)
        Me.Tab3_GroupBox2.Location = New System.Drawing.Point(12, 229)
        Me.Tab3_GroupBox2.Name = "Tab3_GroupBox2"
        Me.Tab3_GroupBox2.Size = New System.Drawing.Size(316, 70)
        Me.Tab3_GroupBox2.TabIndex = 8
        Me.Tab3_GroupBox2.TabStop = False
        Me.Tab3_GroupBox2.Text = "Relaxation Factors"
        '
        'Tab3_TextBox5
        '
        Me.Tab3_TextBox5.Location = New System.Drawing.Point(226, 41)
        Me.Tab3_TextBox5.Name = "Tab3_TextBox5"
        Me.Tab3_TextBox5.Size = New System.Drawing.Size(78, 20)
        Me.Tab3_TextBox5.TabIndex = 2
        Me.Tab3_TextBox5.Text = "1.0"
        '
        'Tab3_TextBox4
        '
        Me.Tab3_TextBox4.Location = New System.Drawing.Point(226, 16)
        Me.Tab3_TextBox4.Name = "Tab3_TextBox4"
        Me.Tab3_TextBox4.Size = New System.Drawing.Size(78, 20)
        Me.Tab3_TextBox4.TabIndex = 1
        Me.Tab3_TextBox4.Text = "1.0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 45)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(157, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Displacement Relaxation Factor"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Force Relaxation Factor"
        '
        'Tab3_GroupBox1
        '
        Me.Tab3_GroupBox1.Controls.Add(Me.Tab3_TextBox3)
        Me.Tab3_GroupBox1.Controls.Add(Me.Tab3_TextBox2)
        Me.Tab3_GroupBox1.Controls.Add(Me.Label13)
        Me.Tab3_GroupBox1.Controls.Add(Me.Label12)
        Me.Tab3_GroupBox1.Location = New System.Drawing.Point(12, 156)
        Me.Tab3_GroupBox1.Name = "Tab3_GroupBox1"
        Me.Tab3_GroupBox1.Size = New System.Drawing.Size(316, 70)
        Me.Tab3_GroupBox1.TabIndex = 7
        Me.Tab3_GroupBox1.TabStop = False
        Me.Tab3_GroupBox1.Text = "Tolerances"
        '
        'Tab3_TextBox3
        '
        Me.Tab3_TextBox3.Location = New System.Drawing.Point(226, 42)
        Me.Tab3_TextBox3.Name = "Tab3_TextBox3"
        Me.Tab3_TextBox3.Size = New System.Drawing.Size(78, 20)
        Me.Tab3_TextBox3.TabIndex = 2
        Me.Tab3_TextBox3.Text = "0.01"
        '
        'Tab3_TextBox2
        '
        Me.Tab3_TextBox2.Location = New System.Drawing.Point(226, 16)
        Me.Tab3_TextBox2.Name = "Tab3_TextBox2"
        Me.Tab3_TextBox2.Size = New System.Drawing.Size(78, 20)
        Me.Tab3_TextBox2.TabIndex = 1
        Me.Tab3_TextBox2.Text = "0.01"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 45)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(164, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Relative Displacement Tolerance"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(127, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Relative Force Tolerance"
        '
        'Tab3_TextBox1
        '
        Me.Tab3_TextBox1.Location = New System.Drawing.Point(216, 61)
        Me.Tab3_TextBox1.Name = "Tab3_TextBox1"
        Me.Tab3_TextBox1.Size = New System.Drawing.Size(42, 20)
        Me.Tab3_TextBox1.TabIndex = 3
        Me.Tab3_TextBox1.Text = "15"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(196, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Max Number of Fluid-Structure Iterations"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Convergence Criteria"
        '
        'Tab3_ComboBox2
        '
        Me.Tab3_ComboBox2.FormattingEnabled = True
        Me.Tab3_ComboBox2.Items.AddRange(New Object() {"Force and Displacement", "Displacement", "Force"})
        Me.Tab3_ComboBox2.Location = New System.Drawing.Point(120, 35)
        Me.Tab3_ComboBox2.Name = "Tab3_ComboBox2"
        Me.Tab3_ComboBox2.Size = New System.Drawing.Size(138, 21)
        Me.Tab3_ComboBox2.TabIndex = 2
        Me.Tab3_ComboBox2.Text = "Force and Displacement"
        '
        'Tab3_ComboBox1
        '
        Me.Tab3_ComboBox1.FormattingEnabled = True
        Me.Tab3_ComboBox1.Items.AddRange(New Object() {"No", "Iterative Coupling", "Direct Coupling"})
        Me.Tab3_ComboBox1.Location = New System.Drawing.Point(120, 8)
        Me.Tab3_ComboBox1.Name = "Tab3_ComboBox1"
        Me.Tab3_ComboBox1.Size = New System.Drawing.Size(138, 21)
        Me.Tab3_ComboBox1.TabIndex = 1
        Me.Tab3_ComboBox1.Text = "No"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "FSI Coupling"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Tab4_ComboBox0)
        Me.TabPage4.Controls.Add(Me.Label39)
        Me.TabPage4.Controls.Add(Me.Tab4_ComboBox1)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.Tab4_GroupBox2)
        Me.TabPage4.Controls.Add(Me.Tab4_GroupBox1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(440, 320)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Solver"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Tab4_ComboBox0
        '
        Me.Tab4_ComboBox0.FormattingEnabled = True
        Me.Tab4_ComboBox0.Items.AddRange(New Object() {"Finite Element", "FCBI Element", "FCBI-C Element"})
        Me.Tab4_ComboBox0.Location = New System.Drawing.Point(115, 12)
        Me.Tab4_ComboBox0.Name = "Tab4_ComboBox0"
        Me.Tab4_ComboBox0.Size = New System.Drawing.Size(101, 21)
        Me.Tab4_ComboBox0.TabIndex = 0
        Me.Tab4_ComboBox0.Text = "FCBI Element"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(102, 13)
        Me.Label39.TabIndex = 3
        Me.Label39.Text = "Element Formulation"
        '
        'Tab4_ComboBox1
        '
        Me.Tab4_ComboBox1.FormattingEnabled = True
        Me.Tab4_ComboBox1.Location = New System.Drawing.Point(328, 12)
        Me.Tab4_ComboBox1.Name = "Tab4_ComboBox1"
        Me.Tab4_ComboBox1.Size = New System.Drawing.Size(87, 21)
        Me.Tab4_ComboBox1.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(243, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Equation Solver"
        '
        'Tab4_GroupBox1
        '
        Me.Tab4_GroupBox1.Controls.Add(Me.Tab4_GroupBox1a)
        Me.Tab4_GroupBox1.Controls.Add(Me.Tab4_GroupBox1b)
        Me.Tab4_GroupBox1.Controls.Add(Me.Tab4_GroupBox1_TextBox1)
        Me.Tab4_GroupBox1.Controls.Add(Me.Label18)
        Me.Tab4_GroupBox1.Location = New System.Drawing.Point(10, 42)
        Me.Tab4_GroupBox1.Name = "Tab4_GroupBox1"
        Me.Tab4_GroupBox1.Size = New System.Drawing.Size(412, 262)
        Me.Tab4_GroupBox1.TabIndex = 2
        Me.Tab4_GroupBox1.TabStop = False
        Me.Tab4_GroupBox1.Text = "Sparse Solver Settings"
        '
        'Tab4_GroupBox1a
        '
        Me.Tab4_GroupBox1a.Controls.Add(Me.Tab4_GroupBox1_RadioButton1)
        Me.Tab4_GroupBox1a.Controls.Add(Me.Tab4_GroupBox1_RadioButton2)
        Me.Tab4_GroupBox1a.Location = New System.Drawing.Point(10, 44)
        Me.Tab4_GroupBox1a.Name = "Tab4_GroupBox1a"
        Me.Tab4_GroupBox1a.Size = New System.Drawing.Size(310, 40)
        Me.Tab4_GroupBox1a.TabIndex = 6
        Me.Tab4_GroupBox1a.TabStop = False
        Me.Tab4_GroupBox1a.Text = "Iteration Scheme"
        '
        'Tab4_GroupBox1_RadioButton1
        '
        Me.Tab4_GroupBox1_RadioButton1.AutoSize = True
        Me.Tab4_GroupBox1_RadioButton1.Checked = True
        Me.Tab4_GroupBox1_RadioButton1.Location = New System.Drawing.Point(48, 16)
        Me.Tab4_GroupBox1_RadioButton1.Name = "Tab4_GroupBox1_RadioButton1"
        Me.Tab4_GroupBox1_RadioButton1.Size = New System.Drawing.Size(62, 17)
        Me.Tab4_GroupBox1_RadioButton1.TabIndex = 3
        Me.Tab4_GroupBox1_RadioButton1.TabStop = True
        Me.Tab4_GroupBox1_RadioButton1.Text = "Newton"
        Me.Tab4_GroupBox1_RadioButton1.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox1_RadioButton2
        '
        Me.Tab4_GroupBox1_RadioButton2.AutoSize = True
        Me.Tab4_GroupBox1_RadioButton2.Location = New System.Drawing.Point(149, 16)
        Me.Tab4_GroupBox1_RadioButton2.Name = "Tab4_GroupBox1_RadioButton2"
        Me.Tab4_GroupBox1_RadioButton2.Size = New System.Drawing.Size(138, 17)
        Me.Tab4_GroupBox1_RadioButton2.TabIndex = 4
        Me.Tab4_GroupBox1_RadioButton2.Text = "Successive Substitution"
        Me.Tab4_GroupBox1_RadioButton2.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox1b
        '
        Me.Tab4_GroupBox1b.Controls.Add(Me.Label45)
        Me.Tab4_GroupBox1b.Controls.Add(Me.Tab4_GroupBox1_TextBox6)
        Me.Tab4_GroupBox1b.Controls.Add(Me.Tab4_GroupBox1_TextBox5)
        Me.Tab4_GroupBox1b.Controls.Add(Me.Tab4_GroupBox1_TextBox4)
        Me.Tab4_GroupBox1b.Controls.Add(Me.Tab4_GroupBox1_TextBox3)
        Me.Tab4_GroupBox1b.Controls.Add(Me.Tab4_GroupBox1_TextBox2)
        Me.Tab4_GroupBox1b.Controls.Add(Me.Label44)
        Me.Tab4_GroupBox1b.Controls.Add(Me.Label43)
        Me.Tab4_GroupBox1b.Controls.Add(Me.Label42)
        Me.Tab4_GroupBox1b.Controls.Add(Me.Label41)
        Me.Tab4_GroupBox1b.Location = New System.Drawing.Point(10, 88)
        Me.Tab4_GroupBox1b.Name = "Tab4_GroupBox1b"
        Me.Tab4_GroupBox1b.Size = New System.Drawing.Size(310, 165)
        Me.Tab4_GroupBox1b.TabIndex = 5
        Me.Tab4_GroupBox1b.TabStop = False
        Me.Tab4_GroupBox1b.Text = "Iteration Tolerances"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 82)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(201, 13)
        Me.Label45.TabIndex = 11
        Me.Label45.Text = "Tolerance for Steady-State Convergence"
        '
        'Tab4_GroupBox1_TextBox6
        '
        Me.Tab4_GroupBox1_TextBox6.Location = New System.Drawing.Point(218, 134)
        Me.Tab4_GroupBox1_TextBox6.Name = "Tab4_GroupBox1_TextBox6"
        Me.Tab4_GroupBox1_TextBox6.Size = New System.Drawing.Size(80, 20)
        Me.Tab4_GroupBox1_TextBox6.TabIndex = 10
        Me.Tab4_GroupBox1_TextBox6.Text = "1.0E+20"
        '
        'Tab4_GroupBox1_TextBox5
        '
        Me.Tab4_GroupBox1_TextBox5.Location = New System.Drawing.Point(218, 106)
        Me.Tab4_GroupBox1_TextBox5.Name = "Tab4_GroupBox1_TextBox5"
        Me.Tab4_GroupBox1_TextBox5.Size = New System.Drawing.Size(80, 20)
        Me.Tab4_GroupBox1_TextBox5.TabIndex = 9
        Me.Tab4_GroupBox1_TextBox5.Text = "0.001"
        '
        'Tab4_GroupBox1_TextBox4
        '
        Me.Tab4_GroupBox1_TextBox4.Location = New System.Drawing.Point(218, 78)
        Me.Tab4_GroupBox1_TextBox4.Name = "Tab4_GroupBox1_TextBox4"
        Me.Tab4_GroupBox1_TextBox4.Size = New System.Drawing.Size(80, 20)
        Me.Tab4_GroupBox1_TextBox4.TabIndex = 8
        Me.Tab4_GroupBox1_TextBox4.Text = "0.0"
        '
        'Tab4_GroupBox1_TextBox3
        '
        Me.Tab4_GroupBox1_TextBox3.Location = New System.Drawing.Point(218, 50)
        Me.Tab4_GroupBox1_TextBox3.Name = "Tab4_GroupBox1_TextBox3"
        Me.Tab4_GroupBox1_TextBox3.Size = New System.Drawing.Size(80, 20)
        Me.Tab4_GroupBox1_TextBox3.TabIndex = 7
        Me.Tab4_GroupBox1_TextBox3.Text = "0.5"
        '
        'Tab4_GroupBox1_TextBox2
        '
        Me.Tab4_GroupBox1_TextBox2.Location = New System.Drawing.Point(218, 22)
        Me.Tab4_GroupBox1_TextBox2.Name = "Tab4_GroupBox1_TextBox2"
        Me.Tab4_GroupBox1_TextBox2.Size = New System.Drawing.Size(80, 20)
        Me.Tab4_GroupBox1_TextBox2.TabIndex = 6
        Me.Tab4_GroupBox1_TextBox2.Text = "0.001"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(6, 138)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(206, 13)
        Me.Label44.TabIndex = 3
        Me.Label44.Text = "Upper-Bound Tolerance for Mass Transfer"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 110)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(206, 13)
        Me.Label43.TabIndex = 2
        Me.Label43.Text = "Lower-Bound Tolerance for Mass Transfer"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(6, 54)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(197, 13)
        Me.Label42.TabIndex = 1
        Me.Label42.Text = "Tolerance for Line Search Convergence"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 26)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(206, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Relative Tolerance for Degree of Freedom"
        '
        'Tab4_GroupBox1_TextBox1
        '
        Me.Tab4_GroupBox1_TextBox1.Location = New System.Drawing.Point(146, 18)
        Me.Tab4_GroupBox1_TextBox1.Name = "Tab4_GroupBox1_TextBox1"
        Me.Tab4_GroupBox1_TextBox1.Size = New System.Drawing.Size(80, 20)
        Me.Tab4_GroupBox1_TextBox1.TabIndex = 1
        Me.Tab4_GroupBox1_TextBox1.Text = "15"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(125, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Max Number of Iterations"
        '
        'Tab4_GroupBox2
        '
        Me.Tab4_GroupBox2.Controls.Add(Me.Tab4_GroupBox2_RadioButton4)
        Me.Tab4_GroupBox2.Controls.Add(Me.Tab4_GroupBox2_RadioButton3)
        Me.Tab4_GroupBox2.Controls.Add(Me.Tab4_GroupBox2_RadioButton2)
        Me.Tab4_GroupBox2.Controls.Add(Me.Tab4_GroupBox2_RadioButton1)
        Me.Tab4_GroupBox2.Controls.Add(Me.Tab4_GroupBox2d)
        Me.Tab4_GroupBox2.Controls.Add(Me.Tab4_GroupBox2a)
        Me.Tab4_GroupBox2.Controls.Add(Me.Tab4_GroupBox2c)
        Me.Tab4_GroupBox2.Controls.Add(Me.Tab4_GroupBox2b)
        Me.Tab4_GroupBox2.Location = New System.Drawing.Point(10, 42)
        Me.Tab4_GroupBox2.Name = "Tab4_GroupBox2"
        Me.Tab4_GroupBox2.Size = New System.Drawing.Size(412, 262)
        Me.Tab4_GroupBox2.TabIndex = 4
        Me.Tab4_GroupBox2.TabStop = False
        Me.Tab4_GroupBox2.Text = "Segregated Solver Settings (for FCBI-C Elements only)"
        '
        'Tab4_GroupBox2_RadioButton4
        '
        Me.Tab4_GroupBox2_RadioButton4.AutoSize = True
        Me.Tab4_GroupBox2_RadioButton4.Location = New System.Drawing.Point(315, 20)
        Me.Tab4_GroupBox2_RadioButton4.Name = "Tab4_GroupBox2_RadioButton4"
        Me.Tab4_GroupBox2_RadioButton4.Size = New System.Drawing.Size(92, 17)
        Me.Tab4_GroupBox2_RadioButton4.TabIndex = 8
        Me.Tab4_GroupBox2_RadioButton4.Text = "Solution Limits"
        Me.Tab4_GroupBox2_RadioButton4.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2_RadioButton3
        '
        Me.Tab4_GroupBox2_RadioButton3.AutoSize = True
        Me.Tab4_GroupBox2_RadioButton3.Location = New System.Drawing.Point(207, 20)
        Me.Tab4_GroupBox2_RadioButton3.Name = "Tab4_GroupBox2_RadioButton3"
        Me.Tab4_GroupBox2_RadioButton3.Size = New System.Drawing.Size(101, 17)
        Me.Tab4_GroupBox2_RadioButton3.TabIndex = 7
        Me.Tab4_GroupBox2_RadioButton3.Text = "Active Variables"
        Me.Tab4_GroupBox2_RadioButton3.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2_RadioButton2
        '
        Me.Tab4_GroupBox2_RadioButton2.AutoSize = True
        Me.Tab4_GroupBox2_RadioButton2.Location = New System.Drawing.Point(109, 20)
        Me.Tab4_GroupBox2_RadioButton2.Name = "Tab4_GroupBox2_RadioButton2"
        Me.Tab4_GroupBox2_RadioButton2.Size = New System.Drawing.Size(90, 17)
        Me.Tab4_GroupBox2_RadioButton2.TabIndex = 6
        Me.Tab4_GroupBox2_RadioButton2.Text = "Inner Iteration"
        Me.Tab4_GroupBox2_RadioButton2.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2_RadioButton1
        '
        Me.Tab4_GroupBox2_RadioButton1.AutoSize = True
        Me.Tab4_GroupBox2_RadioButton1.Checked = True
        Me.Tab4_GroupBox2_RadioButton1.Location = New System.Drawing.Point(9, 20)
        Me.Tab4_GroupBox2_RadioButton1.Name = "Tab4_GroupBox2_RadioButton1"
        Me.Tab4_GroupBox2_RadioButton1.Size = New System.Drawing.Size(92, 17)
        Me.Tab4_GroupBox2_RadioButton1.TabIndex = 4
        Me.Tab4_GroupBox2_RadioButton1.TabStop = True
        Me.Tab4_GroupBox2_RadioButton1.Text = "Outer Iteration"
        Me.Tab4_GroupBox2_RadioButton1.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2d
        '
        Me.Tab4_GroupBox2d.Controls.Add(Me.Tab4_GroupBox2d_TextBox4)
        Me.Tab4_GroupBox2d.Controls.Add(Me.Tab4_GroupBox2d_TextBox3)
        Me.Tab4_GroupBox2d.Controls.Add(Me.Tab4_GroupBox2d_TextBox2)
        Me.Tab4_GroupBox2d.Controls.Add(Me.Tab4_GroupBox2d_TextBox1)
        Me.Tab4_GroupBox2d.Controls.Add(Me.Label32)
        Me.Tab4_GroupBox2d.Controls.Add(Me.Label31)
        Me.Tab4_GroupBox2d.Controls.Add(Me.Label30)
        Me.Tab4_GroupBox2d.Controls.Add(Me.Label29)
        Me.Tab4_GroupBox2d.Location = New System.Drawing.Point(6, 46)
        Me.Tab4_GroupBox2d.Name = "Tab4_GroupBox2d"
        Me.Tab4_GroupBox2d.Size = New System.Drawing.Size(400, 210)
        Me.Tab4_GroupBox2d.TabIndex = 7
        Me.Tab4_GroupBox2d.TabStop = False
        Me.Tab4_GroupBox2d.Text = "Solution Limits"
        '
        'Tab4_GroupBox2d_TextBox4
        '
        Me.Tab4_GroupBox2d_TextBox4.Location = New System.Drawing.Point(190, 106)
        Me.Tab4_GroupBox2d_TextBox4.Name = "Tab4_GroupBox2d_TextBox4"
        Me.Tab4_GroupBox2d_TextBox4.Size = New System.Drawing.Size(100, 20)
        Me.Tab4_GroupBox2d_TextBox4.TabIndex = 7
        Me.Tab4_GroupBox2d_TextBox4.Text = "1.0E+5"
        '
        'Tab4_GroupBox2d_TextBox3
        '
        Me.Tab4_GroupBox2d_TextBox3.Location = New System.Drawing.Point(190, 78)
        Me.Tab4_GroupBox2d_TextBox3.Name = "Tab4_GroupBox2d_TextBox3"
        Me.Tab4_GroupBox2d_TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.Tab4_GroupBox2d_TextBox3.TabIndex = 6
        Me.Tab4_GroupBox2d_TextBox3.Text = "1.0E-8"
        '
        'Tab4_GroupBox2d_TextBox2
        '
        Me.Tab4_GroupBox2d_TextBox2.Location = New System.Drawing.Point(190, 50)
        Me.Tab4_GroupBox2d_TextBox2.Name = "Tab4_GroupBox2d_TextBox2"
        Me.Tab4_GroupBox2d_TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.Tab4_GroupBox2d_TextBox2.TabIndex = 5
        Me.Tab4_GroupBox2d_TextBox2.Text = "1.0E-14"
        '
        'Tab4_GroupBox2d_TextBox1
        '
        Me.Tab4_GroupBox2d_TextBox1.Location = New System.Drawing.Point(190, 22)
        Me.Tab4_GroupBox2d_TextBox1.Name = "Tab4_GroupBox2d_TextBox1"
        Me.Tab4_GroupBox2d_TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.Tab4_GroupBox2d_TextBox1.TabIndex = 4
        Me.Tab4_GroupBox2d_TextBox1.Text = "1.0E+8"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(15, 110)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(162, 13)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Turbulence Viscosity Limit Factor"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(15, 82)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(142, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Minimum Turbulence-Epsilon"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(15, 54)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(115, 13)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "Minimum Turbulence-K"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(15, 26)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(113, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "CPU Limit (in seconds)"
        '
        'Tab4_GroupBox2a
        '
        Me.Tab4_GroupBox2a.Controls.Add(Me.Button1)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox10)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label40)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox9)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox8)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox7)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox6)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox5)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox4)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox3)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox2)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2a_TextBox1)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label46)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label47)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label48)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label49)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label50)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label51)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label52)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label53)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label54)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Tab4_GroupBox2_ComboBox1)
        Me.Tab4_GroupBox2a.Controls.Add(Me.Label55)
        Me.Tab4_GroupBox2a.Location = New System.Drawing.Point(6, 46)
        Me.Tab4_GroupBox2a.Name = "Tab4_GroupBox2a"
        Me.Tab4_GroupBox2a.Size = New System.Drawing.Size(400, 210)
        Me.Tab4_GroupBox2a.TabIndex = 5
        Me.Tab4_GroupBox2a.TabStop = False
        Me.Tab4_GroupBox2a.Text = "Variable-based Parameters (Outer Iterations)"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(231, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Advanced Settings ..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2a_TextBox10
        '
        Me.Tab4_GroupBox2a_TextBox10.Location = New System.Drawing.Point(300, 156)
        Me.Tab4_GroupBox2a_TextBox10.Name = "Tab4_GroupBox2a_TextBox10"
        Me.Tab4_GroupBox2a_TextBox10.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox10.TabIndex = 11
        Me.Tab4_GroupBox2a_TextBox10.Text = "0.99"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(15, 26)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(97, 13)
        Me.Label40.TabIndex = 12
        Me.Label40.Text = "Maximum Iterations"
        '
        'Tab4_GroupBox2a_TextBox9
        '
        Me.Tab4_GroupBox2a_TextBox9.Location = New System.Drawing.Point(300, 130)
        Me.Tab4_GroupBox2a_TextBox9.Name = "Tab4_GroupBox2a_TextBox9"
        Me.Tab4_GroupBox2a_TextBox9.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox9.TabIndex = 10
        Me.Tab4_GroupBox2a_TextBox9.Text = "0.99"
        '
        'Tab4_GroupBox2a_TextBox8
        '
        Me.Tab4_GroupBox2a_TextBox8.Enabled = False
        Me.Tab4_GroupBox2a_TextBox8.Location = New System.Drawing.Point(300, 104)
        Me.Tab4_GroupBox2a_TextBox8.Name = "Tab4_GroupBox2a_TextBox8"
        Me.Tab4_GroupBox2a_TextBox8.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox8.TabIndex = 9
        Me.Tab4_GroupBox2a_TextBox8.Text = "0.99"
        '
        'Tab4_GroupBox2a_TextBox7
        '
        Me.Tab4_GroupBox2a_TextBox7.Location = New System.Drawing.Point(300, 78)
        Me.Tab4_GroupBox2a_TextBox7.Name = "Tab4_GroupBox2a_TextBox7"
        Me.Tab4_GroupBox2a_TextBox7.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox7.TabIndex = 8
        Me.Tab4_GroupBox2a_TextBox7.Text = "1.0"
        '
        'Tab4_GroupBox2a_TextBox6
        '
        Me.Tab4_GroupBox2a_TextBox6.Location = New System.Drawing.Point(119, 182)
        Me.Tab4_GroupBox2a_TextBox6.Name = "Tab4_GroupBox2a_TextBox6"
        Me.Tab4_GroupBox2a_TextBox6.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox6.TabIndex = 7
        Me.Tab4_GroupBox2a_TextBox6.Text = "0.97"
        '
        'Tab4_GroupBox2a_TextBox5
        '
        Me.Tab4_GroupBox2a_TextBox5.Location = New System.Drawing.Point(119, 156)
        Me.Tab4_GroupBox2a_TextBox5.Name = "Tab4_GroupBox2a_TextBox5"
        Me.Tab4_GroupBox2a_TextBox5.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox5.TabIndex = 6
        Me.Tab4_GroupBox2a_TextBox5.Text = "0.97"
        '
        'Tab4_GroupBox2a_TextBox4
        '
        Me.Tab4_GroupBox2a_TextBox4.Location = New System.Drawing.Point(119, 130)
        Me.Tab4_GroupBox2a_TextBox4.Name = "Tab4_GroupBox2a_TextBox4"
        Me.Tab4_GroupBox2a_TextBox4.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox4.TabIndex = 5
        Me.Tab4_GroupBox2a_TextBox4.Text = "0.99"
        '
        'Tab4_GroupBox2a_TextBox3
        '
        Me.Tab4_GroupBox2a_TextBox3.Location = New System.Drawing.Point(119, 104)
        Me.Tab4_GroupBox2a_TextBox3.Name = "Tab4_GroupBox2a_TextBox3"
        Me.Tab4_GroupBox2a_TextBox3.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox3.TabIndex = 4
        Me.Tab4_GroupBox2a_TextBox3.Text = "0.3"
        '
        'Tab4_GroupBox2a_TextBox2
        '
        Me.Tab4_GroupBox2a_TextBox2.Location = New System.Drawing.Point(120, 78)
        Me.Tab4_GroupBox2a_TextBox2.Name = "Tab4_GroupBox2a_TextBox2"
        Me.Tab4_GroupBox2a_TextBox2.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox2.TabIndex = 3
        Me.Tab4_GroupBox2a_TextBox2.Text = "0.75"
        '
        'Tab4_GroupBox2a_TextBox1
        '
        Me.Tab4_GroupBox2a_TextBox1.Location = New System.Drawing.Point(120, 22)
        Me.Tab4_GroupBox2a_TextBox1.Name = "Tab4_GroupBox2a_TextBox1"
        Me.Tab4_GroupBox2a_TextBox1.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2a_TextBox1.TabIndex = 0
        Me.Tab4_GroupBox2a_TextBox1.Text = "999"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(221, 160)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(58, 13)
        Me.Label46.TabIndex = 22
        Me.Label46.Text = "Joule Heat"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(221, 134)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(28, 13)
        Me.Label47.TabIndex = 21
        Me.Label47.Text = "VOF"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(219, 108)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(60, 13)
        Me.Label48.TabIndex = 20
        Me.Label48.Text = "Mass Ratio"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(15, 186)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(98, 13)
        Me.Label49.TabIndex = 18
        Me.Label49.Text = "Turbulence-Epsilon"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(15, 160)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(71, 13)
        Me.Label50.TabIndex = 17
        Me.Label50.Text = "Turbulence-K"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(15, 134)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(67, 13)
        Me.Label51.TabIndex = 16
        Me.Label51.Text = "Temperature"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(15, 108)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(48, 13)
        Me.Label52.TabIndex = 15
        Me.Label52.Text = "Pressure"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(15, 82)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(44, 13)
        Me.Label53.TabIndex = 14
        Me.Label53.Text = "Velocity"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(219, 82)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(71, 13)
        Me.Label54.TabIndex = 19
        Me.Label54.Text = "Displacement"
        '
        'Tab4_GroupBox2_ComboBox1
        '
        Me.Tab4_GroupBox2_ComboBox1.FormattingEnabled = True
        Me.Tab4_GroupBox2_ComboBox1.Items.AddRange(New Object() {"Primary Relaxation Factors", "Secondary Relaxation Factors", "Local Number of Iterations", "Minimum Scale for Variable Residual", "Minimum Nondimensional Parameter for Variable Scale", "Maximum Nondimensional Parameter for Variable Scale", "Minimum Scale for Equation Residual", "Minimum Nondimensional Parameter for Equation Scale", "Maximum Nondimensional Parameter for Equation Scale", "Diffusion Coefficient Relaxation Factors", "False Diffusion Coefficient Factors"})
        Me.Tab4_GroupBox2_ComboBox1.Location = New System.Drawing.Point(64, 50)
        Me.Tab4_GroupBox2_ComboBox1.Name = "Tab4_GroupBox2_ComboBox1"
        Me.Tab4_GroupBox2_ComboBox1.Size = New System.Drawing.Size(297, 21)
        Me.Tab4_GroupBox2_ComboBox1.TabIndex = 2
        Me.Tab4_GroupBox2_ComboBox1.Text = "Primary Relaxation Factors"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(15, 54)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(31, 13)
        Me.Label55.TabIndex = 13
        Me.Label55.Text = "Type"
        '
        'Tab4_GroupBox2c
        '
        Me.Tab4_GroupBox2c.Controls.Add(Me.Tab4_GroupBox2c_CheckBox9)
        Me.Tab4_GroupBox2c.Controls.Add(Me.Tab4_GroupBox2c_CheckBox8)
        Me.Tab4_GroupBox2c.Controls.Add(Me.Tab4_GroupBox2c_CheckBox7)
        Me.Tab4_GroupBox2c.Controls.Add(Me.Tab4_GroupBox2c_CheckBox6)
        Me.Tab4_GroupBox2c.Controls.Add(Me.Tab4_GroupBox2c_CheckBox5)
        Me.Tab4_GroupBox2c.Controls.Add(Me.Tab4_GroupBox2c_CheckBox4)
        Me.Tab4_GroupBox2c.Controls.Add(Me.Tab4_GroupBox2c_CheckBox3)
        Me.Tab4_GroupBox2c.Controls.Add(Me.Tab4_GroupBox2c_CheckBox2)
        Me.Tab4_GroupBox2c.Controls.Add(Me.Tab4_GroupBox2c_CheckBox1)
        Me.Tab4_GroupBox2c.Location = New System.Drawing.Point(6, 46)
        Me.Tab4_GroupBox2c.Name = "Tab4_GroupBox2c"
        Me.Tab4_GroupBox2c.Size = New System.Drawing.Size(400, 210)
        Me.Tab4_GroupBox2c.TabIndex = 6
        Me.Tab4_GroupBox2c.TabStop = False
        Me.Tab4_GroupBox2c.Text = "Active Variables in Current Solution"
        '
        'Tab4_GroupBox2c_CheckBox9
        '
        Me.Tab4_GroupBox2c_CheckBox9.AutoSize = True
        Me.Tab4_GroupBox2c_CheckBox9.Checked = True
        Me.Tab4_GroupBox2c_CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab4_GroupBox2c_CheckBox9.Location = New System.Drawing.Point(160, 100)
        Me.Tab4_GroupBox2c_CheckBox9.Name = "Tab4_GroupBox2c_CheckBox9"
        Me.Tab4_GroupBox2c_CheckBox9.Size = New System.Drawing.Size(77, 17)
        Me.Tab4_GroupBox2c_CheckBox9.TabIndex = 8
        Me.Tab4_GroupBox2c_CheckBox9.Text = "Joule Heat"
        Me.Tab4_GroupBox2c_CheckBox9.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2c_CheckBox8
        '
        Me.Tab4_GroupBox2c_CheckBox8.AutoSize = True
        Me.Tab4_GroupBox2c_CheckBox8.Checked = True
        Me.Tab4_GroupBox2c_CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab4_GroupBox2c_CheckBox8.Location = New System.Drawing.Point(160, 75)
        Me.Tab4_GroupBox2c_CheckBox8.Name = "Tab4_GroupBox2c_CheckBox8"
        Me.Tab4_GroupBox2c_CheckBox8.Size = New System.Drawing.Size(47, 17)
        Me.Tab4_GroupBox2c_CheckBox8.TabIndex = 7
        Me.Tab4_GroupBox2c_CheckBox8.Text = "VOF"
        Me.Tab4_GroupBox2c_CheckBox8.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2c_CheckBox7
        '
        Me.Tab4_GroupBox2c_CheckBox7.AutoSize = True
        Me.Tab4_GroupBox2c_CheckBox7.Checked = True
        Me.Tab4_GroupBox2c_CheckBox7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab4_GroupBox2c_CheckBox7.Enabled = False
        Me.Tab4_GroupBox2c_CheckBox7.Location = New System.Drawing.Point(160, 50)
        Me.Tab4_GroupBox2c_CheckBox7.Name = "Tab4_GroupBox2c_CheckBox7"
        Me.Tab4_GroupBox2c_CheckBox7.Size = New System.Drawing.Size(79, 17)
        Me.Tab4_GroupBox2c_CheckBox7.TabIndex = 6
        Me.Tab4_GroupBox2c_CheckBox7.Text = "Mass Ratio"
        Me.Tab4_GroupBox2c_CheckBox7.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2c_CheckBox6
        '
        Me.Tab4_GroupBox2c_CheckBox6.AutoSize = True
        Me.Tab4_GroupBox2c_CheckBox6.Checked = True
        Me.Tab4_GroupBox2c_CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab4_GroupBox2c_CheckBox6.Location = New System.Drawing.Point(160, 25)
        Me.Tab4_GroupBox2c_CheckBox6.Name = "Tab4_GroupBox2c_CheckBox6"
        Me.Tab4_GroupBox2c_CheckBox6.Size = New System.Drawing.Size(90, 17)
        Me.Tab4_GroupBox2c_CheckBox6.TabIndex = 5
        Me.Tab4_GroupBox2c_CheckBox6.Text = "Displacement"
        Me.Tab4_GroupBox2c_CheckBox6.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2c_CheckBox5
        '
        Me.Tab4_GroupBox2c_CheckBox5.AutoSize = True
        Me.Tab4_GroupBox2c_CheckBox5.Checked = True
        Me.Tab4_GroupBox2c_CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab4_GroupBox2c_CheckBox5.Location = New System.Drawing.Point(15, 125)
        Me.Tab4_GroupBox2c_CheckBox5.Name = "Tab4_GroupBox2c_CheckBox5"
        Me.Tab4_GroupBox2c_CheckBox5.Size = New System.Drawing.Size(117, 17)
        Me.Tab4_GroupBox2c_CheckBox5.TabIndex = 4
        Me.Tab4_GroupBox2c_CheckBox5.Text = "Turbulence-Epsilon"
        Me.Tab4_GroupBox2c_CheckBox5.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2c_CheckBox4
        '
        Me.Tab4_GroupBox2c_CheckBox4.AutoSize = True
        Me.Tab4_GroupBox2c_CheckBox4.Checked = True
        Me.Tab4_GroupBox2c_CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab4_GroupBox2c_CheckBox4.Location = New System.Drawing.Point(15, 100)
        Me.Tab4_GroupBox2c_CheckBox4.Name = "Tab4_GroupBox2c_CheckBox4"
        Me.Tab4_GroupBox2c_CheckBox4.Size = New System.Drawing.Size(90, 17)
        Me.Tab4_GroupBox2c_CheckBox4.TabIndex = 3
        Me.Tab4_GroupBox2c_CheckBox4.Text = "Turbulence-K"
        Me.Tab4_GroupBox2c_CheckBox4.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2c_CheckBox3
        '
        Me.Tab4_GroupBox2c_CheckBox3.AutoSize = True
        Me.Tab4_GroupBox2c_CheckBox3.Checked = True
        Me.Tab4_GroupBox2c_CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab4_GroupBox2c_CheckBox3.Location = New System.Drawing.Point(15, 75)
        Me.Tab4_GroupBox2c_CheckBox3.Name = "Tab4_GroupBox2c_CheckBox3"
        Me.Tab4_GroupBox2c_CheckBox3.Size = New System.Drawing.Size(86, 17)
        Me.Tab4_GroupBox2c_CheckBox3.TabIndex = 2
        Me.Tab4_GroupBox2c_CheckBox3.Text = "Temperature"
        Me.Tab4_GroupBox2c_CheckBox3.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2c_CheckBox2
        '
        Me.Tab4_GroupBox2c_CheckBox2.AutoSize = True
        Me.Tab4_GroupBox2c_CheckBox2.Checked = True
        Me.Tab4_GroupBox2c_CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab4_GroupBox2c_CheckBox2.Location = New System.Drawing.Point(15, 50)
        Me.Tab4_GroupBox2c_CheckBox2.Name = "Tab4_GroupBox2c_CheckBox2"
        Me.Tab4_GroupBox2c_CheckBox2.Size = New System.Drawing.Size(67, 17)
        Me.Tab4_GroupBox2c_CheckBox2.TabIndex = 1
        Me.Tab4_GroupBox2c_CheckBox2.Text = "Pressure"
        Me.Tab4_GroupBox2c_CheckBox2.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2c_CheckBox1
        '
        Me.Tab4_GroupBox2c_CheckBox1.AutoSize = True
        Me.Tab4_GroupBox2c_CheckBox1.Checked = True
        Me.Tab4_GroupBox2c_CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab4_GroupBox2c_CheckBox1.Location = New System.Drawing.Point(15, 25)
        Me.Tab4_GroupBox2c_CheckBox1.Name = "Tab4_GroupBox2c_CheckBox1"
        Me.Tab4_GroupBox2c_CheckBox1.Size = New System.Drawing.Size(63, 17)
        Me.Tab4_GroupBox2c_CheckBox1.TabIndex = 0
        Me.Tab4_GroupBox2c_CheckBox1.Text = "Velocity"
        Me.Tab4_GroupBox2c_CheckBox1.UseVisualStyleBackColor = True
        '
        'Tab4_GroupBox2b
        '
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label33)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox1)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label28)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox10)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox9)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox8)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox7)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox6)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox5)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox4)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox3)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2b_TextBox2)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label19)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label20)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label21)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label22)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label23)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label24)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label25)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label26)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label27)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Tab4_GroupBox2_ComboBox2)
        Me.Tab4_GroupBox2b.Controls.Add(Me.Label17)
        Me.Tab4_GroupBox2b.Location = New System.Drawing.Point(6, 46)
        Me.Tab4_GroupBox2b.Name = "Tab4_GroupBox2b"
        Me.Tab4_GroupBox2b.Size = New System.Drawing.Size(400, 210)
        Me.Tab4_GroupBox2b.TabIndex = 5
        Me.Tab4_GroupBox2b.TabStop = False
        Me.Tab4_GroupBox2b.Text = "Variable-based Parameters (Inner Iterations)"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(178, 186)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(219, 13)
        Me.Label33.TabIndex = 43
        Me.Label33.Text = "Outer Iterations (Enter 0 to require no printng)"
        '
        'Tab4_GroupBox2b_TextBox1
        '
        Me.Tab4_GroupBox2b_TextBox1.Location = New System.Drawing.Point(140, 182)
        Me.Tab4_GroupBox2b_TextBox1.Name = "Tab4_GroupBox2b_TextBox1"
        Me.Tab4_GroupBox2b_TextBox1.Size = New System.Drawing.Size(36, 20)
        Me.Tab4_GroupBox2b_TextBox1.TabIndex = 42
        Me.Tab4_GroupBox2b_TextBox1.Text = "1"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(15, 186)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(128, 13)
        Me.Label28.TabIndex = 41
        Me.Label28.Text = "Print Information at Every "
        '
        'Tab4_GroupBox2b_TextBox10
        '
        Me.Tab4_GroupBox2b_TextBox10.Location = New System.Drawing.Point(300, 130)
        Me.Tab4_GroupBox2b_TextBox10.Name = "Tab4_GroupBox2b_TextBox10"
        Me.Tab4_GroupBox2b_TextBox10.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2b_TextBox10.TabIndex = 31
        Me.Tab4_GroupBox2b_TextBox10.Text = "0.1"
        '
        'Tab4_GroupBox2b_TextBox9
        '
        Me.Tab4_GroupBox2b_TextBox9.Location = New System.Drawing.Point(300, 104)
        Me.Tab4_GroupBox2b_TextBox9.Name = "Tab4_GroupBox2b_TextBox9"
        Me.Tab4_GroupBox2b_TextBox9.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2b_TextBox9.TabIndex = 30
        Me.Tab4_GroupBox2b_TextBox9.Text = "0.1"
        '
        'Tab4_GroupBox2b_TextBox8
        '
        Me.Tab4_GroupBox2b_TextBox8.Enabled = False
        Me.Tab4_GroupBox2b_TextBox8.Location = New System.Drawing.Point(300, 78)
        Me.Tab4_GroupBox2b_TextBox8.Name = "Tab4_GroupBox2b_TextBox8"
        Me.Tab4_GroupBox2b_TextBox8.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2b_TextBox8.TabIndex = 29
        Me.Tab4_GroupBox2b_TextBox8.Text = "0.1"
        '
        'Tab4_GroupBox2b_TextBox7
        '
        Me.Tab4_GroupBox2b_TextBox7.Location = New System.Drawing.Point(300, 52)
        Me.Tab4_GroupBox2b_TextBox7.Name = "Tab4_GroupBox2b_TextBox7"
        Me.Tab4_GroupBox2b_TextBox7.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2b_TextBox7.TabIndex = 28
        Me.Tab4_GroupBox2b_TextBox7.Text = "0.1"
        '
        'Tab4_GroupBox2b_TextBox6
        '
        Me.Tab4_GroupBox2b_TextBox6.Location = New System.Drawing.Point(119, 156)
        Me.Tab4_GroupBox2b_TextBox6.Name = "Tab4_GroupBox2b_TextBox6"
        Me.Tab4_GroupBox2b_TextBox6.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2b_TextBox6.TabIndex = 27
        Me.Tab4_GroupBox2b_TextBox6.Text = "0.1"
        '
        'Tab4_GroupBox2b_TextBox5
        '
        Me.Tab4_GroupBox2b_TextBox5.Location = New System.Drawing.Point(119, 130)
        Me.Tab4_GroupBox2b_TextBox5.Name = "Tab4_GroupBox2b_TextBox5"
        Me.Tab4_GroupBox2b_TextBox5.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2b_TextBox5.TabIndex = 26
        Me.Tab4_GroupBox2b_TextBox5.Text = "0.1"
        '
        'Tab4_GroupBox2b_TextBox4
        '
        Me.Tab4_GroupBox2b_TextBox4.Location = New System.Drawing.Point(119, 104)
        Me.Tab4_GroupBox2b_TextBox4.Name = "Tab4_GroupBox2b_TextBox4"
        Me.Tab4_GroupBox2b_TextBox4.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2b_TextBox4.TabIndex = 25
        Me.Tab4_GroupBox2b_TextBox4.Text = "0.1"
        '
        'Tab4_GroupBox2b_TextBox3
        '
        Me.Tab4_GroupBox2b_TextBox3.Location = New System.Drawing.Point(119, 78)
        Me.Tab4_GroupBox2b_TextBox3.Name = "Tab4_GroupBox2b_TextBox3"
        Me.Tab4_GroupBox2b_TextBox3.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2b_TextBox3.TabIndex = 24
        Me.Tab4_GroupBox2b_TextBox3.Text = "0.01"
        '
        'Tab4_GroupBox2b_TextBox2
        '
        Me.Tab4_GroupBox2b_TextBox2.Location = New System.Drawing.Point(120, 52)
        Me.Tab4_GroupBox2b_TextBox2.Name = "Tab4_GroupBox2b_TextBox2"
        Me.Tab4_GroupBox2b_TextBox2.Size = New System.Drawing.Size(60, 20)
        Me.Tab4_GroupBox2b_TextBox2.TabIndex = 23
        Me.Tab4_GroupBox2b_TextBox2.Text = "0.01"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(221, 134)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 40
        Me.Label19.Text = "Joule Heat"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(221, 108)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(28, 13)
        Me.Label20.TabIndex = 39
        Me.Label20.Text = "VOF"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(219, 82)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 13)
        Me.Label21.TabIndex = 38
        Me.Label21.Text = "Mass Ratio"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 160)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(98, 13)
        Me.Label22.TabIndex = 36
        Me.Label22.Text = "Turbulence-Epsilon"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(15, 134)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(71, 13)
        Me.Label23.TabIndex = 35
        Me.Label23.Text = "Turbulence-K"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(15, 108)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(67, 13)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "Temperature"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(15, 82)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(48, 13)
        Me.Label25.TabIndex = 33
        Me.Label25.Text = "Pressure"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(15, 56)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(44, 13)
        Me.Label26.TabIndex = 32
        Me.Label26.Text = "Velocity"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(219, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(71, 13)
        Me.Label27.TabIndex = 37
        Me.Label27.Text = "Displacement"
        '
        'Tab4_GroupBox2_ComboBox2
        '
        Me.Tab4_GroupBox2_ComboBox2.FormattingEnabled = True
        Me.Tab4_GroupBox2_ComboBox2.Items.AddRange(New Object() {"Reduction Number for Equation Residual", "Reduction Number for Variable Residual", "Minimum Number of Inner Iterations", "Maximum Number of Inner Iterations"})
        Me.Tab4_GroupBox2_ComboBox2.Location = New System.Drawing.Point(63, 23)
        Me.Tab4_GroupBox2_ComboBox2.Name = "Tab4_GroupBox2_ComboBox2"
        Me.Tab4_GroupBox2_ComboBox2.Size = New System.Drawing.Size(297, 21)
        Me.Tab4_GroupBox2_ComboBox2.TabIndex = 15
        Me.Tab4_GroupBox2_ComboBox2.Text = "Reduction Number for Equation Residual"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(15, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 13)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Type"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Tab5_CheckBox1)
        Me.TabPage5.Controls.Add(Me.Tab5_GroupBox2)
        Me.TabPage5.Controls.Add(Me.Tab5_GroupBox1)
        Me.TabPage5.Controls.Add(Me.Tab5_GroupBox3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(440, 320)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Miscellaneous"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Tab5_CheckBox1
        '
        Me.Tab5_CheckBox1.AutoSize = True
        Me.Tab5_CheckBox1.Checked = True
        Me.Tab5_CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tab5_CheckBox1.Location = New System.Drawing.Point(276, 144)
        Me.Tab5_CheckBox1.Name = "Tab5_CheckBox1"
        Me.Tab5_CheckBox1.Size = New System.Drawing.Size(161, 17)
        Me.Tab5_CheckBox1.TabIndex = 3
        Me.Tab5_CheckBox1.Text = "Include Hydrostatic Pressure"
        Me.Tab5_CheckBox1.UseVisualStyleBackColor = True
        '
        'Tab5_GroupBox2
        '
        Me.Tab5_GroupBox2.Controls.Add(Me.Tab5_ComboBox4)
        Me.Tab5_GroupBox2.Controls.Add(Me.Tab5_TextBox4)
        Me.Tab5_GroupBox2.Controls.Add(Me.Tab5_TextBox3)
        Me.Tab5_GroupBox2.Controls.Add(Me.Tab5_ComboBox3)
        Me.Tab5_GroupBox2.Controls.Add(Me.Label61)
        Me.Tab5_GroupBox2.Controls.Add(Me.Label60)
        Me.Tab5_GroupBox2.Controls.Add(Me.Label59)
        Me.Tab5_GroupBox2.Controls.Add(Me.Label58)
        Me.Tab5_GroupBox2.Location = New System.Drawing.Point(276, 12)
        Me.Tab5_GroupBox2.Name = "Tab5_GroupBox2"
        Me.Tab5_GroupBox2.Size = New System.Drawing.Size(161, 120)
        Me.Tab5_GroupBox2.TabIndex = 2
        Me.Tab5_GroupBox2.TabStop = False
        Me.Tab5_GroupBox2.Text = "Pressure Datum Settings"
        '
        'Tab5_ComboBox4
        '
        Me.Tab5_ComboBox4.FormattingEnabled = True
        Me.Tab5_ComboBox4.Location = New System.Drawing.Point(88, 92)
        Me.Tab5_ComboBox4.Name = "Tab5_ComboBox4"
        Me.Tab5_ComboBox4.Size = New System.Drawing.Size(60, 21)
        Me.Tab5_ComboBox4.TabIndex = 7
        Me.Tab5_ComboBox4.Text = "0"
        '
        'Tab5_TextBox4
        '
        Me.Tab5_TextBox4.Location = New System.Drawing.Point(88, 68)
        Me.Tab5_TextBox4.Name = "Tab5_TextBox4"
        Me.Tab5_TextBox4.Size = New System.Drawing.Size(60, 20)
        Me.Tab5_TextBox4.TabIndex = 6
        Me.Tab5_TextBox4.Text = "0"
        '
        'Tab5_TextBox3
        '
        Me.Tab5_TextBox3.Location = New System.Drawing.Point(88, 42)
        Me.Tab5_TextBox3.Name = "Tab5_TextBox3"
        Me.Tab5_TextBox3.Size = New System.Drawing.Size(60, 20)
        Me.Tab5_TextBox3.TabIndex = 5
        Me.Tab5_TextBox3.Text = "0"
        '
        'Tab5_ComboBox3
        '
        Me.Tab5_ComboBox3.FormattingEnabled = True
        Me.Tab5_ComboBox3.Items.AddRange(New Object() {"Node", "Model"})
        Me.Tab5_ComboBox3.Location = New System.Drawing.Point(88, 16)
        Me.Tab5_ComboBox3.Name = "Tab5_ComboBox3"
        Me.Tab5_ComboBox3.Size = New System.Drawing.Size(60, 21)
        Me.Tab5_ComboBox3.TabIndex = 4
        Me.Tab5_ComboBox3.Text = "Node"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(10, 96)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(74, 13)
        Me.Label61.TabIndex = 3
        Me.Label61.Text = "Time Function"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(10, 72)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(48, 13)
        Me.Label60.TabIndex = 2
        Me.Label60.Text = "Multiplier"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(10, 46)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(73, 13)
        Me.Label59.TabIndex = 1
        Me.Label59.Text = "Label Number"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(10, 20)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(72, 13)
        Me.Label58.TabIndex = 0
        Me.Label58.Text = "Prescribed on"
        '
        'Tab5_GroupBox1
        '
        Me.Tab5_GroupBox1.Controls.Add(Me.Tab5_TextBox2)
        Me.Tab5_GroupBox1.Controls.Add(Me.Tab5_TextBox1)
        Me.Tab5_GroupBox1.Controls.Add(Me.Tab5_ComboBox2)
        Me.Tab5_GroupBox1.Controls.Add(Me.Label57)
        Me.Tab5_GroupBox1.Controls.Add(Me.Label56)
        Me.Tab5_GroupBox1.Controls.Add(Me.Label38)
        Me.Tab5_GroupBox1.Controls.Add(Me.Tab5_ComboBox1)
        Me.Tab5_GroupBox1.Controls.Add(Me.Label37)
        Me.Tab5_GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.Tab5_GroupBox1.Name = "Tab5_GroupBox1"
        Me.Tab5_GroupBox1.Size = New System.Drawing.Size(255, 120)
        Me.Tab5_GroupBox1.TabIndex = 0
        Me.Tab5_GroupBox1.TabStop = False
        Me.Tab5_GroupBox1.Text = "VOF Settings"
        '
        'Tab5_TextBox2
        '
        Me.Tab5_TextBox2.Location = New System.Drawing.Point(185, 92)
        Me.Tab5_TextBox2.Name = "Tab5_TextBox2"
        Me.Tab5_TextBox2.Size = New System.Drawing.Size(60, 20)
        Me.Tab5_TextBox2.TabIndex = 7
        Me.Tab5_TextBox2.Text = "1.0E-6"
        '
        'Tab5_TextBox1
        '
        Me.Tab5_TextBox1.Location = New System.Drawing.Point(185, 68)
        Me.Tab5_TextBox1.Name = "Tab5_TextBox1"
        Me.Tab5_TextBox1.Size = New System.Drawing.Size(60, 20)
        Me.Tab5_TextBox1.TabIndex = 6
        Me.Tab5_TextBox1.Text = "15"
        '
        'Tab5_ComboBox2
        '
        Me.Tab5_ComboBox2.FormattingEnabled = True
        Me.Tab5_ComboBox2.Items.AddRange(New Object() {"1", "2"})
        Me.Tab5_ComboBox2.Location = New System.Drawing.Point(185, 42)
        Me.Tab5_ComboBox2.Name = "Tab5_ComboBox2"
        Me.Tab5_ComboBox2.Size = New System.Drawing.Size(60, 21)
        Me.Tab5_ComboBox2.TabIndex = 5
        Me.Tab5_ComboBox2.Text = "1"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(10, 96)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(122, 13)
        Me.Label57.TabIndex = 4
        Me.Label57.Text = "Convergence Tolerance"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(10, 72)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(169, 13)
        Me.Label56.TabIndex = 3
        Me.Label56.Text = "Maximum No. of Iterations Allowed"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 46)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(146, 13)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "Number of Additional Species"
        '
        'Tab5_ComboBox1
        '
        Me.Tab5_ComboBox1.FormattingEnabled = True
        Me.Tab5_ComboBox1.Items.AddRange(New Object() {"No", "Yes", "With Cavitation"})
        Me.Tab5_ComboBox1.Location = New System.Drawing.Point(149, 16)
        Me.Tab5_ComboBox1.Name = "Tab5_ComboBox1"
        Me.Tab5_ComboBox1.Size = New System.Drawing.Size(96, 21)
        Me.Tab5_ComboBox1.TabIndex = 1
        Me.Tab5_ComboBox1.Text = "No"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(10, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(97, 13)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Using VOF Method"
        '
        'Tab5_GroupBox3
        '
        Me.Tab5_GroupBox3.Controls.Add(Me.Tab5_RadioButton2)
        Me.Tab5_GroupBox3.Controls.Add(Me.Tab5_RadioButton1)
        Me.Tab5_GroupBox3.Location = New System.Drawing.Point(12, 138)
        Me.Tab5_GroupBox3.Name = "Tab5_GroupBox3"
        Me.Tab5_GroupBox3.Size = New System.Drawing.Size(255, 44)
        Me.Tab5_GroupBox3.TabIndex = 1
        Me.Tab5_GroupBox3.TabStop = False
        Me.Tab5_GroupBox3.Text = "Background Mesh used to update Moving Mesh"
        '
        'Tab5_RadioButton2
        '
        Me.Tab5_RadioButton2.AutoSize = True
        Me.Tab5_RadioButton2.Location = New System.Drawing.Point(134, 21)
        Me.Tab5_RadioButton2.Name = "Tab5_RadioButton2"
        Me.Tab5_RadioButton2.Size = New System.Drawing.Size(88, 17)
        Me.Tab5_RadioButton2.TabIndex = 1
        Me.Tab5_RadioButton2.TabStop = True
        Me.Tab5_RadioButton2.Text = "Current Mesh"
        Me.Tab5_RadioButton2.UseVisualStyleBackColor = True
        '
        'Tab5_RadioButton1
        '
        Me.Tab5_RadioButton1.AutoSize = True
        Me.Tab5_RadioButton1.Checked = True
        Me.Tab5_RadioButton1.Location = New System.Drawing.Point(21, 19)
        Me.Tab5_RadioButton1.Name = "Tab5_RadioButton1"
        Me.Tab5_RadioButton1.Size = New System.Drawing.Size(89, 17)
        Me.Tab5_RadioButton1.TabIndex = 0
        Me.Tab5_RadioButton1.TabStop = True
        Me.Tab5_RadioButton1.Text = "Original Mesh"
        Me.Tab5_RadioButton1.UseVisualStyleBackColor = True
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(98, 374)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(75, 23)
        Me.OK.TabIndex = 2
        Me.OK.Text = "&OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(282, 374)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 3
        Me.Cancel.Text = "&Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(466, 414)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Analysis Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Tab1_GroupBox2.ResumeLayout(False)
        Me.Tab1_GroupBox2.PerformLayout()
        Me.Tab1_GroupBox1.ResumeLayout(False)
        Me.Tab1_GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Tab2_GroupBox3.ResumeLayout(False)
        Me.Tab2_GroupBox3.PerformLayout()
        Me.Tab2_GroupBox2.ResumeLayout(False)
        Me.Tab2_GroupBox2.PerformLayout()
        Me.Tab2_GroupBox1.ResumeLayout(False)
        Me.Tab2_GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Tab3_GroupBox2.ResumeLayout(False)
        Me.Tab3_GroupBox2.PerformLayout()
        Me.Tab3_GroupBox1.ResumeLayout(False)
        Me.Tab3_GroupBox1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Tab4_GroupBox1.ResumeLayout(False)
        Me.Tab4_GroupBox1.PerformLayout()
        Me.Tab4_GroupBox1a.ResumeLayout(False)
        Me.Tab4_GroupBox1a.PerformLayout()
        Me.Tab4_GroupBox1b.ResumeLayout(False)
        Me.Tab4_GroupBox1b.PerformLayout()
        Me.Tab4_GroupBox2.ResumeLayout(False)
        Me.Tab4_GroupBox2.PerformLayout()
        Me.Tab4_GroupBox2d.ResumeLayout(False)
        Me.Tab4_GroupBox2d.PerformLayout()
        Me.Tab4_GroupBox2a.ResumeLayout(False)
        Me.Tab4_GroupBox2a.PerformLayout()
        Me.Tab4_GroupBox2c.ResumeLayout(False)
        Me.Tab4_GroupBox2c.PerformLayout()
        Me.Tab4_GroupBox2b.ResumeLayout(False)
        Me.Tab4_GroupBox2b.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Tab5_GroupBox2.ResumeLayout(False)
        Me.Tab5_GroupBox2.PerformLayout()
        Me.Tab5_GroupBox1.ResumeLayout(False)
        Me.Tab5_GroupBox1.PerformLayout()
        Me.Tab5_GroupBox3.ResumeLayout(False)
        Me.Tab5_GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
