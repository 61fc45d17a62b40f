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
Friend Class NewRowGrid
    Inherits System.Windows.Forms.DataGridView

    Private starting As Boolean
    Private newRowCellEnded As Boolean

    ' The list row started in the new-row line and not committed yet (the last of the list).
    Private Function Pending() As System.Data.DataRowView
        If DataSource Is Nothing OrElse BindingContext Is Nothing Then Return Nothing
        Dim view = TryCast(CType(BindingContext(DataSource, DataMember), System.Windows.Forms.CurrencyManager).List, System.Data.DataView)
        If view Is Nothing OrElse view.Count = 0 OrElse Not view(view.Count - 1).IsNew Then Return Nothing
        Return view(view.Count - 1)
    End Function

    ' Checks the cell being edited while a row is pending; False keeps the user in the cell.
    Private Function PendingEditValid() As Boolean
        If Not IsCurrentCellInEditMode OrElse Pending() Is Nothing Then Return True
        If CommitEdit(System.Windows.Forms.DataGridViewDataErrorContexts.Commit) Then Return True
        EditingControl.Focus()
        Return False
    End Function

    ' Drops the pending row when it is empty, else commits it and reads the rows anew. A commit
    ' the table refuses goes to DataError when report is set, else the row is dropped.
    Private Function Finish(row As System.Data.DataRowView, report As Boolean) As Boolean
        If row.Row.ItemArray.All(Function(v) IsDBNull(v)) Then
            row.CancelEdit()
            Return True
        End If
        Try
            row.EndEdit()
        Catch ex As Exception
            If Not report Then row.CancelEdit() : Return True
            OnDataError(False, New System.Windows.Forms.DataGridViewDataErrorEventArgs(ex, Math.Max(CurrentCellAddress.X, 0), row.DataView.Count - 1, System.Windows.Forms.DataGridViewDataErrorContexts.Commit))
            Return False
        End Try
        CType(BindingContext(DataSource, DataMember), System.Windows.Forms.CurrencyManager).Refresh()
        Return True
    End Function

    Protected Overrides Sub OnUserAddedRow(e As System.Windows.Forms.DataGridViewRowEventArgs)
        If starting AndAlso Pending() Is Nothing Then MyBase.OnUserAddedRow(e)
    End Sub

    Public Overrides Function BeginEdit(selectAll As Boolean) As Boolean
        Dim row = Pending()
        If CurrentCell IsNot Nothing AndAlso DataSource IsNot Nothing AndAlso CurrentCellAddress.Y = NewRowIndex AndAlso (row Is Nothing OrElse row.DataView.Count - 1 <> NewRowIndex) Then
            If row IsNot Nothing AndAlso Not Finish(row, True) Then Return False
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
            If Not PendingEditValid() Then Return False
            Dim row = Pending()
            If row IsNot Nothing AndAlso rowIndex >= 0 AndAlso rowIndex <> row.DataView.Count - 1 Then
                If IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return False
                row = Pending()
                Dim index = row.DataView.Count - 1
                Dim count = RowCount
                If rowIndex <> index Then
                    If Not Finish(row, True) Then Return False
                    If rowIndex > index Then rowIndex -= count - RowCount
                End If
            End If
        End If
        Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function

    Protected Overrides Function ProcessDataGridViewKey(e As System.Windows.Forms.KeyEventArgs) As Boolean
        If e.KeyCode = System.Windows.Forms.Keys.Return AndAlso Not PendingEditValid() Then Return True
        ' Tab from the last cell of the new-row line leaves the grid on Mono; on .NET it goes on to
        ' the first cell of the next new-row line.
        If e.KeyData = System.Windows.Forms.Keys.Tab AndAlso IsCurrentCellInEditMode AndAlso CurrentCellAddress = New System.Drawing.Point(ColumnCount - 1, NewRowIndex) Then
            If PendingEditValid() AndAlso EndEdit() Then CurrentCell = Rows(NewRowIndex).Cells(0)
            Return True
        End If
        Dim handled = MyBase.ProcessDataGridViewKey(e)
        Dim row = Pending()
        If row IsNot Nothing AndAlso Not IsCurrentCellInEditMode AndAlso CurrentCellAddress.Y <> row.DataView.Count - 1 Then Finish(row, True)
        Return handled
    End Function

    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
        If PendingEditValid() Then MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        If Not PendingEditValid() Then Return
        MyBase.OnLeave(e)
        Dim row = Pending()
        If row IsNot Nothing AndAlso row.Row.ItemArray.All(Function(v) IsDBNull(v)) Then row.CancelEdit()
    End Sub
End Class
