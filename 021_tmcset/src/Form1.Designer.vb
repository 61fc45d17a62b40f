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
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Solver = New System.Windows.Forms.GroupBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.transient = New System.Windows.Forms.GroupBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nonlinear = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.iteration = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.other = New System.Windows.Forms.GroupBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.relaxation = New System.Windows.Forms.GroupBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.time_step = New System.Windows.Forms.GroupBox()
        Me.DataGridView = New NewRowGrid()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Solver.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.transient.SuspendLayout()
        Me.nonlinear.SuspendLayout()
        Me.iteration.SuspendLayout()
        Me.other.SuspendLayout()
        Me.relaxation.SuspendLayout()
        Me.time_step.SuspendLayout()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(380, 490)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 7
        Me.Cancel.Text = "&Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(150, 490)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(75, 23)
        Me.OK.TabIndex = 6
        Me.OK.Text = "&OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Type of Solutions"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Analysis Type"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Structure Only", "TMC One-Way Coupling", "TMC Iterative Coupling", "TMC Direct Coupling", "Heat Transfer Only"})
        Me.ComboBox1.Location = New System.Drawing.Point(106, 12)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox1.TabIndex = 10
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Steady State Analysis", "Transient Analysis"})
        Me.ComboBox2.Location = New System.Drawing.Point(106, 38)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox2.TabIndex = 11
        '
        'Solver
        '
        Me.Solver.Controls.Add(Me.ComboBox5)
        Me.Solver.Controls.Add(Me.Label3)
        Me.Solver.Controls.Add(Me.GroupBox3)
        Me.Solver.Location = New System.Drawing.Point(8, 284)
        Me.Solver.Name = "Solver"
        Me.Solver.Size = New System.Drawing.Size(252, 192)
        Me.Solver.TabIndex = 12
        Me.Solver.TabStop = False
        Me.Solver.Text = "Solver"
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"Sparse Solver", "Iterative Solver"})
        Me.ComboBox5.Location = New System.Drawing.Point(134, 18)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox5.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Equation Solver"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox5)
        Me.GroupBox3.Controls.Add(Me.TextBox4)
        Me.GroupBox3.Controls.Add(Me.TextBox3)
        Me.GroupBox3.Controls.Add(Me.TextBox2)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 44)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(235, 142)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Solver Settings"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(152, 116)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(74, 20)
        Me.TextBox5.TabIndex = 4
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(152, 92)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(74, 20)
        Me.TextBox4.TabIndex = 3
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(152, 68)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(74, 20)
        Me.TextBox3.TabIndex = 2
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(152, 44)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(74, 20)
        Me.TextBox2.TabIndex = 1
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(152, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(74, 20)
        Me.TextBox1.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Shift Factor"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Epsilon i Tolerance"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Epsilon b Tolerance"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Epsilon a Tolerance"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Max Iterations"
        '
        'transient
        '
        Me.transient.Controls.Add(Me.ComboBox7)
        Me.transient.Controls.Add(Me.ComboBox6)
        Me.transient.Controls.Add(Me.TextBox12)
        Me.transient.Controls.Add(Me.TextBox11)
        Me.transient.Controls.Add(Me.Label12)
        Me.transient.Controls.Add(Me.Label11)
        Me.transient.Controls.Add(Me.Label10)
        Me.transient.Controls.Add(Me.Label9)
        Me.transient.Location = New System.Drawing.Point(266, 188)
        Me.transient.Name = "transient"
        Me.transient.Size = New System.Drawing.Size(334, 114)
        Me.transient.TabIndex = 13
        Me.transient.TabStop = False
        Me.transient.Text = "Transient Analysis Settings"
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {"Consistent Matrix", "Lumped Matrix"})
        Me.ComboBox7.Location = New System.Drawing.Point(222, 40)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox7.TabIndex = 7
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"Euler Backward Integration", "Trapezoidal Rule", "Alpha-Family Method", "Bathe Method"})
        Me.ComboBox6.Location = New System.Drawing.Point(174, 16)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(153, 21)
        Me.ComboBox6.TabIndex = 6
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(222, 88)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(105, 20)
        Me.TextBox12.TabIndex = 5
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(222, 64)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(105, 20)
        Me.TextBox11.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 92)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(183, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Time Integration Parameter (GAMMA)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(178, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Time Integration Parameter (ALPHA)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(122, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Time Integration Method"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Heat Capacity Matrix"
        '
        'nonlinear
        '
        Me.nonlinear.Controls.Add(Me.CheckBox1)
        Me.nonlinear.Controls.Add(Me.TextBox10)
        Me.nonlinear.Controls.Add(Me.TextBox9)
        Me.nonlinear.Controls.Add(Me.TextBox8)
        Me.nonlinear.Controls.Add(Me.TextBox7)
        Me.nonlinear.Controls.Add(Me.TextBox6)
        Me.nonlinear.Controls.Add(Me.Label17)
        Me.nonlinear.Controls.Add(Me.Label16)
        Me.nonlinear.Controls.Add(Me.Label15)
        Me.nonlinear.Controls.Add(Me.Label14)
        Me.nonlinear.Controls.Add(Me.Label13)
        Me.nonlinear.Controls.Add(Me.iteration)
        Me.nonlinear.Location = New System.Drawing.Point(266, 6)
        Me.nonlinear.Name = "nonlinear"
        Me.nonlinear.Size = New System.Drawing.Size(334, 180)
        Me.nonlinear.TabIndex = 14
        Me.nonlinear.TabStop = False
        Me.nonlinear.Text = "Nonlinear Iteration Settings"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(226, 32)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(105, 17)
        Me.CheckBox1.TabIndex = 11
        Me.CheckBox1.Text = "Use Line Search"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(278, 154)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(50, 20)
        Me.TextBox10.TabIndex = 10
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(278, 132)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(50, 20)
        Me.TextBox9.TabIndex = 9
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(278, 108)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(50, 20)
        Me.TextBox8.TabIndex = 8
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(278, 84)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(50, 20)
        Me.TextBox7.TabIndex = 7
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(278, 60)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(50, 20)
        Me.TextBox6.TabIndex = 6
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 158)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(163, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Tolerance for TMC Convergence"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 136)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(200, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Tolerance for Temperature Convergence"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(261, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Max. No. of Time Steps between Equilibrium Iterations"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(265, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Max. No. of Time Steps between Matrices Reformation"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(216, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Max. No. of Iterations within each Time Step"
        '
        'iteration
        '
        Me.iteration.Controls.Add(Me.RadioButton2)
        Me.iteration.Controls.Add(Me.RadioButton1)
        Me.iteration.Location = New System.Drawing.Point(8, 18)
        Me.iteration.Name = "iteration"
        Me.iteration.Size = New System.Drawing.Size(210, 38)
        Me.iteration.TabIndex = 0
        Me.iteration.TabStop = False
        Me.iteration.Text = "Iteration Scheme"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(96, 16)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(105, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Modified Newton"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Full Newton"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'other
        '
        Me.other.Controls.Add(Me.TextBox14)
        Me.other.Controls.Add(Me.TextBox13)
        Me.other.Controls.Add(Me.relaxation)
        Me.other.Controls.Add(Me.CheckBox5)
        Me.other.Controls.Add(Me.CheckBox4)
        Me.other.Controls.Add(Me.CheckBox3)
        Me.other.Controls.Add(Me.Label18)
        Me.other.Controls.Add(Me.CheckBox2)
        Me.other.Location = New System.Drawing.Point(266, 304)
        Me.other.Name = "other"
        Me.other.Size = New System.Drawing.Size(334, 172)
        Me.other.TabIndex = 15
        Me.other.TabStop = False
        Me.other.Text = "Other Settings"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(164, 102)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(60, 20)
        Me.TextBox14.TabIndex = 3
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(164, 38)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(60, 20)
        Me.TextBox13.TabIndex = 6
        '
        'relaxation
        '
        Me.relaxation.Controls.Add(Me.TextBox16)
        Me.relaxation.Controls.Add(Me.TextBox15)
        Me.relaxation.Controls.Add(Me.Label20)
        Me.relaxation.Controls.Add(Me.Label19)
        Me.relaxation.Location = New System.Drawing.Point(10, 124)
        Me.relaxation.Name = "relaxation"
        Me.relaxation.Size = New System.Drawing.Size(272, 42)
        Me.relaxation.TabIndex = 5
        Me.relaxation.TabStop = False
        Me.relaxation.Text = "Relaxation Factor"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(196, 16)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(60, 20)
        Me.TextBox16.TabIndex = 2
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(84, 16)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(60, 20)
        Me.TextBox15.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(162, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(30, 13)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Heat"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(67, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Temperature"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(10, 104)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(139, 17)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "Use Cutoff Temperature"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(10, 82)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(304, 17)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "Temperatures at Slave Nodes of Rigidlniks are Constrained"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(10, 60)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(220, 17)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "Use Corner Nodes for Heat Flow Solution"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(26, 42)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(132, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Max. Subdivisions Allowed"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(10, 18)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(238, 17)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "Use Automatic Time Stepping (ATS) Scheme"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 68)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 13)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "Solution Start Time"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"Same As Structure Analysis"})
        Me.ComboBox3.Location = New System.Drawing.Point(106, 64)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox3.TabIndex = 17
        '
        'time_step
        '
        Me.time_step.Controls.Add(Me.DataGridView)
        Me.time_step.Controls.Add(Me.ComboBox4)
        Me.time_step.Controls.Add(Me.Label22)
        Me.time_step.Location = New System.Drawing.Point(8, 90)
        Me.time_step.Name = "time_step"
        Me.time_step.Size = New System.Drawing.Size(252, 192)
        Me.time_step.TabIndex = 18
        Me.time_step.TabStop = False
        Me.time_step.Text = "Time Step Settings"
        '
        'DataGridView
        '
        Me.DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView.Location = New System.Drawing.Point(10, 46)
        Me.DataGridView.Name = "DataGridView"
        Me.DataGridView.ShowCellErrors = False
        Me.DataGridView.ShowRowErrors = False
        Me.DataGridView.Size = New System.Drawing.Size(234, 138)
        Me.DataGridView.TabIndex = 2
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"Same As Structure Analysis", "Use Specified Time Step"})
        Me.ComboBox4.Location = New System.Drawing.Point(96, 18)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox4.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Time Step"
        '
        'Form1
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(608, 525)
        Me.Controls.Add(Me.time_step)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.other)
        Me.Controls.Add(Me.nonlinear)
        Me.Controls.Add(Me.transient)
        Me.Controls.Add(Me.Solver)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Heat Transfer Analysis Settings"
        Me.Solver.ResumeLayout(False)
        Me.Solver.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.transient.ResumeLayout(False)
        Me.transient.PerformLayout()
        Me.nonlinear.ResumeLayout(False)
        Me.nonlinear.PerformLayout()
        Me.iteration.ResumeLayout(False)
        Me.iteration.PerformLayout()
        Me.other.ResumeLayout(False)
        Me.other.PerformLayout()
        Me.relaxation.ResumeLayout(False)
        Me.relaxation.PerformLayout()
        Me.time_step.ResumeLayout(False)
        Me.time_step.PerformLayout()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Solver As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents transient As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nonlinear As System.Windows.Forms.GroupBox
    Friend WithEvents iteration As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents other As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents relaxation As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents time_step As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView As NewRowGrid

End Class
