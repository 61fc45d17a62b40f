Imports System.Windows.Forms
Imports material

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests for Form2, which edits material_turbulent_KE records. Each test builds its own model file.
''' </summary>
Public Class Form2Tests
    ' The model file's text for stored materials: header plus one record per id, in the field
    ' order of Form2's OK (density 1000 + id, type and layer model as given).
    Private Shared Function Seeded(ParamArray ids As Integer()) As String
        ' The header holds the count and the highest id; for example, Seeded(1, 2, 3) writes 3, 3.
        ' Records are numbered by position (i + 1), not by id.
        Dim s = ModelFixture.UserData("material_turbulent_KE", ids.Length, ids.Max())
        For i = 0 To ids.Length - 1
            ' Only the second record (i = 1) gets "RNG" and "ON"; every other record gets
            ' "STANDARD" and "OFF". This lets LoadShowsTheLastStoredMaterial tell material 2 apart
            ' from material 1.
            s &= ModelFixture.UserData("material_turbulent_KE_" & (i + 1), Fields(ids(i), If(i = 1, "RNG", "STANDARD"), If(i = 1, "ON", "OFF")))
        Next
        Return "<model>" & s & "</model>"
    End Function

    Private Shared Function Fields(id As Integer, type As String, layer As String) As Object()
        ' There are 32 fields in total. Index 0 is the id, index 1 the name "mat" & id and index 2
        ' is 1000 + id; the type is at index 12 and the layer value at index 25.
        Return New Object() {id, "mat" & id, 1000.0 + id, 0.001, 4180.0, 1.0E+20, 0.6, 20.0, 0.0, 0.0, 0.0, 0.0, type,
            0.0, 0.0, -9.81, 1.44, 1.92, 0.8, 0.09, 1.0, 0.9, 1.3, 0.4, 70.0, layer, 2.43, 100.0, 100.0, 50.0, 400.0, 10.0}
    End Function


    ' Clicks "OK" on the next open message box (the Delete confirmation).
    Private Shared Sub AnswerOkToNextBox()
        ' Polls Application.OpenForms every 200 ms for a form titled "Confirm Delete". The timer
        ' is stopped before the click so that a later tick cannot click again. Exit For stops the
        ' loop once the box is answered, because the click changes the list of open forms.
        Dim t As New Timer() With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Text = "Confirm Delete" Then
                                       t.Stop()
                                       For Each b In f.Controls.OfType(Of Button)()
                                           If b.Text = "OK" Then b.PerformClick()
                                       Next
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub EmptyModelDisablesEditing()
        Using m As New ModelFixture()
            Dim f As New Form2()
            f.Show()
            ' With no materials, the selector, the name box, the k-epsilon control and the Delete
            ' and Save buttons all stay disabled until Add is clicked.
            Assert.False(f.material_id.Enabled)
            Assert.False(f.TextBox1.Enabled)
            Assert.False(f.zalmeria_k_epsilon.Enabled)
            Assert.False(f.Delete_Button.Enabled)
            Assert.False(f.Save_Button.Enabled)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AddThenOkWritesDefaults()
        Using m As New ModelFixture()
            Dim f As New Form2()
            f.Show()
            f.Add_Button.PerformClick()
            f.OK_Button.PerformClick()
            ' Add on an empty model gives id 1 and a header of 1, 1. The default record has an
            ' empty name, zeros, 1E+20, STANDARD, OFF and the fixed constants from 1.44 to 10. OK
            ' hides the form rather than leaving it shown.
            Assert.Equal(New String() {"1", "1"}, m.Record("material_turbulent_KE"))
            Assert.Equal(New String() {"1", "", "0", "0", "0", "1E+20", "0", "0", "0", "0", "0", "0", "STANDARD", "0", "0", "0",
                "1.44", "1.92", "0.8", "0.09", "1", "0.9", "1.3", "0.4", "70", "OFF", "2.43", "100", "100", "50", "400", "10"},
                m.Record("material_turbulent_KE_1"))
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub LoadShowsTheLastStoredMaterial()
        Using m As New ModelFixture(Seeded(1, 2))
            Dim f As New Form2()
            f.Show()
            ' Loading selects the last material (id 2). Its "RNG" and "ON" fields are expected to
            ' show as RadioButton2 and as ComboBox1's "with Default Constants".
            Assert.Equal(New Object() {1, 2}, f.material_id.Items.Cast(Of Object)().ToArray())
            Assert.Equal("mat2", f.TextBox1.Text)
            Assert.Equal("1002", f.TextBox2.Text)
            Assert.True(f.RadioButton2.Checked)
            Assert.Equal("with Default Constants", f.ComboBox1.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditThenOkChangesOnlyThatField()
        Using m As New ModelFixture(Seeded(1, 2))
            Dim f As New Form2()
            f.Show()
            f.TextBox2.Text = "1234.5"
            f.OK_Button.PerformClick()
            Assert.Equal(New String() {"2", "2"}, m.Record("material_turbulent_KE"))
            ' Expected turns the seeded values into the file's text form, so only index 2 needs
            ' replacing. Material 1 must come back exactly as it was seeded.
            Dim want = Expected(Fields(2, "RNG", "ON"))
            want(2) = "1234.5"
            Assert.Equal(want, m.Record("material_turbulent_KE_2"))
            Assert.Equal(Expected(Fields(1, "STANDARD", "OFF")), m.Record("material_turbulent_KE_1"))
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingMaterialsKeepsTheEdit()
        Using m As New ModelFixture(Seeded(1, 2))
            Dim f As New Form2()
            f.Show()
            ' The edit to material 2 is kept when switching to material 1, which then shows 1001.
            ' OK writes 0.5 at index 3 for material 2, and material 1 keeps 0.001.
            f.TextBox3.Text = "0.5"
            f.material_id.SelectedIndex = 0
            Assert.Equal("1001", f.TextBox2.Text)
            f.OK_Button.PerformClick()
            Assert.Equal("0.5", m.Record("material_turbulent_KE_2")(3))
            Assert.Equal("0.001", m.Record("material_turbulent_KE_1")(3))
        End Using
    End Sub

    <Fact>
    Public Sub OnlyInputConstantsEnableTheConstants()
        Using m As New ModelFixture(Seeded(1))
            Dim f As New Form2()
            f.Show()
            ' ComboBox1 index 2 enables GroupBox4 and TextBox27 to TextBox29; indices 0 and 1
            ' disable all four.
            f.ComboBox1.SelectedIndex = 2
            Assert.True(f.GroupBox4.Enabled AndAlso f.TextBox27.Enabled AndAlso f.TextBox28.Enabled AndAlso f.TextBox29.Enabled)
            For Each i In {0, 1}
                f.ComboBox1.SelectedIndex = i
                Assert.False(f.GroupBox4.Enabled OrElse f.TextBox27.Enabled OrElse f.TextBox28.Enabled OrElse f.TextBox29.Enabled)
            Next
            f.Close()
        End Using
    End Sub

    ' Deleting a middle material keeps its number unused; deleting the last one frees it.
    <Theory>
    <InlineData(1, 3, 3)>
    <InlineData(2, 2, 2)>
    Public Sub DeleteRemovesTheSelectedMaterial(position As Integer, highest As Integer, secondId As Integer)
        ' Position 1 deletes id 2, leaving ids 1 and 3 with a highest id of 3. Position 2 deletes
        ' id 3, so the highest id drops to 2. In both cases the survivors are rewritten into
        ' records 1 and 2.
        Using m As New ModelFixture(Seeded(1, 2, 3))
            Dim f As New Form2()
            f.Show()
            f.material_id.SelectedIndex = position
            AnswerOkToNextBox()
            f.Delete_Button.PerformClick()
            f.OK_Button.PerformClick()
            Assert.Equal(New String() {"2", CStr(highest)}, m.Record("material_turbulent_KE"))
            Assert.Equal("1", m.Record("material_turbulent_KE_1")(0))
            Assert.Equal(CStr(secondId), m.Record("material_turbulent_KE_2")(0))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapOkClosesAndWritesNothing()
        ' There is no ModelFixture here. With FEMAP_MODEL cleared, the form opens with no
        ' materials, and OK answers a message box and then only hides the form.
        Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
        Dim f As New Form2()
        f.Show()
        Assert.Equal(0, f.material_id.Items.Count)
        AnswerOk()
        f.OK_Button.PerformClick()
        Assert.False(f.Visible)
    End Sub

    ' The record values as the model file holds them.
    Private Shared Function Expected(values As Object()) As String()
        ' Runs the values through ModelFixture.UserData under a throwaway title and reads back
        ' each child element's text. Expectations are therefore formatted the same way as the
        ' seeded file, for example 1000.0 + 2 as "1002".
        Return XElement.Parse(ModelFixture.UserData("x", values)).Elements().Select(Function(v) v.Value).ToArray()
    End Function
End Class
