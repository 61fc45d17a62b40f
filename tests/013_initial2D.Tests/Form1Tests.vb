Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports initial_2D

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests the 2D initial-condition dialog, where each numbered condition has a type (velocity,
''' pressure, temperature or turbulence) with its own group box, surface or element grids and value
''' boxes. OK writes an "initial_data_2D" header and one "initial_&lt;type&gt;_2D_&lt;n&gt;" record
''' per entry and disposes the form; Save and Cancel leave the file alone. Typed shows records with
''' their element names, so "L2 L3 L5 L0 D0 D1.5 D0 L0" reads as surface count 2, surfaces 3 and 5,
''' element count 0, three values and a last flag. Header pairs after the first two numbers are an
''' entry number and a type code (1 velocity, 2 pressure, 4 turbulence, as loaded and written here).
''' </summary>
Public Class Form1Tests
    ' The rows a user typed into a grid (Mono shows rows added to a bound table only when a new
    ' table is bound).
    Private Shared Sub Rows(g As DataGridView, ParamArray ids As Integer())
        ' The new table copies only the bound table's first column name, so each id becomes one
        ' row; duplicates are kept here and left for the form to handle.
        Dim t As New System.Data.DataTable()
        t.Columns.Add(CType(g.DataSource, System.Data.DataTable).Columns(0).ColumnName)
        For Each id In ids
            t.Rows.Add(id)
        Next
        g.DataSource = t
    End Sub

    ' The grid's IDs, without the new-row line.
    Private Shared Function Ids(g As DataGridView) As String()
        ' CStr turns each first cell into text, and the empty line kept for new rows is skipped.
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
    End Function

    ' A record's values with their types, e.g. "L2 L3 L5 D1.5".
    Private Shared Function Typed(m As ModelFixture, title As String) As String
        ' Takes the first userdata element with that title and returns Nothing when none exists,
        ' so NotNull checks if a record was written; each child gives its element name followed by
        ' its value.
        Dim rec = XDocument.Load(m.Path).Root.Elements("userdata").FirstOrDefault(Function(r) r.@title = title)
        If rec Is Nothing Then Return Nothing
        Return String.Join(" ", rec.Elements().Select(Function(v) v.Name.LocalName & v.Value))
    End Function

    Private Shared Function Items(c As ComboBox) As String()
        Return c.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
    End Function

    <Fact>
    Public Sub OpenEmptyModelDisablesEditors()
        Using m As New ModelFixture()
            Using f As New Form1()
                f.Show()
                ' With no stored conditions every editor is disabled until Add creates one.
                Assert.False(f.initial_condition_number.Enabled)
                Assert.False(f.initial_condition_type.Enabled)
                Assert.False(f.GroupBox_velocity_1.Enabled)
                Assert.False(f.GroupBox_pressure_1.Enabled)
                Assert.False(f.GroupBox_temperature_1.Enabled)
                Assert.False(f.GroupBox_turbulence_1.Enabled)
                Assert.False(f.Delete_Button.Enabled)
                Assert.False(f.Save_Button.Enabled)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub OpenListsStoredConditionsAndShowsTheLast()
        ' Header 2, 4 with pairs (1, 2) and (4, 4): condition 1 is pressure and condition 4 is
        ' turbulence; the pressure record holds one surface, 3, and the value 2.5.
        Using m As New ModelFixture("<model>" &
                ModelFixture.UserData("initial_data_2D", 2, 4, 1, 2, 4, 4) &
                ModelFixture.UserData("initial_pressure_2D_1", 1, 3, 0, 2.5, 0) &
                ModelFixture.UserData("initial_turbulence_2D_2", 0, 0, 0.5, 0.1, 0) & "</model>")
            Using f As New Form1()
                f.Show()
                Assert.Equal({"1", "4"}, Items(f.initial_condition_number))
                ' The last stored condition, number 4, is the one shown on open.
                Assert.Equal("4", f.initial_condition_number.Text)
                Assert.Equal("Turbulence", f.initial_condition_type.Text)
                Assert.Equal("0.5", f.TextBox_turbulence_1.Text)
                Assert.Equal("0.1", f.TextBox_turbulence_2.Text)
                f.initial_condition_number.SelectedIndex = 0
                Assert.Equal("Pressure", f.initial_condition_type.Text)
                Assert.Equal("2.5", f.TextBox_pressure_1.Text)
                Assert.Equal({"3"}, Ids(f.DataGridView_pressure_1))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AddThenOkWritesTheConditionAndHeader()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.Add_Button.PerformClick()
            f.TextBox_velocity_2.Text = "1.5"
            ' The repeated 3 is stored once: the written record starts with count 2 and then
            ' surfaces 3 and 5.
            Rows(f.DataGridView_velocity_1, 3, 5, 3)
            f.OK_Button.PerformClick()
            Assert.Equal("L2 L3 L5 L0 D0 D1.5 D0 L0", Typed(m, "initial_velocity_2D_1"))
            ' One velocity condition gives header 1, 1 and the pair (1, 1).
            Assert.Equal("L1 L1 L1 L1", Typed(m, "initial_data_2D"))
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesNothingToTheModel()
        Using m As New ModelFixture()
            Using f As New Form1()
                f.Show()
                ' The snapshot is taken after Show, so only what Save itself writes would change
                ' the file.
                Dim before = IO.File.ReadAllText(m.Path)
                f.Add_Button.PerformClick()
                f.TextBox_velocity_3.Text = "4"
                Rows(f.DataGridView_velocity_1, 2)
                f.Save_Button.PerformClick()
                Assert.Equal(before, IO.File.ReadAllText(m.Path))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub NumberChangeKeepsTheEntryLeft()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.Add_Button.PerformClick()
            f.Add_Button.PerformClick()
            f.TextBox_velocity_2.Text = "7"
            f.initial_condition_number.SelectedIndex = 0
            ' Condition 1 was never edited and shows 0, while 7 stays with condition 2, as the two
            ' written records show.
            Assert.Equal("0", f.TextBox_velocity_2.Text)
            f.OK_Button.PerformClick()
            Assert.Equal("L0 L0 D0 D0 D0 L0", Typed(m, "initial_velocity_2D_1"))
            Assert.Equal("L0 L0 D0 D7 D0 L0", Typed(m, "initial_velocity_2D_2"))
        End Using
    End Sub

    <Fact>
    Public Sub TypeChangeShowsOneGroupBox()
        Using m As New ModelFixture()
            Using f As New Form1()
                f.Show()
                f.Add_Button.PerformClick()
                ' Index 3 is Turbulence, and only its group stays visible.
                f.initial_condition_type.SelectedIndex = 3
                Assert.False(f.GroupBox_velocity_1.Visible)
                Assert.False(f.GroupBox_pressure_1.Visible)
                Assert.False(f.GroupBox_temperature_1.Visible)
                Assert.True(f.GroupBox_turbulence_1.Visible)
            End Using
        End Using
    End Sub

    ' Add saves the entry it leaves by the type shown, also when that type was just changed.
    <Fact>
    Public Sub AddAfterTypeChangeKeepsTheNewType()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.Add_Button.PerformClick()
            f.Add_Button.PerformClick()
            f.initial_condition_number.SelectedIndex = 0
            f.initial_condition_type.SelectedIndex = 1
            f.Add_Button.PerformClick()
            f.OK_Button.PerformClick()
            ' Condition 1 became pressure (code 2), condition 2 kept velocity (1), and the third
            ' Add took the pressure type shown, so the header reads 3, 3, (1, 2), (2, 1), (3, 2).
            Assert.Equal("L3 L3 L1 L2 L2 L1 L3 L2", Typed(m, "initial_data_2D"))
            Assert.NotNull(Typed(m, "initial_pressure_2D_1"))
            Assert.NotNull(Typed(m, "initial_velocity_2D_2"))
            Assert.NotNull(Typed(m, "initial_pressure_2D_3"))
        End Using
    End Sub

    ' Deleting the middle, then the last, then the only entry (each confirmed, then OK) stores the
    ' entries left, and the next open lists them.
    <Fact>
    Public Sub DeleteMiddleLastAndOnlyStoresTheRest()
        ' Header 3, 3 with three velocity conditions whose second values 1, 2 and 3 tell them
        ' apart.
        Using m As New ModelFixture("<model>" &
                ModelFixture.UserData("initial_data_2D", 3, 3, 1, 1, 2, 1, 3, 1) &
                ModelFixture.UserData("initial_velocity_2D_1", 0, 0, 0.0, 1.0, 0.0, 0) &
                ModelFixture.UserData("initial_velocity_2D_2", 0, 0, 0.0, 2.0, 0.0, 0) &
                ModelFixture.UserData("initial_velocity_2D_3", 0, 0, 0.0, 3.0, 0.0, 0) & "</model>")
            Assert.Equal({"1", "2", "3"}, OpenDeleteOk(Of Form1)("initial_condition_number", 1))
            ' After condition 2 is removed the header keeps pairs (1, 1) and (3, 1), and condition
            ' 3's values move into record slot 2.
            Assert.Equal("L2 L3 L1 L1 L3 L1", Typed(m, "initial_data_2D"))
            Assert.Equal("L0 L0 D0 D3 D0 L0", Typed(m, "initial_velocity_2D_2"))
            ' With no index the removed condition is 3, leaving condition 1 with value 1 in slot
            ' 1.
            Assert.Equal({"1", "3"}, OpenDeleteOk(Of Form1)("initial_condition_number"))
            Assert.Equal("L1 L2 L1 L1", Typed(m, "initial_data_2D"))
            Assert.Equal("L0 L0 D0 D1 D0 L0", Typed(m, "initial_velocity_2D_1"))
            Assert.Equal({"1"}, OpenDeleteOk(Of Form1)("initial_condition_number"))
            Assert.Equal("L0 L0", Typed(m, "initial_data_2D"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelWritesNothing()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            Dim before = IO.File.ReadAllText(m.Path)
            f.Add_Button.PerformClick()
            f.TextBox_velocity_2.Text = "2"
            ' Cancal_Button is the dialog's Cancel button; after it the form is disposed and the
            ' file is unchanged.
            f.Cancal_Button.PerformClick()
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub PickReplacesTheGridWithThePickedSurfaces()
        ' The model holds surfaces 2 and 6, which are the IDs a pick can return.
        Using m As New ModelFixture("<model><surface ID=""2"" /><surface ID=""6"" /></model>")
            Using f As New Form1()
                f.Show()
                f.Add_Button.PerformClick()
                f.ComboBox_velocity_1.SelectedIndex = 0
                Rows(f.DataGridView_velocity_1, 9)
                ' The pick prompt reads its answer from the console, so "6 2" is queued as one
                ' line; the grid then holds 2 and 6 in order, replacing the 9 typed before, and
                ' the dialog stays open.
                Console.SetIn(New IO.StringReader("6 2" & vbLf))
                f.Pick_Button_velocity.PerformClick()
                Assert.Equal({"2", "6"}, Ids(f.DataGridView_velocity_1))
                Assert.True(f.Visible)
            End Using
        End Using
    End Sub

    ' A cancelled pick (no answer at the prompt) keeps the surfaces picked before.
    <Fact>
    Public Sub CancelledPickKeepsTheGrid()
        Using m As New ModelFixture("<model><surface ID=""2"" /><surface ID=""6"" /></model>")
            Using f As New Form1()
                f.Show()
                f.Add_Button.PerformClick()
                f.ComboBox_velocity_1.SelectedIndex = 0
                ' Only one line is queued, so the second pick finds nothing left to read.
                Console.SetIn(New IO.StringReader("6 2" & vbLf))
                f.Pick_Button_velocity.PerformClick()
                f.Pick_Button_velocity.PerformClick()
                Assert.Equal({"2", "6"}, Ids(f.DataGridView_velocity_1))
            End Using
        End Using
    End Sub

    ' The element flag comes from the solver settings that 001 writes.
    <Fact>
    Public Sub ElementIsOfferedOnlyForCenterFormulation()
        ' A "zalmeria_solver" record of "CENTER" adds Element to all four source lists; the second
        ' fixture below has no such record and offers only Surface.
        Using m As New ModelFixture("<model>" & ModelFixture.UserData("zalmeria_solver", "CENTER") & "</model>")
            Dim f As New Form1()
            f.Show()
            For Each c In {f.ComboBox_velocity_1, f.ComboBox_pressure_1, f.ComboBox_temperature_1, f.ComboBox_turbulence_1}
                Assert.Equal({"Surface", "Element"}, Items(c))
            Next
            f.Add_Button.PerformClick()
            ' Choosing Element hides the surface grid and shows the element grid, whose ids are
            ' then written after the zero surface count, with the last flag 1.
            f.ComboBox_velocity_1.SelectedIndex = 1
            Assert.False(f.DataGridView_velocity_1.Visible)
            Assert.True(f.DataGridView_velocity_2.Visible)
            Rows(f.DataGridView_velocity_2, 8, 9)
            f.OK_Button.PerformClick()
            Assert.Equal("L0 L2 L8 L9 D0 D0 D0 L1", Typed(m, "initial_velocity_2D_1"))
        End Using
        Using m As New ModelFixture()
            Using f As New Form1()
                f.Show()
                Assert.Equal({"Surface"}, Items(f.ComboBox_velocity_1))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapOkClosesAndWritesNothing()
        Using m As New ModelFixture()
            Dim before = IO.File.ReadAllText(m.Path)
            ' With FEMAP_MODEL cleared, OK still disposes the form but writes nothing to the model
            ' file.
            Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
            Dim f As New Form1()
            f.Show()
            AnswerOk()
            f.OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
        End Using
    End Sub

    ''' <summary>
    ''' Climbs the type's base classes until a static field named key is found, reads the protected
    ''' Events list of the component by reflection, and reports whether a handler is stored under
    ''' that field's key object.
    ''' </summary>
    Private Shared Function Handled(c As Component, key As String) As Boolean
        Dim t = c.GetType()
        Dim fi As FieldInfo = Nothing
        While fi Is Nothing AndAlso t IsNot Nothing
            fi = t.GetField(key, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public)
            t = t.BaseType
        End While
        Dim events = CType(GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(c), EventHandlerList)
        Return events(fi.GetValue(Nothing)) IsNot Nothing
    End Function

    ' Bad input is caught by these handlers (each shows a box, so only the joins are checked).
    <Fact>
    Public Sub EveryValueBoxAndGridHasItsInputChecks()
        ' The form is never shown; only the handler wiring is checked, since triggering these
        ' handlers would show a box.
        Using f As New Form1()
            For Each b In {f.TextBox_velocity_2, f.TextBox_velocity_3, f.TextBox_pressure_1,
                           f.TextBox_temperature_1, f.TextBox_turbulence_1, f.TextBox_turbulence_2}
                Assert.True(Handled(b, "ValidatingEvent"), b.Name)
            Next
            For Each g In {f.DataGridView_velocity_1, f.DataGridView_velocity_2, f.DataGridView_pressure_1, f.DataGridView_pressure_2,
                           f.DataGridView_temperature_1, f.DataGridView_temperature_2, f.DataGridView_turbulence_1, f.DataGridView_turbulence_2}
                For Each k In {"CellValidatingEvent", "CellEndEditEvent", "EditingControlShowingEvent"}
                    Assert.True(Handled(g, k), g.Name & " " & k)
                Next
            Next
        End Using
    End Sub
End Class
