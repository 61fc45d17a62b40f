Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.bc_id = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.bc_type = New System.Windows.Forms.ComboBox
        Me.Discard_Button = New System.Windows.Forms.Button
        Me.Delete_Button = New System.Windows.Forms.Button
        Me.Save_Button = New System.Windows.Forms.Button
        Me.Add_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancal_Button = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBox_wall_1 = New System.Windows.Forms.ComboBox
        Me.GroupBox_wall_2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_wall_1 = New NewRowGrid
        Me.DataGridView_wall_2 = New NewRowGrid
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBox_wall_2 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox_wall_1 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboBox_wall_4 = New System.Windows.Forms.ComboBox
        Me.Button_wall_2 = New System.Windows.Forms.Button
        Me.GroupBox_wall_3 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox_wall_2 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox_wall_3 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox_wall_4 = New System.Windows.Forms.TextBox
        Me.GroupBox_wall_4 = New System.Windows.Forms.GroupBox
        Me.TextBox_wall_5 = New System.Windows.Forms.TextBox
        Me.TextBox_wall_6 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox_wall_7 = New System.Windows.Forms.TextBox
        Me.GroupBox_wall_5 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ComboBox_wall_5 = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox_wall_8 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ComboBox_wall_6 = New System.Windows.Forms.ComboBox
        Me.Button_wall_3 = New System.Windows.Forms.Button
        Me.GroupBox_wall_7 = New System.Windows.Forms.GroupBox
        Me.RadioButton_wall_1 = New System.Windows.Forms.RadioButton
        Me.RadioButton_wall_2 = New System.Windows.Forms.RadioButton
        Me.GroupBox_wall_6 = New System.Windows.Forms.GroupBox
        Me.Pick_Button_wall = New System.Windows.Forms.Button
        Me.GroupBox_wall_1 = New System.Windows.Forms.GroupBox
        Me.ComboBox_wall_3b = New System.Windows.Forms.ComboBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.ComboBox_wall_3a = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.GroupBox_boundary_pressure_1 = New System.Windows.Forms.GroupBox
        Me.GroupBox_boundary_pressure_2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_boundary_pressure_1 = New NewRowGrid
        Me.DataGridView_boundary_pressure_2 = New NewRowGrid
        Me.ComboBox_boundary_pressure_3 = New System.Windows.Forms.ComboBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.ComboBox_boundary_pressure_1 = New System.Windows.Forms.ComboBox
        Me.TextBox_boundary_pressure_1 = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Pick_Button_boundary_pressure = New System.Windows.Forms.Button
        Me.ComboBox_boundary_pressure_2 = New System.Windows.Forms.ComboBox
        Me.GroupBox_fsi_7 = New System.Windows.Forms.GroupBox
        Me.Button_fsi_2 = New System.Windows.Forms.Button
        Me.ComboBox_fsi_5 = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.TextBox_fsi_9 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.ComboBox_fsi_4 = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.GroupBox_fsi_5 = New System.Windows.Forms.GroupBox
        Me.TextBox_fsi_8 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.TextBox_fsi_7 = New System.Windows.Forms.TextBox
        Me.TextBox_fsi_6 = New System.Windows.Forms.TextBox
        Me.GroupBox_fsi_6 = New System.Windows.Forms.GroupBox
        Me.RadioButton_fsi_2 = New System.Windows.Forms.RadioButton
        Me.RadioButton_fsi_1 = New System.Windows.Forms.RadioButton
        Me.GroupBox_fsi_4 = New System.Windows.Forms.GroupBox
        Me.TextBox_fsi_5 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TextBox_fsi_4 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBox_fsi_3 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.GroupBox_fsi_3 = New System.Windows.Forms.GroupBox
        Me.Button_fsi_1 = New System.Windows.Forms.Button
        Me.ComboBox_fsi_3 = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TextBox_fsi_2 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.ComboBox_fsi_2 = New System.Windows.Forms.ComboBox
        Me.Pick_Button_fsi = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.ComboBox_fsi_1 = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox_fsi_2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_fsi_1 = New NewRowGrid
        Me.DataGridView_fsi_2 = New NewRowGrid
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox_fsi_1 = New System.Windows.Forms.TextBox
        Me.GroupBox_fsi_1 = New System.Windows.Forms.GroupBox
        Me.GroupBox_fixed_pressure_1 = New System.Windows.Forms.GroupBox
        Me.GroupBox_fixed_pressure_2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_fixed_pressure_4 = New NewRowGrid
        Me.DataGridView_fixed_pressure_3 = New NewRowGrid
        Me.DataGridView_fixed_pressure_1 = New NewRowGrid
        Me.DataGridView_fixed_pressure_2 = New NewRowGrid
        Me.ComboBox_fixed_pressure_2 = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.ComboBox_fixed_pressure_1 = New System.Windows.Forms.ComboBox
        Me.TextBox_fixed_pressure_1 = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Pick_Button_fixed_pressure = New System.Windows.Forms.Button
        Me.GroupBox_inlet_velocity_1 = New System.Windows.Forms.GroupBox
        Me.GroupBox_inlet_velocity_3 = New System.Windows.Forms.GroupBox
        Me.ComboBox_inlet_velocity_5 = New System.Windows.Forms.ComboBox
        Me.ComboBox_inlet_velocity_4 = New System.Windows.Forms.ComboBox
        Me.ComboBox_inlet_velocity_3 = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.ComboBox_inlet_velocity_2 = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.ComboBox_inlet_velocity_1 = New System.Windows.Forms.ComboBox
        Me.Pick_Button_inlet_velocity = New System.Windows.Forms.Button
        Me.GroupBox_inlet_velocity_2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_inlet_velocity_4 = New NewRowGrid
        Me.DataGridView_inlet_velocity_3 = New NewRowGrid
        Me.DataGridView_inlet_velocity_1 = New NewRowGrid
        Me.DataGridView_inlet_velocity_2 = New NewRowGrid
        Me.GroupBox_inlet_turbulence_1 = New System.Windows.Forms.GroupBox
        Me.ComboBox_inlet_turbulence_2 = New System.Windows.Forms.ComboBox
        Me.GroupBox_inlet_turbulence_4 = New System.Windows.Forms.GroupBox
        Me.TextBox_inlet_turbulence_3 = New System.Windows.Forms.TextBox
        Me.TextBox_inlet_turbulence_2 = New System.Windows.Forms.TextBox
        Me.TextBox_inlet_turbulence_1 = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.GroupBox_inlet_turbulence_3 = New System.Windows.Forms.GroupBox
        Me.ComboBox_inlet_turbulence_5 = New System.Windows.Forms.ComboBox
        Me.ComboBox_inlet_turbulence_4 = New System.Windows.Forms.ComboBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.GroupBox_inlet_turbulence_2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_inlet_turbulence_3 = New NewRowGrid
        Me.DataGridView_inlet_turbulence_1 = New NewRowGrid
        Me.DataGridView_inlet_turbulence_2 = New NewRowGrid
        Me.DataGridView_inlet_turbulence_4 = New NewRowGrid
        Me.ComboBox_inlet_turbulence_3 = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.ComboBox_inlet_turbulence_1 = New System.Windows.Forms.ComboBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Pick_Button_inlet_turbulence = New System.Windows.Forms.Button
        Me.GroupBox_moving_wall_1 = New System.Windows.Forms.GroupBox
        Me.GroupBox_moving_wall_4 = New System.Windows.Forms.GroupBox
        Me.ComboBox_moving_wall_4 = New System.Windows.Forms.ComboBox
        Me.ComboBox_moving_wall_3 = New System.Windows.Forms.ComboBox
        Me.ComboBox_moving_wall_2 = New System.Windows.Forms.ComboBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.GroupBox_moving_wall_3 = New System.Windows.Forms.GroupBox
        Me.TextBox_moving_wall_2 = New System.Windows.Forms.TextBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.TextBox_moving_wall_1 = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.ComboBox_moving_wall_10 = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.GroupBox_moving_wall_2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_moving_wall_2 = New NewRowGrid
        Me.DataGridView_moving_wall_1 = New NewRowGrid
        Me.Label59 = New System.Windows.Forms.Label
        Me.ComboBox_moving_wall_1 = New System.Windows.Forms.ComboBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Pick_Button_moving_wall = New System.Windows.Forms.Button
        Me.ComboBox_moving_wall_9 = New System.Windows.Forms.ComboBox
        Me.ComboBox_moving_wall_5 = New System.Windows.Forms.ComboBox
        Me.GroupBox_moving_wall_5 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.ComboBox_moving_wall_6 = New System.Windows.Forms.ComboBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.TextBox_moving_wall_3 = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.GroupBox_moving_wall_6 = New System.Windows.Forms.GroupBox
        Me.TextBox_moving_wall_6 = New System.Windows.Forms.TextBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.TextBox_moving_wall_5 = New System.Windows.Forms.TextBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.TextBox_moving_wall_4 = New System.Windows.Forms.TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.GroupBox_moving_wall_8 = New System.Windows.Forms.GroupBox
        Me.RadioButton_moving_wall_2 = New System.Windows.Forms.RadioButton
        Me.RadioButton_moving_wall_1 = New System.Windows.Forms.RadioButton
        Me.GroupBox_moving_wall_7 = New System.Windows.Forms.GroupBox
        Me.TextBox_moving_wall_9 = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.TextBox_moving_wall_8 = New System.Windows.Forms.TextBox
        Me.TextBox_moving_wall_7 = New System.Windows.Forms.TextBox
        Me.GroupBox_moving_wall_9 = New System.Windows.Forms.GroupBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.ComboBox_moving_wall_8 = New System.Windows.Forms.ComboBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.TextBox_moving_wall_10 = New System.Windows.Forms.TextBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.ComboBox_moving_wall_7 = New System.Windows.Forms.ComboBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.GroupBox_gap_1 = New System.Windows.Forms.GroupBox
        Me.GroupBox_gap_4 = New System.Windows.Forms.GroupBox
        Me.RadioButton_gap_2 = New System.Windows.Forms.RadioButton
        Me.RadioButton_gap_1 = New System.Windows.Forms.RadioButton
        Me.ComboBox_gap_3 = New System.Windows.Forms.ComboBox
        Me.GroupBox_gap_2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_gap_1 = New NewRowGrid
        Me.DataGridView_gap_2 = New NewRowGrid
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.ComboBox_gap_1 = New System.Windows.Forms.ComboBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Pick_Button_gap = New System.Windows.Forms.Button
        Me.ComboBox_gap_2 = New System.Windows.Forms.ComboBox
        Me.GroupBox_gap_3 = New System.Windows.Forms.GroupBox
        Me.TextBox_gap_2 = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox_gap_1 = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.GroupBox_gap_5 = New System.Windows.Forms.GroupBox
        Me.RadioButton_gap_4 = New System.Windows.Forms.RadioButton
        Me.RadioButton_gap_3 = New System.Windows.Forms.RadioButton
        Me.GroupBox_wall_2.SuspendLayout()
        CType(Me.DataGridView_wall_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_wall_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_wall_3.SuspendLayout()
        Me.GroupBox_wall_4.SuspendLayout()
        Me.GroupBox_wall_5.SuspendLayout()
        Me.GroupBox_wall_7.SuspendLayout()
        Me.GroupBox_wall_6.SuspendLayout()
        Me.GroupBox_wall_1.SuspendLayout()
        Me.GroupBox_boundary_pressure_1.SuspendLayout()
        Me.GroupBox_boundary_pressure_2.SuspendLayout()
        CType(Me.DataGridView_boundary_pressure_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_boundary_pressure_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_fsi_7.SuspendLayout()
        Me.GroupBox_fsi_5.SuspendLayout()
        Me.GroupBox_fsi_6.SuspendLayout()
        Me.GroupBox_fsi_4.SuspendLayout()
        Me.GroupBox_fsi_3.SuspendLayout()
        Me.GroupBox_fsi_2.SuspendLayout()
        CType(Me.DataGridView_fsi_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_fsi_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_fsi_1.SuspendLayout()
        Me.GroupBox_fixed_pressure_1.SuspendLayout()
        Me.GroupBox_fixed_pressure_2.SuspendLayout()
        CType(Me.DataGridView_fixed_pressure_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_fixed_pressure_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_fixed_pressure_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_fixed_pressure_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_inlet_velocity_1.SuspendLayout()
        Me.GroupBox_inlet_velocity_3.SuspendLayout()
        Me.GroupBox_inlet_velocity_2.SuspendLayout()
        CType(Me.DataGridView_inlet_velocity_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_inlet_velocity_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_inlet_velocity_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_inlet_velocity_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_inlet_turbulence_1.SuspendLayout()
        Me.GroupBox_inlet_turbulence_4.SuspendLayout()
        Me.GroupBox_inlet_turbulence_3.SuspendLayout()
        Me.GroupBox_inlet_turbulence_2.SuspendLayout()
        CType(Me.DataGridView_inlet_turbulence_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_inlet_turbulence_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_inlet_turbulence_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_inlet_turbulence_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_moving_wall_1.SuspendLayout()
        Me.GroupBox_moving_wall_4.SuspendLayout()
        Me.GroupBox_moving_wall_3.SuspendLayout()
        Me.GroupBox_moving_wall_2.SuspendLayout()
        CType(Me.DataGridView_moving_wall_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_moving_wall_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_moving_wall_5.SuspendLayout()
        Me.GroupBox_moving_wall_6.SuspendLayout()
        Me.GroupBox_moving_wall_8.SuspendLayout()
        Me.GroupBox_moving_wall_7.SuspendLayout()
        Me.GroupBox_moving_wall_9.SuspendLayout()
        Me.GroupBox_gap_1.SuspendLayout()
        Me.GroupBox_gap_4.SuspendLayout()
        Me.GroupBox_gap_2.SuspendLayout()
        CType(Me.DataGridView_gap_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_gap_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_gap_3.SuspendLayout()
        Me.GroupBox_gap_5.SuspendLayout()
        Me.SuspendLayout()
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Boundary Condition Number"
        'bc_id
        Me.bc_id.FormattingEnabled = True
        Me.bc_id.Location = New System.Drawing.Point(168, 10)
        Me.bc_id.Name = "bc_id"
        Me.bc_id.Size = New System.Drawing.Size(70, 21)
        Me.bc_id.TabIndex = 1
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(284, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Boundary Condition Type"
        'bc_type
        Me.bc_type.FormattingEnabled = True
        Me.bc_type.Items.AddRange(New Object() {"Wall", "Fluid-Structure Interaction", "Boundary Pressure", "Fixed Pressure", "Inlet Velocity", "Inlet Turbulence", "Gap", "Moving Wall"})
        Me.bc_type.Location = New System.Drawing.Point(418, 10)
        Me.bc_type.Name = "bc_type"
        Me.bc_type.Size = New System.Drawing.Size(154, 21)
        Me.bc_type.TabIndex = 2
        Me.bc_type.Text = "Wall"
        'Discard_Button
        Me.Discard_Button.Location = New System.Drawing.Point(236, 390)
        Me.Discard_Button.Name = "Discard_Button"
        Me.Discard_Button.Size = New System.Drawing.Size(60, 22)
        Me.Discard_Button.TabIndex = 7
        Me.Discard_Button.Text = "Discard"
        Me.Discard_Button.UseVisualStyleBackColor = True
        Me.Discard_Button.Visible = False
        'Delete_Button
        Me.Delete_Button.Location = New System.Drawing.Point(96, 390)
        Me.Delete_Button.Name = "Delete_Button"
        Me.Delete_Button.Size = New System.Drawing.Size(60, 22)
        Me.Delete_Button.TabIndex = 5
        Me.Delete_Button.Text = "&Delete"
        Me.Delete_Button.UseVisualStyleBackColor = True
        'Save_Button
        Me.Save_Button.Location = New System.Drawing.Point(166, 390)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(60, 22)
        Me.Save_Button.TabIndex = 6
        Me.Save_Button.Text = "&Save"
        Me.Save_Button.UseVisualStyleBackColor = True
        'Add_Button
        Me.Add_Button.Location = New System.Drawing.Point(26, 390)
        Me.Add_Button.Name = "Add_Button"
        Me.Add_Button.Size = New System.Drawing.Size(60, 22)
        Me.Add_Button.TabIndex = 4
        Me.Add_Button.Text = "&Add..."
        Me.Add_Button.UseVisualStyleBackColor = True
        'OK_Button
        Me.OK_Button.Location = New System.Drawing.Point(368, 390)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.Text = "&OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        'Cancal_Button
        Me.Cancal_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancal_Button.Location = New System.Drawing.Point(478, 390)
        Me.Cancal_Button.Name = "Cancal_Button"
        Me.Cancal_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancal_Button.TabIndex = 9
        Me.Cancal_Button.Text = "&Cancel"
        Me.Cancal_Button.UseVisualStyleBackColor = True
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Apply to"
        'ComboBox_wall_1
        Me.ComboBox_wall_1.FormattingEnabled = True
        Me.ComboBox_wall_1.Items.AddRange(New Object() {"Curve", "Element"})
        Me.ComboBox_wall_1.Location = New System.Drawing.Point(70, 16)
        Me.ComboBox_wall_1.Name = "ComboBox_wall_1"
        Me.ComboBox_wall_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_wall_1.TabIndex = 1
        Me.ComboBox_wall_1.Text = "Curve"
        'GroupBox_wall_2
        Me.GroupBox_wall_2.Controls.Add(Me.DataGridView_wall_1)
        Me.GroupBox_wall_2.Controls.Add(Me.DataGridView_wall_2)
        Me.GroupBox_wall_2.Location = New System.Drawing.Point(10, 44)
        Me.GroupBox_wall_2.Name = "GroupBox_wall_2"
        Me.GroupBox_wall_2.Size = New System.Drawing.Size(200, 150)
        Me.GroupBox_wall_2.TabIndex = 3
        Me.GroupBox_wall_2.TabStop = False
        Me.GroupBox_wall_2.Text = "Apply to Following Entities"
        'DataGridView_wall_1
        Me.DataGridView_wall_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_wall_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_wall_1.Name = "DataGridView_wall_1"
        Me.DataGridView_wall_1.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_wall_1.TabIndex = 1
        'DataGridView_wall_2
        Me.DataGridView_wall_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_wall_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_wall_2.Name = "DataGridView_wall_2"
        Me.DataGridView_wall_2.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_wall_2.TabIndex = 1
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(220, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Velocity at Wall Boundary"
        'ComboBox_wall_2
        Me.ComboBox_wall_2.FormattingEnabled = True
        Me.ComboBox_wall_2.Items.AddRange(New Object() {"Conventional", "Tangential", "Rotational"})
        Me.ComboBox_wall_2.Location = New System.Drawing.Point(356, 16)
        Me.ComboBox_wall_2.Name = "ComboBox_wall_2"
        Me.ComboBox_wall_2.Size = New System.Drawing.Size(104, 21)
        Me.ComboBox_wall_2.TabIndex = 5
        Me.ComboBox_wall_2.Text = "Conventional"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Magnitude"
        'TextBox_wall_1
        Me.TextBox_wall_1.Location = New System.Drawing.Point(74, 20)
        Me.TextBox_wall_1.Name = "TextBox_wall_1"
        Me.TextBox_wall_1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_wall_1.TabIndex = 1
        Me.TextBox_wall_1.Text = "0.0"
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(162, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Time Function"
        'ComboBox_wall_4
        Me.ComboBox_wall_4.FormattingEnabled = True
        Me.ComboBox_wall_4.Location = New System.Drawing.Point(242, 20)
        Me.ComboBox_wall_4.Name = "ComboBox_wall_4"
        Me.ComboBox_wall_4.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_wall_4.TabIndex = 2
        Me.ComboBox_wall_4.Text = "0"
        'Button_wall_2
        Me.Button_wall_2.Location = New System.Drawing.Point(330, 20)
        Me.Button_wall_2.Name = "Button_wall_2"
        Me.Button_wall_2.Size = New System.Drawing.Size(26, 23)
        Me.Button_wall_2.TabIndex = 3
        Me.Button_wall_2.Text = "..."
        Me.Button_wall_2.UseVisualStyleBackColor = True
        Me.Button_wall_2.Visible = False
        'GroupBox_wall_3
        Me.GroupBox_wall_3.Controls.Add(Me.Button_wall_2)
        Me.GroupBox_wall_3.Controls.Add(Me.ComboBox_wall_4)
        Me.GroupBox_wall_3.Controls.Add(Me.Label6)
        Me.GroupBox_wall_3.Controls.Add(Me.TextBox_wall_1)
        Me.GroupBox_wall_3.Controls.Add(Me.Label5)
        Me.GroupBox_wall_3.Location = New System.Drawing.Point(220, 44)
        Me.GroupBox_wall_3.Name = "GroupBox_wall_3"
        Me.GroupBox_wall_3.Size = New System.Drawing.Size(328, 48)
        Me.GroupBox_wall_3.TabIndex = 6
        Me.GroupBox_wall_3.TabStop = False
        Me.GroupBox_wall_3.Text = "Tangential Velocity"
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "X"
        'TextBox_wall_2
        Me.TextBox_wall_2.Location = New System.Drawing.Point(30, 20)
        Me.TextBox_wall_2.Name = "TextBox_wall_2"
        Me.TextBox_wall_2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_wall_2.TabIndex = 1
        Me.TextBox_wall_2.Text = "1.0"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(130, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Y"
        'TextBox_wall_3
        Me.TextBox_wall_3.Location = New System.Drawing.Point(150, 20)
        Me.TextBox_wall_3.Name = "TextBox_wall_3"
        Me.TextBox_wall_3.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_wall_3.TabIndex = 2
        Me.TextBox_wall_3.Text = "0.0"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(240, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Z"
        'TextBox_wall_4
        Me.TextBox_wall_4.Location = New System.Drawing.Point(260, 20)
        Me.TextBox_wall_4.Name = "TextBox_wall_4"
        Me.TextBox_wall_4.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_wall_4.TabIndex = 3
        Me.TextBox_wall_4.Text = "0.0"
        'GroupBox_wall_4
        Me.GroupBox_wall_4.Controls.Add(Me.TextBox_wall_4)
        Me.GroupBox_wall_4.Controls.Add(Me.Label9)
        Me.GroupBox_wall_4.Controls.Add(Me.TextBox_wall_3)
        Me.GroupBox_wall_4.Controls.Add(Me.Label8)
        Me.GroupBox_wall_4.Controls.Add(Me.TextBox_wall_2)
        Me.GroupBox_wall_4.Controls.Add(Me.Label7)
        Me.GroupBox_wall_4.Location = New System.Drawing.Point(220, 96)
        Me.GroupBox_wall_4.Name = "GroupBox_wall_4"
        Me.GroupBox_wall_4.Size = New System.Drawing.Size(330, 46)
        Me.GroupBox_wall_4.TabIndex = 7
        Me.GroupBox_wall_4.TabStop = False
        Me.GroupBox_wall_4.Text = "Normal to Plane formed by Boundary Normal and Tangent"
        'TextBox_wall_5
        Me.TextBox_wall_5.Location = New System.Drawing.Point(30, 20)
        Me.TextBox_wall_5.Name = "TextBox_wall_5"
        Me.TextBox_wall_5.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_wall_5.TabIndex = 1
        Me.TextBox_wall_5.Text = "0.0"
        'TextBox_wall_6
        Me.TextBox_wall_6.Location = New System.Drawing.Point(150, 20)
        Me.TextBox_wall_6.Name = "TextBox_wall_6"
        Me.TextBox_wall_6.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_wall_6.TabIndex = 2
        Me.TextBox_wall_6.Text = "0.0"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "X"
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(240, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(14, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Z"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(130, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Y"
        'TextBox_wall_7
        Me.TextBox_wall_7.Location = New System.Drawing.Point(260, 20)
        Me.TextBox_wall_7.Name = "TextBox_wall_7"
        Me.TextBox_wall_7.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_wall_7.TabIndex = 3
        Me.TextBox_wall_7.Text = "0.0"
        'GroupBox_wall_5
        Me.GroupBox_wall_5.Controls.Add(Me.TextBox_wall_7)
        Me.GroupBox_wall_5.Controls.Add(Me.Label11)
        Me.GroupBox_wall_5.Controls.Add(Me.Label12)
        Me.GroupBox_wall_5.Controls.Add(Me.Label10)
        Me.GroupBox_wall_5.Controls.Add(Me.TextBox_wall_6)
        Me.GroupBox_wall_5.Controls.Add(Me.TextBox_wall_5)
        Me.GroupBox_wall_5.Location = New System.Drawing.Point(220, 146)
        Me.GroupBox_wall_5.Name = "GroupBox_wall_5"
        Me.GroupBox_wall_5.Size = New System.Drawing.Size(330, 48)
        Me.GroupBox_wall_5.TabIndex = 8
        Me.GroupBox_wall_5.TabStop = False
        Me.GroupBox_wall_5.Text = "Position of Origin of Rotation"
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Type"
        'ComboBox_wall_5
        Me.ComboBox_wall_5.FormattingEnabled = True
        Me.ComboBox_wall_5.Items.AddRange(New Object() {"Local Heat Flux", "Local Temperature", "Global"})
        Me.ComboBox_wall_5.Location = New System.Drawing.Point(42, 20)
        Me.ComboBox_wall_5.Name = "ComboBox_wall_5"
        Me.ComboBox_wall_5.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox_wall_5.TabIndex = 1
        Me.ComboBox_wall_5.Text = "Local Heat Flux"
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(162, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(34, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Value"
        'TextBox_wall_8
        Me.TextBox_wall_8.Location = New System.Drawing.Point(198, 20)
        Me.TextBox_wall_8.Name = "TextBox_wall_8"
        Me.TextBox_wall_8.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_wall_8.TabIndex = 2
        Me.TextBox_wall_8.Text = "0.0"
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(254, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(74, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Time Function"
        'ComboBox_wall_6
        Me.ComboBox_wall_6.FormattingEnabled = True
        Me.ComboBox_wall_6.Location = New System.Drawing.Point(330, 20)
        Me.ComboBox_wall_6.Name = "ComboBox_wall_6"
        Me.ComboBox_wall_6.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_wall_6.TabIndex = 3
        Me.ComboBox_wall_6.Text = "0"
        'Button_wall_3
        Me.Button_wall_3.Location = New System.Drawing.Point(414, 20)
        Me.Button_wall_3.Name = "Button_wall_3"
        Me.Button_wall_3.Size = New System.Drawing.Size(26, 23)
        Me.Button_wall_3.TabIndex = 0
        Me.Button_wall_3.Text = "..."
        Me.Button_wall_3.UseVisualStyleBackColor = True
        Me.Button_wall_3.Visible = False
        'GroupBox_wall_7
        Me.GroupBox_wall_7.Controls.Add(Me.Button_wall_3)
        Me.GroupBox_wall_7.Controls.Add(Me.ComboBox_wall_6)
        Me.GroupBox_wall_7.Controls.Add(Me.Label15)
        Me.GroupBox_wall_7.Controls.Add(Me.TextBox_wall_8)
        Me.GroupBox_wall_7.Controls.Add(Me.Label14)
        Me.GroupBox_wall_7.Controls.Add(Me.ComboBox_wall_5)
        Me.GroupBox_wall_7.Controls.Add(Me.Label13)
        Me.GroupBox_wall_7.Location = New System.Drawing.Point(136, 200)
        Me.GroupBox_wall_7.Name = "GroupBox_wall_7"
        Me.GroupBox_wall_7.Size = New System.Drawing.Size(414, 48)
        Me.GroupBox_wall_7.TabIndex = 9
        Me.GroupBox_wall_7.TabStop = False
        Me.GroupBox_wall_7.Text = "Thermal Condition"
        'RadioButton_wall_1
        Me.RadioButton_wall_1.AutoSize = True
        Me.RadioButton_wall_1.Location = New System.Drawing.Point(12, 22)
        Me.RadioButton_wall_1.Name = "RadioButton_wall_1"
        Me.RadioButton_wall_1.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_wall_1.TabIndex = 0
        Me.RadioButton_wall_1.TabStop = True
        Me.RadioButton_wall_1.Text = "No"
        Me.RadioButton_wall_1.UseVisualStyleBackColor = True
        'RadioButton_wall_2
        Me.RadioButton_wall_2.AutoSize = True
        Me.RadioButton_wall_2.Location = New System.Drawing.Point(64, 22)
        Me.RadioButton_wall_2.Name = "RadioButton_wall_2"
        Me.RadioButton_wall_2.Size = New System.Drawing.Size(43, 17)
        Me.RadioButton_wall_2.TabIndex = 1
        Me.RadioButton_wall_2.TabStop = True
        Me.RadioButton_wall_2.Text = "Yes"
        Me.RadioButton_wall_2.UseVisualStyleBackColor = True
        'GroupBox_wall_6
        Me.GroupBox_wall_6.Controls.Add(Me.RadioButton_wall_2)
        Me.GroupBox_wall_6.Controls.Add(Me.RadioButton_wall_1)
        Me.GroupBox_wall_6.Location = New System.Drawing.Point(10, 200)
        Me.GroupBox_wall_6.Name = "GroupBox_wall_6"
        Me.GroupBox_wall_6.Size = New System.Drawing.Size(116, 48)
        Me.GroupBox_wall_6.TabIndex = 4
        Me.GroupBox_wall_6.TabStop = False
        Me.GroupBox_wall_6.Text = "Slip Condition"
        'Pick_Button_wall
        Me.Pick_Button_wall.Location = New System.Drawing.Point(154, 16)
        Me.Pick_Button_wall.Name = "Pick_Button_wall"
        Me.Pick_Button_wall.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_wall.TabIndex = 2
        Me.Pick_Button_wall.Text = "&Pick..."
        Me.Pick_Button_wall.UseVisualStyleBackColor = True
        'GroupBox_wall_1
        Me.GroupBox_wall_1.Controls.Add(Me.ComboBox_wall_3b)
        Me.GroupBox_wall_1.Controls.Add(Me.Label58)
        Me.GroupBox_wall_1.Controls.Add(Me.ComboBox_wall_3a)
        Me.GroupBox_wall_1.Controls.Add(Me.Label37)
        Me.GroupBox_wall_1.Controls.Add(Me.GroupBox_wall_2)
        Me.GroupBox_wall_1.Controls.Add(Me.Label3)
        Me.GroupBox_wall_1.Controls.Add(Me.ComboBox_wall_1)
        Me.GroupBox_wall_1.Controls.Add(Me.Label4)
        Me.GroupBox_wall_1.Controls.Add(Me.Pick_Button_wall)
        Me.GroupBox_wall_1.Controls.Add(Me.ComboBox_wall_2)
        Me.GroupBox_wall_1.Controls.Add(Me.GroupBox_wall_3)
        Me.GroupBox_wall_1.Controls.Add(Me.GroupBox_wall_4)
        Me.GroupBox_wall_1.Controls.Add(Me.GroupBox_wall_6)
        Me.GroupBox_wall_1.Controls.Add(Me.GroupBox_wall_5)
        Me.GroupBox_wall_1.Controls.Add(Me.GroupBox_wall_7)
        Me.GroupBox_wall_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_wall_1.Name = "GroupBox_wall_1"
        Me.GroupBox_wall_1.Size = New System.Drawing.Size(560, 289)
        Me.GroupBox_wall_1.TabIndex = 3
        Me.GroupBox_wall_1.TabStop = False
        'ComboBox_wall_3b
        Me.ComboBox_wall_3b.FormattingEnabled = True
        Me.ComboBox_wall_3b.Location = New System.Drawing.Point(496, 256)
        Me.ComboBox_wall_3b.Name = "ComboBox_wall_3b"
        Me.ComboBox_wall_3b.Size = New System.Drawing.Size(50, 21)
        Me.ComboBox_wall_3b.TabIndex = 22
        Me.ComboBox_wall_3b.Text = "0"
        Me.ComboBox_wall_3b.Visible = False
        'Label58
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(278, 260)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(222, 13)
        Me.Label58.TabIndex = 21
        Me.Label58.Text = "Wall Extension Defined by Slipping Boundary "
        Me.Label58.Visible = False
        'ComboBox_wall_3a
        Me.ComboBox_wall_3a.FormattingEnabled = True
        Me.ComboBox_wall_3a.Location = New System.Drawing.Point(209, 256)
        Me.ComboBox_wall_3a.Name = "ComboBox_wall_3a"
        Me.ComboBox_wall_3a.Size = New System.Drawing.Size(50, 21)
        Me.ComboBox_wall_3a.TabIndex = 20
        Me.ComboBox_wall_3a.Text = "0"
        'Label37
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(10, 260)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(199, 13)
        Me.Label37.TabIndex = 19
        Me.Label37.Text = "Wall Extension Defined by Boundary Cell"
        'GroupBox_boundary_pressure_1
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.GroupBox_boundary_pressure_2)
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.ComboBox_boundary_pressure_3)
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.Label47)
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.Label49)
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.ComboBox_boundary_pressure_1)
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.TextBox_boundary_pressure_1)
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.Label48)
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.Label50)
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.Pick_Button_boundary_pressure)
        Me.GroupBox_boundary_pressure_1.Controls.Add(Me.ComboBox_boundary_pressure_2)
        Me.GroupBox_boundary_pressure_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_boundary_pressure_1.Name = "GroupBox_boundary_pressure_1"
        Me.GroupBox_boundary_pressure_1.Size = New System.Drawing.Size(560, 270)
        Me.GroupBox_boundary_pressure_1.TabIndex = 3
        Me.GroupBox_boundary_pressure_1.TabStop = False
        'GroupBox_boundary_pressure_2
        Me.GroupBox_boundary_pressure_2.Controls.Add(Me.DataGridView_boundary_pressure_1)
        Me.GroupBox_boundary_pressure_2.Controls.Add(Me.DataGridView_boundary_pressure_2)
        Me.GroupBox_boundary_pressure_2.Location = New System.Drawing.Point(10, 44)
        Me.GroupBox_boundary_pressure_2.Name = "GroupBox_boundary_pressure_2"
        Me.GroupBox_boundary_pressure_2.Size = New System.Drawing.Size(200, 168)
        Me.GroupBox_boundary_pressure_2.TabIndex = 3
        Me.GroupBox_boundary_pressure_2.TabStop = False
        Me.GroupBox_boundary_pressure_2.Text = "Apply to Following Entities"
        'DataGridView_boundary_pressure_1
        Me.DataGridView_boundary_pressure_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_boundary_pressure_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_boundary_pressure_1.Name = "DataGridView_boundary_pressure_1"
        Me.DataGridView_boundary_pressure_1.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_boundary_pressure_1.TabIndex = 1
        'DataGridView_boundary_pressure_2
        Me.DataGridView_boundary_pressure_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_boundary_pressure_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_boundary_pressure_2.Name = "DataGridView_boundary_pressure_2"
        Me.DataGridView_boundary_pressure_2.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_boundary_pressure_2.TabIndex = 1
        'ComboBox_boundary_pressure_3
        Me.ComboBox_boundary_pressure_3.FormattingEnabled = True
        Me.ComboBox_boundary_pressure_3.Location = New System.Drawing.Point(310, 48)
        Me.ComboBox_boundary_pressure_3.Name = "ComboBox_boundary_pressure_3"
        Me.ComboBox_boundary_pressure_3.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_boundary_pressure_3.TabIndex = 6
        Me.ComboBox_boundary_pressure_3.Text = "0"
        'Label47
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(16, 20)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(45, 13)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Apply to"
        'Label49
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(230, 52)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(74, 13)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "Time Function"
        'ComboBox_boundary_pressure_1
        Me.ComboBox_boundary_pressure_1.FormattingEnabled = True
        Me.ComboBox_boundary_pressure_1.Items.AddRange(New Object() {"Curve", "Element"})
        Me.ComboBox_boundary_pressure_1.Location = New System.Drawing.Point(70, 16)
        Me.ComboBox_boundary_pressure_1.Name = "ComboBox_boundary_pressure_1"
        Me.ComboBox_boundary_pressure_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_boundary_pressure_1.TabIndex = 1
        Me.ComboBox_boundary_pressure_1.Text = "Curve"
        'TextBox_boundary_pressure_1
        Me.TextBox_boundary_pressure_1.Location = New System.Drawing.Point(310, 22)
        Me.TextBox_boundary_pressure_1.Name = "TextBox_boundary_pressure_1"
        Me.TextBox_boundary_pressure_1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_boundary_pressure_1.TabIndex = 4
        Me.TextBox_boundary_pressure_1.Text = "0.0"
        'Label48
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(386, 26)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(49, 13)
        Me.Label48.TabIndex = 0
        Me.Label48.Text = "Direction"
        Me.Label48.Visible = False
        'Label50
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(230, 26)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(57, 13)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "Magnitude"
        'Pick_Button_boundary_pressure
        Me.Pick_Button_boundary_pressure.Location = New System.Drawing.Point(154, 16)
        Me.Pick_Button_boundary_pressure.Name = "Pick_Button_boundary_pressure"
        Me.Pick_Button_boundary_pressure.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_boundary_pressure.TabIndex = 2
        Me.Pick_Button_boundary_pressure.Text = "&Pick..."
        Me.Pick_Button_boundary_pressure.UseVisualStyleBackColor = True
        'ComboBox_boundary_pressure_2
        Me.ComboBox_boundary_pressure_2.FormattingEnabled = True
        Me.ComboBox_boundary_pressure_2.Items.AddRange(New Object() {"Total (Normal)", "X-Component Only", "Y-Component Only", "Z-Component Only"})
        Me.ComboBox_boundary_pressure_2.Location = New System.Drawing.Point(440, 22)
        Me.ComboBox_boundary_pressure_2.Name = "ComboBox_boundary_pressure_2"
        Me.ComboBox_boundary_pressure_2.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox_boundary_pressure_2.TabIndex = 5
        Me.ComboBox_boundary_pressure_2.Text = "Total (Normal)"
        Me.ComboBox_boundary_pressure_2.Visible = False
        'GroupBox_fsi_7
        Me.GroupBox_fsi_7.Controls.Add(Me.Button_fsi_2)
        Me.GroupBox_fsi_7.Controls.Add(Me.ComboBox_fsi_5)
        Me.GroupBox_fsi_7.Controls.Add(Me.Label28)
        Me.GroupBox_fsi_7.Controls.Add(Me.TextBox_fsi_9)
        Me.GroupBox_fsi_7.Controls.Add(Me.Label29)
        Me.GroupBox_fsi_7.Controls.Add(Me.ComboBox_fsi_4)
        Me.GroupBox_fsi_7.Controls.Add(Me.Label30)
        Me.GroupBox_fsi_7.Location = New System.Drawing.Point(136, 216)
        Me.GroupBox_fsi_7.Name = "GroupBox_fsi_7"
        Me.GroupBox_fsi_7.Size = New System.Drawing.Size(414, 48)
        Me.GroupBox_fsi_7.TabIndex = 10
        Me.GroupBox_fsi_7.TabStop = False
        Me.GroupBox_fsi_7.Text = "Thermal Condition"
        'Button_fsi_2
        Me.Button_fsi_2.Location = New System.Drawing.Point(414, 20)
        Me.Button_fsi_2.Name = "Button_fsi_2"
        Me.Button_fsi_2.Size = New System.Drawing.Size(26, 23)
        Me.Button_fsi_2.TabIndex = 4
        Me.Button_fsi_2.Text = "..."
        Me.Button_fsi_2.UseVisualStyleBackColor = True
        Me.Button_fsi_2.Visible = False
        'ComboBox_fsi_5
        Me.ComboBox_fsi_5.FormattingEnabled = True
        Me.ComboBox_fsi_5.Location = New System.Drawing.Point(330, 20)
        Me.ComboBox_fsi_5.Name = "ComboBox_fsi_5"
        Me.ComboBox_fsi_5.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_fsi_5.TabIndex = 3
        Me.ComboBox_fsi_5.Text = "0"
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(254, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(74, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Time Function"
        'TextBox_fsi_9
        Me.TextBox_fsi_9.Location = New System.Drawing.Point(198, 20)
        Me.TextBox_fsi_9.Name = "TextBox_fsi_9"
        Me.TextBox_fsi_9.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_fsi_9.TabIndex = 2
        Me.TextBox_fsi_9.Text = "0.0"
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(162, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(34, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Value"
        'ComboBox_fsi_4
        Me.ComboBox_fsi_4.FormattingEnabled = True
        Me.ComboBox_fsi_4.Items.AddRange(New Object() {"Local Heat Flux", "Local Temperature", "Global"})
        Me.ComboBox_fsi_4.Location = New System.Drawing.Point(42, 20)
        Me.ComboBox_fsi_4.Name = "ComboBox_fsi_4"
        Me.ComboBox_fsi_4.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox_fsi_4.TabIndex = 1
        Me.ComboBox_fsi_4.Text = "Local Heat Flux"
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(31, 13)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Type"
        'GroupBox_fsi_5
        Me.GroupBox_fsi_5.Controls.Add(Me.TextBox_fsi_8)
        Me.GroupBox_fsi_5.Controls.Add(Me.Label25)
        Me.GroupBox_fsi_5.Controls.Add(Me.Label26)
        Me.GroupBox_fsi_5.Controls.Add(Me.Label27)
        Me.GroupBox_fsi_5.Controls.Add(Me.TextBox_fsi_7)
        Me.GroupBox_fsi_5.Controls.Add(Me.TextBox_fsi_6)
        Me.GroupBox_fsi_5.Location = New System.Drawing.Point(220, 164)
        Me.GroupBox_fsi_5.Name = "GroupBox_fsi_5"
        Me.GroupBox_fsi_5.Size = New System.Drawing.Size(330, 48)
        Me.GroupBox_fsi_5.TabIndex = 9
        Me.GroupBox_fsi_5.TabStop = False
        Me.GroupBox_fsi_5.Text = "Position of Origin of Rotation"
        'TextBox_fsi_8
        Me.TextBox_fsi_8.Location = New System.Drawing.Point(260, 20)
        Me.TextBox_fsi_8.Name = "TextBox_fsi_8"
        Me.TextBox_fsi_8.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_fsi_8.TabIndex = 3
        Me.TextBox_fsi_8.Text = "0.0"
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(130, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(14, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Y"
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(240, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(14, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Z"
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(14, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "X"
        'TextBox_fsi_7
        Me.TextBox_fsi_7.Location = New System.Drawing.Point(150, 20)
        Me.TextBox_fsi_7.Name = "TextBox_fsi_7"
        Me.TextBox_fsi_7.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_fsi_7.TabIndex = 2
        Me.TextBox_fsi_7.Text = "0.0"
        'TextBox_fsi_6
        Me.TextBox_fsi_6.Location = New System.Drawing.Point(30, 20)
        Me.TextBox_fsi_6.Name = "TextBox_fsi_6"
        Me.TextBox_fsi_6.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_fsi_6.TabIndex = 1
        Me.TextBox_fsi_6.Text = "0.0"
        'GroupBox_fsi_6
        Me.GroupBox_fsi_6.Controls.Add(Me.RadioButton_fsi_2)
        Me.GroupBox_fsi_6.Controls.Add(Me.RadioButton_fsi_1)
        Me.GroupBox_fsi_6.Location = New System.Drawing.Point(10, 216)
        Me.GroupBox_fsi_6.Name = "GroupBox_fsi_6"
        Me.GroupBox_fsi_6.Size = New System.Drawing.Size(116, 48)
        Me.GroupBox_fsi_6.TabIndex = 4
        Me.GroupBox_fsi_6.TabStop = False
        Me.GroupBox_fsi_6.Text = "Slip Condition"
        'RadioButton_fsi_2
        Me.RadioButton_fsi_2.AutoSize = True
        Me.RadioButton_fsi_2.Location = New System.Drawing.Point(64, 22)
        Me.RadioButton_fsi_2.Name = "RadioButton_fsi_2"
        Me.RadioButton_fsi_2.Size = New System.Drawing.Size(43, 17)
        Me.RadioButton_fsi_2.TabIndex = 1
        Me.RadioButton_fsi_2.TabStop = True
        Me.RadioButton_fsi_2.Text = "Yes"
        Me.RadioButton_fsi_2.UseVisualStyleBackColor = True
        'RadioButton_fsi_1
        Me.RadioButton_fsi_1.AutoSize = True
        Me.RadioButton_fsi_1.Location = New System.Drawing.Point(12, 22)
        Me.RadioButton_fsi_1.Name = "RadioButton_fsi_1"
        Me.RadioButton_fsi_1.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_fsi_1.TabIndex = 0
        Me.RadioButton_fsi_1.TabStop = True
        Me.RadioButton_fsi_1.Text = "No"
        Me.RadioButton_fsi_1.UseVisualStyleBackColor = True
        'GroupBox_fsi_4
        Me.GroupBox_fsi_4.Controls.Add(Me.TextBox_fsi_5)
        Me.GroupBox_fsi_4.Controls.Add(Me.Label22)
        Me.GroupBox_fsi_4.Controls.Add(Me.TextBox_fsi_4)
        Me.GroupBox_fsi_4.Controls.Add(Me.Label23)
        Me.GroupBox_fsi_4.Controls.Add(Me.TextBox_fsi_3)
        Me.GroupBox_fsi_4.Controls.Add(Me.Label24)
        Me.GroupBox_fsi_4.Location = New System.Drawing.Point(220, 116)
        Me.GroupBox_fsi_4.Name = "GroupBox_fsi_4"
        Me.GroupBox_fsi_4.Size = New System.Drawing.Size(330, 46)
        Me.GroupBox_fsi_4.TabIndex = 8
        Me.GroupBox_fsi_4.TabStop = False
        Me.GroupBox_fsi_4.Text = "Normal to Plane formed by Boundary Normal and Tangent"
        'TextBox_fsi_5
        Me.TextBox_fsi_5.Location = New System.Drawing.Point(260, 20)
        Me.TextBox_fsi_5.Name = "TextBox_fsi_5"
        Me.TextBox_fsi_5.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_fsi_5.TabIndex = 3
        Me.TextBox_fsi_5.Text = "0.0"
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(240, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(14, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Z"
        'TextBox_fsi_4
        Me.TextBox_fsi_4.Location = New System.Drawing.Point(150, 20)
        Me.TextBox_fsi_4.Name = "TextBox_fsi_4"
        Me.TextBox_fsi_4.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_fsi_4.TabIndex = 2
        Me.TextBox_fsi_4.Text = "0.0"
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(130, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(14, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Y"
        'TextBox_fsi_3
        Me.TextBox_fsi_3.Location = New System.Drawing.Point(30, 20)
        Me.TextBox_fsi_3.Name = "TextBox_fsi_3"
        Me.TextBox_fsi_3.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_fsi_3.TabIndex = 1
        Me.TextBox_fsi_3.Text = "1.0"
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(14, 13)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "X"
        'GroupBox_fsi_3
        Me.GroupBox_fsi_3.Controls.Add(Me.Button_fsi_1)
        Me.GroupBox_fsi_3.Controls.Add(Me.ComboBox_fsi_3)
        Me.GroupBox_fsi_3.Controls.Add(Me.Label20)
        Me.GroupBox_fsi_3.Controls.Add(Me.TextBox_fsi_2)
        Me.GroupBox_fsi_3.Controls.Add(Me.Label21)
        Me.GroupBox_fsi_3.Location = New System.Drawing.Point(220, 66)
        Me.GroupBox_fsi_3.Name = "GroupBox_fsi_3"
        Me.GroupBox_fsi_3.Size = New System.Drawing.Size(330, 48)
        Me.GroupBox_fsi_3.TabIndex = 7
        Me.GroupBox_fsi_3.TabStop = False
        Me.GroupBox_fsi_3.Text = "Tangential Velocity"
        'Button_fsi_1
        Me.Button_fsi_1.Location = New System.Drawing.Point(330, 20)
        Me.Button_fsi_1.Name = "Button_fsi_1"
        Me.Button_fsi_1.Size = New System.Drawing.Size(26, 23)
        Me.Button_fsi_1.TabIndex = 3
        Me.Button_fsi_1.Text = "..."
        Me.Button_fsi_1.UseVisualStyleBackColor = True
        Me.Button_fsi_1.Visible = False
        'ComboBox_fsi_3
        Me.ComboBox_fsi_3.FormattingEnabled = True
        Me.ComboBox_fsi_3.Location = New System.Drawing.Point(244, 20)
        Me.ComboBox_fsi_3.Name = "ComboBox_fsi_3"
        Me.ComboBox_fsi_3.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_fsi_3.TabIndex = 2
        Me.ComboBox_fsi_3.Text = "0"
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(160, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(74, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Time Function"
        'TextBox_fsi_2
        Me.TextBox_fsi_2.Location = New System.Drawing.Point(74, 20)
        Me.TextBox_fsi_2.Name = "TextBox_fsi_2"
        Me.TextBox_fsi_2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_fsi_2.TabIndex = 1
        Me.TextBox_fsi_2.Text = "0.0"
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(57, 13)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Magnitude"
        'ComboBox_fsi_2
        Me.ComboBox_fsi_2.FormattingEnabled = True
        Me.ComboBox_fsi_2.Items.AddRange(New Object() {"Conventional", "Tangential", "Rotational"})
        Me.ComboBox_fsi_2.Location = New System.Drawing.Point(390, 40)
        Me.ComboBox_fsi_2.Name = "ComboBox_fsi_2"
        Me.ComboBox_fsi_2.Size = New System.Drawing.Size(86, 21)
        Me.ComboBox_fsi_2.TabIndex = 6
        Me.ComboBox_fsi_2.Text = "Conventional"
        'Pick_Button_fsi
        Me.Pick_Button_fsi.Location = New System.Drawing.Point(154, 16)
        Me.Pick_Button_fsi.Name = "Pick_Button_fsi"
        Me.Pick_Button_fsi.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_fsi.TabIndex = 2
        Me.Pick_Button_fsi.Text = "&Pick..."
        Me.Pick_Button_fsi.UseVisualStyleBackColor = True
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(222, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(128, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Velocity at Wall Boundary"
        'ComboBox_fsi_1
        Me.ComboBox_fsi_1.FormattingEnabled = True
        Me.ComboBox_fsi_1.Items.AddRange(New Object() {"Curve", "Element"})
        Me.ComboBox_fsi_1.Location = New System.Drawing.Point(70, 16)
        Me.ComboBox_fsi_1.Name = "ComboBox_fsi_1"
        Me.ComboBox_fsi_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_fsi_1.TabIndex = 1
        Me.ComboBox_fsi_1.Text = "Curve"
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Apply to"
        'GroupBox_fsi_2
        Me.GroupBox_fsi_2.Controls.Add(Me.DataGridView_fsi_1)
        Me.GroupBox_fsi_2.Controls.Add(Me.DataGridView_fsi_2)
        Me.GroupBox_fsi_2.Location = New System.Drawing.Point(10, 44)
        Me.GroupBox_fsi_2.Name = "GroupBox_fsi_2"
        Me.GroupBox_fsi_2.Size = New System.Drawing.Size(200, 168)
        Me.GroupBox_fsi_2.TabIndex = 3
        Me.GroupBox_fsi_2.TabStop = False
        Me.GroupBox_fsi_2.Text = "Apply to Following Entities"
        'DataGridView_fsi_1
        Me.DataGridView_fsi_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_fsi_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_fsi_1.Name = "DataGridView_fsi_1"
        Me.DataGridView_fsi_1.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_fsi_1.TabIndex = 1
        'DataGridView_fsi_2
        Me.DataGridView_fsi_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_fsi_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_fsi_2.Name = "DataGridView_fsi_2"
        Me.DataGridView_fsi_2.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_fsi_2.TabIndex = 1
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(222, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(163, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Fluid-Structure Boundary Number"
        'TextBox_fsi_1
        Me.TextBox_fsi_1.Location = New System.Drawing.Point(432, 16)
        Me.TextBox_fsi_1.Name = "TextBox_fsi_1"
        Me.TextBox_fsi_1.Size = New System.Drawing.Size(42, 20)
        Me.TextBox_fsi_1.TabIndex = 5
        Me.TextBox_fsi_1.Text = "1"
        'GroupBox_fsi_1
        Me.GroupBox_fsi_1.Controls.Add(Me.TextBox_fsi_1)
        Me.GroupBox_fsi_1.Controls.Add(Me.Label18)
        Me.GroupBox_fsi_1.Controls.Add(Me.GroupBox_fsi_2)
        Me.GroupBox_fsi_1.Controls.Add(Me.Label17)
        Me.GroupBox_fsi_1.Controls.Add(Me.ComboBox_fsi_1)
        Me.GroupBox_fsi_1.Controls.Add(Me.Label19)
        Me.GroupBox_fsi_1.Controls.Add(Me.Pick_Button_fsi)
        Me.GroupBox_fsi_1.Controls.Add(Me.ComboBox_fsi_2)
        Me.GroupBox_fsi_1.Controls.Add(Me.GroupBox_fsi_3)
        Me.GroupBox_fsi_1.Controls.Add(Me.GroupBox_fsi_4)
        Me.GroupBox_fsi_1.Controls.Add(Me.GroupBox_fsi_6)
        Me.GroupBox_fsi_1.Controls.Add(Me.GroupBox_fsi_5)
        Me.GroupBox_fsi_1.Controls.Add(Me.GroupBox_fsi_7)
        Me.GroupBox_fsi_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_fsi_1.Name = "GroupBox_fsi_1"
        Me.GroupBox_fsi_1.Size = New System.Drawing.Size(560, 270)
        Me.GroupBox_fsi_1.TabIndex = 3
        Me.GroupBox_fsi_1.TabStop = False
        'GroupBox_fixed_pressure_1
        Me.GroupBox_fixed_pressure_1.Controls.Add(Me.GroupBox_fixed_pressure_2)
        Me.GroupBox_fixed_pressure_1.Controls.Add(Me.ComboBox_fixed_pressure_2)
        Me.GroupBox_fixed_pressure_1.Controls.Add(Me.Label32)
        Me.GroupBox_fixed_pressure_1.Controls.Add(Me.Label33)
        Me.GroupBox_fixed_pressure_1.Controls.Add(Me.ComboBox_fixed_pressure_1)
        Me.GroupBox_fixed_pressure_1.Controls.Add(Me.TextBox_fixed_pressure_1)
        Me.GroupBox_fixed_pressure_1.Controls.Add(Me.Label35)
        Me.GroupBox_fixed_pressure_1.Controls.Add(Me.Pick_Button_fixed_pressure)
        Me.GroupBox_fixed_pressure_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_fixed_pressure_1.Name = "GroupBox_fixed_pressure_1"
        Me.GroupBox_fixed_pressure_1.Size = New System.Drawing.Size(560, 270)
        Me.GroupBox_fixed_pressure_1.TabIndex = 3
        Me.GroupBox_fixed_pressure_1.TabStop = False
        'GroupBox_fixed_pressure_2
        Me.GroupBox_fixed_pressure_2.Controls.Add(Me.DataGridView_fixed_pressure_4)
        Me.GroupBox_fixed_pressure_2.Controls.Add(Me.DataGridView_fixed_pressure_3)
        Me.GroupBox_fixed_pressure_2.Controls.Add(Me.DataGridView_fixed_pressure_1)
        Me.GroupBox_fixed_pressure_2.Controls.Add(Me.DataGridView_fixed_pressure_2)
        Me.GroupBox_fixed_pressure_2.Location = New System.Drawing.Point(10, 44)
        Me.GroupBox_fixed_pressure_2.Name = "GroupBox_fixed_pressure_2"
        Me.GroupBox_fixed_pressure_2.Size = New System.Drawing.Size(200, 168)
        Me.GroupBox_fixed_pressure_2.TabIndex = 3
        Me.GroupBox_fixed_pressure_2.TabStop = False
        Me.GroupBox_fixed_pressure_2.Text = "Apply to Following Entities"
        'DataGridView_fixed_pressure_4
        Me.DataGridView_fixed_pressure_4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_fixed_pressure_4.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_fixed_pressure_4.Name = "DataGridView_fixed_pressure_4"
        Me.DataGridView_fixed_pressure_4.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_fixed_pressure_4.TabIndex = 1
        'DataGridView_fixed_pressure_3
        Me.DataGridView_fixed_pressure_3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_fixed_pressure_3.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_fixed_pressure_3.Name = "DataGridView_fixed_pressure_3"
        Me.DataGridView_fixed_pressure_3.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_fixed_pressure_3.TabIndex = 2
        'DataGridView_fixed_pressure_1
        Me.DataGridView_fixed_pressure_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_fixed_pressure_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_fixed_pressure_1.Name = "DataGridView_fixed_pressure_1"
        Me.DataGridView_fixed_pressure_1.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_fixed_pressure_1.TabIndex = 1
        'DataGridView_fixed_pressure_2
        Me.DataGridView_fixed_pressure_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_fixed_pressure_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_fixed_pressure_2.Name = "DataGridView_fixed_pressure_2"
        Me.DataGridView_fixed_pressure_2.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_fixed_pressure_2.TabIndex = 0
        'ComboBox_fixed_pressure_2
        Me.ComboBox_fixed_pressure_2.FormattingEnabled = True
        Me.ComboBox_fixed_pressure_2.Location = New System.Drawing.Point(310, 48)
        Me.ComboBox_fixed_pressure_2.Name = "ComboBox_fixed_pressure_2"
        Me.ComboBox_fixed_pressure_2.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_fixed_pressure_2.TabIndex = 5
        Me.ComboBox_fixed_pressure_2.Text = "0"
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(16, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Apply to"
        'Label33
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(230, 52)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(74, 13)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Time Function"
        'ComboBox_fixed_pressure_1
        Me.ComboBox_fixed_pressure_1.FormattingEnabled = True
        Me.ComboBox_fixed_pressure_1.Items.AddRange(New Object() {"Point", "Curve", "Surface", "Node"})
        Me.ComboBox_fixed_pressure_1.Location = New System.Drawing.Point(70, 16)
        Me.ComboBox_fixed_pressure_1.Name = "ComboBox_fixed_pressure_1"
        Me.ComboBox_fixed_pressure_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_fixed_pressure_1.TabIndex = 1
        Me.ComboBox_fixed_pressure_1.Text = "Point"
        'TextBox_fixed_pressure_1
        Me.TextBox_fixed_pressure_1.Location = New System.Drawing.Point(310, 22)
        Me.TextBox_fixed_pressure_1.Name = "TextBox_fixed_pressure_1"
        Me.TextBox_fixed_pressure_1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_fixed_pressure_1.TabIndex = 4
        Me.TextBox_fixed_pressure_1.Text = "0.0"
        'Label35
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(230, 26)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(57, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Magnitude"
        'Pick_Button_fixed_pressure
        Me.Pick_Button_fixed_pressure.Location = New System.Drawing.Point(154, 16)
        Me.Pick_Button_fixed_pressure.Name = "Pick_Button_fixed_pressure"
        Me.Pick_Button_fixed_pressure.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_fixed_pressure.TabIndex = 2
        Me.Pick_Button_fixed_pressure.Text = "&Pick..."
        Me.Pick_Button_fixed_pressure.UseVisualStyleBackColor = True
        'GroupBox_inlet_velocity_1
        Me.GroupBox_inlet_velocity_1.Controls.Add(Me.GroupBox_inlet_velocity_3)
        Me.GroupBox_inlet_velocity_1.Controls.Add(Me.ComboBox_inlet_velocity_2)
        Me.GroupBox_inlet_velocity_1.Controls.Add(Me.Label34)
        Me.GroupBox_inlet_velocity_1.Controls.Add(Me.Label36)
        Me.GroupBox_inlet_velocity_1.Controls.Add(Me.ComboBox_inlet_velocity_1)
        Me.GroupBox_inlet_velocity_1.Controls.Add(Me.Pick_Button_inlet_velocity)
        Me.GroupBox_inlet_velocity_1.Controls.Add(Me.GroupBox_inlet_velocity_2)
        Me.GroupBox_inlet_velocity_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_inlet_velocity_1.Name = "GroupBox_inlet_velocity_1"
        Me.GroupBox_inlet_velocity_1.Size = New System.Drawing.Size(560, 270)
        Me.GroupBox_inlet_velocity_1.TabIndex = 3
        Me.GroupBox_inlet_velocity_1.TabStop = False
        'GroupBox_inlet_velocity_3
        Me.GroupBox_inlet_velocity_3.Controls.Add(Me.ComboBox_inlet_velocity_5)
        Me.GroupBox_inlet_velocity_3.Controls.Add(Me.ComboBox_inlet_velocity_4)
        Me.GroupBox_inlet_velocity_3.Controls.Add(Me.ComboBox_inlet_velocity_3)
        Me.GroupBox_inlet_velocity_3.Controls.Add(Me.Label52)
        Me.GroupBox_inlet_velocity_3.Controls.Add(Me.Label51)
        Me.GroupBox_inlet_velocity_3.Controls.Add(Me.Label46)
        Me.GroupBox_inlet_velocity_3.Location = New System.Drawing.Point(228, 24)
        Me.GroupBox_inlet_velocity_3.Name = "GroupBox_inlet_velocity_3"
        Me.GroupBox_inlet_velocity_3.Size = New System.Drawing.Size(324, 46)
        Me.GroupBox_inlet_velocity_3.TabIndex = 4
        Me.GroupBox_inlet_velocity_3.TabStop = False
        Me.GroupBox_inlet_velocity_3.Text = "Inlet Velocity (values can be any real value or the value FREE)"
        'ComboBox_inlet_velocity_5
        Me.ComboBox_inlet_velocity_5.FormattingEnabled = True
        Me.ComboBox_inlet_velocity_5.Items.AddRange(New Object() {"Free"})
        Me.ComboBox_inlet_velocity_5.Location = New System.Drawing.Point(250, 20)
        Me.ComboBox_inlet_velocity_5.Name = "ComboBox_inlet_velocity_5"
        Me.ComboBox_inlet_velocity_5.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_inlet_velocity_5.TabIndex = 3
        Me.ComboBox_inlet_velocity_5.Text = "Free"
        'ComboBox_inlet_velocity_4
        Me.ComboBox_inlet_velocity_4.FormattingEnabled = True
        Me.ComboBox_inlet_velocity_4.Items.AddRange(New Object() {"Free"})
        Me.ComboBox_inlet_velocity_4.Location = New System.Drawing.Point(142, 20)
        Me.ComboBox_inlet_velocity_4.Name = "ComboBox_inlet_velocity_4"
        Me.ComboBox_inlet_velocity_4.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_inlet_velocity_4.TabIndex = 2
        Me.ComboBox_inlet_velocity_4.Text = "Free"
        'ComboBox_inlet_velocity_3
        Me.ComboBox_inlet_velocity_3.FormattingEnabled = True
        Me.ComboBox_inlet_velocity_3.Items.AddRange(New Object() {"Free"})
        Me.ComboBox_inlet_velocity_3.Location = New System.Drawing.Point(30, 20)
        Me.ComboBox_inlet_velocity_3.Name = "ComboBox_inlet_velocity_3"
        Me.ComboBox_inlet_velocity_3.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox_inlet_velocity_3.TabIndex = 1
        Me.ComboBox_inlet_velocity_3.Text = "Free"
        'Label52
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(230, 24)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(14, 13)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = "Z"
        'Label51
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(122, 24)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(14, 13)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "Y"
        'Label46
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(10, 24)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(14, 13)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "X"
        'ComboBox_inlet_velocity_2
        Me.ComboBox_inlet_velocity_2.FormattingEnabled = True
        Me.ComboBox_inlet_velocity_2.Location = New System.Drawing.Point(312, 78)
        Me.ComboBox_inlet_velocity_2.Name = "ComboBox_inlet_velocity_2"
        Me.ComboBox_inlet_velocity_2.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_inlet_velocity_2.TabIndex = 5
        Me.ComboBox_inlet_velocity_2.Text = "0"
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(16, 20)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(45, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Apply to"
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(232, 82)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(74, 13)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Time Function"
        'ComboBox_inlet_velocity_1
        Me.ComboBox_inlet_velocity_1.FormattingEnabled = True
        Me.ComboBox_inlet_velocity_1.Items.AddRange(New Object() {"Point", "Curve", "Surface", "Node"})
        Me.ComboBox_inlet_velocity_1.Location = New System.Drawing.Point(70, 16)
        Me.ComboBox_inlet_velocity_1.Name = "ComboBox_inlet_velocity_1"
        Me.ComboBox_inlet_velocity_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_inlet_velocity_1.TabIndex = 1
        Me.ComboBox_inlet_velocity_1.Text = "Point"
        'Pick_Button_inlet_velocity
        Me.Pick_Button_inlet_velocity.Location = New System.Drawing.Point(154, 16)
        Me.Pick_Button_inlet_velocity.Name = "Pick_Button_inlet_velocity"
        Me.Pick_Button_inlet_velocity.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_inlet_velocity.TabIndex = 2
        Me.Pick_Button_inlet_velocity.Text = "&Pick..."
        Me.Pick_Button_inlet_velocity.UseVisualStyleBackColor = True
        'GroupBox_inlet_velocity_2
        Me.GroupBox_inlet_velocity_2.Controls.Add(Me.DataGridView_inlet_velocity_4)
        Me.GroupBox_inlet_velocity_2.Controls.Add(Me.DataGridView_inlet_velocity_3)
        Me.GroupBox_inlet_velocity_2.Controls.Add(Me.DataGridView_inlet_velocity_1)
        Me.GroupBox_inlet_velocity_2.Controls.Add(Me.DataGridView_inlet_velocity_2)
        Me.GroupBox_inlet_velocity_2.Location = New System.Drawing.Point(10, 44)
        Me.GroupBox_inlet_velocity_2.Name = "GroupBox_inlet_velocity_2"
        Me.GroupBox_inlet_velocity_2.Size = New System.Drawing.Size(200, 168)
        Me.GroupBox_inlet_velocity_2.TabIndex = 3
        Me.GroupBox_inlet_velocity_2.TabStop = False
        Me.GroupBox_inlet_velocity_2.Text = "Apply to Following Entities"
        'DataGridView_inlet_velocity_4
        Me.DataGridView_inlet_velocity_4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_inlet_velocity_4.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_inlet_velocity_4.Name = "DataGridView_inlet_velocity_4"
        Me.DataGridView_inlet_velocity_4.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_inlet_velocity_4.TabIndex = 1
        'DataGridView_inlet_velocity_3
        Me.DataGridView_inlet_velocity_3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_inlet_velocity_3.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_inlet_velocity_3.Name = "DataGridView_inlet_velocity_3"
        Me.DataGridView_inlet_velocity_3.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_inlet_velocity_3.TabIndex = 1
        'DataGridView_inlet_velocity_1
        Me.DataGridView_inlet_velocity_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_inlet_velocity_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_inlet_velocity_1.Name = "DataGridView_inlet_velocity_1"
        Me.DataGridView_inlet_velocity_1.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_inlet_velocity_1.TabIndex = 1
        'DataGridView_inlet_velocity_2
        Me.DataGridView_inlet_velocity_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_inlet_velocity_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_inlet_velocity_2.Name = "DataGridView_inlet_velocity_2"
        Me.DataGridView_inlet_velocity_2.Size = New System.Drawing.Size(187, 144)
        Me.DataGridView_inlet_velocity_2.TabIndex = 0
        'GroupBox_inlet_turbulence_1
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.ComboBox_inlet_turbulence_2)
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.GroupBox_inlet_turbulence_4)
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.GroupBox_inlet_turbulence_3)
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.GroupBox_inlet_turbulence_2)
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.ComboBox_inlet_turbulence_3)
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.Label43)
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.Label44)
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.ComboBox_inlet_turbulence_1)
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.Label45)
        Me.GroupBox_inlet_turbulence_1.Controls.Add(Me.Pick_Button_inlet_turbulence)
        Me.GroupBox_inlet_turbulence_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_inlet_turbulence_1.Name = "GroupBox_inlet_turbulence_1"
        Me.GroupBox_inlet_turbulence_1.Size = New System.Drawing.Size(560, 270)
        Me.GroupBox_inlet_turbulence_1.TabIndex = 3
        Me.GroupBox_inlet_turbulence_1.TabStop = False
        'ComboBox_inlet_turbulence_2
        Me.ComboBox_inlet_turbulence_2.FormattingEnabled = True
        Me.ComboBox_inlet_turbulence_2.Items.AddRange(New Object() {"Direct Input", "Computed", "Compute K only", "Compute E/w only"})
        Me.ComboBox_inlet_turbulence_2.Location = New System.Drawing.Point(304, 18)
        Me.ComboBox_inlet_turbulence_2.Name = "ComboBox_inlet_turbulence_2"
        Me.ComboBox_inlet_turbulence_2.Size = New System.Drawing.Size(108, 21)
        Me.ComboBox_inlet_turbulence_2.TabIndex = 4
        Me.ComboBox_inlet_turbulence_2.Text = "Direct Input"
        'GroupBox_inlet_turbulence_4
        Me.GroupBox_inlet_turbulence_4.Controls.Add(Me.TextBox_inlet_turbulence_3)
        Me.GroupBox_inlet_turbulence_4.Controls.Add(Me.TextBox_inlet_turbulence_2)
        Me.GroupBox_inlet_turbulence_4.Controls.Add(Me.TextBox_inlet_turbulence_1)
        Me.GroupBox_inlet_turbulence_4.Controls.Add(Me.Label38)
        Me.GroupBox_inlet_turbulence_4.Controls.Add(Me.Label39)
        Me.GroupBox_inlet_turbulence_4.Controls.Add(Me.Label40)
        Me.GroupBox_inlet_turbulence_4.Location = New System.Drawing.Point(224, 148)
        Me.GroupBox_inlet_turbulence_4.Name = "GroupBox_inlet_turbulence_4"
        Me.GroupBox_inlet_turbulence_4.Size = New System.Drawing.Size(328, 94)
        Me.GroupBox_inlet_turbulence_4.TabIndex = 7
        Me.GroupBox_inlet_turbulence_4.TabStop = False
        Me.GroupBox_inlet_turbulence_4.Text = "Compute Load Values from"
        'TextBox_inlet_turbulence_3
        Me.TextBox_inlet_turbulence_3.Location = New System.Drawing.Point(250, 68)
        Me.TextBox_inlet_turbulence_3.Name = "TextBox_inlet_turbulence_3"
        Me.TextBox_inlet_turbulence_3.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_inlet_turbulence_3.TabIndex = 3
        'TextBox_inlet_turbulence_2
        Me.TextBox_inlet_turbulence_2.Location = New System.Drawing.Point(250, 44)
        Me.TextBox_inlet_turbulence_2.Name = "TextBox_inlet_turbulence_2"
        Me.TextBox_inlet_turbulence_2.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_inlet_turbulence_2.TabIndex = 2
        'TextBox_inlet_turbulence_1
        Me.TextBox_inlet_turbulence_1.Location = New System.Drawing.Point(250, 20)
        Me.TextBox_inlet_turbulence_1.Name = "TextBox_inlet_turbulence_1"
        Me.TextBox_inlet_turbulence_1.Size = New System.Drawing.Size(70, 20)
        Me.TextBox_inlet_turbulence_1.TabIndex = 1
        'Label38
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 72)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(124, 13)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Dissipation Length Scale"
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 48)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(134, 13)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Mean Velocity at Boundary"
        'Label40
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(10, 24)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(103, 13)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Turbulence Intensity"
        'GroupBox_inlet_turbulence_3
        Me.GroupBox_inlet_turbulence_3.Controls.Add(Me.ComboBox_inlet_turbulence_5)
        Me.GroupBox_inlet_turbulence_3.Controls.Add(Me.ComboBox_inlet_turbulence_4)
        Me.GroupBox_inlet_turbulence_3.Controls.Add(Me.Label41)
        Me.GroupBox_inlet_turbulence_3.Controls.Add(Me.Label42)
        Me.GroupBox_inlet_turbulence_3.Location = New System.Drawing.Point(224, 72)
        Me.GroupBox_inlet_turbulence_3.Name = "GroupBox_inlet_turbulence_3"
        Me.GroupBox_inlet_turbulence_3.Size = New System.Drawing.Size(328, 72)
        Me.GroupBox_inlet_turbulence_3.TabIndex = 6
        Me.GroupBox_inlet_turbulence_3.TabStop = False
        Me.GroupBox_inlet_turbulence_3.Text = "Direct Input of Load Values"
        'ComboBox_inlet_turbulence_5
        Me.ComboBox_inlet_turbulence_5.FormattingEnabled = True
        Me.ComboBox_inlet_turbulence_5.Items.AddRange(New Object() {"Free"})
        Me.ComboBox_inlet_turbulence_5.Location = New System.Drawing.Point(250, 44)
        Me.ComboBox_inlet_turbulence_5.Name = "ComboBox_inlet_turbulence_5"
        Me.ComboBox_inlet_turbulence_5.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_inlet_turbulence_5.TabIndex = 2
        Me.ComboBox_inlet_turbulence_5.Text = "Free"
        'ComboBox_inlet_turbulence_4
        Me.ComboBox_inlet_turbulence_4.FormattingEnabled = True
        Me.ComboBox_inlet_turbulence_4.Items.AddRange(New Object() {"Free"})
        Me.ComboBox_inlet_turbulence_4.Location = New System.Drawing.Point(250, 20)
        Me.ComboBox_inlet_turbulence_4.Name = "ComboBox_inlet_turbulence_4"
        Me.ComboBox_inlet_turbulence_4.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_inlet_turbulence_4.TabIndex = 1
        Me.ComboBox_inlet_turbulence_4.Text = "Free"
        'Label41
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(10, 48)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(230, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Prescribed Value for Rate of Energy Dissipation"
        'Label42
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(10, 24)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(173, 13)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "Prescribed Value for Kinetic-Energy"
        'GroupBox_inlet_turbulence_2
        Me.GroupBox_inlet_turbulence_2.Controls.Add(Me.DataGridView_inlet_turbulence_3)
        Me.GroupBox_inlet_turbulence_2.Controls.Add(Me.DataGridView_inlet_turbulence_1)
        Me.GroupBox_inlet_turbulence_2.Controls.Add(Me.DataGridView_inlet_turbulence_2)
        Me.GroupBox_inlet_turbulence_2.Controls.Add(Me.DataGridView_inlet_turbulence_4)
        Me.GroupBox_inlet_turbulence_2.Location = New System.Drawing.Point(10, 44)
        Me.GroupBox_inlet_turbulence_2.Name = "GroupBox_inlet_turbulence_2"
        Me.GroupBox_inlet_turbulence_2.Size = New System.Drawing.Size(200, 198)
        Me.GroupBox_inlet_turbulence_2.TabIndex = 3
        Me.GroupBox_inlet_turbulence_2.TabStop = False
        Me.GroupBox_inlet_turbulence_2.Text = "Apply to Following Entities"
        'DataGridView_inlet_turbulence_3
        Me.DataGridView_inlet_turbulence_3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_inlet_turbulence_3.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_inlet_turbulence_3.Name = "DataGridView_inlet_turbulence_3"
        Me.DataGridView_inlet_turbulence_3.Size = New System.Drawing.Size(187, 176)
        Me.DataGridView_inlet_turbulence_3.TabIndex = 1
        'DataGridView_inlet_turbulence_1
        Me.DataGridView_inlet_turbulence_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_inlet_turbulence_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_inlet_turbulence_1.Name = "DataGridView_inlet_turbulence_1"
        Me.DataGridView_inlet_turbulence_1.Size = New System.Drawing.Size(187, 176)
        Me.DataGridView_inlet_turbulence_1.TabIndex = 1
        'DataGridView_inlet_turbulence_2
        Me.DataGridView_inlet_turbulence_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_inlet_turbulence_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_inlet_turbulence_2.Name = "DataGridView_inlet_turbulence_2"
        Me.DataGridView_inlet_turbulence_2.Size = New System.Drawing.Size(187, 176)
        Me.DataGridView_inlet_turbulence_2.TabIndex = 0
        'DataGridView_inlet_turbulence_4
        Me.DataGridView_inlet_turbulence_4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_inlet_turbulence_4.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_inlet_turbulence_4.Name = "DataGridView_inlet_turbulence_4"
        Me.DataGridView_inlet_turbulence_4.Size = New System.Drawing.Size(187, 176)
        Me.DataGridView_inlet_turbulence_4.TabIndex = 3
        'ComboBox_inlet_turbulence_3
        Me.ComboBox_inlet_turbulence_3.FormattingEnabled = True
        Me.ComboBox_inlet_turbulence_3.Location = New System.Drawing.Point(304, 44)
        Me.ComboBox_inlet_turbulence_3.Name = "ComboBox_inlet_turbulence_3"
        Me.ComboBox_inlet_turbulence_3.Size = New System.Drawing.Size(108, 21)
        Me.ComboBox_inlet_turbulence_3.TabIndex = 5
        Me.ComboBox_inlet_turbulence_3.Text = "0"
        'Label43
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(16, 20)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(45, 13)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Apply to"
        'Label44
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(226, 48)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(74, 13)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Time Function"
        'ComboBox_inlet_turbulence_1
        Me.ComboBox_inlet_turbulence_1.FormattingEnabled = True
        Me.ComboBox_inlet_turbulence_1.Items.AddRange(New Object() {"Point", "Curve", "Surface", "Node"})
        Me.ComboBox_inlet_turbulence_1.Location = New System.Drawing.Point(70, 16)
        Me.ComboBox_inlet_turbulence_1.Name = "ComboBox_inlet_turbulence_1"
        Me.ComboBox_inlet_turbulence_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_inlet_turbulence_1.TabIndex = 1
        Me.ComboBox_inlet_turbulence_1.Text = "Point"
        'Label45
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(226, 22)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(66, 13)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "Load Values"
        'Pick_Button_inlet_turbulence
        Me.Pick_Button_inlet_turbulence.Location = New System.Drawing.Point(154, 16)
        Me.Pick_Button_inlet_turbulence.Name = "Pick_Button_inlet_turbulence"
        Me.Pick_Button_inlet_turbulence.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_inlet_turbulence.TabIndex = 2
        Me.Pick_Button_inlet_turbulence.Text = "&Pick..."
        Me.Pick_Button_inlet_turbulence.UseVisualStyleBackColor = True
        'GroupBox_moving_wall_1
        Me.GroupBox_moving_wall_1.Controls.Add(Me.GroupBox_moving_wall_4)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.GroupBox_moving_wall_3)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.ComboBox_moving_wall_10)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.Label31)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.GroupBox_moving_wall_2)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.Label59)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.ComboBox_moving_wall_1)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.Label60)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.Pick_Button_moving_wall)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.ComboBox_moving_wall_9)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.ComboBox_moving_wall_5)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.GroupBox_moving_wall_5)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.GroupBox_moving_wall_6)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.Label66)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.GroupBox_moving_wall_8)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.GroupBox_moving_wall_7)
        Me.GroupBox_moving_wall_1.Controls.Add(Me.GroupBox_moving_wall_9)
        Me.GroupBox_moving_wall_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_moving_wall_1.Name = "GroupBox_moving_wall_1"
        Me.GroupBox_moving_wall_1.Size = New System.Drawing.Size(560, 339)
        Me.GroupBox_moving_wall_1.TabIndex = 22
        Me.GroupBox_moving_wall_1.TabStop = False
        'GroupBox_moving_wall_4
        Me.GroupBox_moving_wall_4.Controls.Add(Me.ComboBox_moving_wall_4)
        Me.GroupBox_moving_wall_4.Controls.Add(Me.ComboBox_moving_wall_3)
        Me.GroupBox_moving_wall_4.Controls.Add(Me.ComboBox_moving_wall_2)
        Me.GroupBox_moving_wall_4.Controls.Add(Me.Label75)
        Me.GroupBox_moving_wall_4.Controls.Add(Me.Label76)
        Me.GroupBox_moving_wall_4.Controls.Add(Me.Label77)
        Me.GroupBox_moving_wall_4.Location = New System.Drawing.Point(220, 70)
        Me.GroupBox_moving_wall_4.Name = "GroupBox_moving_wall_4"
        Me.GroupBox_moving_wall_4.Size = New System.Drawing.Size(328, 46)
        Me.GroupBox_moving_wall_4.TabIndex = 4
        Me.GroupBox_moving_wall_4.TabStop = False
        Me.GroupBox_moving_wall_4.Text = "Time Functions for Displacement"
        'ComboBox_moving_wall_4
        Me.ComboBox_moving_wall_4.FormattingEnabled = True
        Me.ComboBox_moving_wall_4.Location = New System.Drawing.Point(242, 20)
        Me.ComboBox_moving_wall_4.Name = "ComboBox_moving_wall_4"
        Me.ComboBox_moving_wall_4.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_moving_wall_4.TabIndex = 6
        Me.ComboBox_moving_wall_4.Text = "0"
        'ComboBox_moving_wall_3
        Me.ComboBox_moving_wall_3.FormattingEnabled = True
        Me.ComboBox_moving_wall_3.Location = New System.Drawing.Point(137, 20)
        Me.ComboBox_moving_wall_3.Name = "ComboBox_moving_wall_3"
        Me.ComboBox_moving_wall_3.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_moving_wall_3.TabIndex = 5
        Me.ComboBox_moving_wall_3.Text = "0"
        'ComboBox_moving_wall_2
        Me.ComboBox_moving_wall_2.FormattingEnabled = True
        Me.ComboBox_moving_wall_2.Location = New System.Drawing.Point(28, 20)
        Me.ComboBox_moving_wall_2.Name = "ComboBox_moving_wall_2"
        Me.ComboBox_moving_wall_2.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_moving_wall_2.TabIndex = 4
        Me.ComboBox_moving_wall_2.Text = "0"
        'Label75
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(224, 24)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(14, 13)
        Me.Label75.TabIndex = 0
        Me.Label75.Text = "Z"
        'Label76
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(119, 24)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(14, 13)
        Me.Label76.TabIndex = 0
        Me.Label76.Text = "Y"
        'Label77
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(10, 24)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(14, 13)
        Me.Label77.TabIndex = 0
        Me.Label77.Text = "X"
        'GroupBox_moving_wall_3
        Me.GroupBox_moving_wall_3.Controls.Add(Me.TextBox_moving_wall_2)
        Me.GroupBox_moving_wall_3.Controls.Add(Me.Label74)
        Me.GroupBox_moving_wall_3.Controls.Add(Me.TextBox_moving_wall_1)
        Me.GroupBox_moving_wall_3.Controls.Add(Me.Label73)
        Me.GroupBox_moving_wall_3.Location = New System.Drawing.Point(220, 20)
        Me.GroupBox_moving_wall_3.Name = "GroupBox_moving_wall_3"
        Me.GroupBox_moving_wall_3.Size = New System.Drawing.Size(328, 45)
        Me.GroupBox_moving_wall_3.TabIndex = 3
        Me.GroupBox_moving_wall_3.TabStop = False
        Me.GroupBox_moving_wall_3.Text = "Moving Start/Stop Time"
        'TextBox_moving_wall_2
        Me.TextBox_moving_wall_2.Location = New System.Drawing.Point(227, 18)
        Me.TextBox_moving_wall_2.Name = "TextBox_moving_wall_2"
        Me.TextBox_moving_wall_2.Size = New System.Drawing.Size(93, 20)
        Me.TextBox_moving_wall_2.TabIndex = 3
        Me.TextBox_moving_wall_2.Text = "1000000000000"
        'Label74
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(170, 22)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(55, 13)
        Me.Label74.TabIndex = 2
        Me.Label74.Text = "Stop Time"
        'TextBox_moving_wall_1
        Me.TextBox_moving_wall_1.Location = New System.Drawing.Point(70, 18)
        Me.TextBox_moving_wall_1.Name = "TextBox_moving_wall_1"
        Me.TextBox_moving_wall_1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_moving_wall_1.TabIndex = 1
        Me.TextBox_moving_wall_1.Text = "0.0"
        'Label73
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(10, 22)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(55, 13)
        Me.Label73.TabIndex = 0
        Me.Label73.Text = "Start Time"
        'ComboBox_moving_wall_10
        Me.ComboBox_moving_wall_10.FormattingEnabled = True
        Me.ComboBox_moving_wall_10.Location = New System.Drawing.Point(496, 308)
        Me.ComboBox_moving_wall_10.Name = "ComboBox_moving_wall_10"
        Me.ComboBox_moving_wall_10.Size = New System.Drawing.Size(50, 21)
        Me.ComboBox_moving_wall_10.TabIndex = 12
        Me.ComboBox_moving_wall_10.Text = "0"
        Me.ComboBox_moving_wall_10.Visible = False
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Location = New System.Drawing.Point(278, 312)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(222, 13)
        Me.Label31.TabIndex = 19
        Me.Label31.Text = "Wall Extension Defined by Slipping Boundary "
        Me.Label31.Visible = False
        'GroupBox_moving_wall_2
        Me.GroupBox_moving_wall_2.Controls.Add(Me.DataGridView_moving_wall_2)
        Me.GroupBox_moving_wall_2.Controls.Add(Me.DataGridView_moving_wall_1)
        Me.GroupBox_moving_wall_2.Location = New System.Drawing.Point(10, 44)
        Me.GroupBox_moving_wall_2.Name = "GroupBox_moving_wall_2"
        Me.GroupBox_moving_wall_2.Size = New System.Drawing.Size(200, 150)
        Me.GroupBox_moving_wall_2.TabIndex = 3
        Me.GroupBox_moving_wall_2.TabStop = False
        Me.GroupBox_moving_wall_2.Text = "Apply to Following Entities"
        'DataGridView_moving_wall_2
        Me.DataGridView_moving_wall_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_moving_wall_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_moving_wall_2.Name = "DataGridView_moving_wall_2"
        Me.DataGridView_moving_wall_2.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_moving_wall_2.TabIndex = 1
        'DataGridView_moving_wall_1
        Me.DataGridView_moving_wall_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_moving_wall_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_moving_wall_1.Name = "DataGridView_moving_wall_1"
        Me.DataGridView_moving_wall_1.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_moving_wall_1.TabIndex = 0
        'Label59
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(16, 20)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(45, 13)
        Me.Label59.TabIndex = 2
        Me.Label59.Text = "Apply to"
        'ComboBox_moving_wall_1
        Me.ComboBox_moving_wall_1.FormattingEnabled = True
        Me.ComboBox_moving_wall_1.Items.AddRange(New Object() {"Curve", "Element"})
        Me.ComboBox_moving_wall_1.Location = New System.Drawing.Point(70, 16)
        Me.ComboBox_moving_wall_1.Name = "ComboBox_moving_wall_1"
        Me.ComboBox_moving_wall_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_moving_wall_1.TabIndex = 1
        Me.ComboBox_moving_wall_1.Text = "Curve"
        'Label60
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(220, 125)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(128, 13)
        Me.Label60.TabIndex = 11
        Me.Label60.Text = "Velocity at Wall Boundary"
        'Pick_Button_moving_wall
        Me.Pick_Button_moving_wall.Location = New System.Drawing.Point(154, 16)
        Me.Pick_Button_moving_wall.Name = "Pick_Button_moving_wall"
        Me.Pick_Button_moving_wall.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_moving_wall.TabIndex = 2
        Me.Pick_Button_moving_wall.Text = "&Pick..."
        Me.Pick_Button_moving_wall.UseVisualStyleBackColor = True
        'ComboBox_moving_wall_9
        Me.ComboBox_moving_wall_9.FormattingEnabled = True
        Me.ComboBox_moving_wall_9.Location = New System.Drawing.Point(209, 308)
        Me.ComboBox_moving_wall_9.Name = "ComboBox_moving_wall_9"
        Me.ComboBox_moving_wall_9.Size = New System.Drawing.Size(50, 21)
        Me.ComboBox_moving_wall_9.TabIndex = 11
        Me.ComboBox_moving_wall_9.Text = "0"
        'ComboBox_moving_wall_5
        Me.ComboBox_moving_wall_5.FormattingEnabled = True
        Me.ComboBox_moving_wall_5.Items.AddRange(New Object() {"Conventional", "Tangential", "Rotational"})
        Me.ComboBox_moving_wall_5.Location = New System.Drawing.Point(356, 122)
        Me.ComboBox_moving_wall_5.Name = "ComboBox_moving_wall_5"
        Me.ComboBox_moving_wall_5.Size = New System.Drawing.Size(104, 21)
        Me.ComboBox_moving_wall_5.TabIndex = 5
        Me.ComboBox_moving_wall_5.Text = "Conventional"
        'GroupBox_moving_wall_5
        Me.GroupBox_moving_wall_5.Controls.Add(Me.Button3)
        Me.GroupBox_moving_wall_5.Controls.Add(Me.ComboBox_moving_wall_6)
        Me.GroupBox_moving_wall_5.Controls.Add(Me.Label61)
        Me.GroupBox_moving_wall_5.Controls.Add(Me.TextBox_moving_wall_3)
        Me.GroupBox_moving_wall_5.Controls.Add(Me.Label62)
        Me.GroupBox_moving_wall_5.Location = New System.Drawing.Point(220, 145)
        Me.GroupBox_moving_wall_5.Name = "GroupBox_moving_wall_5"
        Me.GroupBox_moving_wall_5.Size = New System.Drawing.Size(328, 48)
        Me.GroupBox_moving_wall_5.TabIndex = 6
        Me.GroupBox_moving_wall_5.TabStop = False
        Me.GroupBox_moving_wall_5.Text = "Tangential Velocity"
        'Button3
        Me.Button3.Location = New System.Drawing.Point(330, 20)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(26, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        'ComboBox_moving_wall_6
        Me.ComboBox_moving_wall_6.FormattingEnabled = True
        Me.ComboBox_moving_wall_6.Location = New System.Drawing.Point(242, 20)
        Me.ComboBox_moving_wall_6.Name = "ComboBox_moving_wall_6"
        Me.ComboBox_moving_wall_6.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_moving_wall_6.TabIndex = 2
        Me.ComboBox_moving_wall_6.Text = "0"
        'Label61
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(162, 24)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(74, 13)
        Me.Label61.TabIndex = 2
        Me.Label61.Text = "Time Function"
        'TextBox_moving_wall_3
        Me.TextBox_moving_wall_3.Location = New System.Drawing.Point(74, 20)
        Me.TextBox_moving_wall_3.Name = "TextBox_moving_wall_3"
        Me.TextBox_moving_wall_3.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_moving_wall_3.TabIndex = 1
        Me.TextBox_moving_wall_3.Text = "0.0"
        'Label62
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(10, 24)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(57, 13)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Magnitude"
        'GroupBox_moving_wall_6
        Me.GroupBox_moving_wall_6.Controls.Add(Me.TextBox_moving_wall_6)
        Me.GroupBox_moving_wall_6.Controls.Add(Me.Label63)
        Me.GroupBox_moving_wall_6.Controls.Add(Me.TextBox_moving_wall_5)
        Me.GroupBox_moving_wall_6.Controls.Add(Me.Label64)
        Me.GroupBox_moving_wall_6.Controls.Add(Me.TextBox_moving_wall_4)
        Me.GroupBox_moving_wall_6.Controls.Add(Me.Label65)
        Me.GroupBox_moving_wall_6.Location = New System.Drawing.Point(10, 200)
        Me.GroupBox_moving_wall_6.Name = "GroupBox_moving_wall_6"
        Me.GroupBox_moving_wall_6.Size = New System.Drawing.Size(293, 46)
        Me.GroupBox_moving_wall_6.TabIndex = 7
        Me.GroupBox_moving_wall_6.TabStop = False
        Me.GroupBox_moving_wall_6.Text = "Normal to Plane formed by Boundary Normal and Tangent"
        'TextBox_moving_wall_6
        Me.TextBox_moving_wall_6.Location = New System.Drawing.Point(224, 20)
        Me.TextBox_moving_wall_6.Name = "TextBox_moving_wall_6"
        Me.TextBox_moving_wall_6.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_moving_wall_6.TabIndex = 3
        Me.TextBox_moving_wall_6.Text = "0.0"
        'Label63
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(208, 24)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(14, 13)
        Me.Label63.TabIndex = 0
        Me.Label63.Text = "Z"
        'TextBox_moving_wall_5
        Me.TextBox_moving_wall_5.Location = New System.Drawing.Point(126, 20)
        Me.TextBox_moving_wall_5.Name = "TextBox_moving_wall_5"
        Me.TextBox_moving_wall_5.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_moving_wall_5.TabIndex = 2
        Me.TextBox_moving_wall_5.Text = "0.0"
        'Label64
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(108, 24)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(14, 13)
        Me.Label64.TabIndex = 0
        Me.Label64.Text = "Y"
        'TextBox_moving_wall_4
        Me.TextBox_moving_wall_4.Location = New System.Drawing.Point(28, 20)
        Me.TextBox_moving_wall_4.Name = "TextBox_moving_wall_4"
        Me.TextBox_moving_wall_4.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_moving_wall_4.TabIndex = 1
        Me.TextBox_moving_wall_4.Text = "1.0"
        'Label65
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(10, 24)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(14, 13)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "X"
        'Label66
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(10, 312)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(199, 13)
        Me.Label66.TabIndex = 18
        Me.Label66.Text = "Wall Extension Defined by Boundary Cell"
        'GroupBox_moving_wall_8
        Me.GroupBox_moving_wall_8.Controls.Add(Me.RadioButton_moving_wall_2)
        Me.GroupBox_moving_wall_8.Controls.Add(Me.RadioButton_moving_wall_1)
        Me.GroupBox_moving_wall_8.Location = New System.Drawing.Point(10, 252)
        Me.GroupBox_moving_wall_8.Name = "GroupBox_moving_wall_8"
        Me.GroupBox_moving_wall_8.Size = New System.Drawing.Size(116, 48)
        Me.GroupBox_moving_wall_8.TabIndex = 9
        Me.GroupBox_moving_wall_8.TabStop = False
        Me.GroupBox_moving_wall_8.Text = "Slip Condition"
        'RadioButton_moving_wall_2
        Me.RadioButton_moving_wall_2.AutoSize = True
        Me.RadioButton_moving_wall_2.Location = New System.Drawing.Point(64, 22)
        Me.RadioButton_moving_wall_2.Name = "RadioButton_moving_wall_2"
        Me.RadioButton_moving_wall_2.Size = New System.Drawing.Size(43, 17)
        Me.RadioButton_moving_wall_2.TabIndex = 1
        Me.RadioButton_moving_wall_2.Text = "Yes"
        Me.RadioButton_moving_wall_2.UseVisualStyleBackColor = True
        'RadioButton_moving_wall_1
        Me.RadioButton_moving_wall_1.AutoSize = True
        Me.RadioButton_moving_wall_1.Checked = True
        Me.RadioButton_moving_wall_1.Location = New System.Drawing.Point(12, 22)
        Me.RadioButton_moving_wall_1.Name = "RadioButton_moving_wall_1"
        Me.RadioButton_moving_wall_1.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_moving_wall_1.TabIndex = 0
        Me.RadioButton_moving_wall_1.TabStop = True
        Me.RadioButton_moving_wall_1.Text = "No"
        Me.RadioButton_moving_wall_1.UseVisualStyleBackColor = True
        'GroupBox_moving_wall_7
        Me.GroupBox_moving_wall_7.Controls.Add(Me.TextBox_moving_wall_9)
        Me.GroupBox_moving_wall_7.Controls.Add(Me.Label67)
        Me.GroupBox_moving_wall_7.Controls.Add(Me.Label68)
        Me.GroupBox_moving_wall_7.Controls.Add(Me.Label69)
        Me.GroupBox_moving_wall_7.Controls.Add(Me.TextBox_moving_wall_8)
        Me.GroupBox_moving_wall_7.Controls.Add(Me.TextBox_moving_wall_7)
        Me.GroupBox_moving_wall_7.Location = New System.Drawing.Point(312, 200)
        Me.GroupBox_moving_wall_7.Name = "GroupBox_moving_wall_7"
        Me.GroupBox_moving_wall_7.Size = New System.Drawing.Size(238, 48)
        Me.GroupBox_moving_wall_7.TabIndex = 8
        Me.GroupBox_moving_wall_7.TabStop = False
        Me.GroupBox_moving_wall_7.Text = "Position of Origin of Rotation"
        'TextBox_moving_wall_9
        Me.TextBox_moving_wall_9.Location = New System.Drawing.Point(175, 20)
        Me.TextBox_moving_wall_9.Name = "TextBox_moving_wall_9"
        Me.TextBox_moving_wall_9.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_moving_wall_9.TabIndex = 3
        Me.TextBox_moving_wall_9.Text = "0.0"
        'Label67
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(85, 24)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(14, 13)
        Me.Label67.TabIndex = 0
        Me.Label67.Text = "Y"
        'Label68
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(160, 24)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(14, 13)
        Me.Label68.TabIndex = 0
        Me.Label68.Text = "Z"
        'Label69
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(10, 24)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(14, 13)
        Me.Label69.TabIndex = 0
        Me.Label69.Text = "X"
        'TextBox_moving_wall_8
        Me.TextBox_moving_wall_8.Location = New System.Drawing.Point(100, 20)
        Me.TextBox_moving_wall_8.Name = "TextBox_moving_wall_8"
        Me.TextBox_moving_wall_8.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_moving_wall_8.TabIndex = 2
        Me.TextBox_moving_wall_8.Text = "0.0"
        'TextBox_moving_wall_7
        Me.TextBox_moving_wall_7.Location = New System.Drawing.Point(25, 20)
        Me.TextBox_moving_wall_7.Name = "TextBox_moving_wall_7"
        Me.TextBox_moving_wall_7.Size = New System.Drawing.Size(50, 20)
        Me.TextBox_moving_wall_7.TabIndex = 1
        Me.TextBox_moving_wall_7.Text = "0.0"
        'GroupBox_moving_wall_9
        Me.GroupBox_moving_wall_9.Controls.Add(Me.Button4)
        Me.GroupBox_moving_wall_9.Controls.Add(Me.ComboBox_moving_wall_8)
        Me.GroupBox_moving_wall_9.Controls.Add(Me.Label70)
        Me.GroupBox_moving_wall_9.Controls.Add(Me.TextBox_moving_wall_10)
        Me.GroupBox_moving_wall_9.Controls.Add(Me.Label71)
        Me.GroupBox_moving_wall_9.Controls.Add(Me.ComboBox_moving_wall_7)
        Me.GroupBox_moving_wall_9.Controls.Add(Me.Label72)
        Me.GroupBox_moving_wall_9.Location = New System.Drawing.Point(136, 252)
        Me.GroupBox_moving_wall_9.Name = "GroupBox_moving_wall_9"
        Me.GroupBox_moving_wall_9.Size = New System.Drawing.Size(414, 48)
        Me.GroupBox_moving_wall_9.TabIndex = 10
        Me.GroupBox_moving_wall_9.TabStop = False
        Me.GroupBox_moving_wall_9.Text = "Thermal Condition"
        'Button4
        Me.Button4.Location = New System.Drawing.Point(414, 20)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(26, 23)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        'ComboBox_moving_wall_8
        Me.ComboBox_moving_wall_8.FormattingEnabled = True
        Me.ComboBox_moving_wall_8.Location = New System.Drawing.Point(330, 20)
        Me.ComboBox_moving_wall_8.Name = "ComboBox_moving_wall_8"
        Me.ComboBox_moving_wall_8.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_moving_wall_8.TabIndex = 3
        Me.ComboBox_moving_wall_8.Text = "0"
        'Label70
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(254, 24)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(74, 13)
        Me.Label70.TabIndex = 5
        Me.Label70.Text = "Time Function"
        'TextBox_moving_wall_10
        Me.TextBox_moving_wall_10.Location = New System.Drawing.Point(200, 20)
        Me.TextBox_moving_wall_10.Name = "TextBox_moving_wall_10"
        Me.TextBox_moving_wall_10.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_moving_wall_10.TabIndex = 2
        Me.TextBox_moving_wall_10.Text = "0.0"
        'Label71
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(162, 24)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(34, 13)
        Me.Label71.TabIndex = 2
        Me.Label71.Text = "Value"
        'ComboBox_moving_wall_7
        Me.ComboBox_moving_wall_7.FormattingEnabled = True
        Me.ComboBox_moving_wall_7.Items.AddRange(New Object() {"Local Heat Flux", "Local Temperature", "Global"})
        Me.ComboBox_moving_wall_7.Location = New System.Drawing.Point(42, 20)
        Me.ComboBox_moving_wall_7.Name = "ComboBox_moving_wall_7"
        Me.ComboBox_moving_wall_7.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox_moving_wall_7.TabIndex = 1
        Me.ComboBox_moving_wall_7.Text = "Local Heat Flux"
        'Label72
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(8, 24)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(31, 13)
        Me.Label72.TabIndex = 0
        Me.Label72.Text = "Type"
        'GroupBox_gap_1
        Me.GroupBox_gap_1.Controls.Add(Me.GroupBox_gap_4)
        Me.GroupBox_gap_1.Controls.Add(Me.ComboBox_gap_3)
        Me.GroupBox_gap_1.Controls.Add(Me.GroupBox_gap_2)
        Me.GroupBox_gap_1.Controls.Add(Me.Label55)
        Me.GroupBox_gap_1.Controls.Add(Me.Label53)
        Me.GroupBox_gap_1.Controls.Add(Me.ComboBox_gap_1)
        Me.GroupBox_gap_1.Controls.Add(Me.Label54)
        Me.GroupBox_gap_1.Controls.Add(Me.Pick_Button_gap)
        Me.GroupBox_gap_1.Controls.Add(Me.ComboBox_gap_2)
        Me.GroupBox_gap_1.Controls.Add(Me.GroupBox_gap_3)
        Me.GroupBox_gap_1.Controls.Add(Me.GroupBox_gap_5)
        Me.GroupBox_gap_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_gap_1.Name = "GroupBox_gap_1"
        Me.GroupBox_gap_1.Size = New System.Drawing.Size(560, 270)
        Me.GroupBox_gap_1.TabIndex = 23
        Me.GroupBox_gap_1.TabStop = False
        'GroupBox_gap_4
        Me.GroupBox_gap_4.Controls.Add(Me.RadioButton_gap_2)
        Me.GroupBox_gap_4.Controls.Add(Me.RadioButton_gap_1)
        Me.GroupBox_gap_4.Location = New System.Drawing.Point(412, 54)
        Me.GroupBox_gap_4.Name = "GroupBox_gap_4"
        Me.GroupBox_gap_4.Size = New System.Drawing.Size(116, 48)
        Me.GroupBox_gap_4.TabIndex = 4
        Me.GroupBox_gap_4.TabStop = False
        Me.GroupBox_gap_4.Text = "Initial Status"
        'RadioButton_gap_2
        Me.RadioButton_gap_2.AutoSize = True
        Me.RadioButton_gap_2.Checked = True
        Me.RadioButton_gap_2.Location = New System.Drawing.Point(64, 22)
        Me.RadioButton_gap_2.Name = "RadioButton_gap_2"
        Me.RadioButton_gap_2.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton_gap_2.TabIndex = 1
        Me.RadioButton_gap_2.TabStop = True
        Me.RadioButton_gap_2.Text = "Close"
        Me.RadioButton_gap_2.UseVisualStyleBackColor = True
        'RadioButton_gap_1
        Me.RadioButton_gap_1.AutoSize = True
        Me.RadioButton_gap_1.Location = New System.Drawing.Point(12, 22)
        Me.RadioButton_gap_1.Name = "RadioButton_gap_1"
        Me.RadioButton_gap_1.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton_gap_1.TabIndex = 0
        Me.RadioButton_gap_1.Text = "Open"
        Me.RadioButton_gap_1.UseVisualStyleBackColor = True
        'ComboBox_gap_3
        Me.ComboBox_gap_3.FormattingEnabled = True
        Me.ComboBox_gap_3.Location = New System.Drawing.Point(302, 50)
        Me.ComboBox_gap_3.Name = "ComboBox_gap_3"
        Me.ComboBox_gap_3.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_gap_3.TabIndex = 2
        Me.ComboBox_gap_3.Text = "0"
        'GroupBox_gap_2
        Me.GroupBox_gap_2.Controls.Add(Me.DataGridView_gap_1)
        Me.GroupBox_gap_2.Controls.Add(Me.DataGridView_gap_2)
        Me.GroupBox_gap_2.Location = New System.Drawing.Point(10, 44)
        Me.GroupBox_gap_2.Name = "GroupBox_gap_2"
        Me.GroupBox_gap_2.Size = New System.Drawing.Size(200, 150)
        Me.GroupBox_gap_2.TabIndex = 3
        Me.GroupBox_gap_2.TabStop = False
        Me.GroupBox_gap_2.Text = "Apply to Following Entities"
        'DataGridView_gap_1
        Me.DataGridView_gap_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_gap_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_gap_1.Name = "DataGridView_gap_1"
        Me.DataGridView_gap_1.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_gap_1.TabIndex = 0
        'DataGridView_gap_2
        Me.DataGridView_gap_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_gap_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_gap_2.Name = "DataGridView_gap_2"
        Me.DataGridView_gap_2.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_gap_2.TabIndex = 1
        'Label55
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(222, 54)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(74, 13)
        Me.Label55.TabIndex = 2
        Me.Label55.Text = "Time Function"
        'Label53
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(16, 20)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(45, 13)
        Me.Label53.TabIndex = 2
        Me.Label53.Text = "Apply to"
        'ComboBox_gap_1
        Me.ComboBox_gap_1.FormattingEnabled = True
        Me.ComboBox_gap_1.Items.AddRange(New Object() {"Curve", "Element"})
        Me.ComboBox_gap_1.Location = New System.Drawing.Point(70, 16)
        Me.ComboBox_gap_1.Name = "ComboBox_gap_1"
        Me.ComboBox_gap_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_gap_1.TabIndex = 1
        Me.ComboBox_gap_1.Text = "Curve"
        'Label54
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(220, 21)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(149, 13)
        Me.Label54.TabIndex = 11
        Me.Label54.Text = "Gap Open-Close Controlled by"
        'Pick_Button_gap
        Me.Pick_Button_gap.Location = New System.Drawing.Point(154, 16)
        Me.Pick_Button_gap.Name = "Pick_Button_gap"
        Me.Pick_Button_gap.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_gap.TabIndex = 2
        Me.Pick_Button_gap.Text = "&Pick..."
        Me.Pick_Button_gap.UseVisualStyleBackColor = True
        'ComboBox_gap_2
        Me.ComboBox_gap_2.FormattingEnabled = True
        Me.ComboBox_gap_2.Items.AddRange(New Object() {"Time Function", "Gap Size", "Average Pressure Difference"})
        Me.ComboBox_gap_2.Location = New System.Drawing.Point(375, 17)
        Me.ComboBox_gap_2.Name = "ComboBox_gap_2"
        Me.ComboBox_gap_2.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox_gap_2.TabIndex = 1
        Me.ComboBox_gap_2.Text = "Time Function"
        'GroupBox_gap_3
        Me.GroupBox_gap_3.Controls.Add(Me.TextBox_gap_2)
        Me.GroupBox_gap_3.Controls.Add(Me.Label57)
        Me.GroupBox_gap_3.Controls.Add(Me.Button2)
        Me.GroupBox_gap_3.Controls.Add(Me.TextBox_gap_1)
        Me.GroupBox_gap_3.Controls.Add(Me.Label56)
        Me.GroupBox_gap_3.Location = New System.Drawing.Point(220, 85)
        Me.GroupBox_gap_3.Name = "GroupBox_gap_3"
        Me.GroupBox_gap_3.Size = New System.Drawing.Size(170, 80)
        Me.GroupBox_gap_3.TabIndex = 3
        Me.GroupBox_gap_3.TabStop = False
        Me.GroupBox_gap_3.Text = "Gap Open-Close Control Values"
        'TextBox_gap_2
        Me.TextBox_gap_2.Location = New System.Drawing.Point(98, 46)
        Me.TextBox_gap_2.Name = "TextBox_gap_2"
        Me.TextBox_gap_2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_gap_2.TabIndex = 2
        Me.TextBox_gap_2.Text = "0.5"
        'Label57
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(10, 50)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(86, 13)
        Me.Label57.TabIndex = 4
        Me.Label57.Text = "Gap-Close Value"
        'Button2
        Me.Button2.Location = New System.Drawing.Point(330, 20)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        'TextBox_gap_1
        Me.TextBox_gap_1.Location = New System.Drawing.Point(98, 20)
        Me.TextBox_gap_1.Name = "TextBox_gap_1"
        Me.TextBox_gap_1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_gap_1.TabIndex = 1
        Me.TextBox_gap_1.Text = "0.5"
        'Label56
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(10, 24)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(86, 13)
        Me.Label56.TabIndex = 0
        Me.Label56.Text = "Gap-Open Value"
        'GroupBox_gap_5
        Me.GroupBox_gap_5.Controls.Add(Me.RadioButton_gap_4)
        Me.GroupBox_gap_5.Controls.Add(Me.RadioButton_gap_3)
        Me.GroupBox_gap_5.Location = New System.Drawing.Point(412, 108)
        Me.GroupBox_gap_5.Name = "GroupBox_gap_5"
        Me.GroupBox_gap_5.Size = New System.Drawing.Size(116, 48)
        Me.GroupBox_gap_5.TabIndex = 5
        Me.GroupBox_gap_5.TabStop = False
        Me.GroupBox_gap_5.Text = "Slip Condition"
        'RadioButton_gap_4
        Me.RadioButton_gap_4.AutoSize = True
        Me.RadioButton_gap_4.Location = New System.Drawing.Point(64, 22)
        Me.RadioButton_gap_4.Name = "RadioButton_gap_4"
        Me.RadioButton_gap_4.Size = New System.Drawing.Size(43, 17)
        Me.RadioButton_gap_4.TabIndex = 1
        Me.RadioButton_gap_4.Text = "Yes"
        Me.RadioButton_gap_4.UseVisualStyleBackColor = True
        'RadioButton_gap_3
        Me.RadioButton_gap_3.AutoSize = True
        Me.RadioButton_gap_3.Checked = True
        Me.RadioButton_gap_3.Location = New System.Drawing.Point(12, 22)
        Me.RadioButton_gap_3.Name = "RadioButton_gap_3"
        Me.RadioButton_gap_3.Size = New System.Drawing.Size(39, 17)
        Me.RadioButton_gap_3.TabIndex = 0
        Me.RadioButton_gap_3.TabStop = True
        Me.RadioButton_gap_3.Text = "No"
        Me.RadioButton_gap_3.UseVisualStyleBackColor = True
        'Form1
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancal_Button
        Me.ClientSize = New System.Drawing.Size(584, 422)
        Me.Controls.Add(Me.Cancal_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Discard_Button)
        Me.Controls.Add(Me.Delete_Button)
        Me.Controls.Add(Me.Save_Button)
        Me.Controls.Add(Me.Add_Button)
        Me.Controls.Add(Me.bc_type)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.bc_id)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox_wall_1)
        Me.Controls.Add(Me.GroupBox_boundary_pressure_1)
        Me.Controls.Add(Me.GroupBox_fsi_1)
        Me.Controls.Add(Me.GroupBox_inlet_turbulence_1)
        Me.Controls.Add(Me.GroupBox_inlet_velocity_1)
        Me.Controls.Add(Me.GroupBox_fixed_pressure_1)
        Me.Controls.Add(Me.GroupBox_gap_1)
        Me.Controls.Add(Me.GroupBox_moving_wall_1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Define Boundary Condition"
        Me.GroupBox_wall_2.ResumeLayout(False)
        CType(Me.DataGridView_wall_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_wall_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_wall_3.ResumeLayout(False)
        Me.GroupBox_wall_3.PerformLayout()
        Me.GroupBox_wall_4.ResumeLayout(False)
        Me.GroupBox_wall_4.PerformLayout()
        Me.GroupBox_wall_5.ResumeLayout(False)
        Me.GroupBox_wall_5.PerformLayout()
        Me.GroupBox_wall_7.ResumeLayout(False)
        Me.GroupBox_wall_7.PerformLayout()
        Me.GroupBox_wall_6.ResumeLayout(False)
        Me.GroupBox_wall_6.PerformLayout()
        Me.GroupBox_wall_1.ResumeLayout(False)
        Me.GroupBox_wall_1.PerformLayout()
        Me.GroupBox_boundary_pressure_1.ResumeLayout(False)
        Me.GroupBox_boundary_pressure_1.PerformLayout()
        Me.GroupBox_boundary_pressure_2.ResumeLayout(False)
        CType(Me.DataGridView_boundary_pressure_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_boundary_pressure_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_fsi_7.ResumeLayout(False)
        Me.GroupBox_fsi_7.PerformLayout()
        Me.GroupBox_fsi_5.ResumeLayout(False)
        Me.GroupBox_fsi_5.PerformLayout()
        Me.GroupBox_fsi_6.ResumeLayout(False)
        Me.GroupBox_fsi_6.PerformLayout()
        Me.GroupBox_fsi_4.ResumeLayout(False)
        Me.GroupBox_fsi_4.PerformLayout()
        Me.GroupBox_fsi_3.ResumeLayout(False)
        Me.GroupBox_fsi_3.PerformLayout()
        Me.GroupBox_fsi_2.ResumeLayout(False)
        CType(Me.DataGridView_fsi_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_fsi_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_fsi_1.ResumeLayout(False)
        Me.GroupBox_fsi_1.PerformLayout()
        Me.GroupBox_fixed_pressure_1.ResumeLayout(False)
        Me.GroupBox_fixed_pressure_1.PerformLayout()
        Me.GroupBox_fixed_pressure_2.ResumeLayout(False)
        CType(Me.DataGridView_fixed_pressure_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_fixed_pressure_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_fixed_pressure_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_fixed_pressure_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_inlet_velocity_1.ResumeLayout(False)
        Me.GroupBox_inlet_velocity_1.PerformLayout()
        Me.GroupBox_inlet_velocity_3.ResumeLayout(False)
        Me.GroupBox_inlet_velocity_3.PerformLayout()
        Me.GroupBox_inlet_velocity_2.ResumeLayout(False)
        CType(Me.DataGridView_inlet_velocity_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_inlet_velocity_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_inlet_velocity_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_inlet_velocity_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_inlet_turbulence_1.ResumeLayout(False)
        Me.GroupBox_inlet_turbulence_1.PerformLayout()
        Me.GroupBox_inlet_turbulence_4.ResumeLayout(False)
        Me.GroupBox_inlet_turbulence_4.PerformLayout()
        Me.GroupBox_inlet_turbulence_3.ResumeLayout(False)
        Me.GroupBox_inlet_turbulence_3.PerformLayout()
        Me.GroupBox_inlet_turbulence_2.ResumeLayout(False)
        CType(Me.DataGridView_inlet_turbulence_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_inlet_turbulence_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_inlet_turbulence_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_inlet_turbulence_4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_moving_wall_1.ResumeLayout(False)
        Me.GroupBox_moving_wall_1.PerformLayout()
        Me.GroupBox_moving_wall_4.ResumeLayout(False)
        Me.GroupBox_moving_wall_4.PerformLayout()
        Me.GroupBox_moving_wall_3.ResumeLayout(False)
        Me.GroupBox_moving_wall_3.PerformLayout()
        Me.GroupBox_moving_wall_2.ResumeLayout(False)
        CType(Me.DataGridView_moving_wall_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_moving_wall_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_moving_wall_5.ResumeLayout(False)
        Me.GroupBox_moving_wall_5.PerformLayout()
        Me.GroupBox_moving_wall_6.ResumeLayout(False)
        Me.GroupBox_moving_wall_6.PerformLayout()
        Me.GroupBox_moving_wall_8.ResumeLayout(False)
        Me.GroupBox_moving_wall_8.PerformLayout()
        Me.GroupBox_moving_wall_7.ResumeLayout(False)
        Me.GroupBox_moving_wall_7.PerformLayout()
        Me.GroupBox_moving_wall_9.ResumeLayout(False)
        Me.GroupBox_moving_wall_9.PerformLayout()
        Me.GroupBox_gap_1.ResumeLayout(False)
        Me.GroupBox_gap_1.PerformLayout()
        Me.GroupBox_gap_4.ResumeLayout(False)
        Me.GroupBox_gap_4.PerformLayout()
        Me.GroupBox_gap_2.ResumeLayout(False)
        CType(Me.DataGridView_gap_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_gap_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_gap_3.ResumeLayout(False)
        Me.GroupBox_gap_3.PerformLayout()
        Me.GroupBox_gap_5.ResumeLayout(False)
        Me.GroupBox_gap_5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
