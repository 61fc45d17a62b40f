' Declares the controls of a Windows Forms window as WithEvents fields: text boxes, combo boxes,
' radio buttons, check boxes and labels, framed by group boxes. The constructor runs
' InitializeComponent so the fields are filled before the form is used. Dispose releases the
' component container before the base form does its own cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Until InitializeComponent runs, every control field below is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base cleanup run even if disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone; it is also Nothing when no component needed it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextBox_melvarel_freq1 As TextBox
    Friend WithEvents ComboBox_melvarel_freq3 As ComboBox
    Friend WithEvents ComboBox_melvarel_freq5 As ComboBox
    Friend WithEvents GroupBox_melvarel_freq As GroupBox
    Friend WithEvents GroupBox_melvarel_mode_superposition As GroupBox
    ''' <summary>
    ''' Radio buttons sharing one parent container are mutually exclusive, so checking one clears
    ''' the other.
    ''' </summary>
    Friend WithEvents RadioButton_melvarel_mode_superposition2 As RadioButton
    Friend WithEvents RadioButton_melvarel_mode_superposition1 As RadioButton
    Friend WithEvents TextBox_melvarel_mode_superposition1 As TextBox
    Friend WithEvents Label53 As Label
    Friend WithEvents GroupBox_melvarel_collapse As GroupBox
    Friend WithEvents GroupBox_melvarel_collapse1 As GroupBox
    Friend WithEvents TextBox_melvarel_collapse2 As TextBox
    Friend WithEvents Label61 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents TextBox_melvarel_collapse1 As TextBox
    Friend WithEvents Label54 As Label
    Friend WithEvents GroupBox_melvarel_collapse1_1 As GroupBox
    Friend WithEvents RadioButton_melvarel_collapse2 As RadioButton
    Friend WithEvents RadioButton_melvarel_collapse1 As RadioButton
    Friend WithEvents GroupBox_melvarel_collapse3 As GroupBox
    Friend WithEvents TextBox_melvarel_collapse5 As TextBox
    Friend WithEvents Label57 As Label
    Friend WithEvents TextBox_melvarel_collapse4 As TextBox
    Friend WithEvents Label58 As Label
    Friend WithEvents GroupBox_melvarel_collapse2 As GroupBox
    Friend WithEvents CheckBox_melvarel_collapse1 As CheckBox
    Friend WithEvents CheckBox_melvarel_collapse2 As CheckBox
    Friend WithEvents Label59 As Label
    Friend WithEvents TextBox_melvarel_collapse3 As TextBox
    Friend WithEvents ComboBox_melvarel_collapse1 As ComboBox
    Friend WithEvents ComboBox_melvarel_collapse2 As ComboBox
    Friend WithEvents Label55 As Label
End Class
