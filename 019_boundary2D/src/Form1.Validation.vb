' Enforces numeric input on the form's text boxes through WinForms Validating events. Each handler
' runs when its box is about to lose focus and follows the same two steps: an IsNumeric test, then
' a CDbl range test. On failure it shows a critical message box, sets e.Cancel and selects the
' box's whole text. The three turbulence handlers first skip all checks unless their box is both
' visible and enabled, while the gap, moving wall and fixed pressure handlers always check. The
' Handles clauses bind to controls declared WithEvents in the other parts of this partial class.
Option Strict Off
Option Explicit On


Imports System.ComponentModel
Imports femap
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts any number in the closed interval from -9.99E+30 to 9.99E+30. The bounds are
    ''' inclusive because the tests use strict &lt; and &gt;, so "-9.99E+30" passes and "-1E+31" is
    ''' rejected.
    ''' </summary>
    Private Sub TextBox_fixed_pressure_1_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_fixed_pressure_1.Validating
        ' IsNumeric returns False for empty text, so a cleared box is rejected here and never
        ' reaches CDbl, which would throw on an empty string.
        If Not IsNumeric(TextBox_fixed_pressure_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            ' Cancelling keeps focus in this box and suppresses its Validated event, so the user
            ' cannot move on until the entry is valid.
            e.Cancel = True
            ' Highlighting the entire entry lets the user type over the bad value at once without
            ' clearing it first.
            TextBox_fixed_pressure_1.Select(0, TextBox_fixed_pressure_1.Text.Length)
        ElseIf CDbl(TextBox_fixed_pressure_1.Text) < -9.99E+30 Or CDbl(TextBox_fixed_pressure_1.Text) > 9.99E+30 Then
            ' This branch is reached only when the text parsed as a number but fell outside the
            ' bounds. Because Or is used rather than OrElse, both CDbl conversions in the
            ' condition have already run. The raw text is echoed back in the message.
            MsgBox("Specified value " & TextBox_fixed_pressure_1.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fixed_pressure_1.Select(0, TextBox_fixed_pressure_1.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' The range here is 1.0E-5 to 1.0 inclusive. For example, 0.05 passes, while 0 and 1.5 are
    ''' both rejected.
    ''' </summary>
    Private Sub TextBox_inlet_turbulence_1_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_inlet_turbulence_1.Validating
        ' The And operator evaluates both properties. Returning without setting e.Cancel means a
        ' hidden or disabled box never holds focus, whatever text it holds.
        If Not (TextBox_inlet_turbulence_1.Visible And TextBox_inlet_turbulence_1.Enabled) Then Return
        If Not IsNumeric(TextBox_inlet_turbulence_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            ' Same recovery as the other handlers: the whole entry is selected for retyping after
            ' the message.
            TextBox_inlet_turbulence_1.Select(0, TextBox_inlet_turbulence_1.Text.Length)
        ElseIf CDbl(TextBox_inlet_turbulence_1.Text) < 0.00001 Or CDbl(TextBox_inlet_turbulence_1.Text) > 1 Then
            MsgBox("Specified value " & TextBox_inlet_turbulence_1.Text & " is not within allowable range ( 1.0E-5 to 1.0 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_inlet_turbulence_1.Select(0, TextBox_inlet_turbulence_1.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Zero is allowed here and the upper bound 1.0E+8 is inclusive. For example, 0 and 100000000
    ''' pass, and -0.1 fails.
    ''' </summary>
    Private Sub TextBox_inlet_turbulence_2_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_inlet_turbulence_2.Validating
        ' Same visibility and enabled guard as the first turbulence box, so stale text in an
        ' unused box is never checked.
        If Not (TextBox_inlet_turbulence_2.Visible And TextBox_inlet_turbulence_2.Enabled) Then Return
        If Not IsNumeric(TextBox_inlet_turbulence_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_inlet_turbulence_2.Select(0, TextBox_inlet_turbulence_2.Text.Length)
        ElseIf CDbl(TextBox_inlet_turbulence_2.Text) < 0 Or CDbl(TextBox_inlet_turbulence_2.Text) > 100000000 Then
            MsgBox("Specified value " & TextBox_inlet_turbulence_2.Text & " is not within allowable range ( 0.0 to 1.0E+8 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_inlet_turbulence_2.Select(0, TextBox_inlet_turbulence_2.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the second turbulence box, the lower bound is strictly positive at 1.0E-8, so 0 is
    ''' rejected while 0.00000001 passes.
    ''' </summary>
    Private Sub TextBox_inlet_turbulence_3_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_inlet_turbulence_3.Validating
        If Not (TextBox_inlet_turbulence_3.Visible And TextBox_inlet_turbulence_3.Enabled) Then Return
        If Not IsNumeric(TextBox_inlet_turbulence_3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_inlet_turbulence_3.Select(0, TextBox_inlet_turbulence_3.Text.Length)
        ElseIf CDbl(TextBox_inlet_turbulence_3.Text) < 0.00000001 Or CDbl(TextBox_inlet_turbulence_3.Text) > 100000000 Then
            ' The text in this message states the same limits as the condition above, so a change
            ' to one bound needs a matching change here.
            MsgBox("Specified value " & TextBox_inlet_turbulence_3.Text & " is not within allowable range ( 1.0E-8 to 1.0E+8 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_inlet_turbulence_3.Select(0, TextBox_inlet_turbulence_3.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' There is no visibility or enabled guard, unlike the turbulence handlers. The value must be
    ''' non-negative: 0 passes, -0.001 fails, and the ceiling is 9.99E+30.
    ''' </summary>
    Private Sub TextBox_gap_1_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_gap_1.Validating
        If Not IsNumeric(TextBox_gap_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_gap_1.Select(0, TextBox_gap_1.Text.Length)
        ElseIf CDbl(TextBox_gap_1.Text) < 0 Or CDbl(TextBox_gap_1.Text) > 9.99E+30 Then
            ' The message repeats the non-negative range exactly as written in the condition.
            MsgBox("Specified value " & TextBox_gap_1.Text & " is not within allowable range ( 0.0 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_gap_1.Select(0, TextBox_gap_1.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same non-negative bounds as the first gap box, 0.0 to 9.99E+30, and shares no code
    ''' with it.
    ''' </summary>
    Private Sub TextBox_gap_2_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_gap_2.Validating
        If Not IsNumeric(TextBox_gap_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_gap_2.Select(0, TextBox_gap_2.Text.Length)
        ElseIf CDbl(TextBox_gap_2.Text) < 0 Or CDbl(TextBox_gap_2.Text) > 9.99E+30 Then
            ' Rejected values stay in the box, selected, because e.Cancel keeps focus here.
            MsgBox("Specified value " & TextBox_gap_2.Text & " is not within allowable range ( 0.0 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_gap_2.Select(0, TextBox_gap_2.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Non-negative range like the gap boxes: 3.5 passes and -3.5 fails.
    ''' </summary>
    Private Sub TextBox_moving_wall_1_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_1.Validating
        If Not IsNumeric(TextBox_moving_wall_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_1.Select(0, TextBox_moving_wall_1.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_1.Text) < 0 Or CDbl(TextBox_moving_wall_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_moving_wall_1.Text & " is not within allowable range ( 0.0 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_1.Select(0, TextBox_moving_wall_1.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Same non-negative bounds as the first moving wall box. A negative entry such as -1 is
    ''' refused here.
    ''' </summary>
    Private Sub TextBox_moving_wall_2_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_2.Validating
        If Not IsNumeric(TextBox_moving_wall_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_2.Select(0, TextBox_moving_wall_2.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_2.Text) < 0 Or CDbl(TextBox_moving_wall_2.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_moving_wall_2.Text & " is not within allowable range ( 0.0 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_2.Select(0, TextBox_moving_wall_2.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' From this box onward, the moving wall ranges are signed. For example, -250 is accepted here
    ''' but would be rejected by the first two moving wall boxes.
    ''' </summary>
    Private Sub TextBox_moving_wall_3_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_3.Validating
        If Not IsNumeric(TextBox_moving_wall_3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_3.Select(0, TextBox_moving_wall_3.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_3.Text) < -9.99E+30 Or CDbl(TextBox_moving_wall_3.Text) > 9.99E+30 Then
            ' Both bounds are reported, since either sign can be out of range in this box.
            MsgBox("Specified value " & TextBox_moving_wall_3.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_3.Select(0, TextBox_moving_wall_3.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Signed range of ±9.99E+30 inclusive, with no guard, so it is checked every time focus leaves
    ''' the box.
    ''' </summary>
    Private Sub TextBox_moving_wall_4_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_4.Validating
        If Not IsNumeric(TextBox_moving_wall_4.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_4.Select(0, TextBox_moving_wall_4.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_4.Text) < -9.99E+30 Or CDbl(TextBox_moving_wall_4.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_moving_wall_4.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_4.Select(0, TextBox_moving_wall_4.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Same signed limits as the previous two boxes. For example, 1E+31 fails on the upper test and
    ''' -1E+31 fails on the lower.
    ''' </summary>
    Private Sub TextBox_moving_wall_5_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_5.Validating
        If Not IsNumeric(TextBox_moving_wall_5.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_5.Select(0, TextBox_moving_wall_5.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_5.Text) < -9.99E+30 Or CDbl(TextBox_moving_wall_5.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_moving_wall_5.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_5.Select(0, TextBox_moving_wall_5.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Validation is identical to the other signed moving wall boxes, so the message text and the
    ''' bounds must be kept in step here as well.
    ''' </summary>
    Private Sub TextBox_moving_wall_6_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_6.Validating
        If Not IsNumeric(TextBox_moving_wall_6.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_6.Select(0, TextBox_moving_wall_6.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_6.Text) < -9.99E+30 Or CDbl(TextBox_moving_wall_6.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_moving_wall_6.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_6.Select(0, TextBox_moving_wall_6.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Signed range. An entry of 0 passes, because the strict comparisons only reject values beyond
    ''' ±9.99E+30.
    ''' </summary>
    Private Sub TextBox_moving_wall_7_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_7.Validating
        If Not IsNumeric(TextBox_moving_wall_7.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_7.Select(0, TextBox_moving_wall_7.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_7.Text) < -9.99E+30 Or CDbl(TextBox_moving_wall_7.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_moving_wall_7.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_7.Select(0, TextBox_moving_wall_7.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Blank or non-numeric text such as "abc" fails the first test before any conversion is
    ''' attempted.
    ''' </summary>
    Private Sub TextBox_moving_wall_8_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_8.Validating
        If Not IsNumeric(TextBox_moving_wall_8.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_8.Select(0, TextBox_moving_wall_8.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_8.Text) < -9.99E+30 Or CDbl(TextBox_moving_wall_8.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_moving_wall_8.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_8.Select(0, TextBox_moving_wall_8.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Signed bounds again. Any failure leaves focus in this box with its text highlighted.
    ''' </summary>
    Private Sub TextBox_moving_wall_9_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_9.Validating
        If Not IsNumeric(TextBox_moving_wall_9.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_9.Select(0, TextBox_moving_wall_9.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_9.Text) < -9.99E+30 Or CDbl(TextBox_moving_wall_9.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_moving_wall_9.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_9.Select(0, TextBox_moving_wall_9.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' The last handler keeps the same two-step pattern: the numeric test guards the CDbl calls, so
    ''' conversion only runs on text that IsNumeric accepted.
    ''' </summary>
    Private Sub TextBox_moving_wall_10_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox_moving_wall_10.Validating
        If Not IsNumeric(TextBox_moving_wall_10.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_10.Select(0, TextBox_moving_wall_10.Text.Length)
        ElseIf CDbl(TextBox_moving_wall_10.Text) < -9.99E+30 Or CDbl(TextBox_moving_wall_10.Text) > 9.99E+30 Then
            ' The message shows the user's original text, not the converted Double, so the value
            ' appears exactly as typed.
            MsgBox("Specified value " & TextBox_moving_wall_10.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_moving_wall_10.Select(0, TextBox_moving_wall_10.Text.Length)
        End If
    End Sub

End Class
