' Checks the form's numeric entry fields as each one loses focus. Each handler first tests the
' control's Text with IsNumeric, then compares the parsed number against fixed bounds. On failure
' it shows a critical message box and sets e.Cancel, so focus stays on that control until the
' value is corrected. The only shared state is the TextBox_melvarel_freq2 check, which reads
' TextBox_melvarel_freq1's current text as its upper bound. A few freq-group controls also accept
' the word "Default" in place of a number. Most handlers parse with Val, while
' ComboBox_melvarel_freq1 and ComboBox_melvarel_freq2 use CDbl.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub TextBox_melvarel_statics9_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics9.Validating
        ' IsNumeric gates the range check, so text such as "abc" or an empty box never reaches Val
        ' and falls to the Else branch instead.
        If IsNumeric(TextBox_melvarel_statics9.Text) Then
            ' Both ends are inclusive, so "0" and "1" pass. "1.5" gives Val 1.5 > 1 and "-0.1"
            ' gives -0.1 < 0, and either one triggers the message.
            If Val(TextBox_melvarel_statics9.Text) < 0 Or Val(TextBox_melvarel_statics9.Text) > 1 Then
                MsgBox("Specified Value " & TextBox_melvarel_statics9.Text & " is not within Allowable Range ( 0.0 to 1.0 )", MsgBoxStyle.Critical, "Error")
                ' Cancelling the Validating event keeps focus in this box, so the user cannot move
                ' to another control that causes validation while the value is out of range.
                e.Cancel = True
            End If
        Else
            ' Any text IsNumeric rejects, an empty box included, is refused with the same cancel,
            ' so this field can never be left blank.
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Only a lower bound is enforced: any number of 0 or more passes. For example "0" and
    ''' "1000000" are accepted, while "-1" is refused.
    ''' </summary>
    Private Sub TextBox_melvarel_statics10_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics10.Validating
        If IsNumeric(TextBox_melvarel_statics10.Text) Then
            If Val(TextBox_melvarel_statics10.Text) < 0 Then
                MsgBox("Specified Value " & TextBox_melvarel_statics10.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Same lower-bound-only rule as TextBox_melvarel_statics10, with no upper limit and zero
    ''' itself allowed.
    ''' </summary>
    Private Sub TextBox_melvarel_statics11_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics11.Validating
        If IsNumeric(TextBox_melvarel_statics11.Text) Then
            If Val(TextBox_melvarel_statics11.Text) < 0 Then
                MsgBox("Specified Value " & TextBox_melvarel_statics11.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Inclusive range from 0 to 1, as for TextBox_melvarel_statics9.
    ''' </summary>
    Private Sub TextBox_melvarel_statics12_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics12.Validating
        If IsNumeric(TextBox_melvarel_statics12.Text) Then
            If Val(TextBox_melvarel_statics12.Text) < 0 Or Val(TextBox_melvarel_statics12.Text) > 1 Then
                MsgBox("Specified Value " & TextBox_melvarel_statics12.Text & " is not within Allowable Range ( 0.0 to 1.0 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' TextBox_melvarel_statics13, 14 and 15 share this non-negative check. "0" and "2.75" pass,
    ''' and any negative entry is refused.
    ''' </summary>
    Private Sub TextBox_melvarel_statics13_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics13.Validating
        If IsNumeric(TextBox_melvarel_statics13.Text) Then
            If Val(TextBox_melvarel_statics13.Text) < 0 Then
                MsgBox("Specified Value " & TextBox_melvarel_statics13.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Non-negative rule: "-0.01" gives Val -0.01 &lt; 0 and is refused, while "0" passes.
    ''' </summary>
    Private Sub TextBox_melvarel_statics14_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics14.Validating
        If IsNumeric(TextBox_melvarel_statics14.Text) Then
            If Val(TextBox_melvarel_statics14.Text) < 0 Then
                MsgBox("Specified Value " & TextBox_melvarel_statics14.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Non-negative rule again, and non-numeric text falls through to the "Please Enter a Number"
    ''' branch.
    ''' </summary>
    Private Sub TextBox_melvarel_statics15_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics15.Validating
        If IsNumeric(TextBox_melvarel_statics15.Text) Then
            If Val(TextBox_melvarel_statics15.Text) < 0 Then
                MsgBox("Specified Value " & TextBox_melvarel_statics15.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The upper bound 2147483647 is Int32.MaxValue, so an accepted value fits a 32-bit Integer
    ''' range. Fractions are not refused, though: "2.5" lies within 1 to 2147483647 and passes.
    ''' </summary>
    Private Sub TextBox_melvarel_implicit1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_implicit1.Validating
        If IsNumeric(TextBox_melvarel_implicit1.Text) Then
            ' Val returns a Double, so an entry such as "3000000000" is compared as 3E9 >
            ' 2147483647 and refused rather than overflowing. "0.5" is refused by the lower test.
            If Val(TextBox_melvarel_implicit1.Text) < 1.0 Or Val(TextBox_melvarel_implicit1.Text) > 2147483647 Then
                MsgBox("Specified Value " & TextBox_melvarel_implicit1.Text & " is not within Allowable Range ( 1 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_implicit2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_implicit2.Validating
        If IsNumeric(TextBox_melvarel_implicit2.Text) Then
            ' Only a lower bound of 1: "1" passes and "0.99" is refused, with no ceiling on large
            ' values.
            If Val(TextBox_melvarel_implicit2.Text) < 1.0 Then
                MsgBox("Specified Value " & TextBox_melvarel_implicit2.Text & " is Less Than 1.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_implicit3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_implicit3.Validating
        If IsNumeric(TextBox_melvarel_implicit3.Text) Then
            ' The range is 1.0 to 10.0 inclusive, so "10" passes and "10.5" is refused, as is
            ' "0.9".
            If Val(TextBox_melvarel_implicit3.Text) < 1.0 Or Val(TextBox_melvarel_implicit3.Text) > 10.0 Then
                MsgBox("Specified Value " & TextBox_melvarel_implicit3.Text & " is not within Allowable Range ( 1.0 to 10.0 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_implicit4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_implicit4.Validating
        If IsNumeric(TextBox_melvarel_implicit4.Text) Then
            ' The test is a strict <, so 0.5 itself is accepted and "0.49" is refused.
            If Val(TextBox_melvarel_implicit4.Text) < 0.5 Then
                MsgBox("Specified Value " & TextBox_melvarel_implicit4.Text & " is Less Than 0.5", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_implicit5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_implicit5.Validating
        If IsNumeric(TextBox_melvarel_implicit5.Text) Then
            ' Because the test is <=, zero itself is invalid here, unlike the other lower-bound
            ' checks in this class. "0" is refused and "0.001" is accepted.
            If Val(TextBox_melvarel_implicit5.Text) <= 0.0 Then
                MsgBox("Specified Value " & TextBox_melvarel_implicit5.Text & " is Less Than or Equal 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_implicit6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_implicit6.Validating
        If IsNumeric(TextBox_melvarel_implicit6.Text) Then
            ' Same inclusive 0 to 1 range as TextBox_melvarel_statics9. Writing the upper bound as
            ' 1.0 instead of 1 does not change the Double comparison.
            If Val(TextBox_melvarel_implicit6.Text) < 0 Or Val(TextBox_melvarel_implicit6.Text) > 1.0 Then
                MsgBox("Specified Value " & TextBox_melvarel_implicit6.Text & " is not within Allowable Range ( 0.0 to 1.0 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Non-negative check, the same as TextBox_melvarel_implicit8 and TextBox_melvarel_implicit9
    ''' below.
    ''' </summary>
    Private Sub TextBox_melvarel_implicit7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_implicit7.Validating
        If IsNumeric(TextBox_melvarel_implicit7.Text) Then
            If Val(TextBox_melvarel_implicit7.Text) < 0.0 Then
                MsgBox("Specified Value " & TextBox_melvarel_implicit7.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Zero passes because the test is a strict &lt; 0.0, and only negative numbers are refused.
    ''' </summary>
    Private Sub TextBox_melvarel_implicit8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_implicit8.Validating
        If IsNumeric(TextBox_melvarel_implicit8.Text) Then
            If Val(TextBox_melvarel_implicit8.Text) < 0.0 Then
                MsgBox("Specified Value " & TextBox_melvarel_implicit8.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Non-negative check, with no upper limit.
    ''' </summary>
    Private Sub TextBox_melvarel_implicit9_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_implicit9.Validating
        If IsNumeric(TextBox_melvarel_implicit9.Text) Then
            If Val(TextBox_melvarel_implicit9.Text) < 0.0 Then
                MsgBox("Specified Value " & TextBox_melvarel_implicit9.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Same 1 to Int32.MaxValue inclusive range as TextBox_melvarel_implicit1.
    ''' </summary>
    Private Sub TextBox_melvarel_explicit1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_explicit1.Validating
        If IsNumeric(TextBox_melvarel_explicit1.Text) Then
            If Val(TextBox_melvarel_explicit1.Text) < 1.0 Or Val(TextBox_melvarel_explicit1.Text) > 2147483647 Then
                MsgBox("Specified Value " & TextBox_melvarel_explicit1.Text & " is not within Allowable Range ( 1 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_explicit2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_explicit2.Validating
        If IsNumeric(TextBox_melvarel_explicit2.Text) Then
            ' The range is 0.0 to 4.0 inclusive: "4" passes, while "4.01" and "-1" are refused.
            If Val(TextBox_melvarel_explicit2.Text) < 0.0 Or Val(TextBox_melvarel_explicit2.Text) > 4.0 Then
                MsgBox("Specified Value " & TextBox_melvarel_explicit2.Text & " is not within Allowable Range ( 0.0 to 4.0 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_explicit3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_explicit3.Validating
        If IsNumeric(TextBox_melvarel_explicit3.Text) Then
            ' The literal 1 is compared against Val's Double result, so "0.999" is still refused
            ' while "1" passes.
            If Val(TextBox_melvarel_explicit3.Text) < 1 Then
                MsgBox("Specified Value " & TextBox_melvarel_explicit3.Text & " is Less Than 1.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_explicit4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_explicit4.Validating
        If IsNumeric(TextBox_melvarel_explicit4.Text) Then
            ' Non-negative check, the same as TextBox_melvarel_explicit5.
            If Val(TextBox_melvarel_explicit4.Text) < 0 Then
                MsgBox("Specified Value " & TextBox_melvarel_explicit4.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_explicit5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_explicit5.Validating
        If IsNumeric(TextBox_melvarel_explicit5.Text) Then
            ' Only negatives are refused here, and zero and any positive size are accepted.
            If Val(TextBox_melvarel_explicit5.Text) < 0 Then
                MsgBox("Specified Value " & TextBox_melvarel_explicit5.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_mode_superposition1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_mode_superposition1.Validating
        If IsNumeric(TextBox_melvarel_mode_superposition1.Text) Then
            ' Unlike TextBox_melvarel_implicit1, the lower bound is 0, so "0" is accepted here.
            ' The upper bound is still Int32.MaxValue, and "2147483648" is refused.
            If Val(TextBox_melvarel_mode_superposition1.Text) < 0 Or Val(TextBox_melvarel_mode_superposition1.Text) > 2147483647 Then
                MsgBox("Specified Value " & TextBox_melvarel_mode_superposition1.Text & " is not within Allowable Range ( 0 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Inclusive range from 1 to Int32.MaxValue. TextBox_melvarel_freq2 uses this box's text as its
    ''' own upper bound.
    ''' </summary>
    Private Sub TextBox_melvarel_freq1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_freq1.Validating
        If IsNumeric(TextBox_melvarel_freq1.Text) Then
            If Val(TextBox_melvarel_freq1.Text) < 1 Or Val(TextBox_melvarel_freq1.Text) > 2147483647 Then
                MsgBox("Specified Value " & TextBox_melvarel_freq1.Text & " is not within Allowable Range ( 1 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The upper bound is read from TextBox_melvarel_freq1 at the moment this box loses focus.
    ''' </summary>
    Private Sub TextBox_melvarel_freq2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_freq2.Validating
        If IsNumeric(TextBox_melvarel_freq2.Text) Then
            ' The bound is re-read on every validation. With TextBox_melvarel_freq1 holding "10",
            ' "10" passes and "11" is refused. If freq1's text is not numeric, Val yields 0 and
            ' only values of 0 pass.
            If Val(TextBox_melvarel_freq2.Text) < 0 Or Val(TextBox_melvarel_freq2.Text) > Val(TextBox_melvarel_freq1.Text) Then
                ' The message names the limit by its label text rather than by number, because the
                ' limit changes with TextBox_melvarel_freq1.
                MsgBox("Specified Value " & TextBox_melvarel_freq2.Text & " is not within Allowable Range ( 0 to 'Number of Frequencies/Mode Shapes' )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_freq3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_freq3.Validating
        If IsNumeric(TextBox_melvarel_freq3.Text) Then
            ' The sense is reversed from the neighbouring checks: only zero or negative numbers
            ' pass. "0" and "-3" are accepted, while "0.1" is refused.
            If Val(TextBox_melvarel_freq3.Text) > 0 Then
                MsgBox("Specified Value " & TextBox_melvarel_freq3.Text & " is Large Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_freq4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_freq4.Validating
        If IsNumeric(TextBox_melvarel_freq4.Text) Then
            ' Non-negative check with no upper limit.
            If Val(TextBox_melvarel_freq4.Text) < 0 Then
                MsgBox("Specified Value " & TextBox_melvarel_freq4.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_freq5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_freq5.Validating
        If IsNumeric(TextBox_melvarel_freq5.Text) Then
            ' The range is 0 to Int32.MaxValue inclusive, and only numeric text reaches this test.
            If Val(TextBox_melvarel_freq5.Text) < 0 Or Val(TextBox_melvarel_freq5.Text) > 2147483647 Then
                MsgBox("Specified Value " & TextBox_melvarel_freq5.Text & " is not within Allowable Range ( 0 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            ' The empty Then branch lets the text "Default" leave the field without a message or
            ' cancel. Any other non-numeric text gets the error below.
            If TextBox_melvarel_freq5.Text = "Default" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub TextBox_melvarel_freq6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_freq6.Validating
        ' The lower bound is 1, so "0" is refused here even though TextBox_melvarel_freq5 allows
        ' it.
        If IsNumeric(TextBox_melvarel_freq6.Text) Then
            If Val(TextBox_melvarel_freq6.Text) < 1 Or Val(TextBox_melvarel_freq6.Text) > 2147483647 Then
                MsgBox("Specified Value " & TextBox_melvarel_freq6.Text & " is not within Allowable Range ( 1 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox_melvarel_freq7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_freq7.Validating
        ' Non-negative check: "0" passes and "-0.5" is refused.
        If IsNumeric(TextBox_melvarel_freq7.Text) Then
            If Val(TextBox_melvarel_freq7.Text) < 0.0 Then
                MsgBox("Specified Value " & TextBox_melvarel_freq7.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub ComboBox_melvarel_freq1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox_melvarel_freq1.Validating
        ' Text holds either what the user typed or the text of the selected list item, so choosing
        ' an entry from the list goes through the same check. CDbl converts only text that
        ' IsNumeric has already accepted.
        If IsNumeric(ComboBox_melvarel_freq1.Text) Then
            ' Numbers must fall between 1 and Int32.MaxValue inclusive, so 0 is refused even
            ' though ComboBox_melvarel_freq2 allows it.
            If CDbl(ComboBox_melvarel_freq1.Text) < 1 Or CDbl(ComboBox_melvarel_freq1.Text) > 2147483647 Then
                ' Values outside 1 to 2147483647 keep focus here, for example "0" or "2147483648".
                MsgBox("Specified Value " & ComboBox_melvarel_freq1.Text & " is not within Allowable Range ( 1 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            ' "Default" passes without a range check, exactly as in TextBox_melvarel_freq5.
            If ComboBox_melvarel_freq1.Text = "Default" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub ComboBox_melvarel_freq2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox_melvarel_freq2.Validating
        If IsNumeric(ComboBox_melvarel_freq2.Text) Then
            ' The range is 0 to Int32.MaxValue inclusive, so "0" is accepted here but would be
            ' refused by ComboBox_melvarel_freq1.
            If CDbl(ComboBox_melvarel_freq2.Text) < 0 Or CDbl(ComboBox_melvarel_freq2.Text) > 2147483647 Then
                MsgBox("Specified Value " & ComboBox_melvarel_freq2.Text & " is not within Allowable Range ( 0 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            ' The text "Default" is let through with no cancel, and any other non-numeric text is
            ' refused below.
            If ComboBox_melvarel_freq2.Text = "Default" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub ComboBox_melvarel_freq3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox_melvarel_freq3.Validating
        If IsNumeric(ComboBox_melvarel_freq3.Text) Then
            ' This parses with Val rather than CDbl and has only a lower bound, so any
            ' non-negative number passes and "-1" is refused.
            If Val(ComboBox_melvarel_freq3.Text) < 0 Then
                MsgBox("Specified Value " & ComboBox_melvarel_freq3.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            If ComboBox_melvarel_freq3.Text = "Default" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rule as ComboBox_melvarel_freq3: non-negative numbers or the text "Default" pass, and
    ''' anything else keeps focus in the box.
    ''' </summary>
    Private Sub ComboBox_melvarel_freq5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox_melvarel_freq5.Validating
        If IsNumeric(ComboBox_melvarel_freq5.Text) Then
            If Val(ComboBox_melvarel_freq5.Text) < 0 Then
                MsgBox("Specified Value " & ComboBox_melvarel_freq5.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            If ComboBox_melvarel_freq5.Text = "Default" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub

End Class
