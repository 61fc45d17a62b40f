Imports System.Windows.Forms
Imports [property]

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the property dialog through its controls on a model built for each test, then reads back
''' the userdata records it writes. Each test wraps a ModelFixture around the XML from Model, shows
''' Form1, clicks buttons or changes selections, and compares the "prop" header record and the
''' "prop_N" entry records as strings. An entry record starts with its entry number and the
''' "ID..title" text chosen in Apply_to, followed by the values of that property kind's boxes. The
''' assembly attribute above makes these tests run one at a time.
''' </summary>
Public Class Form1Tests
    ' Seven properties of the kinds the dialog sorts (7 is a laminate, never listed), all on
    ' material 1 with the given analysis type ival(2) and stress-strain function fval(5).
    Private Shared Function Model(Optional records As String = "", Optional ival2 As Integer = 3, Optional fval5 As Integer = 0) As String
        ' The seven property types are 1, 5, 17, 25, 19, 6 and 21; ival2 becomes the third number
        ' of imat and fval5 the sixth of fmat, so Model(, 2, 4) gives imat "0 0 2" and fmat "0 0 0
        ' 0 0 4", and records is inserted just before the closing tag.
        Return "<model><matl ID=""1"" imat=""0 0 " & ival2 & """ fmat=""0 0 0 0 0 " & fval5 & """ />" &
            "<prop ID=""1"" type=""1"" title=""Rod"" matlID=""1"" /><prop ID=""2"" type=""5"" title=""Beam"" matlID=""1"" />" &
            "<prop ID=""3"" type=""17"" title=""Plate"" matlID=""1"" /><prop ID=""4"" type=""25"" title=""Solid"" matlID=""1"" />" &
            "<prop ID=""5"" type=""19"" title=""PS"" matlID=""1"" /><prop ID=""6"" type=""6"" title=""Spr"" matlID=""1"" />" &
            "<prop ID=""7"" type=""21"" title=""Lam"" matlID=""1"" />" & records & "</model>"
    End Function

    <Fact>
    Public Sub LoadWithoutRecordsListsSupportedProperties()
        Using m As New ModelFixture(Model())
            Dim f As New Form1()
            f.Show()
            ' Items keep model order in the "ID..title" form, and the type-21 property is left
            ' out; with no stored entries the number box, Save and Delete start disabled.
            Assert.Equal(New String() {"1..Rod", "2..Beam", "3..Plate", "4..Solid", "5..PS", "6..Spr"}, f.Apply_to.Items.Cast(Of String)().ToArray())
            Assert.False(f.prop_number.Enabled)
            Assert.False(f.Save_Button.Enabled)
            Assert.False(f.Delete_Button.Enabled)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AddTrussThenOkWritesBirthAndDeath()
        Using m As New ModelFixture(Model())
            Dim f As New Form1()
            f.Show()
            f.Add_Button.PerformClick()
            Assert.Equal("1", f.prop_number.Text)
            ' Index 0 is "1..Rod", so the two truss boxes set next are the values this entry
            ' stores.
            f.Apply_to.SelectedIndex = 0
            f.Truss_TextBox_1.Text = "1.5"
            f.Truss_TextBox_2.Text = "9"
            f.OK_Button.PerformClick()
            ' After one Add and OK the header reads 1, 1, and the entry record is its number, the
            ' Apply_to text, then the truss boxes in order.
            Assert.Equal(New String() {"1", "1"}, m.Record("prop"))
            Assert.Equal(New String() {"1", "1..Rod", "1.5", "9"}, m.Record("prop_1"))
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Add2DSolidWritesStrainAndStressReference()
        Using m As New ModelFixture(Model())
            Dim f As New Form1()
            f.Show()
            f.Add_Button.PerformClick()
            ' Index 4 is "5..PS", the type-19 property, which brings up the 2D solid group.
            f.Apply_to.SelectedIndex = 4
            Assert.True(f.GroupBox_2D_Solid.Visible)
            f.Solid_2D_TextBox_3.Text = "0.2"
            f.RadioButton3.Checked = True
            f.OK_Button.PerformClick()
            ' The first two solid boxes were never typed into and are written as 0, the third
            ' holds 0.2, and the checked RadioButton3 is stored as the last value 2.
            Assert.Equal(New String() {"1", "5..PS", "0", "0", "0.2", "2"}, m.Record("prop_1"))
        End Using
    End Sub

    ' Two Adds of different kinds; switching Property ID back and forth keeps each entry.
    <Fact>
    Public Sub SwitchingEntriesKeepsEachEntrysValues()
        Using m As New ModelFixture(Model())
            Dim f As New Form1()
            f.Show()
            f.Add_Button.PerformClick()
            f.Truss_TextBox_1.Text = "2"
            f.Add_Button.PerformClick()
            f.Apply_to.SelectedIndex = 2
            f.Shell_TextBox_3.Text = "0.1"
            ' Going back to entry 1 must reload its kind and truss value, so each entry keeps its
            ' own values until OK writes them all.
            f.prop_number.SelectedIndex = 0
            Assert.Equal("1..Rod", f.Apply_to.Text)
            Assert.Equal("2", f.Truss_TextBox_1.Text)
            f.prop_number.SelectedIndex = 1
            Assert.Equal("3..Plate", f.Apply_to.Text)
            Assert.Equal("0.1", f.Shell_TextBox_3.Text)
            f.OK_Button.PerformClick()
            Assert.Equal(New String() {"2", "2"}, m.Record("prop"))
            ' The untouched second truss box is written as "0", and the plate entry writes three
            ' values with the typed 0.1 last.
            Assert.Equal(New String() {"1", "1..Rod", "2", "0"}, m.Record("prop_1"))
            Assert.Equal(New String() {"2", "3..Plate", "0", "0", "0.1"}, m.Record("prop_2"))
        End Using
    End Sub

    ' Deleting the middle, then the last, then the only entry (each confirmed, then OK) stores the
    ' entries left, and the next open lists them.
    <Fact>
    Public Sub DeleteMiddleLastAndOnlyStoresTheRest()
        ' Three Rod entries whose first values 1, 2 and 3 show which entry ends up in which record
        ' slot.
        Dim records = ModelFixture.UserData("prop", 3, 3) &
            ModelFixture.UserData("prop_1", 1, "1..Rod", 1.0, 0.0) &
            ModelFixture.UserData("prop_2", 2, "1..Rod", 2.0, 0.0) &
            ModelFixture.UserData("prop_3", 3, "1..Rod", 3.0, 0.0)
        Using m As New ModelFixture(Model(records))
            ' The numbers listed before the delete are 1, 2 and 3, and index 1 picks entry 2.
            Assert.Equal({"1", "2", "3"}, OpenDeleteOk(Of Form1)("prop_number", 1))
            Assert.Equal(New String() {"2", "3"}, m.Record("prop"))
            ' Entry 3 now fills record slot prop_2 yet keeps its own number 3, and its value 3.0
            ' is written as "3".
            Assert.Equal(New String() {"3", "1..Rod", "3", "0"}, m.Record("prop_2"))
            ' With no index given, the entry removed here is 3, leaving only entry 1, and the
            ' header becomes 1, 2.
            Assert.Equal({"1", "3"}, OpenDeleteOk(Of Form1)("prop_number"))
            Assert.Equal(New String() {"1", "2"}, m.Record("prop"))
            Assert.Equal(New String() {"1", "1..Rod", "1", "0"}, m.Record("prop_1"))
            Assert.Equal({"1"}, OpenDeleteOk(Of Form1)("prop_number"))
            ' Removing the only entry leaves just the header, 0, 0.
            Assert.Equal(New String() {"0", "0"}, m.Record("prop"))
        End Using
    End Sub

    ' A record whose property is not in the model (99) is dropped at Load.
    <Fact>
    Public Sub LoadShowsStoredEntriesAndDropsOrphans()
        ' prop_2 points at property 99, which the model lacks; prop_3 is a plate whose second
        ' value is 5.
        Dim records = ModelFixture.UserData("prop", 3, 3) &
            ModelFixture.UserData("prop_1", 1, "1..Rod", 1.0, 2.0) &
            ModelFixture.UserData("prop_2", 2, "99..Gone", 1.0, 2.0) &
            ModelFixture.UserData("prop_3", 3, "3..Plate", 0.0, 5.0, 0.0)
        Using m As New ModelFixture(Model(records))
            Dim f As New Form1()
            f.Show()
            ' The numbers stay 1 and 3 as stored integers, and the dropped orphan's 2 is not
            ' reused by renumbering.
            Assert.Equal(New Object() {1, 3}, f.prop_number.Items.Cast(Of Object)().ToArray())
            ' Index 1 is the last entry, the plate, so Load shows the shell group and its stored
            ' second value.
            Assert.Equal(1, f.prop_number.SelectedIndex)
            Assert.True(f.GroupBox_Shell.Visible)
            Assert.False(f.GroupBox_Truss.Visible)
            Assert.Equal("5", f.Shell_TextBox_2.Text)
            f.Close()
        End Using
    End Sub

    ' The strain box follows the material: type 3, or type 2 without a stress-strain function.
    <Theory>
    <InlineData(3, 0, True)>
    <InlineData(2, 0, True)>
    <InlineData(2, 4, False)>
    <InlineData(0, 0, False)>
    Public Sub StrainBoxFollowsTheMaterial(ival2 As Integer, fval5 As Integer, enabled As Boolean)
        ' The records are left empty, and only the material's analysis type and stress-strain
        ' function change across the cases.
        Using m As New ModelFixture(Model(, ival2, fval5))
            Dim f As New Form1()
            f.Show()
            f.Add_Button.PerformClick()
            ' Index 3 is "4..Solid", the type-25 property whose third box is the one that follows
            ' the material.
            f.Apply_to.SelectedIndex = 3
            Assert.Equal(enabled, f.Solid_3D_TextBox_3.Enabled)
            f.Close()
        End Using
    End Sub
End Class
