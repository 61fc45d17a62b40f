' Keeps the Form1 input panels in step with the user's selections and rejects bad numeric entries
' before they are accepted. The selection handlers swap the nine inner-iteration boxes between
' rows of inner_iteration_parameters, bring one of four Tab4 group boxes to the front, and enable
' or disable controls while setting VOF. Every Validating handler follows one pattern. It first
' tests the text with IsNumeric, then checks a range on the value from Val, and on failure shows a
' message box and sets e.Cancel = True, which keeps focus in the box until the entry is corrected.
' Several ranges depend on a combo box's current index, so the same text can pass under one
' selection and fail under another.
Imports System.ComponentModel
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' The nine Tab4_GroupBox2b boxes 2 to 10 act as an editor for one row of
    ''' inner_iteration_parameters at a time. This handler writes the boxes back into the row that
    ''' was shown and then loads the newly chosen row into them.
    ''' </summary>
    Private Sub Tab4_GroupBox2_ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tab4_GroupBox2_ComboBox2.SelectedIndexChanged
        ' The new row index is read before anything is overwritten; previousIndex_inner still
        ' names the row whose values are in the boxes now.
        Dim i As Integer = Tab4_GroupBox2_ComboBox2.SelectedIndex
        ' The old row must be saved before the boxes are refilled, or the user's edits would be
        ' lost. Column k of the row takes TextBox(k + 2), so TextBox2 maps to column 0 and
        ' TextBox10 to column 8.
        inner_iteration_parameters(previousIndex_inner, 0) = Val(Tab4_GroupBox2b_TextBox2.Text)
        inner_iteration_parameters(previousIndex_inner, 1) = Val(Tab4_GroupBox2b_TextBox3.Text)
        inner_iteration_parameters(previousIndex_inner, 2) = Val(Tab4_GroupBox2b_TextBox4.Text)
        inner_iteration_parameters(previousIndex_inner, 3) = Val(Tab4_GroupBox2b_TextBox5.Text)
        inner_iteration_parameters(previousIndex_inner, 4) = Val(Tab4_GroupBox2b_TextBox6.Text)
        inner_iteration_parameters(previousIndex_inner, 5) = Val(Tab4_GroupBox2b_TextBox7.Text)
        inner_iteration_parameters(previousIndex_inner, 6) = Val(Tab4_GroupBox2b_TextBox8.Text)
        inner_iteration_parameters(previousIndex_inner, 7) = Val(Tab4_GroupBox2b_TextBox9.Text)
        inner_iteration_parameters(previousIndex_inner, 8) = Val(Tab4_GroupBox2b_TextBox10.Text)
        ' InvariantCulture always writes a period as the decimal separator, which is the separator
        ' Val reads. A value such as 0.001 therefore comes back as 0.001 when this row is saved on
        ' the next change.
        Tab4_GroupBox2b_TextBox2.Text = inner_iteration_parameters(i, 0).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2b_TextBox3.Text = inner_iteration_parameters(i, 1).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2b_TextBox4.Text = inner_iteration_parameters(i, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2b_TextBox5.Text = inner_iteration_parameters(i, 3).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2b_TextBox6.Text = inner_iteration_parameters(i, 4).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2b_TextBox7.Text = inner_iteration_parameters(i, 5).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2b_TextBox8.Text = inner_iteration_parameters(i, 6).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2b_TextBox9.Text = inner_iteration_parameters(i, 7).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2b_TextBox10.Text = inner_iteration_parameters(i, 8).ToString(System.Globalization.CultureInfo.InvariantCulture)

        ' This index is updated last so the next selection change saves into the row now on
        ' screen. Example: moving from row 0 to row 2 stores the boxes into (0, 0..8), shows (2,
        ' 0..8), and leaves previousIndex_inner = 2. Without this line the next change would
        ' overwrite row 0 with row 2's values.
        previousIndex_inner = i
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button being cleared and for the one being set, so only
    ''' the newly checked button acts. Bringing Tab4_GroupBox2a to the front and sending the other
    ''' three back makes it the group drawn on top.
    ''' </summary>
    Private Sub Tab4_GroupBox2_RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles Tab4_GroupBox2_RadioButton1.CheckedChanged
        If Tab4_GroupBox2_RadioButton1.Checked = True Then
            Tab4_GroupBox2a.BringToFront()
            Tab4_GroupBox2b.SendToBack()
            Tab4_GroupBox2c.SendToBack()
            Tab4_GroupBox2d.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' This handler uses the same checked test as RadioButton1, but it puts Tab4_GroupBox2b on top.
    ''' That is the group whose boxes the ComboBox2 handler above loads and saves.
    ''' </summary>
    Private Sub Tab4_GroupBox2_RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles Tab4_GroupBox2_RadioButton2.CheckedChanged
        If Tab4_GroupBox2_RadioButton2.Checked = True Then
            Tab4_GroupBox2a.SendToBack()
            Tab4_GroupBox2b.BringToFront()
            Tab4_GroupBox2c.SendToBack()
            Tab4_GroupBox2d.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' This handler uses the same pattern and makes Tab4_GroupBox2c the topmost of the four group
    ''' boxes.
    ''' </summary>
    Private Sub Tab4_GroupBox2_RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles Tab4_GroupBox2_RadioButton3.CheckedChanged
        If Tab4_GroupBox2_RadioButton3.Checked = True Then
            Tab4_GroupBox2a.SendToBack()
            Tab4_GroupBox2b.SendToBack()
            Tab4_GroupBox2c.BringToFront()
            Tab4_GroupBox2d.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' This handler uses the same pattern and makes Tab4_GroupBox2d the topmost of the four group
    ''' boxes.
    ''' </summary>
    Private Sub Tab4_GroupBox2_RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles Tab4_GroupBox2_RadioButton4.CheckedChanged
        If Tab4_GroupBox2_RadioButton4.Checked = True Then
            Tab4_GroupBox2a.SendToBack()
            Tab4_GroupBox2b.SendToBack()
            Tab4_GroupBox2c.SendToBack()
            Tab4_GroupBox2d.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' The selected index sets the VOF string and switches one group of six controls on or off
    ''' together. Those controls are the two TextBox9 boxes in groups 2a and 2b, CheckBox8 in 2c,
    ''' and Tab5_ComboBox2, Tab5_TextBox1 and Tab5_TextBox2. An index outside 0 to 2 leaves both the
    ''' controls and VOF as they were.
    ''' </summary>
    Private Sub Tab5_ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tab5_ComboBox1.SelectedIndexChanged
        Select Case Tab5_ComboBox1.SelectedIndex
            ' Index 0 disables all six dependent controls; a disabled control cannot take focus,
            ' so its Validating handler does not run while it stays disabled.
            Case 0
                Tab4_GroupBox2a_TextBox9.Enabled = False
                Tab4_GroupBox2b_TextBox9.Enabled = False
                Tab4_GroupBox2c_CheckBox8.Enabled = False
                Tab5_ComboBox2.Enabled = False
                Tab5_TextBox1.Enabled = False
                Tab5_TextBox2.Enabled = False
                VOF = "NO"

            ' Index 1 enables the same six controls and sets VOF to "YES", with no condition on
            ' analysis_type.
            Case 1
                Tab4_GroupBox2a_TextBox9.Enabled = True
                Tab4_GroupBox2b_TextBox9.Enabled = True
                Tab4_GroupBox2c_CheckBox8.Enabled = True
                Tab5_ComboBox2.Enabled = True
                Tab5_TextBox1.Enabled = True
                Tab5_TextBox2.Enabled = True
                VOF = "YES"

            ' Index 2 is accepted only when analysis_type is exactly "TRANSIENT", and the
            ' comparison is case-sensitive. When it passes, the controls are enabled as for index
            ' 1 and VOF is set to "CAVITATION".
            Case 2
                If analysis_type = "TRANSIENT" Then
                    Tab4_GroupBox2a_TextBox9.Enabled = True
                    Tab4_GroupBox2b_TextBox9.Enabled = True
                    Tab4_GroupBox2c_CheckBox8.Enabled = True
                    Tab5_ComboBox2.Enabled = True
                    Tab5_TextBox1.Enabled = True
                    Tab5_TextBox2.Enabled = True
                    VOF = "CAVITATION"
                Else
                    MsgBox("VOF with cavitation can only be used for transient analysis.",
                        MsgBoxStyle.Critical,
                        "Error")
                    ' Setting SelectedIndex from 2 to 0 raises SelectedIndexChanged again, so this
                    ' handler re-enters through Case 0, which disables the controls and sets VOF
                    ' to "NO" before control returns here.
                    Tab5_ComboBox1.SelectedIndex = 0
                    ' VOF is already "NO" after the nested Case 0 run; this assignment sets the
                    ' same value again once that nested call has returned.
                    VOF = "NO"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 enables Tab5_TextBox3 and index 1 disables it; any other index leaves its Enabled
    ''' state unchanged.
    ''' </summary>
    Private Sub Tab5_ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tab5_ComboBox3.SelectedIndexChanged
        Select Case Tab5_ComboBox3.SelectedIndex
            Case 0
                Tab5_TextBox3.Enabled = True
            Case 1
                Tab5_TextBox3.Enabled = False

        End Select
    End Sub

    ''' <summary>
    ''' The material table is shown as a modal dialog, so this handler waits until Form2 is closed.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so the Using
        ' block disposes the Form2 instance when ShowDialog returns.
        Using DisplayMaterialTable As New Form2
            DisplayMaterialTable.ShowDialog()
        End Using

    End Sub

#Region "Validation"


#Region "TAB1"


    ''' <summary>
    ''' The allowed range depends on Tab1_ComboBox2. Index 0 accepts 0.5 to 1.0 including both ends,
    ''' and index 1 accepts only values strictly between them. Any other index checks only that the
    ''' text is numeric.
    ''' </summary>
    Private Sub Tab1_TextBox1_Validating(sender As Object, e As CancelEventArgs) Handles Tab1_TextBox1.Validating
        ' IsNumeric has to run before Val because Val returns 0 for text with no leading number;
        ' "abc" would become 0 and could pass any range that admits zero.
        If IsNumeric(Tab1_TextBox1.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            ' Cancelling the Validating event keeps focus in this text box, so the user cannot
            ' leave it until the value passes both checks.
            e.Cancel = True
        Else
            Select Case Tab1_ComboBox2.SelectedIndex
                Case 0
                    ' In the inclusive case, 0.5 and 1.0 both pass, while 0.49 and 1.01 are
                    ' rejected.
                    If Val(Tab1_TextBox1.Text) < 0.5 Or Val(Tab1_TextBox1.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab1_TextBox1.Text & " is not within allowable range ( 0.5 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If

                Case 1
                    ' In the exclusive case, 0.5 and 1.0 themselves are rejected, while 0.75
                    ' passes.
                    If Val(Tab1_TextBox1.Text) <= 0.5 Or Val(Tab1_TextBox1.Text) >= 1.0 Then
                        MsgBox("Specified value " & Tab1_TextBox1.Text & " is not within allowable range ( 0.5 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Any non-negative number is accepted here, including zero.
    ''' </summary>
    Private Sub Tab1_TextBox2_Validating(sender As Object, e As CancelEventArgs) Handles Tab1_TextBox2.Validating
        If IsNumeric(Tab1_TextBox2.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' The test is a strict less-than, so "0" passes and "-0.1" fails.
            If Val(Tab1_TextBox2.Text) < 0.0 Then
                MsgBox("Specified value " & Tab1_TextBox2.Text & " is less than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#Region "TAB2"
    ''' <summary>
    ''' Zero and any positive number are accepted; only negatives fail after the numeric test.
    ''' </summary>
    Private Sub Tab2_TextBox1_Validating(sender As Object, e As CancelEventArgs) Handles Tab2_TextBox1.Validating
        If IsNumeric(Tab2_TextBox1.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' There is no upper bound, so a large value such as 1000000 passes.
            If Val(Tab2_TextBox1.Text) < 0.0 Then
                MsgBox("Specified value " & Tab2_TextBox1.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
#End Region


#Region "TAB3"
    ''' <summary>
    ''' The value must be at least 1, and fractions above 1 are also accepted.
    ''' </summary>
    Private Sub Tab3_TextBox1_Validating(sender As Object, e As CancelEventArgs) Handles Tab3_TextBox1.Validating
        If IsNumeric(Tab3_TextBox1.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' For example, 0.99 is rejected, while 1 and 2.5 both pass; nothing requires a whole
            ' number.
            If Val(Tab3_TextBox1.Text) < 1.0 Then
                MsgBox("Specified value " & Tab3_TextBox1.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' This box accepts zero and any positive value, with the same pattern as Tab2_TextBox1.
    ''' </summary>
    Private Sub Tab3_TextBox2_Validating(sender As Object, e As CancelEventArgs) Handles Tab3_TextBox2.Validating
        If IsNumeric(Tab3_TextBox2.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' The strict less-than lets exactly 0 through.
            If Val(Tab3_TextBox2.Text) < 0.0 Then
                MsgBox("Specified value " & Tab3_TextBox2.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' This box uses the same non-negative rule: "0" passes and "-1" is rejected with the "less
    ''' than 0" message.
    ''' </summary>
    Private Sub Tab3_TextBox3_Validating(sender As Object, e As CancelEventArgs) Handles Tab3_TextBox3.Validating
        If IsNumeric(Tab3_TextBox3.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            If Val(Tab3_TextBox3.Text) < 0.0 Then
                MsgBox("Specified value " & Tab3_TextBox3.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' This box uses the same non-negative rule as the Tab3 boxes above it, with no upper bound.
    ''' </summary>
    Private Sub Tab3_TextBox4_Validating(sender As Object, e As CancelEventArgs) Handles Tab3_TextBox4.Validating
        If IsNumeric(Tab3_TextBox4.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            If Val(Tab3_TextBox4.Text) < 0.0 Then
                MsgBox("Specified value " & Tab3_TextBox4.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' This box uses the same non-negative rule; the numeric test runs first so that text Val would
    ''' read as 0 is not accepted.
    ''' </summary>
    Private Sub Tab3_TextBox5_Validating(sender As Object, e As CancelEventArgs) Handles Tab3_TextBox5.Validating
        If IsNumeric(Tab3_TextBox5.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            If Val(Tab3_TextBox5.Text) < 0.0 Then
                MsgBox("Specified value " & Tab3_TextBox5.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "TAB4"
    ''' <summary>
    ''' The value must be at least 1, the same lower bound as Tab3_TextBox1.
    ''' </summary>
    Private Sub Tab4_GroupBox1_TextBox1_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox1_TextBox1.Validating
        If IsNumeric(Tab4_GroupBox1_TextBox1.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' For example, 0.5 is rejected and 1.0 passes; only the lower bound is tested.
            If Val(Tab4_GroupBox1_TextBox1.Text) < 1.0 Then
                MsgBox("Specified value " & Tab4_GroupBox1_TextBox1.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Zero and positive values are accepted in this box.
    ''' </summary>
    Private Sub Tab4_GroupBox1_TextBox2_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox1_TextBox2.Validating
        If IsNumeric(Tab4_GroupBox1_TextBox2.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            If Val(Tab4_GroupBox1_TextBox2.Text) < 0.0 Then
                MsgBox("Specified value " & Tab4_GroupBox1_TextBox2.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' This box uses the same non-negative rule, with zero allowed.
    ''' </summary>
    Private Sub Tab4_GroupBox1_TextBox3_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox1_TextBox3.Validating
        If IsNumeric(Tab4_GroupBox1_TextBox3.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            If Val(Tab4_GroupBox1_TextBox3.Text) < 0.0 Then
                MsgBox("Specified value " & Tab4_GroupBox1_TextBox3.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' This box uses the same non-negative rule as TextBox2 and TextBox3 of this group.
    ''' </summary>
    Private Sub Tab4_GroupBox1_TextBox4_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox1_TextBox4.Validating
        If IsNumeric(Tab4_GroupBox1_TextBox4.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            If Val(Tab4_GroupBox1_TextBox4.Text) < 0.0 Then
                MsgBox("Specified value " & Tab4_GroupBox1_TextBox4.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' This box uses the same non-negative rule, with no upper limit.
    ''' </summary>
    Private Sub Tab4_GroupBox1_TextBox5_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox1_TextBox5.Validating
        If IsNumeric(Tab4_GroupBox1_TextBox5.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            If Val(Tab4_GroupBox1_TextBox5.Text) < 0.0 Then
                MsgBox("Specified value " & Tab4_GroupBox1_TextBox5.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' This box uses the same non-negative rule, which also ends the Tab4_GroupBox1 checks.
    ''' </summary>
    Private Sub Tab4_GroupBox1_TextBox6_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox1_TextBox6.Validating
        If IsNumeric(Tab4_GroupBox1_TextBox6.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            If Val(Tab4_GroupBox1_TextBox6.Text) < 0.0 Then
                MsgBox("Specified value " & Tab4_GroupBox1_TextBox6.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The value must be at least 1; this is the only 2a box whose check ignores
    ''' Tab4_GroupBox2_ComboBox1.
    ''' </summary>
    Private Sub Tab4_GroupBox2a_TextBox1_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2a_TextBox1.Validating
        If IsNumeric(Tab4_GroupBox2a_TextBox1.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' A value of 1 passes and 0.5 fails; larger values are not limited.
            If Val(Tab4_GroupBox2a_TextBox1.Text) < 1.0 Then
                MsgBox("Specified value " & Tab4_GroupBox2a_TextBox1.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The range depends on the index selected in Tab4_GroupBox2_ComboBox1, which is read when the
    ''' box loses focus. TextBox3 to TextBox6 of this group use the same three groups of indices.
    ''' </summary>
    Private Sub Tab4_GroupBox2a_TextBox2_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2a_TextBox2.Validating
        ' The index is read when validation runs rather than when the text was typed. Changing
        ' ComboBox1 afterwards does not re-check text that was already accepted.
        Dim matIndex As Integer = Tab4_GroupBox2_ComboBox1.SelectedIndex
        If IsNumeric(Tab4_GroupBox2a_TextBox2.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' An index not listed in any Case, including -1 when nothing is selected, skips the
            ' range check after the numeric test.
            Select Case matIndex
                ' For indices 0, 1 and 9 the value must lie between 1.0E-8 and 2.0 inclusive. For
                ' example, 1.5 passes and 5 fails.
                Case 0, 1, 9
                    If Val(Tab4_GroupBox2a_TextBox2.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox2.Text) > 2.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox2.Text & " is not within allowable range ( 1.0E-8 to 2.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                ' For indices 2, 3, 6 and 10 any numeric text is accepted, including zero and
                ' negatives.
                Case 2, 3, 6, 10

                ' For indices 4, 5, 7 and 8 the upper limit rises to 1.0E+8. The value 5, rejected
                ' under index 0, passes here, but 0 still fails the 1.0E-8 lower bound.
                Case 4, 5, 7, 8
                    If Val(Tab4_GroupBox2a_TextBox2.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox2.Text) > 100000000.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox2.Text & " is not within allowable range ( 1.0E-8 to 1.0E+8 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box checks the same index-dependent ranges as TextBox2. Under index 9, for example, 2.0
    ''' is accepted and 2.01 is rejected.
    ''' </summary>
    Private Sub Tab4_GroupBox2a_TextBox3_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2a_TextBox3.Validating
        Dim matIndex As Integer = Tab4_GroupBox2_ComboBox1.SelectedIndex
        If IsNumeric(Tab4_GroupBox2a_TextBox3.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case matIndex
                Case 0, 1, 9
                    If Val(Tab4_GroupBox2a_TextBox3.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox3.Text) > 2.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox3.Text & " is not within allowable range ( 1.0E-8 to 2.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3, 6, 10

                Case 4, 5, 7, 8
                    If Val(Tab4_GroupBox2a_TextBox3.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox3.Text) > 100000000.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox3.Text & " is not within allowable range ( 1.0E-8 to 1.0E+8 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box follows the same index-dependent rules. Under indices 2, 3, 6 and 10 it accepts any
    ''' number, even a negative one.
    ''' </summary>
    Private Sub Tab4_GroupBox2a_TextBox4_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2a_TextBox4.Validating
        Dim matIndex As Integer = Tab4_GroupBox2_ComboBox1.SelectedIndex
        If IsNumeric(Tab4_GroupBox2a_TextBox4.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case matIndex
                Case 0, 1, 9
                    If Val(Tab4_GroupBox2a_TextBox4.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox4.Text) > 2.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox4.Text & " is not within allowable range ( 1.0E-8 to 2.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3, 6, 10

                Case 4, 5, 7, 8
                    If Val(Tab4_GroupBox2a_TextBox4.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox4.Text) > 100000000.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox4.Text & " is not within allowable range ( 1.0E-8 to 1.0E+8 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box follows the same index-dependent rules. Under index 8, for example, 100000000
    ''' passes and 100000001 fails.
    ''' </summary>
    Private Sub Tab4_GroupBox2a_TextBox5_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2a_TextBox5.Validating
        Dim matIndex As Integer = Tab4_GroupBox2_ComboBox1.SelectedIndex
        If IsNumeric(Tab4_GroupBox2a_TextBox5.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case matIndex
                Case 0, 1, 9
                    If Val(Tab4_GroupBox2a_TextBox5.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox5.Text) > 2.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox5.Text & " is not within allowable range ( 1.0E-8 to 2.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3, 6, 10

                Case 4, 5, 7, 8
                    If Val(Tab4_GroupBox2a_TextBox5.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox5.Text) > 100000000.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox5.Text & " is not within allowable range ( 1.0E-8 to 1.0E+8 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box follows the same index-dependent rules. Under indices 0, 1, 4, 5, 7, 8 and 9, zero
    ''' fails because of the 1.0E-8 lower bound.
    ''' </summary>
    Private Sub Tab4_GroupBox2a_TextBox6_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2a_TextBox6.Validating
        Dim matIndex As Integer = Tab4_GroupBox2_ComboBox1.SelectedIndex
        If IsNumeric(Tab4_GroupBox2a_TextBox6.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case matIndex
                Case 0, 1, 9
                    If Val(Tab4_GroupBox2a_TextBox6.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox6.Text) > 2.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox6.Text & " is not within allowable range ( 1.0E-8 to 2.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3, 6, 10

                Case 4, 5, 7, 8
                    If Val(Tab4_GroupBox2a_TextBox6.Text) < 1.0E-8 Or Val(Tab4_GroupBox2a_TextBox6.Text) > 100000000.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2a_TextBox6.Text & " is not within allowable range ( 1.0E-8 to 1.0E+8 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Prints every n outer iterations; 0 (no printing) is accepted, only negatives are rejected.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox1_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox1.Validating
        ' The numeric test runs first, so empty text fails here rather than being read by Val as 0
        ' and accepted.
        If IsNumeric(Tab4_GroupBox2b_TextBox1.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' Only the sign is checked, so a fractional value such as 2.5 also passes.
            If Val(Tab4_GroupBox2b_TextBox1.Text) < 0.0 Then
                MsgBox("Specified value " & Tab4_GroupBox2b_TextBox1.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The range comes from the row chosen in Tab4_GroupBox2_ComboBox2: rows 0 and 1 (reduction
    ''' numbers) allow 1.0E-8 to 1.0, rows 2 and 3 (minimum/maximum number of inner iterations)
    ''' must be at least 1. The same holds for Tab4_GroupBox2b_TextBox3 to 10 below.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox2_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox2.Validating
        ' This box holds column 0 of the row loaded by the ComboBox2 handler, so the range checked
        ' here matches the row that is currently on screen.
        If IsNumeric(Tab4_GroupBox2b_TextBox2.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' A SelectedIndex outside 0 to 3 checks only that the text is numeric.
            Select Case Tab4_GroupBox2_ComboBox2.SelectedIndex
                Case 0, 1
                    ' Under rows 0 and 1, for example, 0.5 passes and 1.5 fails; 0 fails because
                    ' it is below 1.0E-8.
                    If Val(Tab4_GroupBox2b_TextBox2.Text) < 1.0E-8 Or Val(Tab4_GroupBox2b_TextBox2.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox2.Text & " is not within allowable range ( 1.0E-8 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                ' Under rows 2 and 3 only the lower bound applies, so 1.5 passes; nothing here
                ' requires a whole number.
                Case 2, 3
                    If Val(Tab4_GroupBox2b_TextBox2.Text) < 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox2.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box holds column 1 of the current row and uses the same row-dependent ranges as
    ''' TextBox2.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox3_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox3.Validating
        If IsNumeric(Tab4_GroupBox2b_TextBox3.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case Tab4_GroupBox2_ComboBox2.SelectedIndex
                Case 0, 1
                    If Val(Tab4_GroupBox2b_TextBox3.Text) < 1.0E-8 Or Val(Tab4_GroupBox2b_TextBox3.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox3.Text & " is not within allowable range ( 1.0E-8 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3
                    If Val(Tab4_GroupBox2b_TextBox3.Text) < 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox3.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box holds column 2 of the current row and uses the same row-dependent ranges.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox4_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox4.Validating
        If IsNumeric(Tab4_GroupBox2b_TextBox4.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case Tab4_GroupBox2_ComboBox2.SelectedIndex
                Case 0, 1
                    If Val(Tab4_GroupBox2b_TextBox4.Text) < 1.0E-8 Or Val(Tab4_GroupBox2b_TextBox4.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox4.Text & " is not within allowable range ( 1.0E-8 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3
                    If Val(Tab4_GroupBox2b_TextBox4.Text) < 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox4.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box holds column 3 of the current row and uses the same row-dependent ranges.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox5_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox5.Validating
        If IsNumeric(Tab4_GroupBox2b_TextBox5.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case Tab4_GroupBox2_ComboBox2.SelectedIndex
                Case 0, 1
                    If Val(Tab4_GroupBox2b_TextBox5.Text) < 1.0E-8 Or Val(Tab4_GroupBox2b_TextBox5.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox5.Text & " is not within allowable range ( 1.0E-8 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3
                    If Val(Tab4_GroupBox2b_TextBox5.Text) < 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox5.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box holds column 4 of the current row and uses the same row-dependent ranges.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox6_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox6.Validating
        If IsNumeric(Tab4_GroupBox2b_TextBox6.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case Tab4_GroupBox2_ComboBox2.SelectedIndex
                Case 0, 1
                    If Val(Tab4_GroupBox2b_TextBox6.Text) < 1.0E-8 Or Val(Tab4_GroupBox2b_TextBox6.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox6.Text & " is not within allowable range ( 1.0E-8 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3
                    If Val(Tab4_GroupBox2b_TextBox6.Text) < 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox6.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box holds column 5 of the current row and uses the same row-dependent ranges.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox7_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox7.Validating
        If IsNumeric(Tab4_GroupBox2b_TextBox7.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case Tab4_GroupBox2_ComboBox2.SelectedIndex
                Case 0, 1
                    If Val(Tab4_GroupBox2b_TextBox7.Text) < 1.0E-8 Or Val(Tab4_GroupBox2b_TextBox7.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox7.Text & " is not within allowable range ( 1.0E-8 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3
                    If Val(Tab4_GroupBox2b_TextBox7.Text) < 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox7.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box holds column 6 of the current row and uses the same row-dependent ranges.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox8_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox8.Validating
        If IsNumeric(Tab4_GroupBox2b_TextBox8.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case Tab4_GroupBox2_ComboBox2.SelectedIndex
                Case 0, 1
                    If Val(Tab4_GroupBox2b_TextBox8.Text) < 1.0E-8 Or Val(Tab4_GroupBox2b_TextBox8.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox8.Text & " is not within allowable range ( 1.0E-8 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3
                    If Val(Tab4_GroupBox2b_TextBox8.Text) < 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox8.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box holds column 7 of the current row. Tab5_ComboBox1 index 0 disables it, so this
    ''' check runs only while index 1 or 2 has it enabled. The ComboBox2 handler still saves and
    ''' loads its text either way.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox9_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox9.Validating
        If IsNumeric(Tab4_GroupBox2b_TextBox9.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case Tab4_GroupBox2_ComboBox2.SelectedIndex
                Case 0, 1
                    If Val(Tab4_GroupBox2b_TextBox9.Text) < 1.0E-8 Or Val(Tab4_GroupBox2b_TextBox9.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox9.Text & " is not within allowable range ( 1.0E-8 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3
                    If Val(Tab4_GroupBox2b_TextBox9.Text) < 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox9.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' This box holds column 8, the last column copied by the ComboBox2 handler, and uses the same
    ''' row-dependent ranges.
    ''' </summary>
    Private Sub Tab4_GroupBox2b_TextBox10_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2b_TextBox10.Validating
        If IsNumeric(Tab4_GroupBox2b_TextBox10.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            Select Case Tab4_GroupBox2_ComboBox2.SelectedIndex
                Case 0, 1
                    If Val(Tab4_GroupBox2b_TextBox10.Text) < 1.0E-8 Or Val(Tab4_GroupBox2b_TextBox10.Text) > 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox10.Text & " is not within allowable range ( 1.0E-8 to 1.0 )", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
                Case 2, 3
                    If Val(Tab4_GroupBox2b_TextBox10.Text) < 1.0 Then
                        MsgBox("Specified value " & Tab4_GroupBox2b_TextBox10.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' CPU limit in seconds: at least 1.
    ''' </summary>
    Private Sub Tab4_GroupBox2d_TextBox1_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2d_TextBox1.Validating
        ' The numeric test runs first, so an empty box is rejected rather than treated as 0.
        If IsNumeric(Tab4_GroupBox2d_TextBox1.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' For example, 0.5 is rejected and 1 passes; there is no upper limit and no
            ' whole-number check.
            If Val(Tab4_GroupBox2d_TextBox1.Text) < 1.0 Then
                MsgBox("Specified value " & Tab4_GroupBox2d_TextBox1.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Minimum turbulence K and epsilon: zero is accepted and only negatives are rejected.
    ''' </summary>
    Private Sub Tab4_GroupBox2d_TextBox2_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2d_TextBox2.Validating
        ' The numeric test runs before the sign check, so text with no leading number cannot be
        ' accepted as 0.
        If IsNumeric(Tab4_GroupBox2d_TextBox2.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' The strict less-than accepts exactly 0, while -0.001 is rejected.
            If Val(Tab4_GroupBox2d_TextBox2.Text) < 0.0 Then
                MsgBox("Specified value " & Tab4_GroupBox2d_TextBox2.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' This box uses the same non-negative rule as TextBox2 of this group, with zero accepted and
    ''' no upper limit.
    ''' </summary>
    Private Sub Tab4_GroupBox2d_TextBox3_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2d_TextBox3.Validating
        If IsNumeric(Tab4_GroupBox2d_TextBox3.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' "0" passes and "-1" is rejected with the "less than 0" message.
            If Val(Tab4_GroupBox2d_TextBox3.Text) < 0.0 Then
                MsgBox("Specified value " & Tab4_GroupBox2d_TextBox3.Text & " is less than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turbulence viscosity limit factor: at least 1.
    ''' </summary>
    Private Sub Tab4_GroupBox2d_TextBox4_Validating(sender As Object, e As CancelEventArgs) Handles Tab4_GroupBox2d_TextBox4.Validating
        ' The numeric test runs first, so blank text cannot slip through as Val's 0.
        If IsNumeric(Tab4_GroupBox2d_TextBox4.Text) = False Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        Else
            ' For example, 0.9 fails and 1.0 or 10 passes; only the lower bound is enforced.
            If Val(Tab4_GroupBox2d_TextBox4.Text) < 1.0 Then
                MsgBox("Specified value " & Tab4_GroupBox2d_TextBox4.Text & " is less than 1", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#End Region

End Class
