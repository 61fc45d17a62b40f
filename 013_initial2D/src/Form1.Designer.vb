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
        Me.GroupBox_velocity_1 = New System.Windows.Forms.GroupBox()
        Me.TextBox_velocity_3 = New System.Windows.Forms.TextBox()
        Me.GroupBox_velocity_2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView_velocity_2 = New NewRowGrid()
        Me.DataGridView_velocity_1 = New NewRowGrid()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox_velocity_1 = New System.Windows.Forms.ComboBox()
        Me.TextBox_velocity_2 = New System.Windows.Forms.TextBox()
        Me.Pick_Button_velocity = New System.Windows.Forms.Button()
        Me.TextBox_velocity_1 = New System.Windows.Forms.TextBox()
        Me.initial_condition_type = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.initial_condition_number = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cancal_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Delete_Button = New System.Windows.Forms.Button()
        Me.Save_Button = New System.Windows.Forms.Button()
        Me.Add_Button = New System.Windows.Forms.Button()
        Me.GroupBox_pressure_1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox_pressure_2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView_pressure_2 = New NewRowGrid()
        Me.DataGridView_pressure_1 = New NewRowGrid()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox_pressure_1 = New System.Windows.Forms.ComboBox()
        Me.Pick_Button_pressure = New System.Windows.Forms.Button()
        Me.TextBox_pressure_1 = New System.Windows.Forms.TextBox()
        Me.GroupBox_temperature_1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox_temperature_2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView_temperature_2 = New NewRowGrid()
        Me.DataGridView_temperature_1 = New NewRowGrid()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox_temperature_1 = New System.Windows.Forms.ComboBox()
        Me.Pick_Button_temperature = New System.Windows.Forms.Button()
        Me.TextBox_temperature_1 = New System.Windows.Forms.TextBox()
        Me.GroupBox_turbulence_1 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox_turbulence_2 = New System.Windows.Forms.TextBox()
        Me.GroupBox_turbulence_2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView_turbulence_2 = New NewRowGrid()
        Me.DataGridView_turbulence_1 = New NewRowGrid()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBox_turbulence_1 = New System.Windows.Forms.ComboBox()
        Me.Pick_Button_turbulence = New System.Windows.Forms.Button()
        Me.TextBox_turbulence_1 = New System.Windows.Forms.TextBox()
        Me.GroupBox_velocity_1.SuspendLayout()
        Me.GroupBox_velocity_2.SuspendLayout()
        CType(Me.DataGridView_velocity_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_velocity_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_pressure_1.SuspendLayout()
        Me.GroupBox_pressure_2.SuspendLayout()
        CType(Me.DataGridView_pressure_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_pressure_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_temperature_1.SuspendLayout()
        Me.GroupBox_temperature_2.SuspendLayout()
        CType(Me.DataGridView_temperature_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_temperature_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_turbulence_1.SuspendLayout()
        Me.GroupBox_turbulence_2.SuspendLayout()
        CType(Me.DataGridView_turbulence_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_turbulence_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_velocity_1
        '
        Me.GroupBox_velocity_1.Controls.Add(Me.TextBox_velocity_3)
        Me.GroupBox_velocity_1.Controls.Add(Me.GroupBox_velocity_2)
        Me.GroupBox_velocity_1.Controls.Add(Me.Label11)
        Me.GroupBox_velocity_1.Controls.Add(Me.Label3)
        Me.GroupBox_velocity_1.Controls.Add(Me.Label12)
        Me.GroupBox_velocity_1.Controls.Add(Me.Label10)
        Me.GroupBox_velocity_1.Controls.Add(Me.ComboBox_velocity_1)
        Me.GroupBox_velocity_1.Controls.Add(Me.TextBox_velocity_2)
        Me.GroupBox_velocity_1.Controls.Add(Me.Pick_Button_velocity)
        Me.GroupBox_velocity_1.Controls.Add(Me.TextBox_velocity_1)
        Me.GroupBox_velocity_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_velocity_1.Name = "GroupBox_velocity_1"
        Me.GroupBox_velocity_1.Size = New System.Drawing.Size(424, 208)
        Me.GroupBox_velocity_1.TabIndex = 3
        Me.GroupBox_velocity_1.TabStop = False
        '
        'TextBox_velocity_3
        '
        Me.TextBox_velocity_3.Location = New System.Drawing.Point(300, 74)
        Me.TextBox_velocity_3.Name = "TextBox_velocity_3"
        Me.TextBox_velocity_3.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_velocity_3.TabIndex = 5
        Me.TextBox_velocity_3.Text = "0.0"
        '
        'GroupBox_velocity_2
        '
        Me.GroupBox_velocity_2.Controls.Add(Me.DataGridView_velocity_2)
        Me.GroupBox_velocity_2.Controls.Add(Me.DataGridView_velocity_1)
        Me.GroupBox_velocity_2.Location = New System.Drawing.Point(12, 50)
        Me.GroupBox_velocity_2.Name = "GroupBox_velocity_2"
        Me.GroupBox_velocity_2.Size = New System.Drawing.Size(200, 150)
        Me.GroupBox_velocity_2.TabIndex = 3
        Me.GroupBox_velocity_2.TabStop = False
        Me.GroupBox_velocity_2.Text = "Apply to Following Entities"
        '
        'DataGridView_velocity_2
        '
        Me.DataGridView_velocity_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_velocity_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_velocity_2.Name = "DataGridView_velocity_2"
        Me.DataGridView_velocity_2.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_velocity_2.TabIndex = 1
        '
        'DataGridView_velocity_1
        '
        Me.DataGridView_velocity_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_velocity_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_velocity_1.Name = "DataGridView_velocity_1"
        Me.DataGridView_velocity_1.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_velocity_1.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(240, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Y-Velocity"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Apply to"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(240, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Z-Velocity"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(242, 180)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "X-Velocity"
        Me.Label10.Visible = False
        '
        'ComboBox_velocity_1
        '
        Me.ComboBox_velocity_1.FormattingEnabled = True
        Me.ComboBox_velocity_1.Items.AddRange(New Object() {"Surface"})
        Me.ComboBox_velocity_1.Location = New System.Drawing.Point(72, 22)
        Me.ComboBox_velocity_1.Name = "ComboBox_velocity_1"
        Me.ComboBox_velocity_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_velocity_1.TabIndex = 1
        Me.ComboBox_velocity_1.Text = "Surface"
        '
        'TextBox_velocity_2
        '
        Me.TextBox_velocity_2.Location = New System.Drawing.Point(300, 50)
        Me.TextBox_velocity_2.Name = "TextBox_velocity_2"
        Me.TextBox_velocity_2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_velocity_2.TabIndex = 4
        Me.TextBox_velocity_2.Text = "0.0"
        '
        'Pick_Button_velocity
        '
        Me.Pick_Button_velocity.Location = New System.Drawing.Point(156, 22)
        Me.Pick_Button_velocity.Name = "Pick_Button_velocity"
        Me.Pick_Button_velocity.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_velocity.TabIndex = 2
        Me.Pick_Button_velocity.Text = "&Pick..."
        Me.Pick_Button_velocity.UseVisualStyleBackColor = True
        '
        'TextBox_velocity_1
        '
        Me.TextBox_velocity_1.Location = New System.Drawing.Point(302, 176)
        Me.TextBox_velocity_1.Name = "TextBox_velocity_1"
        Me.TextBox_velocity_1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_velocity_1.TabIndex = 6
        Me.TextBox_velocity_1.Text = "0.0"
        Me.TextBox_velocity_1.Visible = False
        '
        'initial_condition_type
        '
        Me.initial_condition_type.FormattingEnabled = True
        Me.initial_condition_type.Items.AddRange(New Object() {"Velocity", "Pressure", "Temperature", "Turbulence"})
        Me.initial_condition_type.Location = New System.Drawing.Point(348, 12)
        Me.initial_condition_type.Name = "initial_condition_type"
        Me.initial_condition_type.Size = New System.Drawing.Size(86, 21)
        Me.initial_condition_type.TabIndex = 2
        Me.initial_condition_type.Text = "Velocity"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(236, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Initial Condition Type"
        '
        'initial_condition_number
        '
        Me.initial_condition_number.FormattingEnabled = True
        Me.initial_condition_number.Location = New System.Drawing.Point(138, 12)
        Me.initial_condition_number.Name = "initial_condition_number"
        Me.initial_condition_number.Size = New System.Drawing.Size(70, 21)
        Me.initial_condition_number.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Initial Condition Number"
        '
        'Cancal_Button
        '
        Me.Cancal_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancal_Button.Location = New System.Drawing.Point(354, 262)
        Me.Cancal_Button.Name = "Cancal_Button"
        Me.Cancal_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancal_Button.TabIndex = 8
        Me.Cancal_Button.Text = "&Cancel"
        Me.Cancal_Button.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(266, 262)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 7
        Me.OK_Button.Text = "&OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Delete_Button
        '
        Me.Delete_Button.Location = New System.Drawing.Point(88, 262)
        Me.Delete_Button.Name = "Delete_Button"
        Me.Delete_Button.Size = New System.Drawing.Size(60, 22)
        Me.Delete_Button.TabIndex = 5
        Me.Delete_Button.Text = "&Delete"
        Me.Delete_Button.UseVisualStyleBackColor = True
        '
        'Save_Button
        '
        Me.Save_Button.Location = New System.Drawing.Point(158, 262)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(60, 22)
        Me.Save_Button.TabIndex = 6
        Me.Save_Button.Text = "&Save"
        Me.Save_Button.UseVisualStyleBackColor = True
        '
        'Add_Button
        '
        Me.Add_Button.Location = New System.Drawing.Point(18, 262)
        Me.Add_Button.Name = "Add_Button"
        Me.Add_Button.Size = New System.Drawing.Size(60, 22)
        Me.Add_Button.TabIndex = 4
        Me.Add_Button.Text = "&Add..."
        Me.Add_Button.UseVisualStyleBackColor = True
        '
        'GroupBox_pressure_1
        '
        Me.GroupBox_pressure_1.Controls.Add(Me.GroupBox_pressure_2)
        Me.GroupBox_pressure_1.Controls.Add(Me.Label5)
        Me.GroupBox_pressure_1.Controls.Add(Me.Label7)
        Me.GroupBox_pressure_1.Controls.Add(Me.ComboBox_pressure_1)
        Me.GroupBox_pressure_1.Controls.Add(Me.Pick_Button_pressure)
        Me.GroupBox_pressure_1.Controls.Add(Me.TextBox_pressure_1)
        Me.GroupBox_pressure_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_pressure_1.Name = "GroupBox_pressure_1"
        Me.GroupBox_pressure_1.Size = New System.Drawing.Size(424, 208)
        Me.GroupBox_pressure_1.TabIndex = 3
        Me.GroupBox_pressure_1.TabStop = False
        '
        'GroupBox_pressure_2
        '
        Me.GroupBox_pressure_2.Controls.Add(Me.DataGridView_pressure_2)
        Me.GroupBox_pressure_2.Controls.Add(Me.DataGridView_pressure_1)
        Me.GroupBox_pressure_2.Location = New System.Drawing.Point(12, 50)
        Me.GroupBox_pressure_2.Name = "GroupBox_pressure_2"
        Me.GroupBox_pressure_2.Size = New System.Drawing.Size(200, 150)
        Me.GroupBox_pressure_2.TabIndex = 3
        Me.GroupBox_pressure_2.TabStop = False
        Me.GroupBox_pressure_2.Text = "Apply to Following Entities"
        '
        'DataGridView_pressure_2
        '
        Me.DataGridView_pressure_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_pressure_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_pressure_2.Name = "DataGridView_pressure_2"
        Me.DataGridView_pressure_2.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_pressure_2.TabIndex = 1
        '
        'DataGridView_pressure_1
        '
        Me.DataGridView_pressure_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_pressure_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_pressure_1.Name = "DataGridView_pressure_1"
        Me.DataGridView_pressure_1.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_pressure_1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Apply to"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(240, 54)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Pressure"
        '
        'ComboBox_pressure_1
        '
        Me.ComboBox_pressure_1.FormattingEnabled = True
        Me.ComboBox_pressure_1.Items.AddRange(New Object() {"Surface"})
        Me.ComboBox_pressure_1.Location = New System.Drawing.Point(72, 22)
        Me.ComboBox_pressure_1.Name = "ComboBox_pressure_1"
        Me.ComboBox_pressure_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_pressure_1.TabIndex = 1
        Me.ComboBox_pressure_1.Text = "Surface"
        '
        'Pick_Button_pressure
        '
        Me.Pick_Button_pressure.Location = New System.Drawing.Point(156, 22)
        Me.Pick_Button_pressure.Name = "Pick_Button_pressure"
        Me.Pick_Button_pressure.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_pressure.TabIndex = 2
        Me.Pick_Button_pressure.Text = "&Pick..."
        Me.Pick_Button_pressure.UseVisualStyleBackColor = True
        '
        'TextBox_pressure_1
        '
        Me.TextBox_pressure_1.Location = New System.Drawing.Point(300, 50)
        Me.TextBox_pressure_1.Name = "TextBox_pressure_1"
        Me.TextBox_pressure_1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_pressure_1.TabIndex = 4
        Me.TextBox_pressure_1.Text = "0.0"
        '
        'GroupBox_temperature_1
        '
        Me.GroupBox_temperature_1.Controls.Add(Me.GroupBox_temperature_2)
        Me.GroupBox_temperature_1.Controls.Add(Me.Label4)
        Me.GroupBox_temperature_1.Controls.Add(Me.Label6)
        Me.GroupBox_temperature_1.Controls.Add(Me.ComboBox_temperature_1)
        Me.GroupBox_temperature_1.Controls.Add(Me.Pick_Button_temperature)
        Me.GroupBox_temperature_1.Controls.Add(Me.TextBox_temperature_1)
        Me.GroupBox_temperature_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_temperature_1.Name = "GroupBox_temperature_1"
        Me.GroupBox_temperature_1.Size = New System.Drawing.Size(424, 208)
        Me.GroupBox_temperature_1.TabIndex = 3
        Me.GroupBox_temperature_1.TabStop = False
        '
        'GroupBox_temperature_2
        '
        Me.GroupBox_temperature_2.Controls.Add(Me.DataGridView_temperature_2)
        Me.GroupBox_temperature_2.Controls.Add(Me.DataGridView_temperature_1)
        Me.GroupBox_temperature_2.Location = New System.Drawing.Point(12, 50)
        Me.GroupBox_temperature_2.Name = "GroupBox_temperature_2"
        Me.GroupBox_temperature_2.Size = New System.Drawing.Size(200, 150)
        Me.GroupBox_temperature_2.TabIndex = 3
        Me.GroupBox_temperature_2.TabStop = False
        Me.GroupBox_temperature_2.Text = "Apply to Following Entities"
        '
        'DataGridView_temperature_2
        '
        Me.DataGridView_temperature_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_temperature_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_temperature_2.Name = "DataGridView_temperature_2"
        Me.DataGridView_temperature_2.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_temperature_2.TabIndex = 1
        '
        'DataGridView_temperature_1
        '
        Me.DataGridView_temperature_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_temperature_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_temperature_1.Name = "DataGridView_temperature_1"
        Me.DataGridView_temperature_1.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_temperature_1.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Apply to"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(240, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Temperature"
        '
        'ComboBox_temperature_1
        '
        Me.ComboBox_temperature_1.FormattingEnabled = True
        Me.ComboBox_temperature_1.Items.AddRange(New Object() {"Surface"})
        Me.ComboBox_temperature_1.Location = New System.Drawing.Point(72, 22)
        Me.ComboBox_temperature_1.Name = "ComboBox_temperature_1"
        Me.ComboBox_temperature_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_temperature_1.TabIndex = 1
        Me.ComboBox_temperature_1.Text = "Surface"
        '
        'Pick_Button_temperature
        '
        Me.Pick_Button_temperature.Location = New System.Drawing.Point(156, 22)
        Me.Pick_Button_temperature.Name = "Pick_Button_temperature"
        Me.Pick_Button_temperature.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_temperature.TabIndex = 2
        Me.Pick_Button_temperature.Text = "&Pick..."
        Me.Pick_Button_temperature.UseVisualStyleBackColor = True
        '
        'TextBox_temperature_1
        '
        Me.TextBox_temperature_1.Location = New System.Drawing.Point(314, 50)
        Me.TextBox_temperature_1.Name = "TextBox_temperature_1"
        Me.TextBox_temperature_1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_temperature_1.TabIndex = 4
        Me.TextBox_temperature_1.Text = "0.0"
        '
        'GroupBox_turbulence_1
        '
        Me.GroupBox_turbulence_1.Controls.Add(Me.Label13)
        Me.GroupBox_turbulence_1.Controls.Add(Me.TextBox_turbulence_2)
        Me.GroupBox_turbulence_1.Controls.Add(Me.GroupBox_turbulence_2)
        Me.GroupBox_turbulence_1.Controls.Add(Me.Label8)
        Me.GroupBox_turbulence_1.Controls.Add(Me.Label9)
        Me.GroupBox_turbulence_1.Controls.Add(Me.ComboBox_turbulence_1)
        Me.GroupBox_turbulence_1.Controls.Add(Me.Pick_Button_turbulence)
        Me.GroupBox_turbulence_1.Controls.Add(Me.TextBox_turbulence_1)
        Me.GroupBox_turbulence_1.Location = New System.Drawing.Point(10, 40)
        Me.GroupBox_turbulence_1.Name = "GroupBox_turbulence_1"
        Me.GroupBox_turbulence_1.Size = New System.Drawing.Size(424, 208)
        Me.GroupBox_turbulence_1.TabIndex = 3
        Me.GroupBox_turbulence_1.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(240, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "E-Dissipation"
        '
        'TextBox_turbulence_2
        '
        Me.TextBox_turbulence_2.Location = New System.Drawing.Point(314, 74)
        Me.TextBox_turbulence_2.Name = "TextBox_turbulence_2"
        Me.TextBox_turbulence_2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_turbulence_2.TabIndex = 5
        Me.TextBox_turbulence_2.Text = "0.0"
        '
        'GroupBox_turbulence_2
        '
        Me.GroupBox_turbulence_2.Controls.Add(Me.DataGridView_turbulence_2)
        Me.GroupBox_turbulence_2.Controls.Add(Me.DataGridView_turbulence_1)
        Me.GroupBox_turbulence_2.Location = New System.Drawing.Point(12, 50)
        Me.GroupBox_turbulence_2.Name = "GroupBox_turbulence_2"
        Me.GroupBox_turbulence_2.Size = New System.Drawing.Size(200, 150)
        Me.GroupBox_turbulence_2.TabIndex = 3
        Me.GroupBox_turbulence_2.TabStop = False
        Me.GroupBox_turbulence_2.Text = "Apply to Following Entities"
        '
        'DataGridView_turbulence_2
        '
        Me.DataGridView_turbulence_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_turbulence_2.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_turbulence_2.Name = "DataGridView_turbulence_2"
        Me.DataGridView_turbulence_2.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_turbulence_2.TabIndex = 1
        '
        'DataGridView_turbulence_1
        '
        Me.DataGridView_turbulence_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_turbulence_1.Location = New System.Drawing.Point(6, 18)
        Me.DataGridView_turbulence_1.Name = "DataGridView_turbulence_1"
        Me.DataGridView_turbulence_1.Size = New System.Drawing.Size(187, 126)
        Me.DataGridView_turbulence_1.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Apply to"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(240, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "K-Energy"
        '
        'ComboBox_turbulence_1
        '
        Me.ComboBox_turbulence_1.FormattingEnabled = True
        Me.ComboBox_turbulence_1.Items.AddRange(New Object() {"Surface"})
        Me.ComboBox_turbulence_1.Location = New System.Drawing.Point(72, 22)
        Me.ComboBox_turbulence_1.Name = "ComboBox_turbulence_1"
        Me.ComboBox_turbulence_1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox_turbulence_1.TabIndex = 1
        Me.ComboBox_turbulence_1.Text = "Surface"
        '
        'Pick_Button_turbulence
        '
        Me.Pick_Button_turbulence.Location = New System.Drawing.Point(156, 22)
        Me.Pick_Button_turbulence.Name = "Pick_Button_turbulence"
        Me.Pick_Button_turbulence.Size = New System.Drawing.Size(48, 22)
        Me.Pick_Button_turbulence.TabIndex = 2
        Me.Pick_Button_turbulence.Text = "&Pick..."
        Me.Pick_Button_turbulence.UseVisualStyleBackColor = True
        '
        'TextBox_turbulence_1
        '
        Me.TextBox_turbulence_1.Location = New System.Drawing.Point(314, 50)
        Me.TextBox_turbulence_1.Name = "TextBox_turbulence_1"
        Me.TextBox_turbulence_1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox_turbulence_1.TabIndex = 4
        Me.TextBox_turbulence_1.Text = "0.0"
        '
        'Form1
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancal_Button
        Me.ClientSize = New System.Drawing.Size(444, 295)
        Me.Controls.Add(Me.Cancal_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Delete_Button)
        Me.Controls.Add(Me.Save_Button)
        Me.Controls.Add(Me.Add_Button)
        Me.Controls.Add(Me.initial_condition_type)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.initial_condition_number)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox_turbulence_1)
        Me.Controls.Add(Me.GroupBox_velocity_1)
        Me.Controls.Add(Me.GroupBox_pressure_1)
        Me.Controls.Add(Me.GroupBox_temperature_1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Define Initial Condition"
        Me.GroupBox_velocity_1.ResumeLayout(False)
        Me.GroupBox_velocity_1.PerformLayout()
        Me.GroupBox_velocity_2.ResumeLayout(False)
        CType(Me.DataGridView_velocity_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_velocity_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_pressure_1.ResumeLayout(False)
        Me.GroupBox_pressure_1.PerformLayout()
        Me.GroupBox_pressure_2.ResumeLayout(False)
        CType(Me.DataGridView_pressure_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_pressure_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_temperature_1.ResumeLayout(False)
        Me.GroupBox_temperature_1.PerformLayout()
        Me.GroupBox_temperature_2.ResumeLayout(False)
        CType(Me.DataGridView_temperature_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_temperature_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_turbulence_1.ResumeLayout(False)
        Me.GroupBox_turbulence_1.PerformLayout()
        Me.GroupBox_turbulence_2.ResumeLayout(False)
        CType(Me.DataGridView_turbulence_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_turbulence_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_velocity_1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_velocity_3 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_velocity_1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_velocity_2 As System.Windows.Forms.TextBox
    Friend WithEvents Pick_Button_velocity As System.Windows.Forms.Button
    Friend WithEvents TextBox_velocity_1 As System.Windows.Forms.TextBox
    Friend WithEvents initial_condition_type As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents initial_condition_number As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cancal_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Delete_Button As System.Windows.Forms.Button
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Friend WithEvents Add_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox_pressure_1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_pressure_2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView_pressure_1 As NewRowGrid
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_pressure_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Pick_Button_pressure As System.Windows.Forms.Button
    Friend WithEvents TextBox_pressure_1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_temperature_1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_temperature_2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView_temperature_1 As NewRowGrid
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_temperature_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Pick_Button_temperature As System.Windows.Forms.Button
    Friend WithEvents TextBox_temperature_1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_turbulence_1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox_turbulence_2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_turbulence_2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView_turbulence_1 As NewRowGrid
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_turbulence_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Pick_Button_turbulence As System.Windows.Forms.Button
    Friend WithEvents TextBox_turbulence_1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_velocity_2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView_velocity_1 As NewRowGrid
    Friend WithEvents DataGridView_velocity_2 As NewRowGrid
    Friend WithEvents DataGridView_pressure_2 As NewRowGrid
    Friend WithEvents DataGridView_temperature_2 As NewRowGrid
    Friend WithEvents DataGridView_turbulence_2 As NewRowGrid

End Class
