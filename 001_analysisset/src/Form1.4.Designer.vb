Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Tab2_ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Tab2_GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Tab2_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Tab2_CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Tab2_CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Tab5_GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Tab5_GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Tab5_TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Tab5_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Tab5_ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Tab5_ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Tab5_GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Tab5_RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Tab5_RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Tab5_ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Tab5_TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Tab5_TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Tab5_ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Tab2_GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Tab2_ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Tab5_CheckBox1 As System.Windows.Forms.CheckBox
End Class
