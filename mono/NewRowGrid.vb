' Compiled into the parts whose grids are bound to a DataTable (their designers declare them as
' NewRowGrid). Mono's bound DataGridView handles its new-row line unlike .NET's, and the forms'
' loops (RowCount - 2), non-null columns and checks rely on .NET's way:
' - Mono starts a list row (AddNew) as soon as the current cell enters the new-row line, and
'   again each time it comes back there, so an empty row stays pending above the new-row line.
'   Here a list row is started only when the user begins to edit a cell of the new-row line.
' - Mono commits the pending row only when the list position moves, so a row typed last stays
'   pending, and its commit adds the row to the grid a second time. Here the pending row is
'   committed when the current cell leaves it (dropped if still empty, DataError if the table
'   refuses it, as on .NET) and the grid's rows are then read from the list again.
' - When the form's CellValidating cancels an edit, Mono commits the pending row all the same,
'   with empty non-null columns. Here the edit is checked first and nothing is committed.
' - Mono stores an emptied cell as "" where .NET stores DBNull, which the forms' non-null columns
'   refuse through DataError; and it commits an edited row only when the list position moves,
'   where a refusal stops the program. Here an emptied cell is DBNull, and the row the current
'   cell leaves is committed first, a refusal going to DataError.
Friend Class NewRowGrid
    Inherits System.Windows.Forms.DataGridView

    Private starting As Boolean
    Private newRowCellEnded As Boolean

    Private Function Manager() As System.Windows.Forms.CurrencyManager
        Return CType(BindingContext(DataSource, DataMember), System.Windows.Forms.CurrencyManager)
    End Function

    Private Function List() As System.Data.DataView
        If DataSource Is Nothing OrElse BindingContext Is Nothing Then Return Nothing
        Return TryCast(Manager().List, System.Data.DataView)
    End Function

    ' The list row started in the new-row line and not committed yet (the last of the list).
    Private Function Pending() As System.Data.DataRowView
        Dim view = List()
        If view Is Nothing OrElse view.Count = 0 OrElse Not view(view.Count - 1).IsNew Then Return Nothing
        Return view(view.Count - 1)
    End Function

    Private Shared Function Empty(row As System.Data.DataRowView) As Boolean
        Return row.IsNew AndAlso row.Row.ItemArray.All(Function(v) IsDBNull(v))
    End Function

    ' Checks the cell being edited; False keeps the user in the cell.
    Private Function EditValid() As Boolean
        If Not IsCurrentCellInEditMode OrElse CommitEdit(System.Windows.Forms.DataGridViewDataErrorContexts.Commit) Then Return True
        EditingControl.Focus()
        Return False
    End Function

    ' Commits a list row: a pending one is dropped when empty, else committed and the rows read
    ' anew. A commit the table refuses goes to DataError, and the user stays.
    Private Function Finish(row As System.Data.DataRowView) As Boolean
        If Empty(row) Then
            row.CancelEdit()
            Return True
        End If
        If Not row.IsEdit Then Return True
        Dim added = row.IsNew
        Dim address = CurrentCellAddress
        Try
            row.EndEdit()
        Catch ex As Exception
            OnDataError(False, New System.Windows.Forms.DataGridViewDataErrorEventArgs(ex, Math.Max(CurrentCellAddress.X, 0), CType(row.DataView, System.Collections.IList).IndexOf(row), System.Windows.Forms.DataGridViewDataErrorContexts.Commit))
            If IsCurrentCellInEditMode Then EditingControl.Focus()
            Return False
        End Try
        If Not added Then Return True
        Manager().Refresh()
        If address.Y >= 0 AndAlso address.Y < RowCount AndAlso CurrentCellAddress <> address Then CurrentCell = Rows(address.Y).Cells(address.X)
        Return True
    End Function

    Protected Overrides Sub OnUserAddedRow(e As System.Windows.Forms.DataGridViewRowEventArgs)
        If starting AndAlso Pending() Is Nothing Then MyBase.OnUserAddedRow(e)
    End Sub

    Public Overrides Function BeginEdit(selectAll As Boolean) As Boolean
        Dim row = Pending()
        If CurrentCell IsNot Nothing AndAlso DataSource IsNot Nothing AndAlso CurrentCellAddress.Y = NewRowIndex AndAlso (row Is Nothing OrElse row.DataView.Count - 1 <> NewRowIndex) Then
            If row IsNot Nothing AndAlso Not Finish(row) Then Return False
            Dim column = CurrentCellAddress.X
            starting = True
            Try
                OnUserAddedRow(New System.Windows.Forms.DataGridViewRowEventArgs(Rows(NewRowIndex)))
            Finally
                starting = False
            End Try
            If CurrentCellAddress <> New System.Drawing.Point(column, NewRowIndex) Then CurrentCell = Rows(NewRowIndex).Cells(column)
        End If
        Return MyBase.BeginEdit(selectAll)
    End Function

    ' Ending the edit of a cell in the new-row line, Mono adds a new-row line and moves to it.
    Protected Overrides Sub OnCellEndEdit(e As System.Windows.Forms.DataGridViewCellEventArgs)
        MyBase.OnCellEndEdit(e)
        newRowCellEnded = e.RowIndex = NewRowIndex
    End Sub

    Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
        If newRowCellEnded Then
            newRowCellEnded = False
        ElseIf Not starting Then
            If Not EditValid() Then Return False
            Dim view = List()
            If view IsNot Nothing AndAlso rowIndex >= 0 Then
                ' The list row left: the pending one, else the current one.
                Dim index = If(Pending() IsNot Nothing, view.Count - 1, CurrentCellAddress.Y)
                If index >= 0 AndAlso index < view.Count AndAlso rowIndex <> index Then
                    If IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return False
                    Dim count = RowCount
                    If Not Finish(view(index)) Then Return False
                    ' A dropped row moves the rows below it up; the caller's own row number is
                    ' then stale, so the move is made here and reported as not made.
                    If rowIndex > index AndAlso RowCount < count Then
                        MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex - 1, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
                        Return False
                    End If
                End If
                ' Entering the new-row line, Mono moves the list position to the last row, and
                ' from there the current cell back onto that row, unless it is there already.
                If rowIndex = NewRowIndex AndAlso rowIndex = view.Count AndAlso rowIndex > 0 Then Manager().Position = rowIndex - 1
            End If
        End If
        Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function

    Protected Overrides Function ProcessDataGridViewKey(e As System.Windows.Forms.KeyEventArgs) As Boolean
        If e.KeyCode = System.Windows.Forms.Keys.Return AndAlso Not EditValid() Then Return True
        ' Tab from the last cell of the new-row line leaves the grid on Mono; on .NET it goes on to
        ' the first cell of the next new-row line.
        If e.KeyData = System.Windows.Forms.Keys.Tab AndAlso IsCurrentCellInEditMode AndAlso CurrentCellAddress = New System.Drawing.Point(ColumnCount - 1, NewRowIndex) Then
            If EditValid() AndAlso EndEdit() Then CurrentCell = Rows(NewRowIndex).Cells(0)
            Return True
        End If
        Dim handled = MyBase.ProcessDataGridViewKey(e)
        Dim row = Pending()
        If row IsNot Nothing AndAlso Not IsCurrentCellInEditMode AndAlso CurrentCellAddress.Y <> row.DataView.Count - 1 Then Finish(row)
        Return handled
    End Function

    Protected Overrides Sub OnColumnAdded(e As System.Windows.Forms.DataGridViewColumnEventArgs)
        If e.Column.CellTemplate.GetType() Is GetType(System.Windows.Forms.DataGridViewTextBoxCell) Then e.Column.CellTemplate = New BlankCell()
        MyBase.OnColumnAdded(e)
    End Sub

    Private Class BlankCell
        Inherits System.Windows.Forms.DataGridViewTextBoxCell

        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As System.Windows.Forms.DataGridViewCellStyle, formattedValueTypeConverter As System.ComponentModel.TypeConverter, valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            If Equals(formattedValue, "") Then Return DBNull.Value
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        End Function
    End Class

    ' A click on the grid gives it the keyboard, which Mono leaves nowhere after an edit ended by
    ' another control, Escape or a message box.
    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
        If Not ContainsFocus Then Focus()
        If EditValid() Then MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        If Not EditValid() Then Return
        MyBase.OnLeave(e)
        Dim row = Pending()
        If row IsNot Nothing AndAlso Empty(row) Then row.CancelEdit()
    End Sub
End Class
