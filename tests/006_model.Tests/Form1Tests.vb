Imports System.Windows.Forms
Imports model

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests for the model form Form1. It writes a model_set record of 36 fields and a
''' rigid_element_set record of six.
''' </summary>
Public Class Form1Tests
    <Fact>
    Public Sub OkOnEmptyModelWritesDefaults()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.OK.PerformClick()
            ' These are the defaults for an empty model. "GAUSS" at index 16 and "2" at index 17
            ' are the pair that the integration-order tests change.
            Assert.Equal(New String() {"0", "0", "0", "0", "0", "0", "AUTOMATIC", "DEFAULT", "YES", "NO", "CONSISTENT", "0", "0",
                "SMALL", "SMALL", "DEFAULT", "GAUSS", "2", "0.0001", "STANDARD", "NO", "YES", "AUTOMATIC", "AUTOMATIC",
                "LARGE", "NO", "0", "YES", "1", "DEFAULT", "NO", "TWODSOLID", "NO", "YES", "NEW", "AUTOMATIC"}, m.Record("model_set"))
            Assert.Equal(New String() {"0", "0", "0", "0", "0", "0"}, m.Record("rigid_element_set"))
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub LoadShowsStoredRecordsAndOkWritesThemBack()
        ' A hand-written model_set: the first six values are one space-separated LA element,
        ' followed by 30 typed S, D and L elements. Record is expected to return them flattened
        ' into 36 strings.
        Dim modelSet = "<userdata title=""model_set""><LA>0 1 0 1 0 1</LA><S>NO</S><S>MIXED</S><S>NO</S><S>YES</S><S>LUMPED</S>" &
            "<D>0.1</D><D>0.2</D><S>LARGE</S><S>LARGE</S><S>ULJ</S><S>TRAPEZOIDAL</S><L>7</L><D>0.002</D><S>3DSHELL</S><S>YES</S>" &
            "<S>NO</S><S>2</S><S>3</S><S>SMALL</S><S>YES</S><L>5</L><S>NO</S><L>3</L><S>LARGE</S><S>YES</S><S>SHELL</S><S>YES</S>" &
            "<S>NO</S><S>ALL</S><S>SIX</S></userdata>"
        Dim rigid = ModelFixture.UserData("rigid_element_set", 2, 3, 1.5, 2.5, 3.5, 4.5)
        Using m As New ModelFixture("<model>" & modelSet & rigid & "</model>")
            Dim expected = New String() {"0", "1", "0", "1", "0", "1", "NO", "MIXED", "NO", "YES", "LUMPED", "0.1", "0.2", "LARGE",
                "LARGE", "ULJ", "TRAPEZOIDAL", "7", "0.002", "3DSHELL", "YES", "NO", "2", "3", "SMALL", "YES", "5", "NO", "3",
                "LARGE", "YES", "SHELL", "YES", "NO", "ALL", "SIX"}
            Dim f As New Form1()
            f.Show()
            ' Loading must set the controls that depend on stored values, such as order 7 in
            ' ComboBox4 and GroupBox7 being enabled, before OK writes every field back unchanged.
            Assert.False(f.CheckBox2.Checked)
            Assert.Equal("7", f.ComboBox4.Text)
            Assert.True(f.GroupBox7.Enabled)
            f.OK.PerformClick()
            Assert.Equal(expected, m.Record("model_set"))
            Assert.Equal(New String() {"2", "3", "1.5", "2.5", "3.5", "4.5"}, m.Record("rigid_element_set"))
        End Using
    End Sub

    <Fact>
    Public Sub IntegrationTypeRefillsOrdersAndCheckBoxesEnableTheirGroups()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            ' ComboBox3 index 1 lists orders 3, 5 and 7 and selects 5. Index 2 lists 19 orders and
            ' keeps 5. CheckBox23 enables ComboBox10, CheckBox19 and CheckBox21, and CheckBox24
            ' enables GroupBox7.
            f.ComboBox3.SelectedIndex = 1
            Assert.Equal(New String() {"3", "5", "7"}, f.ComboBox4.Items.Cast(Of String)().ToArray())
            Assert.Equal("5", f.ComboBox4.Text)
            f.ComboBox3.SelectedIndex = 2
            Assert.Equal(19, f.ComboBox4.Items.Count)
            Assert.Equal("5", f.ComboBox4.Text)
            f.CheckBox23.Checked = True
            Assert.True(f.ComboBox10.Enabled AndAlso f.CheckBox19.Enabled AndAlso f.CheckBox21.Enabled)
            f.CheckBox24.Checked = True
            Assert.True(f.GroupBox7.Enabled)
            f.Close()
        End Using
    End Sub

    ' Switching back to Gauss showed and stored order 3 although its text said 2.
    <Fact>
    Public Sub SwitchToGaussShowsAndStoresOrderTwo()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.ComboBox3.SelectedIndex = 1
            f.ComboBox3.SelectedIndex = 0
            ' Going from index 1 back to index 0 must both show and store order 2, which is
            ' model_set field 17.
            Assert.Equal("2", f.ComboBox4.Text)
            f.OK.PerformClick()
            Assert.Equal("2", m.Record("model_set")(17))
        End Using
    End Sub

    ' A lone "." passed the check and OK stored the old tolerance in its place.
    <Fact>
    Public Sub LoneDotToleranceIsRefused()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            ' Moving ActiveControl from TextBox5 to TextBox3 runs TextBox5's validation. A refused
            ' "." keeps the focus on TextBox5. AnswerOk is armed because a message box is
            ' expected.
            f.ActiveControl = f.TextBox5
            f.TextBox5.Text = "."
            AnswerOk()
            f.ActiveControl = f.TextBox3
            Assert.Same(f.TextBox5, f.ActiveControl)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapOkClosesAndWritesNothing()
        ' No model file is set up here. OK is expected to raise a message box and then hide the
        ' form.
        Dim f As New Form1()
        f.Show()
        AnswerOk()
        f.OK.PerformClick()
        Assert.False(f.Visible)
    End Sub
End Class
