' Declares, as Friend WithEvents fields, the controls of the designer-marked Form1 partial class:
' labels, combo boxes, text boxes, buttons, group boxes, radio buttons and one NewRowGrid. It also
' declares a single integer field, selectedIndex, which all of the class's methods share. Friend
' lets other code in the same assembly reach each control. WithEvents lets any method of the class
' bind to a control's events through a Handles clause. Every field here starts as Nothing until a
' control is assigned to it, so code that reads these fields must run after the controls are
' created.
Imports Microsoft.VisualBasic.Collection

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches its Handles-bound handlers from the
    ''' old control and attaches them to the new one, so replacing a control at run time keeps its
    ''' event wiring.
    ''' </summary>
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents bc_id As Windows.Forms.ComboBox
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents bc_type As Windows.Forms.ComboBox
    ''' <summary>
    ''' Six buttons are declared here with no section marker. What each one does on click depends
    ''' only on the method that lists it in a Handles clause.
    ''' </summary>
    Friend WithEvents Discard_Button As Windows.Forms.Button
    Friend WithEvents Delete_Button As Windows.Forms.Button
    Friend WithEvents Save_Button As Windows.Forms.Button
    Friend WithEvents Add_Button As Windows.Forms.Button
    Friend WithEvents OK_Button As Windows.Forms.Button
    Friend WithEvents Cancal_Button As Windows.Forms.Button
    Friend WithEvents Label3 As Windows.Forms.Label
    ''' <summary>
    ''' The wall controls run from here to Pick_Button_wall, and their number suffixes do not follow
    ''' declaration order. For example, GroupBox_wall_7 is declared before GroupBox_wall_6 and
    ''' GroupBox_wall_1 comes last, so find controls by name, not by position.
    ''' </summary>
    Friend WithEvents ComboBox_wall_1 As Windows.Forms.ComboBox
    Friend WithEvents GroupBox_wall_2 As Windows.Forms.GroupBox
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents ComboBox_wall_2 As Windows.Forms.ComboBox
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents TextBox_wall_1 As Windows.Forms.TextBox
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents ComboBox_wall_4 As Windows.Forms.ComboBox
    Friend WithEvents Button_wall_2 As Windows.Forms.Button
    Friend WithEvents GroupBox_wall_3 As Windows.Forms.GroupBox
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents TextBox_wall_2 As Windows.Forms.TextBox
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents TextBox_wall_3 As Windows.Forms.TextBox
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents TextBox_wall_4 As Windows.Forms.TextBox
    Friend WithEvents GroupBox_wall_4 As Windows.Forms.GroupBox
    Friend WithEvents TextBox_wall_5 As Windows.Forms.TextBox
    Friend WithEvents TextBox_wall_6 As Windows.Forms.TextBox
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents TextBox_wall_7 As Windows.Forms.TextBox
    Friend WithEvents GroupBox_wall_5 As Windows.Forms.GroupBox
    Friend WithEvents Label13 As Windows.Forms.Label
    Friend WithEvents ComboBox_wall_5 As Windows.Forms.ComboBox
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents TextBox_wall_8 As Windows.Forms.TextBox
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents ComboBox_wall_6 As Windows.Forms.ComboBox
    Friend WithEvents Button_wall_3 As Windows.Forms.Button
    Friend WithEvents GroupBox_wall_7 As Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons with the same parent container form one exclusive choice, so checking one of
    ''' this pair unchecks the other only if both sit in the same group box.
    ''' </summary>
    Friend WithEvents RadioButton_wall_1 As Windows.Forms.RadioButton
    Friend WithEvents RadioButton_wall_2 As Windows.Forms.RadioButton
    Friend WithEvents GroupBox_wall_6 As Windows.Forms.GroupBox
    Friend WithEvents Pick_Button_wall As Windows.Forms.Button
    Friend WithEvents GroupBox_wall_1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The boundary pressure controls start here.
    ''' </summary>
    Friend WithEvents GroupBox_boundary_pressure_1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_boundary_pressure_2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This is the only field typed as NewRowGrid rather than a standard Windows Forms control, so
    ''' Handles clauses on it can bind only to the events that type exposes.
    ''' </summary>
    Friend WithEvents DataGridView_boundary_pressure_1 As NewRowGrid
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_boundary_pressure_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Pick_Button_boundary_pressure As System.Windows.Forms.Button
    Friend WithEvents ComboBox_boundary_pressure_3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TextBox_boundary_pressure_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    ''' <summary>
    ''' The fsi controls follow. As in the wall section, their suffixes run out of order:
    ''' GroupBox_fsi_7 and TextBox_fsi_9 come before GroupBox_fsi_5 and TextBox_fsi_6.
    ''' </summary>
    Friend WithEvents GroupBox_fsi_7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_fsi_2 As System.Windows.Forms.Button
    Friend WithEvents ComboBox_fsi_5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBox_fsi_9 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_fsi_4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_fsi_5 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_fsi_8 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox_fsi_7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_fsi_6 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The gap controls run to the end of the list.
    ''' </summary>
    Friend WithEvents Label53 As Windows.Forms.Label
    Friend WithEvents ComboBox_gap_1 As Windows.Forms.ComboBox
    Friend WithEvents Label54 As Windows.Forms.Label
    Friend WithEvents Pick_Button_gap As Windows.Forms.Button
    Friend WithEvents ComboBox_gap_2 As Windows.Forms.ComboBox
    Friend WithEvents GroupBox_gap_3 As Windows.Forms.GroupBox
    Friend WithEvents TextBox_gap_2 As Windows.Forms.TextBox
    Friend WithEvents Label57 As Windows.Forms.Label
    ''' <summary>
    ''' Button2 has no section suffix, unlike the other buttons. It is declared among the gap
    ''' controls, and only its Handles binding shows what it does.
    ''' </summary>
    Friend WithEvents Button2 As Windows.Forms.Button
    Friend WithEvents TextBox_gap_1 As Windows.Forms.TextBox
    Friend WithEvents Label56 As Windows.Forms.Label
    Friend WithEvents GroupBox_gap_5 As Windows.Forms.GroupBox
    ''' <summary>
    ''' This pair follows the same rule as the wall radio buttons: they form one exclusive choice
    ''' only if they share a parent container.
    ''' </summary>
    Friend WithEvents RadioButton_gap_4 As Windows.Forms.RadioButton
    Friend WithEvents RadioButton_gap_3 As Windows.Forms.RadioButton

    '---[wall]---
    ''' <summary>
    ''' A ComboBox reports -1 for SelectedIndex when nothing is selected. A value copied from there
    ''' into this field can therefore be -1, and it must be checked before it is used to look up a
    ''' row, a list item or a collection entry.
    ''' </summary>
    Dim selectedIndex As Integer

    '---[boundary wall]---

    '---[fsi]---

    '---[boundary pressure]---

    '---[fixed pressure]---

    '---[inlet_velocity]---

    '---[inlet_turbulence]---

    '---[gap]---

    '---[moving wall]---

End Class
