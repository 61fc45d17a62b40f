' Checks five numeric text boxes on the form as focus leaves each one. Each Validating handler
' first tests the text with IsNumeric. All boxes but the second then convert the text with Val and
' check it against a fixed range. On any failure the handler shows a critical message box, cancels
' the event so focus stays in the box, and selects the whole text for retyping. The handlers share
' no state, and each reads only its own box.
Option Explicit On
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub TextBox_melvarel_collapse1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_collapse1.Validating
        If Not IsNumeric(TextBox_melvarel_collapse1.Text) Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            ' Setting Cancel keeps focus in this box, so the user cannot leave it until the text
            ' passes.
            e.Cancel = True
            ' Selecting from 0 to the full length highlights the whole entry, so the next
            ' keystroke replaces it.
            TextBox_melvarel_collapse1.Select(0, TextBox_melvarel_collapse1.Text.Length)
        ElseIf Val(TextBox_melvarel_collapse1.Text) < 1 Or Val(TextBox_melvarel_collapse1.Text) > 99999999 Then
            MsgBox("Specified Value " & TextBox_melvarel_collapse1.Text & " is not within Allowable Range ( 1 to 99999999 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_melvarel_collapse1.Select(0, TextBox_melvarel_collapse1.Text.Length)

        End If
    End Sub

    ''' <summary>
    ''' This box has only the numeric test, so any number, including a negative one or zero, is
    ''' accepted.
    ''' </summary>
    Private Sub TextBox_melvarel_collapse2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_collapse2.Validating
        If Not IsNumeric(TextBox_melvarel_collapse2.Text) Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_melvarel_collapse2.Select(0, TextBox_melvarel_collapse2.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Box 3 uses the same 1 to 99999999 rule as box 1.
    ''' </summary>
    Private Sub TextBox_melvarel_collapse3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_collapse3.Validating
        If Not IsNumeric(TextBox_melvarel_collapse3.Text) Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_melvarel_collapse3.Select(0, TextBox_melvarel_collapse3.Text.Length)
        ElseIf Val(TextBox_melvarel_collapse3.Text) < 1 Or Val(TextBox_melvarel_collapse3.Text) > 99999999 Then
            MsgBox("Specified Value " & TextBox_melvarel_collapse3.Text & " is not within Allowable Range ( 1 to 99999999 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_melvarel_collapse3.Select(0, TextBox_melvarel_collapse3.Text.Length)
        End If
    End Sub

    Private Sub TextBox_melvarel_collapse4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_collapse4.Validating
        If Not IsNumeric(TextBox_melvarel_collapse4.Text) Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_melvarel_collapse4.Select(0, TextBox_melvarel_collapse4.Text.Length)
        ElseIf Val(TextBox_melvarel_collapse4.Text) < 0 Or Val(TextBox_melvarel_collapse4.Text) > 9.99E+30 Then
            MsgBox("Specified Value " & TextBox_melvarel_collapse4.Text & " is not within Allowable Range ( 0 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_melvarel_collapse4.Select(0, TextBox_melvarel_collapse4.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Box 5 uses the same 0 to 9.99E+30 rule as box 4.
    ''' </summary>
    Private Sub TextBox_melvarel_collapse5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_collapse5.Validating
        If Not IsNumeric(TextBox_melvarel_collapse5.Text) Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_melvarel_collapse5.Select(0, TextBox_melvarel_collapse5.Text.Length)
        ElseIf Val(TextBox_melvarel_collapse5.Text) < 0 Or Val(TextBox_melvarel_collapse5.Text) > 9.99E+30 Then
            ' The message repeats the text exactly as typed, not the value Val produced.
            MsgBox("Specified Value " & TextBox_melvarel_collapse5.Text & " is not within Allowable Range ( 0 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_melvarel_collapse5.Select(0, TextBox_melvarel_collapse5.Text.Length)
        End If
    End Sub

End Class
