' Stand-in for the FEMAP session: the open model is one plain XML file named by the
' environment variable FEMAP_MODEL, read on every call. One element per entity, its
' attributes named like the FEMAP members (lists space-separated); <userdata> records hold
' the user data values in write order (<L>, <D>, <S>, <B>; <LA>/<DA> lists when written by hand).
Imports System.Globalization
Imports System.Reflection

Friend Module ModelFile
    Private cacheKey As String
    Private cacheDoc As XDocument

    ' Full path of the open model, Nothing when no model is open.
    Function Path() As String
        Dim p = Environment.GetEnvironmentVariable("FEMAP_MODEL")
        If String.IsNullOrEmpty(p) OrElse Not IO.File.Exists(p) Then Return Nothing
        Return IO.Path.GetFullPath(p)
    End Function

    Function Load() As XDocument
        Dim p = Path()
        If p Is Nothing Then Return New XDocument(New XElement("model"))
        Dim info As New IO.FileInfo(p)
        Dim key = p & "|" & info.LastWriteTimeUtc.Ticks & "|" & info.Length
        If key <> cacheKey Then
            cacheDoc = XDocument.Load(p)
            cacheKey = key
        End If
        Return cacheDoc
    End Function

    Sub Save(doc As XDocument)
        Dim p = Path()
        If p Is Nothing Then Return
        doc.Save(p)
        cacheKey = Nothing
    End Sub

    ' The model's entities of one kind, in ascending ID order.
    Function Entities(tag As String) As List(Of XElement)
        Return Load().Root.Elements().Where(Function(e) String.Equals(e.Name.LocalName, tag, StringComparison.OrdinalIgnoreCase)) _
            .OrderBy(Function(e) IdOf(e)).ToList()
    End Function

    Function Find(tag As String, id As Integer) As XElement
        Return Entities(tag).FirstOrDefault(Function(e) IdOf(e) = id)
    End Function

    Function IdOf(e As XElement) As Integer
        Dim a = e.Attributes().FirstOrDefault(Function(x) String.Equals(x.Name.LocalName, "ID", StringComparison.OrdinalIgnoreCase))
        Return If(a Is Nothing, 0, Integer.Parse(a.Value, CultureInfo.InvariantCulture))
    End Function

    ' Element name of a zDataType entity kind.
    Function TagOf(entityType As Integer) As String
        Select Case entityType
            Case zDataType.FT_POINT : Return "point"
            Case zDataType.FT_CURVE : Return "curve"
            Case zDataType.FT_SURFACE : Return "surface"
            Case zDataType.FT_VOLUME : Return "volume"
            Case zDataType.FT_NODE : Return "node"
            Case zDataType.FT_ELEM : Return "elem"
            Case zDataType.FT_SOLID : Return "solid"
        End Select
        Return "type" & entityType
    End Function

    ' Plain prompt standing for FEMAP's pick dialog: the numbers typed on one line. No line at
    ' all (end of input) stands for a cancelled dialog.
    Function Prompt(title As String, Optional ByRef cancelled As Boolean = False) As List(Of Integer)
        Console.WriteLine(title)
        Dim line = Console.In.ReadLine()
        Dim result As New List(Of Integer)
        cancelled = line Is Nothing
        If line Is Nothing Then Return result
        For Each w In line.Split(New Char() {" "c, ","c, ";"c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim v As Integer
            If Integer.TryParse(w, v) Then result.Add(v)
        Next
        Return result
    End Function

    Function Parse(text As String, t As Type) As Object
        Dim c = CultureInfo.InvariantCulture
        If t Is GetType(Integer) Then Return CInt(Double.Parse(text, c))
        If t Is GetType(Double) Then Return Double.Parse(text, c)
        If t Is GetType(Boolean) Then Return text = "1" OrElse text = "-1" OrElse String.Equals(text, "true", StringComparison.OrdinalIgnoreCase)
        Return text
    End Function

    Function Format(v As Object) As String
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
        If TypeOf v Is Boolean Then Return If(CBool(v), "true", "false")
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    ' Sets every field of obj named like an attribute of e (case-insensitive); fields without
    ' an attribute go back to zero / empty. Arrays hold the entity's values, padded with zeros
    ' to a fresh object's declared length.
    Sub Fill(obj As Object, e As XElement)
        Dim fresh = Activator.CreateInstance(obj.GetType())
        For Each f In obj.GetType().GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
            If f.IsInitOnly OrElse f.Name.StartsWith("_") OrElse f.Name.Contains("$") Then Continue For
            Dim t = f.FieldType
            If Not (t Is GetType(Integer) OrElse t Is GetType(Double) OrElse t Is GetType(String) OrElse t Is GetType(Boolean) OrElse t Is GetType(Integer()) OrElse t Is GetType(Double())) Then Continue For
            Dim a = e.Attributes().FirstOrDefault(Function(x) String.Equals(x.Name.LocalName, f.Name, StringComparison.OrdinalIgnoreCase))
            If t.IsArray Then
                Dim words = If(a Is Nothing, New String() {}, a.Value.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Lf, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries))
                Dim declared = TryCast(f.GetValue(fresh), Array)
                Dim arr = Array.CreateInstance(t.GetElementType(), Math.Max(If(declared Is Nothing, 0, declared.Length), words.Length))
                For i = 0 To words.Length - 1
                    arr.SetValue(Parse(words(i), t.GetElementType()), i)
                Next
                f.SetValue(obj, arr)
            ElseIf a IsNot Nothing Then
                f.SetValue(obj, Parse(a.Value, t))
            ElseIf t Is GetType(String) Then
                f.SetValue(obj, "")
            Else
                f.SetValue(obj, Activator.CreateInstance(t))
            End If
        Next
    End Sub
End Module
