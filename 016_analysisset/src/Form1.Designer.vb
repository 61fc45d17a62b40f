Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Analysis_Type = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Analysis_Program = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.GroupBox_melvarel_explicit = New System.Windows.Forms.GroupBox()
        Me.GroupBox_melvarel_explicit1 = New System.Windows.Forms.GroupBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_explicit5 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_explicit4 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_explicit3 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_explicit2 = New System.Windows.Forms.TextBox()
        Me.ComboBox_melvarel_explicit1 = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_explicit1 = New System.Windows.Forms.TextBox()
        Me.GroupBox_melvarel_freq = New System.Windows.Forms.GroupBox()
        Me.GroupBox_melvarel_mode_superposition = New System.Windows.Forms.GroupBox()
        Me.TextBox_melvarel_mode_superposition1 = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.RadioButton_melvarel_mode_superposition2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_melvarel_mode_superposition1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox_melvarel_freq3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox_melvarel_freq4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_melvarel_freq2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_melvarel_freq1 = New System.Windows.Forms.RadioButton()
        Me.CheckBox_melvarel_freq2 = New System.Windows.Forms.CheckBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_freq5 = New System.Windows.Forms.TextBox()
        Me.ComboBox_melvarel_freq3 = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_freq2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox_melvarel_freq2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_melvarel_freq1 = New System.Windows.Forms.CheckBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_freq1 = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_freq4 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_freq3 = New System.Windows.Forms.TextBox()
        Me.GroupBox_melvarel_freq8 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_melvarel_freq5 = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_freq7 = New System.Windows.Forms.TextBox()
        Me.ComboBox_melvarel_freq5 = New System.Windows.Forms.ComboBox()
        Me.GroupBox_melvarel_freq1 = New System.Windows.Forms.GroupBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_freq2 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_freq1 = New System.Windows.Forms.TextBox()
        Me.GroupBox_melvarel_freq5 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_melvarel_freq4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_melvarel_freq3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox_melvarel_freq7 = New System.Windows.Forms.GroupBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_freq4 = New System.Windows.Forms.ComboBox()
        Me.TextBox_melvarel_freq6 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.GroupBox_melvarel_freq6 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_melvarel_freq3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_melvarel_freq4 = New System.Windows.Forms.CheckBox()
        Me.GroupBox_melvarel_implicit = New System.Windows.Forms.GroupBox()
        Me.GroupBox_melvarel_implicit6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox_melvarel_implicit7 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_implicit9 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_implicit8 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_implicit5 = New System.Windows.Forms.ComboBox()
        Me.GroupBox_melvarel_implicit3 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_implicit3 = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_implicit4 = New System.Windows.Forms.TextBox()
        Me.TextBox_melvarel_implicit6 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_implicit5 = New System.Windows.Forms.TextBox()
        Me.GroupBox_melvarel_implicit5 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_implicit7 = New System.Windows.Forms.TextBox()
        Me.ComboBox_melvarel_implicit4 = New System.Windows.Forms.ComboBox()
        Me.GroupBox_melvarel_implicit1 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_implicit1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox_melvarel_implicit2 = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_implicit2 = New System.Windows.Forms.ComboBox()
        Me.TextBox_melvarel_implicit3 = New System.Windows.Forms.TextBox()
        Me.TextBox_melvarel_implicit2 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_implicit1 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox_melvarel_statics = New System.Windows.Forms.GroupBox()
        Me.GroupBox_melvarel_statics5 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_statics3 = New System.Windows.Forms.ComboBox()
        Me.GroupBox_melvarel_statics6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox_melvarel_statics7 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_statics15 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_statics14 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_statics4 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_statics13 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CheckBox_melvarel_statics1 = New System.Windows.Forms.CheckBox()
        Me.TextBox_melvarel_statics11 = New System.Windows.Forms.TextBox()
        Me.TextBox_melvarel_statics12 = New System.Windows.Forms.TextBox()
        Me.GroupBox_melvarel_statics1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox_melvarel_statics4 = New System.Windows.Forms.GroupBox()
        Me.TextBox_melvarel_statics10 = New System.Windows.Forms.TextBox()
        Me.TextBox_melvarel_statics9 = New System.Windows.Forms.TextBox()
        Me.TextBox_melvarel_statics8 = New System.Windows.Forms.TextBox()
        Me.TextBox_melvarel_statics7 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox_melvarel_statics3 = New System.Windows.Forms.GroupBox()
        Me.TextBox_melvarel_statics6 = New System.Windows.Forms.TextBox()
        Me.TextBox_melvarel_statics5 = New System.Windows.Forms.TextBox()
        Me.TextBox_melvarel_statics4 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox_melvarel_statics2 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_statics2 = New System.Windows.Forms.ComboBox()
        Me.TextBox_melvarel_statics3 = New System.Windows.Forms.TextBox()
        Me.TextBox_melvarel_statics2 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_statics1 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label0 = New System.Windows.Forms.Label()
        Me.ComboBox_melvarel_statics1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox_melvarel_collapse = New System.Windows.Forms.GroupBox()
        Me.GroupBox_melvarel_collapse2 = New System.Windows.Forms.GroupBox()
        Me.TextBox_melvarel_collapse3 = New System.Windows.Forms.TextBox()
        Me.CheckBox_melvarel_collapse1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_melvarel_collapse2 = New System.Windows.Forms.CheckBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.GroupBox_melvarel_collapse3 = New System.Windows.Forms.GroupBox()
        Me.TextBox_melvarel_collapse5 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_collapse4 = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.GroupBox_melvarel_collapse1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_melvarel_collapse2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_melvarel_collapse1 = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.GroupBox_melvarel_collapse1_1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_melvarel_collapse2 = New System.Windows.Forms.RadioButton()
        Me.TextBox_melvarel_collapse1 = New System.Windows.Forms.TextBox()
        Me.RadioButton_melvarel_collapse1 = New System.Windows.Forms.RadioButton()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextBox_melvarel_collapse2 = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.GroupBox_melvarel_explicit.SuspendLayout()
        Me.GroupBox_melvarel_explicit1.SuspendLayout()
        Me.GroupBox_melvarel_freq.SuspendLayout()
        Me.GroupBox_melvarel_mode_superposition.SuspendLayout()
        Me.GroupBox_melvarel_freq3.SuspendLayout()
        Me.GroupBox_melvarel_freq4.SuspendLayout()
        Me.GroupBox_melvarel_freq2.SuspendLayout()
        Me.GroupBox_melvarel_freq8.SuspendLayout()
        Me.GroupBox_melvarel_freq1.SuspendLayout()
        Me.GroupBox_melvarel_freq5.SuspendLayout()
        Me.GroupBox_melvarel_freq7.SuspendLayout()
        Me.GroupBox_melvarel_freq6.SuspendLayout()
        Me.GroupBox_melvarel_implicit.SuspendLayout()
        Me.GroupBox_melvarel_implicit6.SuspendLayout()
        Me.GroupBox_melvarel_implicit7.SuspendLayout()
        Me.GroupBox_melvarel_implicit3.SuspendLayout()
        Me.GroupBox_melvarel_implicit5.SuspendLayout()
        Me.GroupBox_melvarel_implicit1.SuspendLayout()
        Me.GroupBox_melvarel_implicit2.SuspendLayout()
        Me.GroupBox_melvarel_statics.SuspendLayout()
        Me.GroupBox_melvarel_statics5.SuspendLayout()
        Me.GroupBox_melvarel_statics6.SuspendLayout()
        Me.GroupBox_melvarel_statics7.SuspendLayout()
        Me.GroupBox_melvarel_statics1.SuspendLayout()
        Me.GroupBox_melvarel_statics4.SuspendLayout()
        Me.GroupBox_melvarel_statics3.SuspendLayout()
        Me.GroupBox_melvarel_statics2.SuspendLayout()
        Me.GroupBox_melvarel_collapse.SuspendLayout()
        Me.GroupBox_melvarel_collapse2.SuspendLayout()
        Me.GroupBox_melvarel_collapse3.SuspendLayout()
        Me.GroupBox_melvarel_collapse1.SuspendLayout()
        Me.GroupBox_melvarel_collapse1_1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Analysis_Type
        '
        Me.Analysis_Type.DropDownHeight = 140
        Me.Analysis_Type.FormattingEnabled = True
        Me.Analysis_Type.IntegralHeight = False
        Me.Analysis_Type.Location = New System.Drawing.Point(106, 20)
        Me.Analysis_Type.Name = "Analysis_Type"
        Me.Analysis_Type.Size = New System.Drawing.Size(180, 21)
        Me.Analysis_Type.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Analysis Type"
        '
        'Analysis_Program
        '
        Me.Analysis_Program.FormattingEnabled = True
        Me.Analysis_Program.Items.AddRange(New Object() {"1.. MELVAREL Structures", "2.. MELVAREL Thermal", "3.. MELVAREL CFD"})
        Me.Analysis_Program.Location = New System.Drawing.Point(446, 20)
        Me.Analysis_Program.Name = "Analysis_Program"
        Me.Analysis_Program.Size = New System.Drawing.Size(150, 21)
        Me.Analysis_Program.TabIndex = 1
        Me.Analysis_Program.Text = "1.. MELVAREL Structures"
        Me.Analysis_Program.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(350, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Analysis Program"
        Me.Label2.Visible = False
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(190, 498)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(75, 23)
        Me.OK.TabIndex = 6
        Me.OK.Text = "&OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(378, 498)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 7
        Me.Cancel.Text = "&Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox_melvarel_explicit
        '
        Me.GroupBox_melvarel_explicit.Controls.Add(Me.GroupBox_melvarel_explicit1)
        Me.GroupBox_melvarel_explicit.Location = New System.Drawing.Point(10, 60)
        Me.GroupBox_melvarel_explicit.Name = "GroupBox_melvarel_explicit"
        Me.GroupBox_melvarel_explicit.Size = New System.Drawing.Size(618, 424)
        Me.GroupBox_melvarel_explicit.TabIndex = 5
        Me.GroupBox_melvarel_explicit.TabStop = False
        Me.GroupBox_melvarel_explicit.Text = "Dynamic Explicit Analysis Settings"
        '
        'GroupBox_melvarel_explicit1
        '
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.Label42)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.TextBox_melvarel_explicit5)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.Label27)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.TextBox_melvarel_explicit4)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.Label32)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.TextBox_melvarel_explicit3)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.Label41)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.Label33)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.TextBox_melvarel_explicit2)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.ComboBox_melvarel_explicit1)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.Label40)
        Me.GroupBox_melvarel_explicit1.Controls.Add(Me.TextBox_melvarel_explicit1)
        Me.GroupBox_melvarel_explicit1.Location = New System.Drawing.Point(10, 20)
        Me.GroupBox_melvarel_explicit1.Name = "GroupBox_melvarel_explicit1"
        Me.GroupBox_melvarel_explicit1.Size = New System.Drawing.Size(320, 168)
        Me.GroupBox_melvarel_explicit1.TabIndex = 0
        Me.GroupBox_melvarel_explicit1.TabStop = False
        Me.GroupBox_melvarel_explicit1.Text = "Time Step Control"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(10, 146)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(191, 13)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "Minimum Time Step (Element Removal)"
        '
        'TextBox_melvarel_explicit5
        '
        Me.TextBox_melvarel_explicit5.Location = New System.Drawing.Point(232, 142)
        Me.TextBox_melvarel_explicit5.Name = "TextBox_melvarel_explicit5"
        Me.TextBox_melvarel_explicit5.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_explicit5.TabIndex = 6
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 122)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(171, 13)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "Minimum Time Step (Mass Scaling)"
        '
        'TextBox_melvarel_explicit4
        '
        Me.TextBox_melvarel_explicit4.Location = New System.Drawing.Point(232, 118)
        Me.TextBox_melvarel_explicit4.Name = "TextBox_melvarel_explicit4"
        Me.TextBox_melvarel_explicit4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_explicit4.TabIndex = 5
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 74)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(179, 13)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Time Step Magnitude Scaling Factor"
        '
        'TextBox_melvarel_explicit3
        '
        Me.TextBox_melvarel_explicit3.Location = New System.Drawing.Point(232, 94)
        Me.TextBox_melvarel_explicit3.Name = "TextBox_melvarel_explicit3"
        Me.TextBox_melvarel_explicit3.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_explicit3.TabIndex = 4
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(10, 24)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(55, 13)
        Me.Label41.TabIndex = 1
        Me.Label41.Text = "Time Step"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 98)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(136, 13)
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "Global Mass Scaling Factor"
        '
        'TextBox_melvarel_explicit2
        '
        Me.TextBox_melvarel_explicit2.Location = New System.Drawing.Point(232, 70)
        Me.TextBox_melvarel_explicit2.Name = "TextBox_melvarel_explicit2"
        Me.TextBox_melvarel_explicit2.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_explicit2.TabIndex = 3
        '
        'ComboBox_melvarel_explicit1
        '
        Me.ComboBox_melvarel_explicit1.FormattingEnabled = True
        Me.ComboBox_melvarel_explicit1.Items.AddRange(New Object() {"As Specified in the Time Step Control", "Automatic (Use Number of Steps Specified)", "Automatic (Use Total Time Specified)"})
        Me.ComboBox_melvarel_explicit1.Location = New System.Drawing.Point(86, 20)
        Me.ComboBox_melvarel_explicit1.Name = "ComboBox_melvarel_explicit1"
        Me.ComboBox_melvarel_explicit1.Size = New System.Drawing.Size(228, 21)
        Me.ComboBox_melvarel_explicit1.TabIndex = 1
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(10, 50)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(199, 13)
        Me.Label40.TabIndex = 2
        Me.Label40.Text = "Time Step Magnitude Update Frequency"
        '
        'TextBox_melvarel_explicit1
        '
        Me.TextBox_melvarel_explicit1.Location = New System.Drawing.Point(232, 46)
        Me.TextBox_melvarel_explicit1.Name = "TextBox_melvarel_explicit1"
        Me.TextBox_melvarel_explicit1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_explicit1.TabIndex = 2
        '
        'GroupBox_melvarel_freq
        '
        Me.GroupBox_melvarel_freq.Controls.Add(Me.GroupBox_melvarel_mode_superposition)
        Me.GroupBox_melvarel_freq.Controls.Add(Me.GroupBox_melvarel_freq3)
        Me.GroupBox_melvarel_freq.Controls.Add(Me.GroupBox_melvarel_freq2)
        Me.GroupBox_melvarel_freq.Controls.Add(Me.GroupBox_melvarel_freq8)
        Me.GroupBox_melvarel_freq.Controls.Add(Me.GroupBox_melvarel_freq1)
        Me.GroupBox_melvarel_freq.Controls.Add(Me.GroupBox_melvarel_freq5)
        Me.GroupBox_melvarel_freq.Controls.Add(Me.GroupBox_melvarel_freq7)
        Me.GroupBox_melvarel_freq.Controls.Add(Me.GroupBox_melvarel_freq6)
        Me.GroupBox_melvarel_freq.Location = New System.Drawing.Point(10, 60)
        Me.GroupBox_melvarel_freq.Name = "GroupBox_melvarel_freq"
        Me.GroupBox_melvarel_freq.Size = New System.Drawing.Size(618, 424)
        Me.GroupBox_melvarel_freq.TabIndex = 4
        Me.GroupBox_melvarel_freq.TabStop = False
        Me.GroupBox_melvarel_freq.Text = "Frequency Analysis Settings"
        '
        'GroupBox_melvarel_mode_superposition
        '
        Me.GroupBox_melvarel_mode_superposition.Controls.Add(Me.TextBox_melvarel_mode_superposition1)
        Me.GroupBox_melvarel_mode_superposition.Controls.Add(Me.Label53)
        Me.GroupBox_melvarel_mode_superposition.Controls.Add(Me.RadioButton_melvarel_mode_superposition2)
        Me.GroupBox_melvarel_mode_superposition.Controls.Add(Me.RadioButton_melvarel_mode_superposition1)
        Me.GroupBox_melvarel_mode_superposition.Location = New System.Drawing.Point(24, 20)
        Me.GroupBox_melvarel_mode_superposition.Name = "GroupBox_melvarel_mode_superposition"
        Me.GroupBox_melvarel_mode_superposition.Size = New System.Drawing.Size(230, 88)
        Me.GroupBox_melvarel_mode_superposition.TabIndex = 0
        Me.GroupBox_melvarel_mode_superposition.TabStop = False
        Me.GroupBox_melvarel_mode_superposition.Text = "Frequencies and Normal Modes Data"
        '
        'TextBox_melvarel_mode_superposition1
        '
        Me.TextBox_melvarel_mode_superposition1.Location = New System.Drawing.Point(152, 62)
        Me.TextBox_melvarel_mode_superposition1.Name = "TextBox_melvarel_mode_superposition1"
        Me.TextBox_melvarel_mode_superposition1.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_melvarel_mode_superposition1.TabIndex = 2
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(14, 66)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(125, 13)
        Me.Label53.TabIndex = 3
        Me.Label53.Text = "Number of Modes to Use"
        '
        'RadioButton_melvarel_mode_superposition2
        '
        Me.RadioButton_melvarel_mode_superposition2.AutoSize = True
        Me.RadioButton_melvarel_mode_superposition2.Location = New System.Drawing.Point(10, 40)
        Me.RadioButton_melvarel_mode_superposition2.Name = "RadioButton_melvarel_mode_superposition2"
        Me.RadioButton_melvarel_mode_superposition2.Size = New System.Drawing.Size(215, 17)
        Me.RadioButton_melvarel_mode_superposition2.TabIndex = 1
        Me.RadioButton_melvarel_mode_superposition2.TabStop = True
        Me.RadioButton_melvarel_mode_superposition2.Text = "Read from File (<problem filename>.mds)"
        Me.RadioButton_melvarel_mode_superposition2.UseVisualStyleBackColor = True
        '
        'RadioButton_melvarel_mode_superposition1
        '
        Me.RadioButton_melvarel_mode_superposition1.AutoSize = True
        Me.RadioButton_melvarel_mode_superposition1.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton_melvarel_mode_superposition1.Name = "RadioButton_melvarel_mode_superposition1"
        Me.RadioButton_melvarel_mode_superposition1.Size = New System.Drawing.Size(208, 17)
        Me.RadioButton_melvarel_mode_superposition1.TabIndex = 0
        Me.RadioButton_melvarel_mode_superposition1.TabStop = True
        Me.RadioButton_melvarel_mode_superposition1.Text = "Calculate Frequencies && Mode Shapes"
        Me.RadioButton_melvarel_mode_superposition1.UseVisualStyleBackColor = True
        '
        'GroupBox_melvarel_freq3
        '
        Me.GroupBox_melvarel_freq3.Controls.Add(Me.GroupBox_melvarel_freq4)
        Me.GroupBox_melvarel_freq3.Controls.Add(Me.CheckBox_melvarel_freq2)
        Me.GroupBox_melvarel_freq3.Controls.Add(Me.Label45)
        Me.GroupBox_melvarel_freq3.Controls.Add(Me.Label46)
        Me.GroupBox_melvarel_freq3.Controls.Add(Me.TextBox_melvarel_freq5)
        Me.GroupBox_melvarel_freq3.Controls.Add(Me.ComboBox_melvarel_freq3)
        Me.GroupBox_melvarel_freq3.Controls.Add(Me.Label47)
        Me.GroupBox_melvarel_freq3.Controls.Add(Me.ComboBox_melvarel_freq2)
        Me.GroupBox_melvarel_freq3.Location = New System.Drawing.Point(276, 218)
        Me.GroupBox_melvarel_freq3.Name = "GroupBox_melvarel_freq3"
        Me.GroupBox_melvarel_freq3.Size = New System.Drawing.Size(320, 166)
        Me.GroupBox_melvarel_freq3.TabIndex = 7
        Me.GroupBox_melvarel_freq3.TabStop = False
        Me.GroupBox_melvarel_freq3.Text = "Subspace Settings"
        '
        'GroupBox_melvarel_freq4
        '
        Me.GroupBox_melvarel_freq4.Controls.Add(Me.RadioButton_melvarel_freq2)
        Me.GroupBox_melvarel_freq4.Controls.Add(Me.RadioButton_melvarel_freq1)
        Me.GroupBox_melvarel_freq4.Location = New System.Drawing.Point(10, 94)
        Me.GroupBox_melvarel_freq4.Name = "GroupBox_melvarel_freq4"
        Me.GroupBox_melvarel_freq4.Size = New System.Drawing.Size(302, 38)
        Me.GroupBox_melvarel_freq4.TabIndex = 3
        Me.GroupBox_melvarel_freq4.TabStop = False
        Me.GroupBox_melvarel_freq4.Text = "Starting Vectors"
        '
        'RadioButton_melvarel_freq2
        '
        Me.RadioButton_melvarel_freq2.AutoSize = True
        Me.RadioButton_melvarel_freq2.Location = New System.Drawing.Point(170, 16)
        Me.RadioButton_melvarel_freq2.Name = "RadioButton_melvarel_freq2"
        Me.RadioButton_melvarel_freq2.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton_melvarel_freq2.TabIndex = 1
        Me.RadioButton_melvarel_freq2.TabStop = True
        Me.RadioButton_melvarel_freq2.Text = "Lanczos"
        Me.RadioButton_melvarel_freq2.UseVisualStyleBackColor = True
        '
        'RadioButton_melvarel_freq1
        '
        Me.RadioButton_melvarel_freq1.AutoSize = True
        Me.RadioButton_melvarel_freq1.Location = New System.Drawing.Point(22, 16)
        Me.RadioButton_melvarel_freq1.Name = "RadioButton_melvarel_freq1"
        Me.RadioButton_melvarel_freq1.Size = New System.Drawing.Size(68, 17)
        Me.RadioButton_melvarel_freq1.TabIndex = 0
        Me.RadioButton_melvarel_freq1.TabStop = True
        Me.RadioButton_melvarel_freq1.Text = "Standard"
        Me.RadioButton_melvarel_freq1.UseVisualStyleBackColor = True
        '
        'CheckBox_melvarel_freq2
        '
        Me.CheckBox_melvarel_freq2.AutoSize = True
        Me.CheckBox_melvarel_freq2.Location = New System.Drawing.Point(10, 22)
        Me.CheckBox_melvarel_freq2.Name = "CheckBox_melvarel_freq2"
        Me.CheckBox_melvarel_freq2.Size = New System.Drawing.Size(149, 17)
        Me.CheckBox_melvarel_freq2.TabIndex = 0
        Me.CheckBox_melvarel_freq2.Text = "Use Acceleration Scheme"
        Me.CheckBox_melvarel_freq2.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(10, 70)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(122, 13)
        Me.Label45.TabIndex = 2
        Me.Label45.Text = "Convergence Tolerance"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(10, 142)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(204, 13)
        Me.Label46.TabIndex = 4
        Me.Label46.Text = "Number of User-Provided Starting Vectors"
        '
        'TextBox_melvarel_freq5
        '
        Me.TextBox_melvarel_freq5.Location = New System.Drawing.Point(234, 138)
        Me.TextBox_melvarel_freq5.Name = "TextBox_melvarel_freq5"
        Me.TextBox_melvarel_freq5.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_freq5.TabIndex = 4
        '
        'ComboBox_melvarel_freq3
        '
        Me.ComboBox_melvarel_freq3.FormattingEnabled = True
        Me.ComboBox_melvarel_freq3.Location = New System.Drawing.Point(234, 68)
        Me.ComboBox_melvarel_freq3.Name = "ComboBox_melvarel_freq3"
        Me.ComboBox_melvarel_freq3.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_melvarel_freq3.TabIndex = 2
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(10, 46)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(217, 13)
        Me.Label47.TabIndex = 1
        Me.Label47.Text = "No. of Iteration Vectors Used Simultaneously"
        '
        'ComboBox_melvarel_freq2
        '
        Me.ComboBox_melvarel_freq2.FormattingEnabled = True
        Me.ComboBox_melvarel_freq2.Location = New System.Drawing.Point(234, 42)
        Me.ComboBox_melvarel_freq2.Name = "ComboBox_melvarel_freq2"
        Me.ComboBox_melvarel_freq2.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_melvarel_freq2.TabIndex = 1
        '
        'GroupBox_melvarel_freq2
        '
        Me.GroupBox_melvarel_freq2.Controls.Add(Me.CheckBox_melvarel_freq1)
        Me.GroupBox_melvarel_freq2.Controls.Add(Me.Label48)
        Me.GroupBox_melvarel_freq2.Controls.Add(Me.ComboBox_melvarel_freq1)
        Me.GroupBox_melvarel_freq2.Controls.Add(Me.Label49)
        Me.GroupBox_melvarel_freq2.Controls.Add(Me.TextBox_melvarel_freq4)
        Me.GroupBox_melvarel_freq2.Controls.Add(Me.Label50)
        Me.GroupBox_melvarel_freq2.Controls.Add(Me.TextBox_melvarel_freq3)
        Me.GroupBox_melvarel_freq2.Location = New System.Drawing.Point(276, 96)
        Me.GroupBox_melvarel_freq2.Name = "GroupBox_melvarel_freq2"
        Me.GroupBox_melvarel_freq2.Size = New System.Drawing.Size(320, 116)
        Me.GroupBox_melvarel_freq2.TabIndex = 6
        Me.GroupBox_melvarel_freq2.TabStop = False
        Me.GroupBox_melvarel_freq2.Text = "Solution Settings"
        '
        'CheckBox_melvarel_freq1
        '
        Me.CheckBox_melvarel_freq1.AutoSize = True
        Me.CheckBox_melvarel_freq1.Location = New System.Drawing.Point(12, 22)
        Me.CheckBox_melvarel_freq1.Name = "CheckBox_melvarel_freq1"
        Me.CheckBox_melvarel_freq1.Size = New System.Drawing.Size(135, 17)
        Me.CheckBox_melvarel_freq1.TabIndex = 0
        Me.CheckBox_melvarel_freq1.Text = "Allow Rigid Body Mode"
        Me.CheckBox_melvarel_freq1.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 92)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(193, 13)
        Me.Label48.TabIndex = 3
        Me.Label48.Text = "Max. Number of Iterations per Eigenpair"
        '
        'ComboBox_melvarel_freq1
        '
        Me.ComboBox_melvarel_freq1.FormattingEnabled = True
        Me.ComboBox_melvarel_freq1.Location = New System.Drawing.Point(234, 88)
        Me.ComboBox_melvarel_freq1.Name = "ComboBox_melvarel_freq1"
        Me.ComboBox_melvarel_freq1.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_melvarel_freq1.TabIndex = 3
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(10, 68)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(126, 13)
        Me.Label49.TabIndex = 2
        Me.Label49.Text = "Cutoff Circular Frequency"
        '
        'TextBox_melvarel_freq4
        '
        Me.TextBox_melvarel_freq4.Location = New System.Drawing.Point(234, 64)
        Me.TextBox_melvarel_freq4.Name = "TextBox_melvarel_freq4"
        Me.TextBox_melvarel_freq4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_freq4.TabIndex = 2
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(10, 44)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(112, 13)
        Me.Label50.TabIndex = 1
        Me.Label50.Text = "Rigid Body Mode Shift"
        '
        'TextBox_melvarel_freq3
        '
        Me.TextBox_melvarel_freq3.Location = New System.Drawing.Point(234, 40)
        Me.TextBox_melvarel_freq3.Name = "TextBox_melvarel_freq3"
        Me.TextBox_melvarel_freq3.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_freq3.TabIndex = 1
        '
        'GroupBox_melvarel_freq8
        '
        Me.GroupBox_melvarel_freq8.Controls.Add(Me.CheckBox_melvarel_freq5)
        Me.GroupBox_melvarel_freq8.Controls.Add(Me.Label26)
        Me.GroupBox_melvarel_freq8.Controls.Add(Me.Label39)
        Me.GroupBox_melvarel_freq8.Controls.Add(Me.TextBox_melvarel_freq7)
        Me.GroupBox_melvarel_freq8.Controls.Add(Me.ComboBox_melvarel_freq5)
        Me.GroupBox_melvarel_freq8.Location = New System.Drawing.Point(24, 318)
        Me.GroupBox_melvarel_freq8.Name = "GroupBox_melvarel_freq8"
        Me.GroupBox_melvarel_freq8.Size = New System.Drawing.Size(230, 92)
        Me.GroupBox_melvarel_freq8.TabIndex = 4
        Me.GroupBox_melvarel_freq8.TabStop = False
        Me.GroupBox_melvarel_freq8.Text = "Frequency Range"
        '
        'CheckBox_melvarel_freq5
        '
        Me.CheckBox_melvarel_freq5.AutoSize = True
        Me.CheckBox_melvarel_freq5.Location = New System.Drawing.Point(10, 18)
        Me.CheckBox_melvarel_freq5.Name = "CheckBox_melvarel_freq5"
        Me.CheckBox_melvarel_freq5.Size = New System.Drawing.Size(193, 17)
        Me.CheckBox_melvarel_freq5.TabIndex = 1
        Me.CheckBox_melvarel_freq5.Text = "Calculated Frequency in an Interval"
        Me.CheckBox_melvarel_freq5.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 68)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(70, 13)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Upper Bound"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 44)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(70, 13)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "Lower Bound"
        '
        'TextBox_melvarel_freq7
        '
        Me.TextBox_melvarel_freq7.Location = New System.Drawing.Point(152, 40)
        Me.TextBox_melvarel_freq7.Name = "TextBox_melvarel_freq7"
        Me.TextBox_melvarel_freq7.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_melvarel_freq7.TabIndex = 2
        '
        'ComboBox_melvarel_freq5
        '
        Me.ComboBox_melvarel_freq5.FormattingEnabled = True
        Me.ComboBox_melvarel_freq5.Location = New System.Drawing.Point(152, 64)
        Me.ComboBox_melvarel_freq5.Name = "ComboBox_melvarel_freq5"
        Me.ComboBox_melvarel_freq5.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_melvarel_freq5.TabIndex = 3
        '
        'GroupBox_melvarel_freq1
        '
        Me.GroupBox_melvarel_freq1.Controls.Add(Me.Label51)
        Me.GroupBox_melvarel_freq1.Controls.Add(Me.TextBox_melvarel_freq2)
        Me.GroupBox_melvarel_freq1.Controls.Add(Me.Label52)
        Me.GroupBox_melvarel_freq1.Controls.Add(Me.TextBox_melvarel_freq1)
        Me.GroupBox_melvarel_freq1.Location = New System.Drawing.Point(276, 20)
        Me.GroupBox_melvarel_freq1.Name = "GroupBox_melvarel_freq1"
        Me.GroupBox_melvarel_freq1.Size = New System.Drawing.Size(320, 70)
        Me.GroupBox_melvarel_freq1.TabIndex = 5
        Me.GroupBox_melvarel_freq1.TabStop = False
        Me.GroupBox_melvarel_freq1.Text = "Frequencies/Mode Shapes"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(10, 48)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(188, 13)
        Me.Label51.TabIndex = 2
        Me.Label51.Text = "Number of Mode Shapes to be Printed"
        '
        'TextBox_melvarel_freq2
        '
        Me.TextBox_melvarel_freq2.Location = New System.Drawing.Point(234, 44)
        Me.TextBox_melvarel_freq2.Name = "TextBox_melvarel_freq2"
        Me.TextBox_melvarel_freq2.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_freq2.TabIndex = 2
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(10, 24)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(188, 13)
        Me.Label52.TabIndex = 1
        Me.Label52.Text = "Number of Frequencies/Mode Shapes"
        '
        'TextBox_melvarel_freq1
        '
        Me.TextBox_melvarel_freq1.Location = New System.Drawing.Point(234, 20)
        Me.TextBox_melvarel_freq1.Name = "TextBox_melvarel_freq1"
        Me.TextBox_melvarel_freq1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_freq1.TabIndex = 1
        '
        'GroupBox_melvarel_freq5
        '
        Me.GroupBox_melvarel_freq5.Controls.Add(Me.RadioButton_melvarel_freq4)
        Me.GroupBox_melvarel_freq5.Controls.Add(Me.RadioButton_melvarel_freq3)
        Me.GroupBox_melvarel_freq5.Location = New System.Drawing.Point(24, 114)
        Me.GroupBox_melvarel_freq5.Name = "GroupBox_melvarel_freq5"
        Me.GroupBox_melvarel_freq5.Size = New System.Drawing.Size(230, 60)
        Me.GroupBox_melvarel_freq5.TabIndex = 1
        Me.GroupBox_melvarel_freq5.TabStop = False
        Me.GroupBox_melvarel_freq5.Text = "Solution Method"
        '
        'RadioButton_melvarel_freq4
        '
        Me.RadioButton_melvarel_freq4.AutoSize = True
        Me.RadioButton_melvarel_freq4.Location = New System.Drawing.Point(10, 36)
        Me.RadioButton_melvarel_freq4.Name = "RadioButton_melvarel_freq4"
        Me.RadioButton_melvarel_freq4.Size = New System.Drawing.Size(106, 17)
        Me.RadioButton_melvarel_freq4.TabIndex = 1
        Me.RadioButton_melvarel_freq4.TabStop = True
        Me.RadioButton_melvarel_freq4.Text = "Lanczos Iteration"
        Me.RadioButton_melvarel_freq4.UseVisualStyleBackColor = True
        '
        'RadioButton_melvarel_freq3
        '
        Me.RadioButton_melvarel_freq3.AutoSize = True
        Me.RadioButton_melvarel_freq3.Location = New System.Drawing.Point(10, 16)
        Me.RadioButton_melvarel_freq3.Name = "RadioButton_melvarel_freq3"
        Me.RadioButton_melvarel_freq3.Size = New System.Drawing.Size(114, 17)
        Me.RadioButton_melvarel_freq3.TabIndex = 0
        Me.RadioButton_melvarel_freq3.TabStop = True
        Me.RadioButton_melvarel_freq3.Text = "Subspace Iteration"
        Me.RadioButton_melvarel_freq3.UseVisualStyleBackColor = True
        '
        'GroupBox_melvarel_freq7
        '
        Me.GroupBox_melvarel_freq7.Controls.Add(Me.Label43)
        Me.GroupBox_melvarel_freq7.Controls.Add(Me.ComboBox_melvarel_freq4)
        Me.GroupBox_melvarel_freq7.Controls.Add(Me.TextBox_melvarel_freq6)
        Me.GroupBox_melvarel_freq7.Controls.Add(Me.Label44)
        Me.GroupBox_melvarel_freq7.Location = New System.Drawing.Point(24, 247)
        Me.GroupBox_melvarel_freq7.Name = "GroupBox_melvarel_freq7"
        Me.GroupBox_melvarel_freq7.Size = New System.Drawing.Size(230, 67)
        Me.GroupBox_melvarel_freq7.TabIndex = 3
        Me.GroupBox_melvarel_freq7.TabStop = False
        Me.GroupBox_melvarel_freq7.Text = "Lanczos Settings"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(10, 20)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(116, 13)
        Me.Label43.TabIndex = 1
        Me.Label43.Text = "Use Shifting Procedure"
        '
        'ComboBox_melvarel_freq4
        '
        Me.ComboBox_melvarel_freq4.FormattingEnabled = True
        Me.ComboBox_melvarel_freq4.Items.AddRange(New Object() {"Automatic", "Yes", "No"})
        Me.ComboBox_melvarel_freq4.Location = New System.Drawing.Point(152, 16)
        Me.ComboBox_melvarel_freq4.Name = "ComboBox_melvarel_freq4"
        Me.ComboBox_melvarel_freq4.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_melvarel_freq4.TabIndex = 1
        Me.ComboBox_melvarel_freq4.Text = "Automatic"
        '
        'TextBox_melvarel_freq6
        '
        Me.TextBox_melvarel_freq6.Location = New System.Drawing.Point(152, 42)
        Me.TextBox_melvarel_freq6.Name = "TextBox_melvarel_freq6"
        Me.TextBox_melvarel_freq6.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_melvarel_freq6.TabIndex = 2
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(10, 44)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(139, 13)
        Me.Label44.TabIndex = 2
        Me.Label44.Text = "No. of Frequencies per Shift"
        '
        'GroupBox_melvarel_freq6
        '
        Me.GroupBox_melvarel_freq6.Controls.Add(Me.CheckBox_melvarel_freq3)
        Me.GroupBox_melvarel_freq6.Controls.Add(Me.CheckBox_melvarel_freq4)
        Me.GroupBox_melvarel_freq6.Location = New System.Drawing.Point(24, 180)
        Me.GroupBox_melvarel_freq6.Name = "GroupBox_melvarel_freq6"
        Me.GroupBox_melvarel_freq6.Size = New System.Drawing.Size(230, 61)
        Me.GroupBox_melvarel_freq6.TabIndex = 2
        Me.GroupBox_melvarel_freq6.TabStop = False
        Me.GroupBox_melvarel_freq6.Text = "Output Settings"
        '
        'CheckBox_melvarel_freq3
        '
        Me.CheckBox_melvarel_freq3.AutoSize = True
        Me.CheckBox_melvarel_freq3.Location = New System.Drawing.Point(10, 16)
        Me.CheckBox_melvarel_freq3.Name = "CheckBox_melvarel_freq3"
        Me.CheckBox_melvarel_freq3.Size = New System.Drawing.Size(151, 17)
        Me.CheckBox_melvarel_freq3.TabIndex = 0
        Me.CheckBox_melvarel_freq3.Text = "Calculated Modal Stresses"
        Me.CheckBox_melvarel_freq3.UseVisualStyleBackColor = True
        '
        'CheckBox_melvarel_freq4
        '
        Me.CheckBox_melvarel_freq4.AutoSize = True
        Me.CheckBox_melvarel_freq4.Location = New System.Drawing.Point(10, 37)
        Me.CheckBox_melvarel_freq4.Name = "CheckBox_melvarel_freq4"
        Me.CheckBox_melvarel_freq4.Size = New System.Drawing.Size(215, 17)
        Me.CheckBox_melvarel_freq4.TabIndex = 1
        Me.CheckBox_melvarel_freq4.Text = "Output Intermediate Solution Information"
        Me.CheckBox_melvarel_freq4.UseVisualStyleBackColor = True
        '
        'GroupBox_melvarel_implicit
        '
        Me.GroupBox_melvarel_implicit.Controls.Add(Me.GroupBox_melvarel_implicit6)
        Me.GroupBox_melvarel_implicit.Controls.Add(Me.GroupBox_melvarel_implicit3)
        Me.GroupBox_melvarel_implicit.Controls.Add(Me.GroupBox_melvarel_implicit5)
        Me.GroupBox_melvarel_implicit.Controls.Add(Me.GroupBox_melvarel_implicit1)
        Me.GroupBox_melvarel_implicit.Location = New System.Drawing.Point(10, 60)
        Me.GroupBox_melvarel_implicit.Name = "GroupBox_melvarel_implicit"
        Me.GroupBox_melvarel_implicit.Size = New System.Drawing.Size(618, 424)
        Me.GroupBox_melvarel_implicit.TabIndex = 3
        Me.GroupBox_melvarel_implicit.TabStop = False
        Me.GroupBox_melvarel_implicit.Text = "Dynamic Implicit Analysis Settings"
        '
        'GroupBox_melvarel_implicit6
        '
        Me.GroupBox_melvarel_implicit6.Controls.Add(Me.GroupBox_melvarel_implicit7)
        Me.GroupBox_melvarel_implicit6.Controls.Add(Me.Label5)
        Me.GroupBox_melvarel_implicit6.Controls.Add(Me.ComboBox_melvarel_implicit5)
        Me.GroupBox_melvarel_implicit6.Location = New System.Drawing.Point(10, 316)
        Me.GroupBox_melvarel_implicit6.Name = "GroupBox_melvarel_implicit6"
        Me.GroupBox_melvarel_implicit6.Size = New System.Drawing.Size(310, 102)
        Me.GroupBox_melvarel_implicit6.TabIndex = 3
        Me.GroupBox_melvarel_implicit6.TabStop = False
        Me.GroupBox_melvarel_implicit6.Text = "Contact Damping"
        '
        'GroupBox_melvarel_implicit7
        '
        Me.GroupBox_melvarel_implicit7.Controls.Add(Me.Label1)
        Me.GroupBox_melvarel_implicit7.Controls.Add(Me.TextBox_melvarel_implicit9)
        Me.GroupBox_melvarel_implicit7.Controls.Add(Me.Label4)
        Me.GroupBox_melvarel_implicit7.Controls.Add(Me.TextBox_melvarel_implicit8)
        Me.GroupBox_melvarel_implicit7.Location = New System.Drawing.Point(10, 48)
        Me.GroupBox_melvarel_implicit7.Name = "GroupBox_melvarel_implicit7"
        Me.GroupBox_melvarel_implicit7.Size = New System.Drawing.Size(294, 46)
        Me.GroupBox_melvarel_implicit7.TabIndex = 2
        Me.GroupBox_melvarel_implicit7.TabStop = False
        Me.GroupBox_melvarel_implicit7.Text = "Contact Damping Coefficients"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(162, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Tangential"
        '
        'TextBox_melvarel_implicit9
        '
        Me.TextBox_melvarel_implicit9.Location = New System.Drawing.Point(226, 20)
        Me.TextBox_melvarel_implicit9.Name = "TextBox_melvarel_implicit9"
        Me.TextBox_melvarel_implicit9.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_melvarel_implicit9.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Normal"
        '
        'TextBox_melvarel_implicit8
        '
        Me.TextBox_melvarel_implicit8.Location = New System.Drawing.Point(60, 20)
        Me.TextBox_melvarel_implicit8.Name = "TextBox_melvarel_implicit8"
        Me.TextBox_melvarel_implicit8.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_melvarel_implicit8.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Apply Contact Damping"
        '
        'ComboBox_melvarel_implicit5
        '
        Me.ComboBox_melvarel_implicit5.FormattingEnabled = True
        Me.ComboBox_melvarel_implicit5.Items.AddRange(New Object() {"No", "First Step Only", "For All Steps"})
        Me.ComboBox_melvarel_implicit5.Location = New System.Drawing.Point(206, 20)
        Me.ComboBox_melvarel_implicit5.Name = "ComboBox_melvarel_implicit5"
        Me.ComboBox_melvarel_implicit5.Size = New System.Drawing.Size(92, 21)
        Me.ComboBox_melvarel_implicit5.TabIndex = 1
        '
        'GroupBox_melvarel_implicit3
        '
        Me.GroupBox_melvarel_implicit3.Controls.Add(Me.Label31)
        Me.GroupBox_melvarel_implicit3.Controls.Add(Me.Label30)
        Me.GroupBox_melvarel_implicit3.Controls.Add(Me.ComboBox_melvarel_implicit3)
        Me.GroupBox_melvarel_implicit3.Controls.Add(Me.Label29)
        Me.GroupBox_melvarel_implicit3.Controls.Add(Me.TextBox_melvarel_implicit4)
        Me.GroupBox_melvarel_implicit3.Controls.Add(Me.TextBox_melvarel_implicit6)
        Me.GroupBox_melvarel_implicit3.Controls.Add(Me.Label28)
        Me.GroupBox_melvarel_implicit3.Controls.Add(Me.TextBox_melvarel_implicit5)
        Me.GroupBox_melvarel_implicit3.Location = New System.Drawing.Point(10, 196)
        Me.GroupBox_melvarel_implicit3.Name = "GroupBox_melvarel_implicit3"
        Me.GroupBox_melvarel_implicit3.Size = New System.Drawing.Size(310, 118)
        Me.GroupBox_melvarel_implicit3.TabIndex = 2
        Me.GroupBox_melvarel_implicit3.TabStop = False
        Me.GroupBox_melvarel_implicit3.Text = "Time Integration Method"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(20, 96)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(43, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "Gamma"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(20, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(43, 13)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "Method"
        '
        'ComboBox_melvarel_implicit3
        '
        Me.ComboBox_melvarel_implicit3.FormattingEnabled = True
        Me.ComboBox_melvarel_implicit3.Items.AddRange(New Object() {"Newmark", "Bathe"})
        Me.ComboBox_melvarel_implicit3.Location = New System.Drawing.Point(194, 20)
        Me.ComboBox_melvarel_implicit3.Name = "ComboBox_melvarel_implicit3"
        Me.ComboBox_melvarel_implicit3.Size = New System.Drawing.Size(104, 21)
        Me.ComboBox_melvarel_implicit3.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(20, 50)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Delta"
        '
        'TextBox_melvarel_implicit4
        '
        Me.TextBox_melvarel_implicit4.Location = New System.Drawing.Point(218, 44)
        Me.TextBox_melvarel_implicit4.Name = "TextBox_melvarel_implicit4"
        Me.TextBox_melvarel_implicit4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_implicit4.TabIndex = 1
        '
        'TextBox_melvarel_implicit6
        '
        Me.TextBox_melvarel_implicit6.Location = New System.Drawing.Point(218, 92)
        Me.TextBox_melvarel_implicit6.Name = "TextBox_melvarel_implicit6"
        Me.TextBox_melvarel_implicit6.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_implicit6.TabIndex = 4
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(20, 72)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(34, 13)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Alpha"
        '
        'TextBox_melvarel_implicit5
        '
        Me.TextBox_melvarel_implicit5.Location = New System.Drawing.Point(218, 68)
        Me.TextBox_melvarel_implicit5.Name = "TextBox_melvarel_implicit5"
        Me.TextBox_melvarel_implicit5.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_implicit5.TabIndex = 2
        '
        'GroupBox_melvarel_implicit5
        '
        Me.GroupBox_melvarel_implicit5.Controls.Add(Me.Label25)
        Me.GroupBox_melvarel_implicit5.Controls.Add(Me.Label23)
        Me.GroupBox_melvarel_implicit5.Controls.Add(Me.TextBox_melvarel_implicit7)
        Me.GroupBox_melvarel_implicit5.Controls.Add(Me.ComboBox_melvarel_implicit4)
        Me.GroupBox_melvarel_implicit5.Location = New System.Drawing.Point(330, 20)
        Me.GroupBox_melvarel_implicit5.Name = "GroupBox_melvarel_implicit5"
        Me.GroupBox_melvarel_implicit5.Size = New System.Drawing.Size(276, 72)
        Me.GroupBox_melvarel_implicit5.TabIndex = 2
        Me.GroupBox_melvarel_implicit5.TabStop = False
        Me.GroupBox_melvarel_implicit5.Text = "Model Stabilization"
        Me.GroupBox_melvarel_implicit5.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(140, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Stiffness Matrix Stabilization "
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Stabilization Factor"
        '
        'TextBox_melvarel_implicit7
        '
        Me.TextBox_melvarel_implicit7.Location = New System.Drawing.Point(198, 44)
        Me.TextBox_melvarel_implicit7.Name = "TextBox_melvarel_implicit7"
        Me.TextBox_melvarel_implicit7.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_melvarel_implicit7.TabIndex = 2
        '
        'ComboBox_melvarel_implicit4
        '
        Me.ComboBox_melvarel_implicit4.FormattingEnabled = True
        Me.ComboBox_melvarel_implicit4.Items.AddRange(New Object() {"No", "Yes", "Automatic"})
        Me.ComboBox_melvarel_implicit4.Location = New System.Drawing.Point(198, 20)
        Me.ComboBox_melvarel_implicit4.Name = "ComboBox_melvarel_implicit4"
        Me.ComboBox_melvarel_implicit4.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_melvarel_implicit4.TabIndex = 1
        '
        'GroupBox_melvarel_implicit1
        '
        Me.GroupBox_melvarel_implicit1.Controls.Add(Me.Label38)
        Me.GroupBox_melvarel_implicit1.Controls.Add(Me.ComboBox_melvarel_implicit1)
        Me.GroupBox_melvarel_implicit1.Controls.Add(Me.GroupBox_melvarel_implicit2)
        Me.GroupBox_melvarel_implicit1.Location = New System.Drawing.Point(10, 20)
        Me.GroupBox_melvarel_implicit1.Name = "GroupBox_melvarel_implicit1"
        Me.GroupBox_melvarel_implicit1.Size = New System.Drawing.Size(310, 174)
        Me.GroupBox_melvarel_implicit1.TabIndex = 1
        Me.GroupBox_melvarel_implicit1.TabStop = False
        Me.GroupBox_melvarel_implicit1.Text = "Automatic Time Stepping (ATS) Scheme"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(16, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(70, 13)
        Me.Label38.TabIndex = 1
        Me.Label38.Text = "ATS Scheme"
        '
        'ComboBox_melvarel_implicit1
        '
        Me.ComboBox_melvarel_implicit1.FormattingEnabled = True
        Me.ComboBox_melvarel_implicit1.Items.AddRange(New Object() {"None", "Automatic Time Stepping (ATS)"})
        Me.ComboBox_melvarel_implicit1.Location = New System.Drawing.Point(128, 20)
        Me.ComboBox_melvarel_implicit1.Name = "ComboBox_melvarel_implicit1"
        Me.ComboBox_melvarel_implicit1.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox_melvarel_implicit1.TabIndex = 1
        '
        'GroupBox_melvarel_implicit2
        '
        Me.GroupBox_melvarel_implicit2.Controls.Add(Me.Label34)
        Me.GroupBox_melvarel_implicit2.Controls.Add(Me.ComboBox_melvarel_implicit2)
        Me.GroupBox_melvarel_implicit2.Controls.Add(Me.TextBox_melvarel_implicit3)
        Me.GroupBox_melvarel_implicit2.Controls.Add(Me.TextBox_melvarel_implicit2)
        Me.GroupBox_melvarel_implicit2.Controls.Add(Me.Label35)
        Me.GroupBox_melvarel_implicit2.Controls.Add(Me.TextBox_melvarel_implicit1)
        Me.GroupBox_melvarel_implicit2.Controls.Add(Me.Label36)
        Me.GroupBox_melvarel_implicit2.Controls.Add(Me.Label37)
        Me.GroupBox_melvarel_implicit2.Location = New System.Drawing.Point(10, 46)
        Me.GroupBox_melvarel_implicit2.Name = "GroupBox_melvarel_implicit2"
        Me.GroupBox_melvarel_implicit2.Size = New System.Drawing.Size(290, 120)
        Me.GroupBox_melvarel_implicit2.TabIndex = 2
        Me.GroupBox_melvarel_implicit2.TabStop = False
        Me.GroupBox_melvarel_implicit2.Text = "ATS Settings"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 72)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(144, 13)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "Factor for Dividing Time Step"
        '
        'ComboBox_melvarel_implicit2
        '
        Me.ComboBox_melvarel_implicit2.FormattingEnabled = True
        Me.ComboBox_melvarel_implicit2.Items.AddRange(New Object() {"Determined by MELVAREL", "Match Convergence", "Match Solution Time", "Return to Original"})
        Me.ComboBox_melvarel_implicit2.Location = New System.Drawing.Point(140, 92)
        Me.ComboBox_melvarel_implicit2.Name = "ComboBox_melvarel_implicit2"
        Me.ComboBox_melvarel_implicit2.Size = New System.Drawing.Size(144, 21)
        Me.ComboBox_melvarel_implicit2.TabIndex = 3
        Me.ComboBox_melvarel_implicit2.Text = "Determined by MELVAREL"
        '
        'TextBox_melvarel_implicit3
        '
        Me.TextBox_melvarel_implicit3.Location = New System.Drawing.Point(204, 68)
        Me.TextBox_melvarel_implicit3.Name = "TextBox_melvarel_implicit3"
        Me.TextBox_melvarel_implicit3.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_implicit3.TabIndex = 2
        '
        'TextBox_melvarel_implicit2
        '
        Me.TextBox_melvarel_implicit2.Location = New System.Drawing.Point(204, 44)
        Me.TextBox_melvarel_implicit2.Name = "TextBox_melvarel_implicit2"
        Me.TextBox_melvarel_implicit2.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_implicit2.TabIndex = 1
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 96)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(98, 13)
        Me.Label35.TabIndex = 3
        Me.Label35.Text = "For Next Time Step"
        '
        'TextBox_melvarel_implicit1
        '
        Me.TextBox_melvarel_implicit1.Location = New System.Drawing.Point(204, 20)
        Me.TextBox_melvarel_implicit1.Name = "TextBox_melvarel_implicit1"
        Me.TextBox_melvarel_implicit1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_implicit1.TabIndex = 0
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 48)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(111, 13)
        Me.Label36.TabIndex = 1
        Me.Label36.Text = "Max Time Step Factor"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(10, 24)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(129, 13)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Max Subdivisions Allowed"
        '
        'GroupBox_melvarel_statics
        '
        Me.GroupBox_melvarel_statics.Controls.Add(Me.GroupBox_melvarel_statics5)
        Me.GroupBox_melvarel_statics.Controls.Add(Me.GroupBox_melvarel_statics1)
        Me.GroupBox_melvarel_statics.Location = New System.Drawing.Point(10, 60)
        Me.GroupBox_melvarel_statics.Name = "GroupBox_melvarel_statics"
        Me.GroupBox_melvarel_statics.Size = New System.Drawing.Size(618, 424)
        Me.GroupBox_melvarel_statics.TabIndex = 3
        Me.GroupBox_melvarel_statics.TabStop = False
        Me.GroupBox_melvarel_statics.Text = "Static Analysis Settings"
        '
        'GroupBox_melvarel_statics5
        '
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.Label24)
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.ComboBox_melvarel_statics3)
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.GroupBox_melvarel_statics6)
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.Label17)
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.TextBox_melvarel_statics13)
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.Label16)
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.Label15)
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.CheckBox_melvarel_statics1)
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.TextBox_melvarel_statics11)
        Me.GroupBox_melvarel_statics5.Controls.Add(Me.TextBox_melvarel_statics12)
        Me.GroupBox_melvarel_statics5.Location = New System.Drawing.Point(330, 20)
        Me.GroupBox_melvarel_statics5.Name = "GroupBox_melvarel_statics5"
        Me.GroupBox_melvarel_statics5.Size = New System.Drawing.Size(278, 262)
        Me.GroupBox_melvarel_statics5.TabIndex = 1
        Me.GroupBox_melvarel_statics5.TabStop = False
        Me.GroupBox_melvarel_statics5.Text = "Model Stabilization"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 96)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(140, 13)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "Stiffness Matrix Stabilization "
        '
        'ComboBox_melvarel_statics3
        '
        Me.ComboBox_melvarel_statics3.FormattingEnabled = True
        Me.ComboBox_melvarel_statics3.Items.AddRange(New Object() {"No", "Yes", "Automatic"})
        Me.ComboBox_melvarel_statics3.Location = New System.Drawing.Point(200, 92)
        Me.ComboBox_melvarel_statics3.Name = "ComboBox_melvarel_statics3"
        Me.ComboBox_melvarel_statics3.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_melvarel_statics3.TabIndex = 3
        '
        'GroupBox_melvarel_statics6
        '
        Me.GroupBox_melvarel_statics6.Controls.Add(Me.GroupBox_melvarel_statics7)
        Me.GroupBox_melvarel_statics6.Controls.Add(Me.Label18)
        Me.GroupBox_melvarel_statics6.Controls.Add(Me.ComboBox_melvarel_statics4)
        Me.GroupBox_melvarel_statics6.Location = New System.Drawing.Point(10, 144)
        Me.GroupBox_melvarel_statics6.Name = "GroupBox_melvarel_statics6"
        Me.GroupBox_melvarel_statics6.Size = New System.Drawing.Size(260, 108)
        Me.GroupBox_melvarel_statics6.TabIndex = 5
        Me.GroupBox_melvarel_statics6.TabStop = False
        Me.GroupBox_melvarel_statics6.Text = "Contact Damping"
        '
        'GroupBox_melvarel_statics7
        '
        Me.GroupBox_melvarel_statics7.Controls.Add(Me.Label20)
        Me.GroupBox_melvarel_statics7.Controls.Add(Me.TextBox_melvarel_statics15)
        Me.GroupBox_melvarel_statics7.Controls.Add(Me.Label19)
        Me.GroupBox_melvarel_statics7.Controls.Add(Me.TextBox_melvarel_statics14)
        Me.GroupBox_melvarel_statics7.Location = New System.Drawing.Point(10, 48)
        Me.GroupBox_melvarel_statics7.Name = "GroupBox_melvarel_statics7"
        Me.GroupBox_melvarel_statics7.Size = New System.Drawing.Size(240, 52)
        Me.GroupBox_melvarel_statics7.TabIndex = 1
        Me.GroupBox_melvarel_statics7.TabStop = False
        Me.GroupBox_melvarel_statics7.Text = "Contact Damping Coefficients"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(124, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Tangential"
        '
        'TextBox_melvarel_statics15
        '
        Me.TextBox_melvarel_statics15.Location = New System.Drawing.Point(184, 22)
        Me.TextBox_melvarel_statics15.Name = "TextBox_melvarel_statics15"
        Me.TextBox_melvarel_statics15.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_melvarel_statics15.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 26)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Normal"
        '
        'TextBox_melvarel_statics14
        '
        Me.TextBox_melvarel_statics14.Location = New System.Drawing.Point(52, 22)
        Me.TextBox_melvarel_statics14.Name = "TextBox_melvarel_statics14"
        Me.TextBox_melvarel_statics14.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_melvarel_statics14.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(118, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Apply Contact Damping"
        '
        'ComboBox_melvarel_statics4
        '
        Me.ComboBox_melvarel_statics4.FormattingEnabled = True
        Me.ComboBox_melvarel_statics4.Items.AddRange(New Object() {"No", "First Step Only", "For All Steps"})
        Me.ComboBox_melvarel_statics4.Location = New System.Drawing.Point(160, 20)
        Me.ComboBox_melvarel_statics4.Name = "ComboBox_melvarel_statics4"
        Me.ComboBox_melvarel_statics4.Size = New System.Drawing.Size(92, 21)
        Me.ComboBox_melvarel_statics4.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 120)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Stabilization Factor"
        '
        'TextBox_melvarel_statics13
        '
        Me.TextBox_melvarel_statics13.Location = New System.Drawing.Point(200, 116)
        Me.TextBox_melvarel_statics13.Name = "TextBox_melvarel_statics13"
        Me.TextBox_melvarel_statics13.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_melvarel_statics13.TabIndex = 4
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 72)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(175, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Low-Speed Dynamics Inertia Factor"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(188, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Low-Speed Dynamics Damping Factor"
        '
        'CheckBox_melvarel_statics1
        '
        Me.CheckBox_melvarel_statics1.AutoSize = True
        Me.CheckBox_melvarel_statics1.Location = New System.Drawing.Point(10, 24)
        Me.CheckBox_melvarel_statics1.Name = "CheckBox_melvarel_statics1"
        Me.CheckBox_melvarel_statics1.Size = New System.Drawing.Size(151, 17)
        Me.CheckBox_melvarel_statics1.TabIndex = 0
        Me.CheckBox_melvarel_statics1.Text = "Use Low-Speed Dynamics"
        Me.CheckBox_melvarel_statics1.UseVisualStyleBackColor = True
        '
        'TextBox_melvarel_statics11
        '
        Me.TextBox_melvarel_statics11.Location = New System.Drawing.Point(200, 44)
        Me.TextBox_melvarel_statics11.Name = "TextBox_melvarel_statics11"
        Me.TextBox_melvarel_statics11.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_melvarel_statics11.TabIndex = 1
        '
        'TextBox_melvarel_statics12
        '
        Me.TextBox_melvarel_statics12.Location = New System.Drawing.Point(200, 68)
        Me.TextBox_melvarel_statics12.Name = "TextBox_melvarel_statics12"
        Me.TextBox_melvarel_statics12.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_melvarel_statics12.TabIndex = 2
        '
        'GroupBox_melvarel_statics1
        '
        Me.GroupBox_melvarel_statics1.Controls.Add(Me.GroupBox_melvarel_statics4)
        Me.GroupBox_melvarel_statics1.Controls.Add(Me.GroupBox_melvarel_statics3)
        Me.GroupBox_melvarel_statics1.Controls.Add(Me.GroupBox_melvarel_statics2)
        Me.GroupBox_melvarel_statics1.Controls.Add(Me.Label0)
        Me.GroupBox_melvarel_statics1.Controls.Add(Me.ComboBox_melvarel_statics1)
        Me.GroupBox_melvarel_statics1.Location = New System.Drawing.Point(10, 20)
        Me.GroupBox_melvarel_statics1.Name = "GroupBox_melvarel_statics1"
        Me.GroupBox_melvarel_statics1.Size = New System.Drawing.Size(310, 394)
        Me.GroupBox_melvarel_statics1.TabIndex = 0
        Me.GroupBox_melvarel_statics1.TabStop = False
        Me.GroupBox_melvarel_statics1.Text = "Automatic Time Stepping (ATS)"
        '
        'GroupBox_melvarel_statics4
        '
        Me.GroupBox_melvarel_statics4.Controls.Add(Me.TextBox_melvarel_statics10)
        Me.GroupBox_melvarel_statics4.Controls.Add(Me.TextBox_melvarel_statics9)
        Me.GroupBox_melvarel_statics4.Controls.Add(Me.TextBox_melvarel_statics8)
        Me.GroupBox_melvarel_statics4.Controls.Add(Me.TextBox_melvarel_statics7)
        Me.GroupBox_melvarel_statics4.Controls.Add(Me.Label11)
        Me.GroupBox_melvarel_statics4.Controls.Add(Me.Label10)
        Me.GroupBox_melvarel_statics4.Controls.Add(Me.Label9)
        Me.GroupBox_melvarel_statics4.Controls.Add(Me.Label8)
        Me.GroupBox_melvarel_statics4.Location = New System.Drawing.Point(10, 264)
        Me.GroupBox_melvarel_statics4.Name = "GroupBox_melvarel_statics4"
        Me.GroupBox_melvarel_statics4.Size = New System.Drawing.Size(290, 120)
        Me.GroupBox_melvarel_statics4.TabIndex = 4
        Me.GroupBox_melvarel_statics4.TabStop = False
        Me.GroupBox_melvarel_statics4.Text = "Total Load Application with Stabilization (TLA-S) Settings"
        '
        'TextBox_melvarel_statics10
        '
        Me.TextBox_melvarel_statics10.Location = New System.Drawing.Point(204, 92)
        Me.TextBox_melvarel_statics10.Name = "TextBox_melvarel_statics10"
        Me.TextBox_melvarel_statics10.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics10.TabIndex = 3
        '
        'TextBox_melvarel_statics9
        '
        Me.TextBox_melvarel_statics9.Location = New System.Drawing.Point(204, 68)
        Me.TextBox_melvarel_statics9.Name = "TextBox_melvarel_statics9"
        Me.TextBox_melvarel_statics9.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics9.TabIndex = 2
        '
        'TextBox_melvarel_statics8
        '
        Me.TextBox_melvarel_statics8.Location = New System.Drawing.Point(204, 44)
        Me.TextBox_melvarel_statics8.Name = "TextBox_melvarel_statics8"
        Me.TextBox_melvarel_statics8.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics8.TabIndex = 1
        '
        'TextBox_melvarel_statics7
        '
        Me.TextBox_melvarel_statics7.Location = New System.Drawing.Point(204, 20)
        Me.TextBox_melvarel_statics7.Name = "TextBox_melvarel_statics7"
        Me.TextBox_melvarel_statics7.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics7.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(122, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Contact Damping Factor"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(175, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Low-Speed Dynamics Inertia Factor"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(188, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Low-Speed Dynamics Damping Factor"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Stiffness Matrix Stabilization Factor"
        '
        'GroupBox_melvarel_statics3
        '
        Me.GroupBox_melvarel_statics3.Controls.Add(Me.TextBox_melvarel_statics6)
        Me.GroupBox_melvarel_statics3.Controls.Add(Me.TextBox_melvarel_statics5)
        Me.GroupBox_melvarel_statics3.Controls.Add(Me.TextBox_melvarel_statics4)
        Me.GroupBox_melvarel_statics3.Controls.Add(Me.Label7)
        Me.GroupBox_melvarel_statics3.Controls.Add(Me.Label6)
        Me.GroupBox_melvarel_statics3.Controls.Add(Me.Label12)
        Me.GroupBox_melvarel_statics3.Location = New System.Drawing.Point(10, 168)
        Me.GroupBox_melvarel_statics3.Name = "GroupBox_melvarel_statics3"
        Me.GroupBox_melvarel_statics3.Size = New System.Drawing.Size(290, 94)
        Me.GroupBox_melvarel_statics3.TabIndex = 3
        Me.GroupBox_melvarel_statics3.TabStop = False
        Me.GroupBox_melvarel_statics3.Text = "Total Load Application (TLA) Settings"
        '
        'TextBox_melvarel_statics6
        '
        Me.TextBox_melvarel_statics6.Location = New System.Drawing.Point(204, 68)
        Me.TextBox_melvarel_statics6.Name = "TextBox_melvarel_statics6"
        Me.TextBox_melvarel_statics6.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics6.TabIndex = 2
        '
        'TextBox_melvarel_statics5
        '
        Me.TextBox_melvarel_statics5.Location = New System.Drawing.Point(204, 44)
        Me.TextBox_melvarel_statics5.Name = "TextBox_melvarel_statics5"
        Me.TextBox_melvarel_statics5.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics5.TabIndex = 1
        '
        'TextBox_melvarel_statics4
        '
        Me.TextBox_melvarel_statics4.Location = New System.Drawing.Point(204, 20)
        Me.TextBox_melvarel_statics4.Name = "TextBox_melvarel_statics4"
        Me.TextBox_melvarel_statics4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics4.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label7.Size = New System.Drawing.Size(185, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Max Incremental Displacement Factor"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Max Number of Iterations"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Number of Time Steps"
        '
        'GroupBox_melvarel_statics2
        '
        Me.GroupBox_melvarel_statics2.Controls.Add(Me.Label13)
        Me.GroupBox_melvarel_statics2.Controls.Add(Me.ComboBox_melvarel_statics2)
        Me.GroupBox_melvarel_statics2.Controls.Add(Me.TextBox_melvarel_statics3)
        Me.GroupBox_melvarel_statics2.Controls.Add(Me.TextBox_melvarel_statics2)
        Me.GroupBox_melvarel_statics2.Controls.Add(Me.Label14)
        Me.GroupBox_melvarel_statics2.Controls.Add(Me.TextBox_melvarel_statics1)
        Me.GroupBox_melvarel_statics2.Controls.Add(Me.Label21)
        Me.GroupBox_melvarel_statics2.Controls.Add(Me.Label22)
        Me.GroupBox_melvarel_statics2.Location = New System.Drawing.Point(10, 46)
        Me.GroupBox_melvarel_statics2.Name = "GroupBox_melvarel_statics2"
        Me.GroupBox_melvarel_statics2.Size = New System.Drawing.Size(290, 120)
        Me.GroupBox_melvarel_statics2.TabIndex = 2
        Me.GroupBox_melvarel_statics2.TabStop = False
        Me.GroupBox_melvarel_statics2.Text = "ATS Settings"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(144, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Factor for Dividing Time Step"
        '
        'ComboBox_melvarel_statics2
        '
        Me.ComboBox_melvarel_statics2.FormattingEnabled = True
        Me.ComboBox_melvarel_statics2.Items.AddRange(New Object() {"Determined by MELVAREL", "Match Convergence", "Match Solution Time", "Return to Original"})
        Me.ComboBox_melvarel_statics2.Location = New System.Drawing.Point(144, 92)
        Me.ComboBox_melvarel_statics2.Name = "ComboBox_melvarel_statics2"
        Me.ComboBox_melvarel_statics2.Size = New System.Drawing.Size(140, 21)
        Me.ComboBox_melvarel_statics2.TabIndex = 3
        '
        'TextBox_melvarel_statics3
        '
        Me.TextBox_melvarel_statics3.Location = New System.Drawing.Point(204, 68)
        Me.TextBox_melvarel_statics3.Name = "TextBox_melvarel_statics3"
        Me.TextBox_melvarel_statics3.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics3.TabIndex = 2
        '
        'TextBox_melvarel_statics2
        '
        Me.TextBox_melvarel_statics2.Location = New System.Drawing.Point(204, 44)
        Me.TextBox_melvarel_statics2.Name = "TextBox_melvarel_statics2"
        Me.TextBox_melvarel_statics2.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics2.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 96)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "For Next Time Step"
        '
        'TextBox_melvarel_statics1
        '
        Me.TextBox_melvarel_statics1.Location = New System.Drawing.Point(204, 20)
        Me.TextBox_melvarel_statics1.Name = "TextBox_melvarel_statics1"
        Me.TextBox_melvarel_statics1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_melvarel_statics1.TabIndex = 0
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(111, 13)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Max Time Step Factor"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(129, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Max Subdivisions Allowed"
        '
        'Label0
        '
        Me.Label0.AutoSize = True
        Me.Label0.Location = New System.Drawing.Point(16, 24)
        Me.Label0.Name = "Label0"
        Me.Label0.Size = New System.Drawing.Size(70, 13)
        Me.Label0.TabIndex = 1
        Me.Label0.Text = "ATS Scheme"
        '
        'ComboBox_melvarel_statics1
        '
        Me.ComboBox_melvarel_statics1.FormattingEnabled = True
        Me.ComboBox_melvarel_statics1.Items.AddRange(New Object() {"None", "Automatic Time Stepping (ATS)", "Total Load Application (TLA)", "TLA with Stabilization (TLA-S)"})
        Me.ComboBox_melvarel_statics1.Location = New System.Drawing.Point(126, 20)
        Me.ComboBox_melvarel_statics1.Name = "ComboBox_melvarel_statics1"
        Me.ComboBox_melvarel_statics1.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox_melvarel_statics1.TabIndex = 1
        '
        'GroupBox_melvarel_collapse
        '
        Me.GroupBox_melvarel_collapse.Controls.Add(Me.GroupBox_melvarel_collapse2)
        Me.GroupBox_melvarel_collapse.Controls.Add(Me.GroupBox_melvarel_collapse3)
        Me.GroupBox_melvarel_collapse.Controls.Add(Me.GroupBox_melvarel_collapse1)
        Me.GroupBox_melvarel_collapse.Location = New System.Drawing.Point(10, 60)
        Me.GroupBox_melvarel_collapse.Name = "GroupBox_melvarel_collapse"
        Me.GroupBox_melvarel_collapse.Size = New System.Drawing.Size(618, 424)
        Me.GroupBox_melvarel_collapse.TabIndex = 3
        Me.GroupBox_melvarel_collapse.TabStop = False
        Me.GroupBox_melvarel_collapse.Text = "Collapse Analysis Settings"
        '
        'GroupBox_melvarel_collapse2
        '
        Me.GroupBox_melvarel_collapse2.Controls.Add(Me.TextBox_melvarel_collapse3)
        Me.GroupBox_melvarel_collapse2.Controls.Add(Me.CheckBox_melvarel_collapse1)
        Me.GroupBox_melvarel_collapse2.Controls.Add(Me.CheckBox_melvarel_collapse2)
        Me.GroupBox_melvarel_collapse2.Controls.Add(Me.Label59)
        Me.GroupBox_melvarel_collapse2.Location = New System.Drawing.Point(280, 20)
        Me.GroupBox_melvarel_collapse2.Name = "GroupBox_melvarel_collapse2"
        Me.GroupBox_melvarel_collapse2.Size = New System.Drawing.Size(330, 84)
        Me.GroupBox_melvarel_collapse2.TabIndex = 1
        Me.GroupBox_melvarel_collapse2.TabStop = False
        Me.GroupBox_melvarel_collapse2.Text = "Solution Options"
        '
        'TextBox_melvarel_collapse3
        '
        Me.TextBox_melvarel_collapse3.Location = New System.Drawing.Point(162, 60)
        Me.TextBox_melvarel_collapse3.Name = "TextBox_melvarel_collapse3"
        Me.TextBox_melvarel_collapse3.Size = New System.Drawing.Size(74, 20)
        Me.TextBox_melvarel_collapse3.TabIndex = 3
        '
        'CheckBox_melvarel_collapse1
        '
        Me.CheckBox_melvarel_collapse1.AutoSize = True
        Me.CheckBox_melvarel_collapse1.Location = New System.Drawing.Point(10, 18)
        Me.CheckBox_melvarel_collapse1.Name = "CheckBox_melvarel_collapse1"
        Me.CheckBox_melvarel_collapse1.Size = New System.Drawing.Size(179, 17)
        Me.CheckBox_melvarel_collapse1.TabIndex = 0
        Me.CheckBox_melvarel_collapse1.Text = "Print the Reference Load Vector"
        Me.CheckBox_melvarel_collapse1.UseVisualStyleBackColor = True
        '
        'CheckBox_melvarel_collapse2
        '
        Me.CheckBox_melvarel_collapse2.AutoSize = True
        Me.CheckBox_melvarel_collapse2.Location = New System.Drawing.Point(10, 40)
        Me.CheckBox_melvarel_collapse2.Name = "CheckBox_melvarel_collapse2"
        Me.CheckBox_melvarel_collapse2.Size = New System.Drawing.Size(227, 17)
        Me.CheckBox_melvarel_collapse2.TabIndex = 1
        Me.CheckBox_melvarel_collapse2.Text = "Continue after First Critical Point is reached"
        Me.CheckBox_melvarel_collapse2.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(10, 64)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(146, 13)
        Me.Label59.TabIndex = 2
        Me.Label59.Text = "Maximum Subdivisions Allows"
        '
        'GroupBox_melvarel_collapse3
        '
        Me.GroupBox_melvarel_collapse3.Controls.Add(Me.TextBox_melvarel_collapse5)
        Me.GroupBox_melvarel_collapse3.Controls.Add(Me.Label57)
        Me.GroupBox_melvarel_collapse3.Controls.Add(Me.TextBox_melvarel_collapse4)
        Me.GroupBox_melvarel_collapse3.Controls.Add(Me.Label58)
        Me.GroupBox_melvarel_collapse3.Location = New System.Drawing.Point(280, 106)
        Me.GroupBox_melvarel_collapse3.Name = "GroupBox_melvarel_collapse3"
        Me.GroupBox_melvarel_collapse3.Size = New System.Drawing.Size(330, 62)
        Me.GroupBox_melvarel_collapse3.TabIndex = 2
        Me.GroupBox_melvarel_collapse3.TabStop = False
        Me.GroupBox_melvarel_collapse3.Text = "Maximum Displacement"
        '
        'TextBox_melvarel_collapse5
        '
        Me.TextBox_melvarel_collapse5.Location = New System.Drawing.Point(264, 36)
        Me.TextBox_melvarel_collapse5.Name = "TextBox_melvarel_collapse5"
        Me.TextBox_melvarel_collapse5.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_melvarel_collapse5.TabIndex = 2
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(8, 18)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(245, 13)
        Me.Label57.TabIndex = 0
        Me.Label57.Text = "Maximum Incremental Displacement Factor (Alpha)"
        '
        'TextBox_melvarel_collapse4
        '
        Me.TextBox_melvarel_collapse4.Location = New System.Drawing.Point(264, 14)
        Me.TextBox_melvarel_collapse4.Name = "TextBox_melvarel_collapse4"
        Me.TextBox_melvarel_collapse4.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_melvarel_collapse4.TabIndex = 1
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(10, 40)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(158, 13)
        Me.Label58.TabIndex = 0
        Me.Label58.Text = "Maximum Allowed Displacement"
        '
        'GroupBox_melvarel_collapse1
        '
        Me.GroupBox_melvarel_collapse1.Controls.Add(Me.ComboBox_melvarel_collapse2)
        Me.GroupBox_melvarel_collapse1.Controls.Add(Me.ComboBox_melvarel_collapse1)
        Me.GroupBox_melvarel_collapse1.Controls.Add(Me.Label55)
        Me.GroupBox_melvarel_collapse1.Controls.Add(Me.GroupBox_melvarel_collapse1_1)
        Me.GroupBox_melvarel_collapse1.Controls.Add(Me.TextBox_melvarel_collapse2)
        Me.GroupBox_melvarel_collapse1.Controls.Add(Me.Label61)
        Me.GroupBox_melvarel_collapse1.Controls.Add(Me.Label62)
        Me.GroupBox_melvarel_collapse1.Location = New System.Drawing.Point(8, 20)
        Me.GroupBox_melvarel_collapse1.Name = "GroupBox_melvarel_collapse1"
        Me.GroupBox_melvarel_collapse1.Size = New System.Drawing.Size(264, 148)
        Me.GroupBox_melvarel_collapse1.TabIndex = 0
        Me.GroupBox_melvarel_collapse1.TabStop = False
        Me.GroupBox_melvarel_collapse1.Text = "Prescribed Displacement for the First Solution Step"
        '
        'ComboBox_melvarel_collapse2
        '
        Me.ComboBox_melvarel_collapse2.FormattingEnabled = True
        Me.ComboBox_melvarel_collapse2.Items.AddRange(New Object() {"Constant", "Time Dependent"})
        Me.ComboBox_melvarel_collapse2.Location = New System.Drawing.Point(120, 120)
        Me.ComboBox_melvarel_collapse2.Name = "ComboBox_melvarel_collapse2"
        Me.ComboBox_melvarel_collapse2.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox_melvarel_collapse2.TabIndex = 4
        '
        'ComboBox_melvarel_collapse1
        '
        Me.ComboBox_melvarel_collapse1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox_melvarel_collapse1.FormattingEnabled = True
        Me.ComboBox_melvarel_collapse1.Items.AddRange(New Object() {"X-Translation", "Y-Translation", "Z-Translation", "X-Rotation", "Y-Rotation", "Z-Rotation"})
        Me.ComboBox_melvarel_collapse1.Location = New System.Drawing.Point(120, 70)
        Me.ComboBox_melvarel_collapse1.Name = "ComboBox_melvarel_collapse1"
        Me.ComboBox_melvarel_collapse1.Size = New System.Drawing.Size(105, 21)
        Me.ComboBox_melvarel_collapse1.TabIndex = 1
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(12, 124)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(94, 13)
        Me.Label55.TabIndex = 3
        Me.Label55.Text = "Temperature Load"
        '
        'GroupBox_melvarel_collapse1_1
        '
        Me.GroupBox_melvarel_collapse1_1.Controls.Add(Me.RadioButton_melvarel_collapse2)
        Me.GroupBox_melvarel_collapse1_1.Controls.Add(Me.TextBox_melvarel_collapse1)
        Me.GroupBox_melvarel_collapse1_1.Controls.Add(Me.RadioButton_melvarel_collapse1)
        Me.GroupBox_melvarel_collapse1_1.Controls.Add(Me.Label54)
        Me.GroupBox_melvarel_collapse1_1.Location = New System.Drawing.Point(10, 22)
        Me.GroupBox_melvarel_collapse1_1.Name = "GroupBox_melvarel_collapse1_1"
        Me.GroupBox_melvarel_collapse1_1.Size = New System.Drawing.Size(248, 44)
        Me.GroupBox_melvarel_collapse1_1.TabIndex = 0
        Me.GroupBox_melvarel_collapse1_1.TabStop = False
        Me.GroupBox_melvarel_collapse1_1.Text = "Point/Node Number"
        '
        'RadioButton_melvarel_collapse2
        '
        Me.RadioButton_melvarel_collapse2.AutoSize = True
        Me.RadioButton_melvarel_collapse2.Location = New System.Drawing.Point(66, 20)
        Me.RadioButton_melvarel_collapse2.Name = "RadioButton_melvarel_collapse2"
        Me.RadioButton_melvarel_collapse2.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton_melvarel_collapse2.TabIndex = 2
        Me.RadioButton_melvarel_collapse2.TabStop = True
        Me.RadioButton_melvarel_collapse2.Text = "Node"
        Me.RadioButton_melvarel_collapse2.UseVisualStyleBackColor = True
        '
        'TextBox_melvarel_collapse1
        '
        Me.TextBox_melvarel_collapse1.Location = New System.Drawing.Point(190, 18)
        Me.TextBox_melvarel_collapse1.Name = "TextBox_melvarel_collapse1"
        Me.TextBox_melvarel_collapse1.Size = New System.Drawing.Size(52, 20)
        Me.TextBox_melvarel_collapse1.TabIndex = 3
        '
        'RadioButton_melvarel_collapse1
        '
        Me.RadioButton_melvarel_collapse1.AutoSize = True
        Me.RadioButton_melvarel_collapse1.Location = New System.Drawing.Point(10, 20)
        Me.RadioButton_melvarel_collapse1.Name = "RadioButton_melvarel_collapse1"
        Me.RadioButton_melvarel_collapse1.Size = New System.Drawing.Size(49, 17)
        Me.RadioButton_melvarel_collapse1.TabIndex = 1
        Me.RadioButton_melvarel_collapse1.TabStop = True
        Me.RadioButton_melvarel_collapse1.Text = "Point"
        Me.RadioButton_melvarel_collapse1.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(130, 22)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(53, 13)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "Label No."
        '
        'TextBox_melvarel_collapse2
        '
        Me.TextBox_melvarel_collapse2.Location = New System.Drawing.Point(120, 96)
        Me.TextBox_melvarel_collapse2.Name = "TextBox_melvarel_collapse2"
        Me.TextBox_melvarel_collapse2.Size = New System.Drawing.Size(105, 20)
        Me.TextBox_melvarel_collapse2.TabIndex = 2
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(12, 100)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(71, 13)
        Me.Label61.TabIndex = 0
        Me.Label61.Text = "Displacement"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(12, 74)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(98, 13)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Degree of Freedom"
        '
        'Form1
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(640, 533)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Analysis_Type)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Analysis_Program)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox_melvarel_explicit)
        Me.Controls.Add(Me.GroupBox_melvarel_collapse)
        Me.Controls.Add(Me.GroupBox_melvarel_statics)
        Me.Controls.Add(Me.GroupBox_melvarel_implicit)
        Me.Controls.Add(Me.GroupBox_melvarel_freq)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Analysis Settings"
        Me.GroupBox_melvarel_explicit.ResumeLayout(False)
        Me.GroupBox_melvarel_explicit1.ResumeLayout(False)
        Me.GroupBox_melvarel_explicit1.PerformLayout()
        Me.GroupBox_melvarel_freq.ResumeLayout(False)
        Me.GroupBox_melvarel_mode_superposition.ResumeLayout(False)
        Me.GroupBox_melvarel_mode_superposition.PerformLayout()
        Me.GroupBox_melvarel_freq3.ResumeLayout(False)
        Me.GroupBox_melvarel_freq3.PerformLayout()
        Me.GroupBox_melvarel_freq4.ResumeLayout(False)
        Me.GroupBox_melvarel_freq4.PerformLayout()
        Me.GroupBox_melvarel_freq2.ResumeLayout(False)
        Me.GroupBox_melvarel_freq2.PerformLayout()
        Me.GroupBox_melvarel_freq8.ResumeLayout(False)
        Me.GroupBox_melvarel_freq8.PerformLayout()
        Me.GroupBox_melvarel_freq1.ResumeLayout(False)
        Me.GroupBox_melvarel_freq1.PerformLayout()
        Me.GroupBox_melvarel_freq5.ResumeLayout(False)
        Me.GroupBox_melvarel_freq5.PerformLayout()
        Me.GroupBox_melvarel_freq7.ResumeLayout(False)
        Me.GroupBox_melvarel_freq7.PerformLayout()
        Me.GroupBox_melvarel_freq6.ResumeLayout(False)
        Me.GroupBox_melvarel_freq6.PerformLayout()
        Me.GroupBox_melvarel_implicit.ResumeLayout(False)
        Me.GroupBox_melvarel_implicit6.ResumeLayout(False)
        Me.GroupBox_melvarel_implicit6.PerformLayout()
        Me.GroupBox_melvarel_implicit7.ResumeLayout(False)
        Me.GroupBox_melvarel_implicit7.PerformLayout()
        Me.GroupBox_melvarel_implicit3.ResumeLayout(False)
        Me.GroupBox_melvarel_implicit3.PerformLayout()
        Me.GroupBox_melvarel_implicit5.ResumeLayout(False)
        Me.GroupBox_melvarel_implicit5.PerformLayout()
        Me.GroupBox_melvarel_implicit1.ResumeLayout(False)
        Me.GroupBox_melvarel_implicit1.PerformLayout()
        Me.GroupBox_melvarel_implicit2.ResumeLayout(False)
        Me.GroupBox_melvarel_implicit2.PerformLayout()
        Me.GroupBox_melvarel_statics.ResumeLayout(False)
        Me.GroupBox_melvarel_statics5.ResumeLayout(False)
        Me.GroupBox_melvarel_statics5.PerformLayout()
        Me.GroupBox_melvarel_statics6.ResumeLayout(False)
        Me.GroupBox_melvarel_statics6.PerformLayout()
        Me.GroupBox_melvarel_statics7.ResumeLayout(False)
        Me.GroupBox_melvarel_statics7.PerformLayout()
        Me.GroupBox_melvarel_statics1.ResumeLayout(False)
        Me.GroupBox_melvarel_statics1.PerformLayout()
        Me.GroupBox_melvarel_statics4.ResumeLayout(False)
        Me.GroupBox_melvarel_statics4.PerformLayout()
        Me.GroupBox_melvarel_statics3.ResumeLayout(False)
        Me.GroupBox_melvarel_statics3.PerformLayout()
        Me.GroupBox_melvarel_statics2.ResumeLayout(False)
        Me.GroupBox_melvarel_statics2.PerformLayout()
        Me.GroupBox_melvarel_collapse.ResumeLayout(False)
        Me.GroupBox_melvarel_collapse2.ResumeLayout(False)
        Me.GroupBox_melvarel_collapse2.PerformLayout()
        Me.GroupBox_melvarel_collapse3.ResumeLayout(False)
        Me.GroupBox_melvarel_collapse3.PerformLayout()
        Me.GroupBox_melvarel_collapse1.ResumeLayout(False)
        Me.GroupBox_melvarel_collapse1.PerformLayout()
        Me.GroupBox_melvarel_collapse1_1.ResumeLayout(False)
        Me.GroupBox_melvarel_collapse1_1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
