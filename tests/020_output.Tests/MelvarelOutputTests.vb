Imports System.Globalization
Imports output

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The structural translator: MelvarelOutput.melvarel_output writes <dir>\<name>.in for the open
' model (behind 020's licence check, which the tests do not pass).
Public Class MelvarelOutputTests
    ' M1: two nodes, one steel rod.
    Const M1 As String =
        "<node ID=""1"" x=""0"" y=""0"" z=""0"" />" &
        "<node ID=""2"" x=""1"" y=""0"" z=""0"" />" &
        "<matl ID=""1"" type=""0"" title=""Steel"" mmat=""200000 0 0 0 0 0 0.3"" />" &
        "<prop ID=""1"" type=""1"" matlID=""1"" title=""Rod1"" pval=""0.5"" />" &
        "<elem ID=""1"" type=""1"" propID=""1"" topology=""0"" Nodes=""1 2"" />"

    Private ReadOnly dir As String = IO.Path.GetTempPath().TrimEnd("/"c, "\"c)

    ' Runs the translation on a model file; returns the .in file's lines and what went to FEMAP's
    ' message window.
    Private Function Translate(xml As String, name As String, Optional model_type As Integer = 0, Optional interactive As Boolean = False) As (Lines As String(), Messages As String)
        Using m As New ModelFixture("<model>" & xml & "</model>")
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Dim out As New IO.StringWriter()
            Dim stdout = Console.Out
            Console.SetOut(out)
            Try
                MelvarelOutput.melvarel_output(dir, name, "T", model_type, interactive, 0)
            Finally
                Console.SetOut(stdout)
                If MelvarelOutput.w IsNot Nothing Then MelvarelOutput.w.Close()
            End Try
            Dim path = dir & "\" & name & ".in"
            Dim lines = IO.File.ReadAllLines(path)
            IO.File.Delete(path)
            Return (lines, out.ToString())
        End Using
    End Function

    ' The expected lines must appear in this order (others may come between).
    Private Shared Sub AssertInOrder(lines As String(), ParamArray expected As String())
        Dim at = 0
        For Each e In expected
            Dim i = Array.IndexOf(lines, e, at)
            Assert.True(i >= 0, "missing in order: '" & e & "'")
            at = i + 1
        Next
    End Sub

    <Fact>
    Public Sub M1MinimalModelWritesTheWholeFile()
        Dim r = Translate(M1, "m1")
        AssertInOrder(r.Lines, "FEPROGRAM PROGRAM=MELVAREL", "HEADING 'T'")
        Assert.Contains(r.Lines, Function(l) l.StartsWith("MASTER ANALYSIS=STATIC"))
        AssertInOrder(r.Lines, "HEADING 'T'",
            "COORDINATES NODE SYSTEM=0",
            "           1  0.000000000000e+000  0.000000000000e+000  0.000000000000e+000",
            "           2  1.000000000000e+000  0.000000000000e+000  0.000000000000e+000",
            "MATERIAL ELASTIC NAME=1 E=200000 NU=0.3 DENSITY=0 ALPHA=0,",
            "BOLT-OPTIONS TYPE=FORCE TABLES=NO STEPS=1 TIME=0,",
            "EGROUP TRUSS NAME=1 MATERIAL=1 AREA=0.5 TMC-MATERIAL=1,",
            "ENODES GROUP=1",
            "           1           1           2",
            "DOF-SYSTEM NODES",
            "MELVAREL FILE='m1.dat' OVERWRITE=YES",
            "QUIT IMMEDIATE=YES",
            "* Load Set ID       = 0",
            "* Constraint Set ID = 0")
        Assert.Equal("****END:SUMMARY", r.Lines.Last())
        Assert.DoesNotContain(r.Lines, Function(l) l.StartsWith("APPLY") OrElse l.StartsWith("CGROUP") OrElse l.StartsWith("CONTACT-CONTROL"))
        Assert.Contains("2 Node(s) Translated.", r.Messages)
        Assert.Contains("1 Element(s) Translated.", r.Messages)
        Assert.Contains("MELVAREL-IN file is successfully completed.", r.Messages)
    End Sub
    <Fact>
    Public Sub M1InteractiveKeepsPlotCommandsAndStarsQuit()
        Dim r = Translate(M1, "m1", interactive:=True)
        AssertInOrder(r.Lines, "*FILEECHO OPTION=FILE FILE='m1.ilg'", "REBUILD-MODEL", "MELVAREL FILE='m1.dat' OVERWRITE=YES", "*QUIT IMMEDIATE=YES")
        Assert.DoesNotContain("QUIT IMMEDIATE=YES", r.Lines)
    End Sub

    ' M2: a force on node 2 with function 1 and nodal temperatures on both nodes.
    <Fact>
    Public Sub M2LoadsWriteSetsApplyTablesAndDeleteUnusedFunctions()
        Dim xml = M1 &
            "<function ID=""1"" type=""1"" x=""0 1"" y=""0 1"" />" &
            "<function ID=""2"" type=""1"" x=""0 1"" y=""1 1"" />" &
            "<loadset ID=""1"" active=""1"" />" &
            "<loaddefinition ID=""1"" setID=""1"" loadType=""1"" />" &
            "<loadmesh ID=""1"" setID=""1"" LoadDefinitionID=""1"" meshID=""2"" type=""1"" x=""0"" y=""0"" z=""-100"" LoadFunction=""1"" CSys=""0"" />" &
            "<loaddefinition ID=""2"" setID=""1"" loadType=""9"" />" &
            "<loadntemp ID=""1"" setID=""1"" LoadDefinitionID=""2"" temp=""20"" Function=""0"" />" &
            "<loadntemp ID=""2"" setID=""1"" LoadDefinitionID=""2"" temp=""20"" Function=""0"" />"
        Dim r = Translate(xml, "m2")
        AssertInOrder(r.Lines, "TIMEFUNCTION NAME=2", "TIMEFUNCTION NAME=3",
            "NODESET NAME=1 OPTION=NODE", "           1", "           2", "LOAD TEMPERATURE NAME=2 MAGNITUD=20",
            "APPLY-LOAD BODY=0", "1 'TEMPERATURE' 2 'NODE' 1 0 1",
            "APPLY CONCENTRATED-LOADS", "2 3 -100 2",
            "DOF-SYSTEM NODES", "DELETE TIMEFUNCTION FIRST=3 LAST=3", "* Load Set ID       = 1")
        Assert.DoesNotContain("DELETE TIMEFUNCTION FIRST=2 LAST=2", r.Lines)
        Assert.Equal("****END:SUMMARY", r.Lines.Last())
        Assert.Contains("Load Set 1 Translated.", r.Messages)
    End Sub

    ' M3: a force at a node whose output system is a rotated rectangular system.
    <Fact>
    Public Sub M3LoadOnSkewNodeIsWrittenInItsSystem()
        Dim xml = M1.Replace("<node ID=""2"" x=""1"" y=""0"" z=""0"" />", "<node ID=""2"" x=""1"" y=""0"" z=""0"" outCSys=""3"" />") &
            "<csys ID=""3"" type=""0"" origin=""0 0 0"" matrix=""0 1 0 -1 0 0 0 0 1"" />" &
            "<loadset ID=""1"" active=""1"" />" &
            "<loaddefinition ID=""1"" setID=""1"" loadType=""1"" />" &
            "<loadmesh ID=""1"" setID=""1"" LoadDefinitionID=""1"" meshID=""2"" type=""1"" x=""10"" y=""0"" z=""5"" LoadFunction=""0"" />"
        Dim r = Translate(xml, "m3")
        AssertInOrder(r.Lines, "SKEWSYSTEMS VECTORS", "APPLY CONCENTRATED-LOADS", "*", "2 2 -10 1", "2 3 5 1", "*",
            "DOF-SYSTEM NODES", "           2           3", "*")
        Assert.DoesNotContain(r.Lines, Function(l) l.StartsWith("2 1 "))
    End Sub

    <Fact>
    Public Sub UnsupportedElementTypeStopsBeforeItsGroup()
        Dim r = Translate(M1.Replace("type=""1""", "type=""3"""), "tube")
        Assert.Contains("Tube element is not supported.", r.Messages)
        Assert.DoesNotContain(r.Lines, Function(l) l.StartsWith("EGROUP"))
        Assert.DoesNotContain("****END:SUMMARY", r.Lines)
        Assert.DoesNotContain("MELVAREL-IN file is successfully completed.", r.Messages)
    End Sub

    <Fact>
    Public Sub Contact601WritesTheContactGroupOfTheProperty()
        Using m As New ModelFixture("<model><connectionprop ID=""5"" type=""0"" /></model>")
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "contact601_" & Guid.NewGuid().ToString("N") & ".in")
            Dim cp As New femap.ConnectionProp()
            cp.Get(5)
            Dim pmat(214) As Double
            pmat(200) = 0.2
            MelvarelOutput.w = New IO.StreamWriter(path)
            MelvarelConnections.contact_601(cp, pmat)
            MelvarelOutput.w.Close()
            Dim lines = IO.File.ReadAllLines(path)
            IO.File.Delete(path)
            Assert.Equal(New String() {
                "CGROUP CONTACT3 NAME=5 DISPLACEMENT=LARGE,",
                "                FRICTION=0.2 PENETRATION-ALGORITHM=ONE DEPTH=0 OFFSET=0,",
                "                OFFSET-TYPE=CONSTANT TBIRTH=0 TDEATH=0,",
                "                INITIAL-PENETRATION=ALLOWED TIME-PENETRATION=0 CS-EXTENSION=0.001",
                "*"}, lines)
        End Using
    End Sub
End Class
