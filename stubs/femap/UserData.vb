' Stand-in for FEMAP's user data records: each object has its own buffer and read position;
' PutTitle saves the buffer into the model file at once (as <userdata title="...">).
Public Class UserData
    Private ReadOnly values As New List(Of Object)
    Private pos As Integer
    Private titled As Boolean   ' the last GetTitle found its record

    Public Function GetTitle(title As String) As Integer
        values.Clear()
        pos = 0
        Dim rec = ModelFile.Load().Root.Elements("userdata").FirstOrDefault(Function(r) r.@title = title)
        titled = rec IsNot Nothing
        If rec Is Nothing Then Return zReturnCode.FE_FAIL
        For Each v In rec.Elements()
            Select Case v.Name.LocalName
                Case "L" : values.Add(ModelFile.Parse(v.Value, GetType(Integer)))
                Case "D" : values.Add(ModelFile.Parse(v.Value, GetType(Double)))
                Case "B" : values.Add(ModelFile.Parse(v.Value, GetType(Boolean)))
                Case "S" : values.Add(v.Value)
                Case "LA", "DA"
                    For Each w In v.Value.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        values.Add(ModelFile.Parse(w, If(v.Name.LocalName = "LA", GetType(Integer), GetType(Double))))
                    Next
            End Select
        Next
        Return zReturnCode.FE_OK
    End Function

    Public Function PutTitle(title As String) As Integer
        Dim doc = ModelFile.Load()
        Dim rec = New XElement("userdata", New XAttribute("title", title),
            values.Select(Function(v) New XElement(If(TypeOf v Is String, "S", If(TypeOf v Is Double, "D", If(TypeOf v Is Boolean, "B", "L"))), ModelFile.Format(v))))
        Dim old = doc.Root.Elements("userdata").FirstOrDefault(Function(r) r.@title = title)
        If old Is Nothing Then doc.Root.Add(rec) Else old.ReplaceWith(rec)
        ModelFile.Save(doc)
        Return zReturnCode.FE_OK
    End Function

    ' Size in bytes of a value: Long and Bool 4, Double 8, String its length.
    Private Shared Function Size(v As Object) As Integer
        If TypeOf v Is Double Then Return 8
        If TypeOf v Is String Then Return CStr(v).Length
        Return 4
    End Function

    Public Function Truncate(fsize As Integer) As Integer
        Dim bytes = 0, keep = 0
        While keep < values.Count AndAlso bytes + Size(values(keep)) <= fsize
            bytes += Size(values(keep))
            keep += 1
        End While
        values.RemoveRange(keep, values.Count - keep)
        pos = Math.Min(pos, keep)
        Return zReturnCode.FE_OK
    End Function

    ' Moves the read position to a byte offset.
    Public Function Jump(jumpto As Integer) As Integer
        Dim bytes = 0, i = 0
        While i < values.Count AndAlso bytes < jumpto
            bytes += Size(values(i))
            i += 1
        End While
        If bytes <> jumpto Then Return zReturnCode.FE_FAIL
        pos = i
        Return zReturnCode.FE_OK
    End Function

    ' The next n values as type t; Nothing (nothing read) after a failed GetTitle, past the end or
    ' on a string/number mismatch.
    Private Function Take(n As Integer, t As Type) As Object()
        If Not titled OrElse n < 0 OrElse pos + n > values.Count Then Return Nothing
        Dim result(n - 1) As Object
        For i = 0 To n - 1
            Dim v = values(pos + i)
            If (TypeOf v Is String) <> (t Is GetType(String)) Then Return Nothing
            result(i) = If(t Is GetType(String), v, Convert.ChangeType(v, t))
        Next
        pos += n
        Return result
    End Function

    Public Function ReadLong(ByRef val As Integer) As Integer
        Dim r = Take(1, GetType(Integer))
        If r Is Nothing Then Return zReturnCode.FE_FAIL
        val = CInt(r(0))
        Return zReturnCode.FE_OK
    End Function

    Public Function ReadDouble(ByRef val As Double) As Integer
        Dim r = Take(1, GetType(Double))
        If r Is Nothing Then Return zReturnCode.FE_FAIL
        val = CDbl(r(0))
        Return zReturnCode.FE_OK
    End Function

    Public Function ReadString(ByRef val As String) As Integer
        Dim r = Take(1, GetType(String))
        If r Is Nothing Then Return zReturnCode.FE_FAIL
        val = CStr(r(0))
        Return zReturnCode.FE_OK
    End Function

    Public Function ReadBool(ByRef val As Boolean) As Integer
        Dim r = Take(1, GetType(Boolean))
        If r Is Nothing Then Return zReturnCode.FE_FAIL
        val = CBool(r(0))
        Return zReturnCode.FE_OK
    End Function

    ' A count below 1 gives an empty array.
    Public Function ReadLongArray(num As Integer, ByRef val As Object) As Integer
        Dim r = Take(Math.Max(num, 0), GetType(Integer))
        If r Is Nothing Then Return zReturnCode.FE_FAIL
        val = r.Select(Function(v) CInt(v)).ToArray()
        Return zReturnCode.FE_OK
    End Function

    Public Function ReadDoubleArray(num As Integer, ByRef val As Object) As Integer
        Dim r = Take(Math.Max(num, 0), GetType(Double))
        If r Is Nothing Then Return zReturnCode.FE_FAIL
        val = r.Select(Function(v) CDbl(v)).ToArray()
        Return zReturnCode.FE_OK
    End Function

    Public Function WriteLong(val As Integer) As Integer
        values.Add(val)
        Return zReturnCode.FE_OK
    End Function

    Public Function WriteDouble(val As Double) As Integer
        values.Add(val)
        Return zReturnCode.FE_OK
    End Function

    Public Function WriteString(val As String) As Integer
        values.Add(If(val, ""))
        Return zReturnCode.FE_OK
    End Function

    Public Function WriteBool(val As Boolean) As Integer
        values.Add(val)
        Return zReturnCode.FE_OK
    End Function

    Public Function WriteLongArray(num As Integer, val As Object) As Integer
        For Each v In Flatten(val).Take(Math.Max(num, 0))
            values.Add(CInt(v))
        Next
        Return zReturnCode.FE_OK
    End Function

    Public Function WriteDoubleArray(num As Integer, val As Object) As Integer
        For Each v In Flatten(val).Take(Math.Max(num, 0))
            values.Add(CDbl(v))
        Next
        Return zReturnCode.FE_OK
    End Function

    ' The array's values; a 2-D array first index fastest.
    Private Shared Function Flatten(val As Object) As List(Of Object)
        Dim result As New List(Of Object)
        Dim arr = TryCast(val, Array)
        If arr Is Nothing Then
            If val IsNot Nothing Then result.Add(val)
        ElseIf arr.Rank = 2 Then
            For j = 0 To arr.GetLength(1) - 1
                For i = 0 To arr.GetLength(0) - 1
                    result.Add(arr.GetValue(i, j))
                Next
            Next
        Else
            For Each v In arr
                result.Add(v)
            Next
        End If
        Return result
    End Function
End Class
