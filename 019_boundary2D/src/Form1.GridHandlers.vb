' Restricts typing in sixteen DataGridView controls on this form to digits and checks each value
' before a cell is committed, using four handlers per grid with the same logic. While a cell is
' being edited, EditingControlShowing attaches the shared NumericValuesOnly filter to the grid's
' editing control, so only digits and Backspace reach it. When the user tries to leave the cell,
' CellValidating accepts an empty value or one that IsNumeric accepts. Otherwise it marks the row,
' shows a dialog and keeps the cell in edit mode. CellEndEdit clears that row mark once editing
' ends, and DataError shows a fixed message whose wording depends on the grid.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the user tries to leave a cell of the first fixed pressure grid, whether or
    ''' not the text changed; e.FormattedValue holds the proposed text, not the value already stored
    ''' in the cell.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_1_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_fixed_pressure_1.CellValidating

        ' A blank cell is not checked, so the user can leave a cell empty. If the grid then fails
        ' to store the blank, the user sees this grid's DataError message instead.
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            ' Returning without setting e.Cancel lets the grid go on and commit the blank value.
            Return
        End If
        ' IsNumeric accepts more than the key filter lets a user type. For example, "12" passes
        ' and "12a" fails, and "-5" also passes even though the minus key is blocked while typing.
        If Not IsNumeric(e.FormattedValue) Then
            ' ErrorText is set on the whole row, not on the cell, so the grid's error mark appears
            ' against the row; it stays until CellEndEdit clears it.
            DataGridView_fixed_pressure_1.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            ' The modal box appears on every failed attempt to leave the cell, in addition to the
            ' row mark.
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            ' Cancelling keeps the cell in edit mode with the rejected text still in it, so
            ' CellEndEdit does not run until the text is corrected or the edit is abandoned.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shows one fixed message for any error the grid reports here; e.Exception and e.Context are
    ''' never read, so every kind of commit or formatting failure in this grid gives the same text.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_1_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_fixed_pressure_1.DataError
        MsgBox("Point number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' The grid reuses one editing control across edits, so the filter is removed before it is
    ''' added again. Without the RemoveHandler, each new edit would attach another copy, and
    ''' NumericValuesOnly would run once per copy on every key.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_1_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_fixed_pressure_1.EditingControlShowing
        ' RemoveHandler on a delegate that is not attached does nothing, so this pair also works
        ' on the first edit.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        ' The filter is attached whichever column is being edited, so every column whose editing
        ' control raises KeyPress accepts only digits.
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' The row's error mark is cleared here, when editing ends, rather than on success in
    ''' CellValidating, so the mark stays visible for as long as the rejected edit is open.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_1_CellEndEdit(ByVal sender As Object,
                                                      ByVal e As DataGridViewCellEventArgs) Handles DataGridView_fixed_pressure_1.CellEndEdit
        ' e.RowIndex identifies the row whose cell just left edit mode; the row's ErrorText is
        ' cleared even if another cell in the row set it.
        DataGridView_fixed_pressure_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the same check as the first fixed pressure grid. The rule is repeated in each grid's
    ''' own handler, so a change to what counts as valid input must be made in all sixteen
    ''' CellValidating handlers.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_2_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_fixed_pressure_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        ' The test uses only IsNumeric, so a number of any size or sign that IsNumeric accepts
        ' passes; no range is checked here.
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_fixed_pressure_2.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            ' As with the first grid, setting e.Cancel stops focus moving to another cell or
            ' control until the text is fixed.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' This differs from the first grid's DataError handler only in its wording, which names a
    ''' curve number.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_2_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_fixed_pressure_2.DataError
        MsgBox("Curve number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' This grid shares the single NumericValuesOnly method with every other grid in this class, so
    ''' changing that method changes the typing rule for all of them at once.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_2_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_fixed_pressure_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_fixed_pressure_2_CellEndEdit(ByVal sender As Object,
                                                      ByVal e As DataGridViewCellEventArgs) Handles DataGridView_fixed_pressure_2.CellEndEdit
        ' A row with no error already has empty ErrorText, so for rows that passed validation this
        ' assignment changes nothing.
        DataGridView_fixed_pressure_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the third fixed pressure grid, with the same validation flow as the first two.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_3_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_fixed_pressure_3.CellValidating

        ' ToString is applied to the formatted value before the test, so the check sees the text
        ' as the user entered it.
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        ' Text that the key filter allows is always a run of digits and so always passes here;
        ' this branch catches text that reaches the cell some other way.
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_fixed_pressure_3.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a surface number. The message does not identify the cell that failed,
    ''' because e.RowIndex and e.ColumnIndex are never read.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_3_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_fixed_pressure_3.DataError
        MsgBox("Surface number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' The editing control passed in e.Control belongs to this grid alone, so the handler changes
    ''' here affect no other grid's editing control.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_3_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_fixed_pressure_3.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_fixed_pressure_3_CellEndEdit(ByVal sender As Object,
                                                      ByVal e As DataGridViewCellEventArgs) Handles DataGridView_fixed_pressure_3.CellEndEdit
        ' Clearing the mark here, and not in CellValidating, also removes a mark left over from an
        ' edit the user abandoned.
        DataGridView_fixed_pressure_3.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the fourth fixed pressure grid; its handlers match the first three except for the
    ''' DataError wording.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_4_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_fixed_pressure_4.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        ' When this fails, the row mark, the dialog and the cancel all happen together, in that
        ' order.
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_fixed_pressure_4.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a node number, as do the DataError handlers of the fourth inlet velocity
    ''' and fourth inlet turbulence grids.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_4_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_fixed_pressure_4.DataError
        MsgBox("Node number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' As in the other grids, removing the handler before adding it keeps exactly one filter on the
    ''' reused editing control.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_4_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_fixed_pressure_4.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' This clears the row mark for the fourth fixed pressure grid after any edit ends, whether or
    ''' not that edit was accepted.
    ''' </summary>
    Private Sub DataGridView_fixed_pressure_4_CellEndEdit(ByVal sender As Object,
                                                      ByVal e As DataGridViewCellEventArgs) Handles DataGridView_fixed_pressure_4.CellEndEdit
        DataGridView_fixed_pressure_4.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub
    ''' <summary>
    ''' The inlet velocity grids copy the fixed pressure grids handler for handler, including the
    ''' DataError wording by position: point, curve, surface, node.
    ''' </summary>
    Private Sub DataGridView_inlet_velocity_1_CellValidating(ByVal sender As Object,
        ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_inlet_velocity_1.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        ' The same IsNumeric rule applies as for fixed pressure, so an entry accepted there is
        ' accepted here.
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_inlet_velocity_1.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a point number, matching the first fixed pressure and first inlet
    ''' turbulence grids.
    ''' </summary>
    Private Sub DataGridView_inlet_velocity_1_DataError(ByVal sender As Object,
        ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_inlet_velocity_1.DataError
        MsgBox("Point number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' This attaches the same digit-only filter to the first inlet velocity grid's editing control.
    ''' </summary>
    Private Sub DataGridView_inlet_velocity_1_EditingControlShowing(
         ByVal sender As Object,
         ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_inlet_velocity_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_inlet_velocity_1_CellEndEdit(ByVal sender As Object,
                                                          ByVal e As DataGridViewCellEventArgs) Handles DataGridView_inlet_velocity_1.CellEndEdit
        DataGridView_inlet_velocity_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the second inlet velocity grid, with the same blank-accepting, numeric-only check.
    ''' </summary>
    Private Sub DataGridView_inlet_velocity_2_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_inlet_velocity_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        ' If IsNumeric rejects the text, the row is marked and the cell stays open for correction.
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_inlet_velocity_2.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a curve number, like the second grid of each four-grid group and the first
    ''' gap and moving wall grids.
    ''' </summary>
    Private Sub DataGridView_inlet_velocity_2_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_inlet_velocity_2.DataError
        MsgBox("Curve number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_inlet_velocity_2_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_inlet_velocity_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_inlet_velocity_2_CellEndEdit(ByVal sender As Object,
                                                          ByVal e As DataGridViewCellEventArgs) Handles DataGridView_inlet_velocity_2.CellEndEdit
        DataGridView_inlet_velocity_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub
    ''' <summary>
    ''' This is the third inlet velocity grid; only the control name in each handler differs from
    ''' the grids above.
    ''' </summary>
    Private Sub DataGridView_inlet_velocity_3_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_inlet_velocity_3.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_inlet_velocity_3.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a surface number, as in the other third grids.
    ''' </summary>
    Private Sub DataGridView_inlet_velocity_3_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_inlet_velocity_3.DataError
        MsgBox("Surface number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_inlet_velocity_3_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_inlet_velocity_3.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_inlet_velocity_3_CellEndEdit(ByVal sender As Object,
                                                          ByVal e As DataGridViewCellEventArgs) Handles DataGridView_inlet_velocity_3.CellEndEdit
        DataGridView_inlet_velocity_3.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the fourth inlet velocity grid, validated the same way as the fourth fixed pressure
    ''' grid.
    ''' </summary>
    Private Sub DataGridView_inlet_velocity_4_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_inlet_velocity_4.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_inlet_velocity_4.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a node number, as in the fourth fixed pressure grid.
    ''' </summary>
    Private Sub DataGridView_inlet_velocity_4_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_inlet_velocity_4.DataError
        MsgBox("Node number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_inlet_velocity_4_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_inlet_velocity_4.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_inlet_velocity_4_CellEndEdit(ByVal sender As Object,
                                                          ByVal e As DataGridViewCellEventArgs) Handles DataGridView_inlet_velocity_4.CellEndEdit
        DataGridView_inlet_velocity_4.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' The inlet turbulence grids follow the same four-handler pattern and the same DataError
    ''' wording by position as the inlet velocity grids.
    ''' </summary>
    Private Sub DataGridView_inlet_turbulence_1_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_inlet_turbulence_1.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        ' A rejected value leaves the cell in edit mode, so the user cannot move on to another
        ' turbulence value until this one is numeric or blank.
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_inlet_turbulence_1.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_inlet_turbulence_1_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_inlet_turbulence_1.DataError
        MsgBox("Point number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' The digit-only filter is also attached here, so typed turbulence values can only be whole
    ''' numbers of digits.
    ''' </summary>
    Private Sub DataGridView_inlet_turbulence_1_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_inlet_turbulence_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_inlet_turbulence_1_CellEndEdit(ByVal sender As Object,
                                                            ByVal e As DataGridViewCellEventArgs) Handles DataGridView_inlet_turbulence_1.CellEndEdit
        DataGridView_inlet_turbulence_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the second inlet turbulence grid, with the same checks as the first.
    ''' </summary>
    Private Sub DataGridView_inlet_turbulence_2_CellValidating(ByVal sender As Object,
ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_inlet_turbulence_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_inlet_turbulence_2.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' This shares the curve-number wording with the other second grids.
    ''' </summary>
    Private Sub DataGridView_inlet_turbulence_2_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_inlet_turbulence_2.DataError
        MsgBox("Curve number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_inlet_turbulence_2_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_inlet_turbulence_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_inlet_turbulence_2_CellEndEdit(ByVal sender As Object,
                                                            ByVal e As DataGridViewCellEventArgs) Handles DataGridView_inlet_turbulence_2.CellEndEdit
        DataGridView_inlet_turbulence_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the third inlet turbulence grid.
    ''' </summary>
    Private Sub DataGridView_inlet_turbulence_3_CellValidating(ByVal sender As Object,
ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_inlet_turbulence_3.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_inlet_turbulence_3.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a surface number, as in the other third grids.
    ''' </summary>
    Private Sub DataGridView_inlet_turbulence_3_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_inlet_turbulence_3.DataError
        MsgBox("Surface number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_inlet_turbulence_3_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_inlet_turbulence_3.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_inlet_turbulence_3_CellEndEdit(ByVal sender As Object,
                                                            ByVal e As DataGridViewCellEventArgs) Handles DataGridView_inlet_turbulence_3.CellEndEdit
        DataGridView_inlet_turbulence_3.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the fourth inlet turbulence grid.
    ''' </summary>
    Private Sub DataGridView_inlet_turbulence_4_CellValidating(ByVal sender As Object,
ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_inlet_turbulence_4.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_inlet_turbulence_4.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a node number, as in the other fourth grids.
    ''' </summary>
    Private Sub DataGridView_inlet_turbulence_4_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_inlet_turbulence_4.DataError
        MsgBox("Node number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_inlet_turbulence_4_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_inlet_turbulence_4.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Clears this grid's row mark when an edit ends, as in every other grid.
    ''' </summary>
    Private Sub DataGridView_inlet_turbulence_4_CellEndEdit(ByVal sender As Object,
                                                            ByVal e As DataGridViewCellEventArgs) Handles DataGridView_inlet_turbulence_4.CellEndEdit
        DataGridView_inlet_turbulence_4.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub
    ''' <summary>
    ''' The gap group has two grids instead of four. Its first grid uses curve wording and its
    ''' second uses element-or-edge wording, a pairing the moving wall grids repeat.
    ''' </summary>
    Private Sub DataGridView_gap_1_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_gap_1.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        ' The same numeric test applies, so blank or IsNumeric-accepted text is the only kind the
        ' first gap grid lets through.
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_gap_1.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a curve number, not the point number used by the first grid of each
    ''' four-grid group.
    ''' </summary>
    Private Sub DataGridView_gap_1_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_gap_1.DataError
        MsgBox("Curve number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_gap_1_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_gap_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_gap_1_CellEndEdit(ByVal sender As Object,
                                               ByVal e As DataGridViewCellEventArgs) Handles DataGridView_gap_1.CellEndEdit
        DataGridView_gap_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the second gap grid, validated like every other grid.
    ''' </summary>
    Private Sub DataGridView_gap_2_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_gap_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_gap_2.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_gap_2_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_gap_2.DataError
        ' The element-or-edge wording is used only here and in the second moving wall grid.
        MsgBox("Element or edge number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_gap_2_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_gap_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_gap_2_CellEndEdit(ByVal sender As Object,
                                               ByVal e As DataGridViewCellEventArgs) Handles DataGridView_gap_2.CellEndEdit
        DataGridView_gap_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub
    ''' <summary>
    ''' The moving wall grids follow the gap grids' layout and messages exactly.
    ''' </summary>
    Private Sub DataGridView_moving_wall_1_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_moving_wall_1.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_moving_wall_1.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The wording names a curve number, as in the first gap grid.
    ''' </summary>
    Private Sub DataGridView_moving_wall_1_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_moving_wall_1.DataError
        MsgBox("Curve number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_moving_wall_1_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_moving_wall_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_moving_wall_1_CellEndEdit(ByVal sender As Object,
                                                       ByVal e As DataGridViewCellEventArgs) Handles DataGridView_moving_wall_1.CellEndEdit
        DataGridView_moving_wall_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' This is the second moving wall grid and the last grid wired in this class.
    ''' </summary>
    Private Sub DataGridView_moving_wall_2_CellValidating(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_moving_wall_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Return
        End If
        If Not IsNumeric(e.FormattedValue) Then
            DataGridView_moving_wall_2.Rows(e.RowIndex).ErrorText =
                "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_moving_wall_2_DataError(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_moving_wall_2.DataError
        ' The element-or-edge wording is the same as in the second gap grid.
        MsgBox("Element or edge number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_moving_wall_2_EditingControlShowing(
     ByVal sender As Object,
     ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_moving_wall_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Clears the row mark for the second moving wall grid, the last of the sixteen CellEndEdit
    ''' handlers.
    ''' </summary>
    Private Sub DataGridView_moving_wall_2_CellEndEdit(ByVal sender As Object,
                                                       ByVal e As DataGridViewCellEventArgs) Handles DataGridView_moving_wall_2.CellEndEdit
        DataGridView_moving_wall_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Shared KeyPress filter attached to every grid's editing control above. It lets a key through
    ''' by leaving e.Handled false, and it blocks a key by setting e.Handled to true.
    ''' </summary>
    Private Sub NumericValuesOnly(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Asc turns the typed character into its code. For example, '7' is 55, inside the 48 to 57
        ' range of '0' to '9', so it passes; '.' is 46 and '-' is 45, so both go to Case Else.
        Select Case Asc(e.KeyChar)
            ' Backspace has an empty case, so it is not marked handled and still deletes. Delete
            ' and the arrow keys never reach KeyPress, so they also keep working.
            Case 8 ' Backspace. 
            Case Asc("0") To Asc("9") ' 0 - 9. 
            ' Control characters also land here, for example Enter (13) and Escape (27), along
            ' with letters, spaces, signs and decimal separators.
            Case Else ' Everything else. 
                ' Setting Handled stops the character from reaching the editing control, so it
                ' never appears in the cell text that CellValidating later checks.
                e.Handled = True
        End Select
    End Sub
End Class
