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

    ''' <summary>
    ''' The temp directory loses any trailing separator, because Translate joins it to the model
    ''' name with a single backslash.
    ''' </summary>
    Private ReadOnly dir As String = IO.Path.GetTempPath().TrimEnd("/"c, "\"c)

    ' The part's settings live in module fields that a record read changes for good; each
    ' translation here puts them back afterwards, so no test sees another's settings.
    Private Shared Function ModuleFields() As List(Of Tuple(Of Reflection.FieldInfo, Object))
        ' Snapshots each writable shared field of the VB modules in the assembly that holds
        ' MelvarelOutput. The snapshot pairs each field with its value at call time, so Translate
        ' can write the values back once the translation ends.
        Dim result As New List(Of Tuple(Of Reflection.FieldInfo, Object))
        For Each t In GetType(MelvarelOutput).Assembly.GetTypes()
            ' Only types that carry StandardModuleAttribute are VB Module blocks. Classes in the
            ' same assembly are passed over.
            If Not t.IsDefined(GetType(Microsoft.VisualBasic.CompilerServices.StandardModuleAttribute), False) Then Continue For
            For Each f In t.GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                ' Const fields (IsLiteral) and ReadOnly fields (IsInitOnly) are left out, because
                ' SetValue cannot restore them. Their values cannot change between tests in any
                ' case.
                If Not f.IsLiteral AndAlso Not f.IsInitOnly Then result.Add(Tuple.Create(f, f.GetValue(Nothing)))
            Next
        Next
        Return result
    End Function

    ' Runs the translation on a model file; returns the .in file's lines and what went to FEMAP's
    ' message window.
    Friend Function Translate(xml As String, name As String, Optional model_type As Integer = 0, Optional interactive As Boolean = False) As (Lines As String(), Messages As String)
        ' The fixture wraps the fragment in a model element and serves it as the open model. Using
        ' disposes it only after the .in file has been read.
        Using m As New ModelFixture("<model>" & xml & "</model>")
            ' Fixing the culture to en-US makes written numbers use a decimal point, so they
            ' compare equal to the literal expected strings on any machine.
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Dim out As New IO.StringWriter()
            Dim stdout = Console.Out
            ' The snapshot must come before the call, so that the restore in Finally puts back the
            ' values from before the translation.
            Dim saved = ModuleFields()
            ' Console output is captured to stand in for the message window. Its text becomes the
            ' Messages part of the result.
            Console.SetOut(out)
            Try
                ' The heading argument "T" is what the tests later find as HEADING 'T'. The files
                ' go to dir under name, and name also makes up the .dat and .ilg names inside the
                ' file.
                MelvarelOutput.melvarel_output(dir, name, "T", model_type, interactive, 0)
            Finally
                ' The real Console is put back first, so a failure in the later steps still
                ' reports normally.
                Console.SetOut(stdout)
                ' The writer is closed even when the translation stops early, as the
                ' unsupported-element test does, so the partial file can be read and deleted. This
                ' happens before the restore, since w may be one of the restored fields and would
                ' then lose the open writer's reference.
                If MelvarelOutput.w IsNot Nothing Then MelvarelOutput.w.Close()
                For Each f In saved
                    f.Item1.SetValue(Nothing, f.Item2)
                Next
            End Try
            ' If the translation wrote no file, ReadAllLines throws and the test fails there.
            Dim path = dir & "\" & name & ".in"
            Dim lines = IO.File.ReadAllLines(path)
            ' The file is deleted after it is read, so the same name can be reused by the next
            ' test and nothing accumulates in the temp directory.
            IO.File.Delete(path)
            Return (lines, out.ToString())
        End Using
    End Function

    ' The expected lines must appear in this order (others may come between).
    Private Shared Sub AssertInOrder(lines As String(), ParamArray expected As String())
        ' at holds the index just past the last match, so each expected line is searched for only
        ' after the one before it. Matching compares whole lines. A repeated expected line such as
        ' "*" needs its own later occurrence. For example, with lines {A, X, B} and expected A, B,
        ' A is found at 0, the search restarts at 1, and B is found at 2.
        Dim at = 0
        For Each e In expected
            Dim i = Array.IndexOf(lines, e, at)
            Assert.True(i >= 0, "missing in order: '" & e & "'")
            at = i + 1
        Next
    End Sub

    ''' <summary>
    ''' The minimal rod model gives the full file skeleton: header, coordinates, material, group,
    ''' element nodes and closing commands. No load set or constraint set is active, so both are
    ''' reported with ID 0.
    ''' </summary>
    <Fact>
    Public Sub M1MinimalModelWritesTheWholeFile()
        Dim r = Translate(M1, "m1")
        AssertInOrder(r.Lines, "FEPROGRAM PROGRAM=MELVAREL", "HEADING 'T'")
        ' Only the prefix is checked, because the rest of the MASTER line carries settings that
        ' this test does not fix.
        Assert.Contains(r.Lines, Function(l) l.StartsWith("MASTER ANALYSIS=STATIC"))
        ' Node rows give the ID in 12 columns, then each coordinate in e12 format. The element row
        ' gives element 1, then its nodes 1 and 2. The MELVAREL FILE name comes from the name
        ' argument.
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
        ' With no loads and no contact in M1, none of the load-application or contact blocks may
        ' appear.
        Assert.DoesNotContain(r.Lines, Function(l) l.StartsWith("APPLY") OrElse l.StartsWith("CGROUP") OrElse l.StartsWith("CONTACT-CONTROL"))
        Assert.Contains("2 Node(s) Translated.", r.Messages)
        Assert.Contains("1 Element(s) Translated.", r.Messages)
        Assert.Contains("MELVAREL-IN file is successfully completed.", r.Messages)
    End Sub
    ''' <summary>
    ''' Interactive mode keeps the echo to name.ilg and REBUILD-MODEL, and writes QUIT only as a
    ''' starred line.
    ''' </summary>
    <Fact>
    Public Sub M1InteractiveKeepsPlotCommandsAndStarsQuit()
        Dim r = Translate(M1, "m1", interactive:=True)
        AssertInOrder(r.Lines, "*FILEECHO OPTION=FILE FILE='m1.ilg'", "REBUILD-MODEL", "MELVAREL FILE='m1.dat' OVERWRITE=YES", "*QUIT IMMEDIATE=YES")
        ' DoesNotContain compares whole lines, so this checks that no unstarred QUIT line exists,
        ' while the starred one is still allowed.
        Assert.DoesNotContain("QUIT IMMEDIATE=YES", r.Lines)
    End Sub

    ' M2: a force on node 2 with function 1 and nodal temperatures on both nodes.
    <Fact>
    Public Sub M2LoadsWriteSetsApplyTablesAndDeleteUnusedFunctions()
        ' The time function names are the function IDs plus one: function 1 becomes TIMEFUNCTION
        ' NAME=2 and function 2 becomes NAME=3. In the force row "2 3 -100 2", node 2 carries -100
        ' on dof 3 (z) under function name 2. The two nodal temperatures share node set 1 under
        ' LOAD TEMPERATURE NAME=2, named after load definition 2.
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
        ' Function 1 is used by the force, so its TIMEFUNCTION 2 is kept. Only the unused function
        ' 2 (name 3) gets a DELETE line.
        Assert.DoesNotContain("DELETE TIMEFUNCTION FIRST=2 LAST=2", r.Lines)
        Assert.Equal("****END:SUMMARY", r.Lines.Last())
        Assert.Contains("Load Set 1 Translated.", r.Messages)
    End Sub

    ' A 2-point function read after a 3-point one lists its own two points.
    <Fact>
    Public Sub FunctionsOfDifferentLengthsListTheirOwnPoints()
        Dim r = Translate(M1 & "<function ID=""1"" type=""1"" x=""0 1 2"" y=""0 1 2"" />" &
            "<function ID=""2"" type=""1"" x=""0 1"" y=""1 1"" />", "fn")
        ' The second function is written under name 3 (ID 2 plus one). Taking exactly five lines
        ' from there shows that its block holds just its own two points before the closing "*",
        ' with no third point carried over from the three-point function read first.
        Dim i = Array.IndexOf(r.Lines, "TIMEFUNCTION NAME=3")
        Assert.Equal({"TIMEFUNCTION NAME=3", "CLEAR", "  0.000000000000e+000  1.000000000000e+000",
            "  1.000000000000e+000  1.000000000000e+000", "*"}, r.Lines.Skip(i).Take(5).ToArray())
    End Sub

    ' M3: a force at a node whose output system is a rotated rectangular system.
    <Fact>
    Public Sub M3LoadOnSkewNodeIsWrittenInItsSystem()
        ' csys 3 is rectangular, and its matrix rows give local x as (0,1,0), local y as (-1,0,0)
        ' and local z as (0,0,1). The global force (10,0,5) then resolves to x = 0, y = -10 and z
        ' = 5 at node 2. With LoadFunction 0, the last column is 1, which matches the ID-plus-one
        ' naming.
        Dim xml = M1.Replace("<node ID=""2"" x=""1"" y=""0"" z=""0"" />", "<node ID=""2"" x=""1"" y=""0"" z=""0"" outCSys=""3"" />") &
            "<csys ID=""3"" type=""0"" origin=""0 0 0"" matrix=""0 1 0 -1 0 0 0 0 1"" />" &
            "<loadset ID=""1"" active=""1"" />" &
            "<loaddefinition ID=""1"" setID=""1"" loadType=""1"" />" &
            "<loadmesh ID=""1"" setID=""1"" LoadDefinitionID=""1"" meshID=""2"" type=""1"" x=""10"" y=""0"" z=""5"" LoadFunction=""0"" />"
        Dim r = Translate(xml, "m3")
        ' DOF-SYSTEM row "2 3" ties node 2 to skew system 3. A rectangular system is written under
        ' SKEWSYSTEMS VECTORS.
        AssertInOrder(r.Lines, "SKEWSYSTEMS VECTORS", "APPLY CONCENTRATED-LOADS", "*", "2 2 -10 1", "2 3 5 1", "*",
            "DOF-SYSTEM NODES", "           2           3", "*")
        ' The x component is zero in the node's system, so no dof-1 row is written for node 2.
        Assert.DoesNotContain(r.Lines, Function(l) l.StartsWith("2 1 "))
    End Sub

    ' A cylindrical output system: radial, circumferential and axial components about its origin.
    <Fact>
    Public Sub LoadOnCylindricalSkewNodeIsWrittenRadialCircumferentialAxial()
        ' Node 1 at (0,0,0) lies at (0,1,0) from the cylinder origin (0,-1,0), so radial is +y and
        ' circumferential is -x. The force (10,20,5) then gives radial 20, circumferential -10 and
        ' axial 5, which are the three expected rows. No LoadFunction is given, and the last
        ' column is still 1.
        Dim xml = M1.Replace("<node ID=""1"" x=""0"" y=""0"" z=""0"" />", "<node ID=""1"" x=""0"" y=""0"" z=""0"" outCSys=""4"" />") &
            "<csys ID=""4"" type=""1"" origin=""0 -1 0"" matrix=""1 0 0 0 1 0 0 0 1"" />" &
            "<loadset ID=""1"" active=""1"" />" &
            "<loaddefinition ID=""1"" setID=""1"" loadType=""1"" />" &
            "<loadmesh ID=""1"" setID=""1"" LoadDefinitionID=""1"" meshID=""1"" type=""1"" x=""10"" y=""20"" z=""5"" />"
        Dim r = Translate(xml, "cyl")
        AssertInOrder(r.Lines, "SKEWSYSTEMS CYLINDRICAL", "APPLY CONCENTRATED-LOADS", "*", "1 1 20 1", "1 2 -10 1", "1 3 5 1", "*",
            "DOF-SYSTEM NODES", "           1           4")
    End Sub

    ''' <summary>
    ''' Changing every type="1" in M1 turns both the property and the element into type 3.
    ''' Translation then stops with the tube message after the file has been opened. The file
    ''' exists, which Translate needs, but has no EGROUP, no summary end and no success message.
    ''' </summary>
    <Fact>
    Public Sub UnsupportedElementTypeStopsBeforeItsGroup()
        Dim r = Translate(M1.Replace("type=""1""", "type=""3"""), "tube")
        Assert.Contains("Tube element is not supported.", r.Messages)
        Assert.DoesNotContain(r.Lines, Function(l) l.StartsWith("EGROUP"))
        Assert.DoesNotContain("****END:SUMMARY", r.Lines)
        Assert.DoesNotContain("MELVAREL-IN file is successfully completed.", r.Messages)
    End Sub

    ''' <summary>
    ''' Calls contact_601 alone, with a writer the test sets on MelvarelOutput.w. This checks the
    ''' contact group text without a full translation.
    ''' </summary>
    <Fact>
    Public Sub Contact601WritesTheContactGroupOfTheProperty()
        Using m As New ModelFixture("<model><connectionprop ID=""5"" type=""0"" /></model>")
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            ' A GUID in the file name keeps the path unique in the shared temp directory.
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "contact601_" & Guid.NewGuid().ToString("N") & ".in")
            Dim cp As New femap.ConnectionProp()
            ' The connection property is read from the fixture model by its ID, 5.
            cp.Get(5)
            ' pmat spans indices 0 to 214. Only index 200 is set, and it appears as FRICTION=0.2.
            ' Every other field prints as written from zeros.
            Dim pmat(214) As Double
            pmat(200) = 0.2
            MelvarelOutput.w = New IO.StreamWriter(path)
            MelvarelConnections.contact_601(cp, pmat)
            MelvarelOutput.w.Close()
            Dim lines = IO.File.ReadAllLines(path)
            IO.File.Delete(path)
            ' The whole file must equal these five lines, so nothing may come before or after the
            ' group.
            Assert.Equal(New String() {
                "CGROUP CONTACT3 NAME=5 DISPLACEMENT=LARGE,",
                "                FRICTION=0.2 PENETRATION-ALGORITHM=ONE DEPTH=0 OFFSET=0,",
                "                OFFSET-TYPE=CONSTANT TBIRTH=0 TDEATH=0,",
                "                INITIAL-PENETRATION=ALLOWED TIME-PENETRATION=0 CS-EXTENSION=0.001",
                "*"}, lines)
        End Using
    End Sub
    ' A record of the settings dialogs (021's tmc_set): a specified TMC time step table of n
    ' steps, and the thermal material that one-way coupling adds.
    <Fact>
    Public Sub TmcSettingsRecordWritesItsStepTableAndThermalMaterial()
        ' In the record, S is a string, L an integer, LA an integer list, D a double and DA a
        ' double list. After SPECIFIED, the count 2 is followed by the step counts 5 10 and the
        ' step sizes 0.1 0.2.
        Dim tmc = "<userdata title=""tmc_set""><S>ONEWAY</S><S>TRANSIENT</S><S>DEFAULT</S><S>SPECIFIED</S><L>2</L><LA>5 10</LA><DA>0.1 0.2</DA>" &
            "<S>SPARSE</S><L>1000</L><D>1E-06</D><D>0.0001</D><D>1E-08</D><D>1</D><S>FULL-NEWTON</S><S>NO</S><L>15</L><L>1</L><L>1</L>" &
            "<D>0.001</D><D>0</D><S>BACKWARD-EULER</S><S>CONSISTENT</S><D>1</D><D>0.5</D><S>OFF</S><L>10</L><S>NO</S><S>NO</S><S>NO</S>" &
            "<D>1E+30</D><D>1</D><D>1</D></userdata>"
        Dim r = Translate(M1 & tmc, "tmc")
        Assert.Contains(r.Lines, Function(l) l.Contains("TMC-MODEL=ONEWAY"))
        ' The TMCSTEP table pairs the lists entry by entry into "5 0.1" and "10 0.2". It is
        ' written before TMC-CONTROL, which refers to it by TSTEP-NAME, and both come before the
        ' elastic material.
        AssertInOrder(r.Lines, "TIMESTEP NAME=TMCSTEP", "CLEAR", "5 0.1", "10 0.2", "*",
            "TMC-CONTROL ANALYSIS=TRANSIENT TIMESTEP=SPECIFIED TSTEP-NAME=TMCSTEP,",
            "MATERIAL ELASTIC NAME=1 E=200000 NU=0.3 DENSITY=0 ALPHA=0,")
        Assert.Contains(r.Lines, Function(l) l.StartsWith("TMC-MATERIAL ISOTROPIC NAME=1 "))
        Assert.Equal("****END:SUMMARY", r.Lines.Last())
    End Sub

    ' A material given by its shear modulus: E = 2 G (1 + nu).
    <Fact>
    Public Sub MaterialWithShearModulusOnlyGetsItsYoungsModulus()
        ' With E left at 0, G = 80000 and nu = 0.25 give E = 2 × 80000 × 1.25 = 200000. The
        ' material line then matches the steel of M1.
        Dim r = Translate(M1.Replace("mmat=""200000 0 0 0 0 0 0.3""", "mmat=""0 0 0 80000 0 0 0.25"""), "shear")
        Assert.Contains("MATERIAL ELASTIC NAME=1 E=200000 NU=0.25 DENSITY=0 ALPHA=0,", r.Lines)
    End Sub

    ' A bilinear plastic material given by its shear modulus: E and ET from E = 2 G (1 + nu).
    <Fact>
    Public Sub PlasticMaterialWithShearModulusOnlyGetsItsYoungsModulus()
        ' The mmat list is widened to 86 values so that indices 84 and 85 exist. The third imat
        ' value, 3, selects the bilinear plastic line.
        Dim mmat = Enumerable.Repeat("0", 86).ToArray()
        mmat(3) = "80000" : mmat(6) = "0.25" : mmat(84) = "2000" : mmat(85) = "250"
        Dim r = Translate(M1.Replace("mmat=""200000 0 0 0 0 0 0.3""", "imat=""0 0 3 0 0 0"" mmat=""" & String.Join(" ", mmat) & """"), "bilinear")
        Dim i = Array.IndexOf(r.Lines, "MATERIAL PLASTIC-BILINEAR NAME=1 HARDENING=ISOTROPIC E=200000 NU=0.25,")
        Assert.True(i >= 0)
        ' YIELD is mmat(85). ET matches E × 2000 / (E + 2000) with E = 200000 derived from G,
        ' which is 1980.198. Only the start of the line is compared, so further digits and fields
        ' may follow.
        Assert.StartsWith("     YIELD=250 ET=1980.198", r.Lines(i + 1))
    End Sub

    ' An 8-node brick: a THREEDSOLID group, its nodes written top face first.
    <Fact>
    Public Sub SolidBrickWritesThreeDSolidGroup()
        ' Nodes 1 to 4 lie at z = 0 and nodes 5 to 8 at z = 1. The expected ENODES rows put 5 to 8
        ' first, after the element ID 9 row, and both of those rows end with a continuation comma.
        Dim xml = "<node ID=""1"" x=""0"" y=""0"" z=""0"" /><node ID=""2"" x=""1"" y=""0"" z=""0"" />" &
            "<node ID=""3"" x=""1"" y=""1"" z=""0"" /><node ID=""4"" x=""0"" y=""1"" z=""0"" />" &
            "<node ID=""5"" x=""0"" y=""0"" z=""1"" /><node ID=""6"" x=""1"" y=""0"" z=""1"" />" &
            "<node ID=""7"" x=""1"" y=""1"" z=""1"" /><node ID=""8"" x=""0"" y=""1"" z=""1"" />" &
            "<matl ID=""1"" type=""0"" title=""Steel"" mmat=""200000 0 0 0 0 0 0.3"" />" &
            "<prop ID=""4"" type=""25"" matlID=""1"" title=""Block"" />" &
            "<elem ID=""9"" type=""25"" propID=""4"" topology=""8"" Nodes=""1 2 3 4 5 6 7 8"" />"
        Dim r = Translate(xml, "brick")
        ' The group is named 1 although the property ID is 4. The property title appears as the "*
        ' Block" comment line above it.
        AssertInOrder(r.Lines, "* Block", "EGROUP THREEDSOLID NAME=1 MATERIAL=1 DEGEN=UNUSED FORMULATION=DEFAULT,", "ENODES GROUP=1",
            "           9,", "           5           6           7           8,", "           1           2           3           4", "*")
        Assert.Contains("1 Element(s) Translated.", r.Messages)
    End Sub

    ' The active constraint set (nodal constraints) and its constraint equation.
    <Fact>
    Public Sub ActiveConstraintSetWritesBoundariesAndEquations()
        ' Set 2 is not active, so its fully fixed node 2 must not appear. Node 2 keeps set 1's
        ' pattern 0 1 1 0 0 0, written as FREE FIXED FIXED FREE FREE FREE. Equation 4 lists node 1
        ' dof 1 with coefficient 1 and node 2 dof 2 with coefficient -0.5.
        Dim xml = M1 & "<bcset ID=""1"" active=""1"" /><bcset ID=""2"" />" &
            "<bcnode ID=""1"" setID=""1"" vdof=""1 1 1 1 1 1"" />" &
            "<bcnode ID=""2"" setID=""1"" vdof=""0 1 1 0 0 0"" />" &
            "<bcnode ID=""2"" setID=""2"" vdof=""1 1 1 1 1 1"" />" &
            "<bceqn ID=""4"" setID=""1"" vnode=""1 2"" vdof=""1 2"" vcoefficient=""1 -0.5"" />"
        Dim r = Translate(xml, "bc")
        AssertInOrder(r.Lines, "BOUNDARIES", "*",
            "           1  'FIXED'   'FIXED'   'FIXED'   'FIXED'   'FIXED'   'FIXED' ",
            "           2   'FREE'   'FIXED'   'FIXED'    'FREE'    'FREE'    'FREE' ", "*",
            "CONSTRAINT-G NAME=4", "*",
            "           1     'X-TRANSLATION'     1.000000000000e+000",
            "           2     'Y-TRANSLATION'    -5.000000000000e-001", "*",
            "* Constraint Set ID = 1")
        ' Both nodal constraints share a single BOUNDARIES block.
        Assert.Equal(1, r.Lines.Count(Function(l) l = "BOUNDARIES"))
        Assert.Contains("Constraint Set 1 Translated.", r.Messages)
    End Sub

    ' Initial conditions of the load set named by initial_load_set; their node sets continue
    ' after the ones the active load set used.
    <Fact>
    Public Sub InitialConditionsFollowTheLoadSetsNodeSets()
        ' The initial_load_set record names set 2, whose two nodal velocities of 3 form an initial
        ' condition. Set 1 is the active set, and its temperature uses node set 1. The velocity
        ' nodes therefore go into node set 2, and the condition is named 3 after its load
        ' definition.
        Dim xml = M1 & "<userdata title=""initial_load_set""><L>2</L></userdata>" &
            "<loadset ID=""1"" active=""1"" /><loadset ID=""2"" />" &
            "<loaddefinition ID=""1"" setID=""1"" loadType=""9"" />" &
            "<loadntemp ID=""1"" setID=""1"" LoadDefinitionID=""1"" temp=""20"" />" &
            "<loaddefinition ID=""3"" setID=""2"" loadType=""5"" />" &
            "<loadmesh ID=""1"" setID=""2"" LoadDefinitionID=""3"" meshID=""1"" type=""5"" x=""3"" XOn=""1"" />" &
            "<loadmesh ID=""2"" setID=""2"" LoadDefinitionID=""3"" meshID=""2"" type=""5"" x=""3"" XOn=""1"" />"
        Dim r = Translate(xml, "ic")
        AssertInOrder(r.Lines, "NODESET NAME=1 OPTION=NODE", "APPLY-LOAD BODY=0", "1 'TEMPERATURE' 1 'NODE' 1 0 1",
            "NODESET NAME=2 OPTION=NODE", "*", "           1", "           2", "*",
            "INITIAL-CONDITION NAME=3", "*", "'X-VELOCITY' 3", "*",
            "SET-INITCONDITION NODE-SET", "*", "2 3", "*")
        ' Velocities of the initial set are not applied as loads.
        Assert.DoesNotContain("APPLY VELOCITIES", r.Lines)
        Assert.Contains("Initial Condition Set 2 Translated.", r.Messages)
    End Sub

    ' Initial displacements and temperatures that differ from node to node: the first value's
    ' nodes share a node set, the others are written node by node. A temperature definition
    ' with no nodal temperatures writes no condition.
    <Fact>
    Public Sub InitialConditionsWriteDifferingValuesNodeByNode()
        ' No set is active, so node set numbering starts at 1. Displacement 1 on node 1 and
        ' temperature 20 on node 1 are the first values. Each gets a one-node set (1 and 2) and a
        ' named condition (3 and 4). Node 2's differing values, 2 and 30, are written only in the
        ' INITIAL rows.
        Dim xml = M1 & "<userdata title=""initial_load_set""><L>2</L></userdata><loadset ID=""2"" />" &
            "<loaddefinition ID=""3"" setID=""2"" loadType=""3"" />" &
            "<loadmesh ID=""1"" setID=""2"" LoadDefinitionID=""3"" meshID=""1"" type=""3"" x=""1"" XOn=""1"" />" &
            "<loadmesh ID=""2"" setID=""2"" LoadDefinitionID=""3"" meshID=""2"" type=""3"" x=""2"" XOn=""1"" />" &
            "<loaddefinition ID=""4"" setID=""2"" loadType=""9"" />" &
            "<loadntemp ID=""1"" setID=""2"" LoadDefinitionID=""4"" temp=""20"" />" &
            "<loadntemp ID=""2"" setID=""2"" LoadDefinitionID=""4"" temp=""30"" />" &
            "<loaddefinition ID=""5"" setID=""2"" loadType=""9"" />"
        Dim r = Translate(xml, "icdiff")
        AssertInOrder(r.Lines, "NODESET NAME=1 OPTION=NODE", "*", "           1", "*",
            "INITIAL-CONDITION NAME=3", "*", "'X-TRANSLATION' 1", "*",
            "NODESET NAME=2 OPTION=NODE", "           1", "*",
            "INITIAL-CONDITION NAME=4", "*", "'TEMPERATURE' 20", "*",
            "INITIAL DISPLACEMENTS", "*", String.Format("{0,12:d}{1,24:e12}{2,21:e12}{3,21:e12},", 2, 2.0, 0.0, 0.0),
            "INITIAL TEMPERATURES", "*", String.Format("{0,12:d}{1,21:e12}", 2, 30.0),
            "SET-INITCONDITION NODE-SET", "*", "1 3", "2 4", "*")
        ' Node 2 never appears as a bare node-set member line.
        Assert.DoesNotContain("           2", r.Lines)
        ' Load definition 5 has no nodal temperatures, so it gets neither a condition nor a
        ' pairing row.
        Assert.DoesNotContain("INITIAL-CONDITION NAME=5", r.Lines)
        Assert.DoesNotContain("3 5", r.Lines)
    End Sub

    ' Two plates; FSI on a face of the first (fsi_data) and a contact pair between faces of both.
    ' The contact face sets are numbered after the FSI one.
    Const Plates As String =
        "<node ID=""1"" x=""0"" y=""0"" z=""0"" /><node ID=""2"" x=""1"" y=""0"" z=""0"" /><node ID=""3"" x=""1"" y=""1"" z=""0"" />" &
        "<node ID=""4"" x=""0"" y=""1"" z=""0"" /><node ID=""5"" x=""2"" y=""0"" z=""0"" /><node ID=""6"" x=""2"" y=""1"" z=""0"" />" &
        "<matl ID=""1"" type=""0"" title=""Steel"" mmat=""200000 0 0 0 0 0 0.3"" />" &
        "<prop ID=""1"" type=""17"" matlID=""1"" title=""Plate"" pval=""0.1"" />" &
        "<elem ID=""1"" type=""17"" propID=""1"" topology=""4"" Nodes=""1 2 3 4"" />" &
        "<elem ID=""2"" type=""17"" propID=""1"" topology=""4"" Nodes=""2 5 6 3"" />"

    ''' <summary>
    ''' Two regions of list type 8 select face 1 of element 1 and face 2 of element 2. The property
    ''' pmat holds 200 zeros and then 0.3, so index 200 holds 0.3, which is the same slot that gave
    ''' FRICTION=0.2 in the contact_601 test. The connection lists region 1 first and region 2
    ''' second.
    ''' </summary>
    Private Shared Function ContactPair() As String
        Return "<connectionregion ID=""1"" title=""top"" listTYPE=""8"" entityID=""1"" faceID=""1"" expanded=""0"" />" &
            "<connectionregion ID=""2"" title=""bottom"" listTYPE=""8"" entityID=""2"" faceID=""2"" expanded=""0"" />" &
            "<connectionprop ID=""5"" type=""0"" pmat=""" & String.Join(" ", Enumerable.Repeat("0", 200)) & " 0.3"" />" &
            "<connection ID=""1"" propID=""5"" region=""1 2"" />"
    End Function

    ''' <summary>
    ''' Without FSI, the contact face sets take names 1 and 2 and carry the region titles. Each is
    ''' followed by a CONTACT-ELEMSET of the same name, and the pair uses the first region as TARGET
    ''' and the second as CONTACTOR.
    ''' </summary>
    <Fact>
    Public Sub ContactPairWritesGroupRegionsAndPair()
        Dim r = Translate(Plates & ContactPair(), "contact")
        AssertInOrder(r.Lines, "EGROUP SHELL NAME=1 MATERIAL=1 THICKNES=0.1 TINT=2 TINT-TYPE=GAUSS TMC-MATERIAL=1,",
            "CONTACT-CONTROL DISPLACEMENT=LARGE NSUPPRESS=0 DAMPING=NO DAMP-NORMAL=0,",
            "CGROUP CONTACT3 NAME=5 DISPLACEMENT=LARGE,",
            "                FRICTION=0.3 PENETRATION-ALGORITHM=ONE DEPTH=0 OFFSET=0,",
            "SET CGROUP NAME=5", "*",
            "ELFACESET NAME=1 OPTION=ELFACE DESCRIPTION='top'", "*", "          3            1           1", "*",
            "CONTACT-ELEMSET NAME=1 DESCRIPTION='top'", "@CLEAR", "1 1", "@", "*",
            "ELFACESET NAME=2 OPTION=ELFACE DESCRIPTION='bottom'", "*", "         -3            2           1", "*",
            "CONTACT-ELEMSET NAME=2 DESCRIPTION='bottom'", "@CLEAR", "2 1", "@", "*",
            "CONTACTPAIR NAME=1 TARGET=1 CONTACTOR=2", "*")
        Assert.Equal("****END:SUMMARY", r.Lines.Last())
    End Sub

    <Fact>
    Public Sub FsiFaceSetIsCountedBeforeTheContactFaceSets()
        ' fsi_data carries the value 7 that names the FSBOUNDARY, and fsi_3d_1 describes face 1 of
        ' element 1. That face set is written as NAME= 1, so the two contact face sets shift to
        ' names 2 and 3.
        Dim fsi = "<userdata title=""fsi_data""><L>1</L><L>0</L><L>7</L><L>2</L></userdata>" &
            "<userdata title=""fsi_3d_1""><L>0</L><L>1</L><LA>1</LA><L>1</L><LA>1</LA><L>7</L></userdata>"
        Dim r = Translate(Plates & fsi & ContactPair(), "fsi")
        AssertInOrder(r.Lines, "ELFACESET NAME= 1 OPTION=ELFACE", "*", "           3           1           1", "*",
            "FSBOUNDARY ELFACE NAME=7", "*", "1", "*",
            "ELFACESET NAME=2 OPTION=ELFACE DESCRIPTION='top'",
            "ELFACESET NAME=3 OPTION=ELFACE DESCRIPTION='bottom'")
        Assert.Contains(r.Lines, Function(l) l.Contains("FSINTERACTION=YES"))
    End Sub

    ' A pressure on an edge of a plane strain element of a 2-D model: an edge set, named as
    ' the APPLY-LOAD row names it.
    <Fact>
    Public Sub PressureIn2DModelWritesTheEdgeSetItApplies()
        ' All four nodes lie in the x = 0 plane. Passing model_type 1 makes it a 2-D model, so
        ' face 3 of the plane strain element becomes edge set 1 rather than a face set.
        Dim xml = "<node ID=""1"" x=""0"" y=""0"" z=""0"" /><node ID=""2"" x=""0"" y=""1"" z=""0"" />" &
            "<node ID=""3"" x=""0"" y=""1"" z=""1"" /><node ID=""4"" x=""0"" y=""0"" z=""1"" />" &
            "<matl ID=""1"" type=""0"" title=""Steel"" mmat=""200000 0 0 0 0 0 0.3"" />" &
            "<prop ID=""1"" type=""19"" matlID=""1"" title=""Section"" pval=""1"" />" &
            "<elem ID=""1"" type=""19"" propID=""1"" topology=""4"" Nodes=""1 2 3 4"" />" &
            "<loadset ID=""1"" active=""1"" />" &
            "<loaddefinition ID=""6"" setID=""1"" loadType=""42"" />" &
            "<loadmesh ID=""1"" setID=""1"" LoadDefinitionID=""6"" meshID=""1"" type=""42"" FaceNumber=""3"" Pressure=""5"" />"
        Dim r = Translate(xml, "edge", model_type:=1)
        ' The pressure load is named 6 after its load definition and keeps the magnitude 5. The
        ' APPLY-LOAD row names edge set 1 with the 'ELEMENT-EDGE' entity.
        AssertInOrder(r.Lines, "ELEDGESET NAME=1 OPTION=ELEDGE", "           2           1           1", "*",
            "LOAD PRESSURE NAME=6 MAGNITUD=5", "*",
            "APPLY-LOAD BODY=0", "1 'PRESSURE' 6 'ELEMENT-EDGE' 1 0 1", "*")
        Assert.DoesNotContain(r.Lines, Function(l) l.StartsWith("ELFACESET"))
        Assert.Equal("****END:SUMMARY", r.Lines.Last())
    End Sub

    ' One pressure definition: a uniform pressure on face 1 of element 1, then a corner pressure
    ' on element 2. The uniform row keeps its magnitude line.
    <Fact>
    Public Sub UniformPressureBeforeACornerPressureKeepsItsMagnitude()
        ' Both loads share definition 6. The later corner pressure on element 2 must not remove
        ' the uniform entry's MAGNITUD line. In this plate case the written magnitude is -5 for
        ' the input 5.
        Dim xml = Plates & "<loadset ID=""1"" active=""1"" />" &
            "<loaddefinition ID=""6"" setID=""1"" loadType=""42"" />" &
            "<loadmesh ID=""1"" setID=""1"" LoadDefinitionID=""6"" meshID=""1"" type=""42"" FaceNumber=""1"" Pressure=""5"" />" &
            "<loadmesh ID=""2"" setID=""1"" LoadDefinitionID=""6"" meshID=""2"" type=""42"" FaceNumber=""2"" CornerPressure=""1"" vload=""7"" />"
        Dim r = Translate(xml, "mixedp")
        AssertInOrder(r.Lines, "ELFACESET NAME=1 OPTION=ELFACE", "           3           1           1", "*",
            "LOAD PRESSURE NAME=6 MAGNITUD=-5", "*")
    End Sub

    ' Pressures on plate faces: one on an edge face, which plates refuse, then one on face 1.
    ' Only the accepted face makes a row, with its own element, group and face.
    <Fact>
    Public Sub RefusedPressureFaceLeavesNoPartOfARow()
        ' These pressures carry their values in vload and have no load definition. Face 3 is
        ' refused with a message. The row that follows must begin with element 2 and carry its
        ' value 7, with nothing left from element 1.
        Dim xml = Plates & "<loadset ID=""1"" active=""1"" />" &
            "<loadmesh ID=""1"" setID=""1"" meshID=""1"" type=""42"" FaceNumber=""3"" vload=""5"" />" &
            "<loadmesh ID=""2"" setID=""1"" meshID=""2"" type=""42"" FaceNumber=""1"" vload=""7"" />"
        Dim r = Translate(xml, "platep")
        Assert.Contains("Pressure load is not supported on face 3 of element 1", r.Messages)
        AssertInOrder(r.Lines, "APPLY PRESSURES", "*", "2 1 -3 7 7 7 7 1", "*")
        Assert.Equal("****END:SUMMARY", r.Lines.Last())
    End Sub
    ' A bolt: its beam elements are read back from FEMAP's Data Table (copied to the clipboard)
    ' and written as a BOLT beam group; an element without orientation node gets a new node.
    <Fact>
    Public Sub BoltBeamGroupComesFromTheDataTable()
        ' The beam has an orient vector but no orientation node. A node 3 is added after the
        ' highest ID, 2, at (0,1,0). The bolt's preload of 1000 becomes BOLT-LOAD.
        Dim xml = "<node ID=""1"" x=""0"" y=""0"" z=""0"" /><node ID=""2"" x=""0"" y=""0"" z=""1"" />" &
            "<matl ID=""1"" type=""0"" title=""Steel"" mmat=""200000 0 0 0 0 0 0.3"" />" &
            "<prop ID=""1"" type=""5"" matlID=""1"" title=""Bolt"" pval=""0.5"" />" &
            "<elem ID=""1"" type=""5"" propID=""1"" topology=""0"" Nodes=""1 2"" orient=""0 1 0"" />" &
            "<connectionregion ID=""1"" title=""bolt"" BoltType=""1"" listTYPE=""8"" entityID=""1"" faceID=""0"" expanded=""0"" />" &
            "<loadbolt ID=""1"" preload=""1000"" />"
        Dim r = Translate(xml, "bolt")
        AssertInOrder(r.Lines, "COORDINATES NODE SYSTEM=0",
            "           3  0.000000000000e+000  1.000000000000e+000  0.000000000000e+000",
            "EGROUP BEAM NAME=1 MATERIAL=1 SECTION=1 OPTION=BOLT BOLT-NUMBER=1 BOLT-LOAD=1000 TMC-MATERIAL=1,",
            "       DESCRIPT='Bolt'", "*", "ENODES GROUP=1", "           1           3           1           2", "*")
        ' The bolt's beam is written in one group only, not a second time as an ordinary beam.
        Assert.Equal(1, r.Lines.Count(Function(l) l.StartsWith("EGROUP")))
        Assert.Equal("****END:SUMMARY", r.Lines.Last())
    End Sub

    ' output.exe itself, in a child process: the fixed key that 002's start accepts is refused
    ' here like any key that does not fit the present time, and no file is written.
    <Fact>
    Public Sub StartWithTheFixedKeyIsRefusedAndWritesNoFile()
        ' A fresh directory, named with a GUID, lets the test show that the program wrote nothing
        ' into it.
        Dim out = IO.Path.Combine(dir, "output_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(out)
        ' The analyze_data record points the program at that directory, with name m1 and heading
        ' T.
        Using m As New ModelFixture("<model>" & M1 & ModelFixture.UserData("analyze_data", out, "m1", "T", False) & "</model>")
            Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "output.exe")
            ' output.exe runs under mono with -melvarel and the fixed key. Standard output is
            ' redirected so the first printed line can be read.
            Using p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", """" & exe & """ -melvarel 9.9.9.9.9.9.9.9") With {
                    .UseShellExecute = False, .RedirectStandardOutput = True})
                Dim line = p.StandardOutput.ReadLineAsync()
                ' The wait is capped at 60 seconds so a program that prints nothing cannot hang
                ' the test.
                line.Wait(TimeSpan.FromSeconds(60))
                ' The refusal's message box is up; the test closes the program.
                If Not p.HasExited Then p.Kill()
                ' If no line came within the wait, Result blocks until the read finishes.
                Assert.Equal("Failed to obtain valid license.", line.Result)
            End Using
        End Using
        Assert.Empty(IO.Directory.GetFiles(out))
        ' Directory.Delete without recursion needs an empty directory, which the assertion above
        ' has just shown.
        IO.Directory.Delete(out)
    End Sub
End Class
