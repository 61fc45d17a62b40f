' Compiled into the parts whose grids are bound to a DataTable (their designers declare them as
' NewRowGrid). Under Mono, a bound DataGridView starts a new list row (AddNew) again whenever the
' current cell moves while the row it has just started is still pending, which commits that row
' at once, still empty: with the forms' non-null columns the program stops, otherwise the typed
' values are split over two rows. This grid starts a new list row only when every cell of the
' pending one is filled, and then commits that one first.
Friend Class NewRowGrid
    Inherits System.Windows.Forms.DataGridView

    Protected Overrides Sub OnUserAddedRow(e As System.Windows.Forms.DataGridViewRowEventArgs)
        Dim manager = TryCast(BindingContext(DataSource, DataMember), System.Windows.Forms.CurrencyManager)
        Dim pending = If(manager IsNot Nothing AndAlso manager.Position >= 0, TryCast(manager.Current, System.Data.DataRowView), Nothing)
        If pending IsNot Nothing AndAlso pending.IsNew Then
            If CurrentCellAddress.Y = manager.Position Then Return
            For Each column As System.Data.DataColumn In pending.Row.Table.Columns
                If IsDBNull(pending(column.ColumnName)) Then Return
            Next
            manager.EndCurrentEdit()
        End If
        MyBase.OnUserAddedRow(e)
    End Sub
End Class
