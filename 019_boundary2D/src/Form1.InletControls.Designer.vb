Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox_inlet_velocity_2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView_inlet_velocity_3 As NewRowGrid
    Friend WithEvents DataGridView_inlet_velocity_1 As NewRowGrid
    Friend WithEvents DataGridView_inlet_velocity_2 As NewRowGrid
    Friend WithEvents DataGridView_inlet_velocity_4 As NewRowGrid
    Friend WithEvents ComboBox_inlet_velocity_2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_inlet_velocity_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Pick_Button_inlet_velocity As System.Windows.Forms.Button
    Friend WithEvents GroupBox_inlet_turbulence_1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_inlet_turbulence_4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_inlet_turbulence_3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_inlet_turbulence_2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView_inlet_turbulence_1 As NewRowGrid
    Friend WithEvents DataGridView_inlet_turbulence_2 As NewRowGrid
    Friend WithEvents DataGridView_inlet_turbulence_4 As NewRowGrid
    Friend WithEvents DataGridView_inlet_turbulence_3 As NewRowGrid
    Friend WithEvents ComboBox_inlet_turbulence_3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_inlet_turbulence_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Pick_Button_inlet_turbulence As System.Windows.Forms.Button
    Friend WithEvents ComboBox_inlet_turbulence_2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_inlet_turbulence_5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_inlet_turbulence_4 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_inlet_turbulence_2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_inlet_turbulence_1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_inlet_turbulence_3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_inlet_velocity_3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_inlet_velocity_5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_inlet_velocity_4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_inlet_velocity_3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_wall_3b As System.Windows.Forms.ComboBox
End Class
