' Test helper shared by the test projects: a fresh model file per test, named by FEMAP_MODEL,
' and its user data records read back.
Imports System.Globalization

Public Class ModelFixture
    Implements IDisposable

    Public ReadOnly Path As String

    Public Sub New(Optional xml As String = "<model />")
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "femap_" & Guid.NewGuid().ToString("N") & ".xml")
        IO.File.WriteAllText(Path, xml)
        Environment.SetEnvironmentVariable("FEMAP_MODEL", Path)
    End Sub

    ' The values of a user data record as text, in write order; Nothing when absent.
    Public Function Record(title As String) As String()
        Dim rec = XDocument.Load(Path).Root.Elements("userdata").FirstOrDefault(Function(r) r.@title = title)
        If rec Is Nothing Then Return Nothing
        Return rec.Elements().Select(Function(v) v.Value).ToArray()
    End Function

    Public Shared Function UserData(title As String, ParamArray values As Object()) As String
        Dim rec As New XElement("userdata", New XAttribute("title", title))
        For Each v In values
            Dim kind = If(TypeOf v Is String, "S", If(TypeOf v Is Double, "D", If(TypeOf v Is Boolean, "B", "L")))
            rec.Add(New XElement(kind, If(TypeOf v Is Double, CDbl(v).ToString("R", CultureInfo.InvariantCulture), If(TypeOf v Is Boolean, CStr(v).ToLower(), CStr(v)))))
        Next
        Return rec.ToString()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
        IO.File.Delete(Path)
    End Sub
End Class
