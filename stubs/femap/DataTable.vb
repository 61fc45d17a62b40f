' Stand-in for FEMAP's Data Table pane. It is a System.Data.DataTable too, so that files that
' import femap and mean System.Data.DataTable still compile. Rows are the model's entities;
' Copy puts the table's text on the clipboard: a header row, then per group a "Prop ID: n" row
' followed by the element rows (element ID first), LF-separated, tab between columns.
Public Class DataTable
    Inherits System.Data.DataTable
    Public VisibleColsOnly As Boolean
    Public VisibleRowsOnly As Boolean
    Private locked As Boolean = True
    Private groupColumn As Integer = -1
    Private ReadOnly hidden As New HashSet(Of Integer)

    Public Function Lock(bLock As Boolean) As Integer
        locked = bLock
        Return zReturnCode.FE_OK
    End Function

    ' Rows = the elements in the set entityIDSet (entityTYPE FT_ELEM); columns ID and property.
    Public Function AddEntityData(bClear As Boolean, entityTYPE As Integer, entitySetID As Integer, entityIDSet As Integer) As Integer
        If bClear Then clear()
        If entityTYPE <> zDataType.FT_ELEM Then Return zReturnCode.FE_FAIL
        If Columns.Count = 0 Then
            Columns.Add("ID", GetType(Integer))
            Columns.Add("Property", GetType(Integer))
        End If
        Dim s = [Set].Find(entityIDSet)
        If s Is Nothing Then Return zReturnCode.FE_FAIL
        For Each e In ModelFile.Entities("elem")
            Dim id = ModelFile.IdOf(e)
            If s.Contains(id) Then Rows.Add(id, Attr(e, "propID"))
        Next
        Return zReturnCode.FE_OK
    End Function

    Private Shared Function Attr(e As XElement, name As String) As Integer
        Dim a = e.Attributes().FirstOrDefault(Function(x) String.Equals(x.Name.LocalName, name, StringComparison.OrdinalIgnoreCase))
        Return If(a Is Nothing, 0, CInt(ModelFile.Parse(a.Value, GetType(Integer))))
    End Function

    Public Function AddGroup(nColumn As Integer, bShowInGroupOnly As Boolean, bSortAscending As Boolean) As Integer
        If nColumn < 0 OrElse nColumn >= Columns.Count Then Return zReturnCode.FE_FAIL
        groupColumn = nColumn
        Return zReturnCode.FE_OK
    End Function

    Public Function SetColumnVisible(nColumnOrAll As Integer, bVisible As Boolean) As Integer
        If bVisible Then hidden.Remove(nColumnOrAll) Else hidden.Add(nColumnOrAll)
        Return zReturnCode.FE_OK
    End Function

    ' Rows only, as System.Data.DataTable.Clear: 003, 013 and 021 clear a table whose columns they just added.
    Public Shadows Function clear() As Integer
        MyBase.Clear()
        groupColumn = -1
        hidden.Clear()
        Return zReturnCode.FE_OK
    End Function

    Public Overloads Function Copy(bCopyAll As Boolean) As Integer
        Dim cols = Enumerable.Range(0, Columns.Count).Where(Function(c) Not (VisibleColsOnly AndAlso hidden.Contains(c))).ToList()
        Dim text As New Text.StringBuilder()
        text.Append(String.Join(vbTab, cols.Select(Function(c) Columns(c).ColumnName))).Append(vbLf)
        Dim rowText = Function(r As System.Data.DataRow) String.Join(vbTab, cols.Select(Function(c) Convert.ToString(r(c))))
        If groupColumn < 0 Then
            For Each r As System.Data.DataRow In Rows
                text.Append(rowText(r)).Append(vbLf)
            Next
        Else
            For Each g In Rows.Cast(Of System.Data.DataRow)().GroupBy(Function(r) CInt(r(groupColumn))).OrderBy(Function(x) x.Key)
                text.Append("Prop ID: ").Append(g.Key).Append(vbLf)
                For Each r In g
                    text.Append(rowText(r)).Append(vbLf)
                Next
            Next
        End If
        System.Windows.Forms.Clipboard.SetText(text.ToString())
        Return zReturnCode.FE_OK
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feDataTable As DataTable
        Get
            Return New DataTable()
        End Get
    End Property

    ' Opening or closing a pane changes nothing in the model.
    Public Function feAppManagePanes(PaneName As String, action As Integer) As Integer
        Return zReturnCode.FE_OK
    End Function
End Class
