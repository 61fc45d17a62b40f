' Runs the CFD translation (BelveNo.belveno, behind the licence check) on a model file and
' returns the .in file's lines and the messages.
Imports output

Public Class Translation
    Implements IDisposable

    ' The sheet's minimal model: a unit cube brick, its fluid property and material, a time
    ' function and an active load set with one nodal temperature.
    Public Const Cube As String =
        "<node ID=""1"" x=""0"" y=""0"" z=""0"" /><node ID=""2"" x=""1"" y=""0"" z=""0"" />" &
        "<node ID=""3"" x=""1"" y=""1"" z=""0"" /><node ID=""4"" x=""0"" y=""1"" z=""0"" />" &
        "<node ID=""5"" x=""0"" y=""0"" z=""1"" /><node ID=""6"" x=""1"" y=""0"" z=""1"" />" &
        "<node ID=""7"" x=""1"" y=""1"" z=""1"" /><node ID=""8"" x=""0"" y=""1"" z=""1"" />" &
        "<elem ID=""1"" propID=""1"" type=""25"" topology=""8"" Nodes=""1 2 3 4 5 6 7 8"" />" &
        "<prop ID=""1"" type=""25"" matlID=""1"" title=""fluid"" /><matl ID=""1"" title=""water"" />" &
        "<function ID=""1"" type=""1"" title=""ramp"" x=""0 1"" y=""0 1"" />"
    Public Const TemperatureLoad As String =
        "<loadset ID=""1"" title=""loads"" active=""1"" />" &
        "<loaddefinition ID=""1"" setID=""1"" loadType=""9"" title=""temperature"" />" &
        "<loadntemp ID=""1"" setID=""1"" LoadDefinitionID=""1"" temp=""300"" Function=""1"" />"
    ' A quad in the YZ plane (normal +X) with its plane-strain property.
    Public Const Quad As String =
        "<node ID=""1"" x=""0"" y=""0"" z=""0"" /><node ID=""2"" x=""0"" y=""1"" z=""0"" />" &
        "<node ID=""3"" x=""0"" y=""1"" z=""1"" /><node ID=""4"" x=""0"" y=""0"" z=""1"" />" &
        "<elem ID=""1"" propID=""1"" type=""19"" topology=""4"" Nodes=""1 2 3 4"" />" &
        "<prop ID=""1"" type=""19"" matlID=""1"" title=""fluid"" /><matl ID=""1"" title=""water"" />"

    Public ReadOnly Model As ModelFixture
    Public ReadOnly Dir As String
    Public Lines As String()
    Public Output As String

    Public Sub New(body As String)
        Model = New ModelFixture("<model version=""1130"">" & body & "</model>")
        Dir = IO.Path.Combine(IO.Path.GetTempPath(), "transor_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Dir)
    End Sub

    ' Records for the 2D flow assumption.
    Public Shared Function Flow2D() As String
        Return ModelFixture.UserData("zalmeria_flow_assumption", "2D in YZ", "NO", "NO", "HEAT-TRANSFER", "NO", "NO", 0, "NO")
    End Function

    ' A user data record with count-prefixed lists: Integer() values become <LA>.
    Public Shared Function Record(title As String, ParamArray values As Object()) As String
        Dim rec = XElement.Parse(ModelFixture.UserData(title))
        For Each v In values
            If TypeOf v Is Integer() Then
                Dim a = CType(v, Integer())
                rec.Add(New XElement("L", a.Length))
                If a.Length > 0 Then rec.Add(New XElement("LA", String.Join(" ", a)))
            Else
                rec.Add(XElement.Parse(ModelFixture.UserData("x", v)).Elements())
            End If
        Next
        Return rec.ToString()
    End Function

    ' The settings modules keep the last run's values when a title is missing; each run starts
    ' from their declared values, as a fresh transor process does.
    Public Function Run(Optional interactive As Boolean = False) As String()
        For Each t In {GetType(ZalmeriaAnalysisSettings), GetType(ZalmeriaGeneralSettings), GetType(BelveNoRequests), GetType(MelvarelInputRequests)}
            t.TypeInitializer.Invoke(Nothing, Nothing)
        Next
        Dim out As New IO.StringWriter()
        Dim old = Console.Out
        Console.SetOut(out)
        Try
            BelveNo.belveno(Dir, "model1", "Test heading", interactive, 0)
        Finally
            Console.SetOut(old)
        End Try
        Output = out.ToString()
        Lines = IO.File.ReadAllLines(IO.Path.Combine(Dir, "model1.in"))
        Return Lines
    End Function

    ' True when the lines follow one another in the file.
    Public Function HasBlock(ParamArray block As String()) As Boolean
        For i = 0 To Lines.Length - block.Length
            Dim start = i
            If Enumerable.Range(0, block.Length).All(Function(k) Lines(start + k) = block(k)) Then Return True
        Next
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Model.Dispose()
        IO.Directory.Delete(Dir, True)
    End Sub
End Class
