Imports System.Windows.Forms
Imports bolt

''' <summary>
''' Tests for bolt_plane_form. Each plane is stored as a bolt_plane_N userdata record.
''' </summary>
Public Class PlaneFormTests
    ''' <summary>
    ''' The record fields are, in order: id, type name, p1, p2, n1, n2, coord, factor, nx, ny, nz.
    ''' Here i sets only the title suffix and id is the first stored field. The two match in the
    ''' seeds, but after a delete the records are renumbered while the ids are kept.
    ''' </summary>
    Private Shared Function Plane(i As Integer, id As Integer, type As String, p1 As Integer, p2 As Integer, n1 As Integer, n2 As Integer,
                                  coord As Double, factor As Double, nx As Double, ny As Double, nz As Double) As String
        Return ModelFixture.UserData("bolt_plane_" & i, id, type, p1, p2, n1, n2, coord, factor, nx, ny, nz)
    End Function

    Private Shared ReadOnly ThreePlanes As String = Form1Tests.Model(
        ModelFixture.UserData("bolt_plane", 3, 3),
        Plane(1, 1, "Two Nodes", 0, 0, 11, 12, 0.0, 0.25, 1.0, 0.0, 0.0),
        Plane(2, 2, "Two Points", 3, 4, 0, 0, 0.0, 0.5, 1.0, 0.0, 0.0),
        Plane(3, 3, "Z-Plane", 0, 0, 0, 0, 2.5, 0.5, 1.0, 0.0, 0.0))

    ''' <summary>
    ''' Returns the ids listed in plane_number as boxed Integers. That is why the assertions compare
    ''' them with Object arrays of ints.
    ''' </summary>
    Private Shared Function Ids(f As bolt_plane_form) As Object()
        Return f.plane_number.Items.Cast(Of Object)().ToArray()
    End Function

    <Fact>
    Public Sub TwoNodesTypeEnablesNodeGroups()
        Using m As New ModelFixture(Form1Tests.Model())
            Dim f As New bolt_plane_form()
            f.Show()
            f.Plane_Add_Button.PerformClick()
            f.plane_type.SelectedIndex = 6
            Assert.Equal({False, True, False, True, False},
                         {f.GroupBox1.Enabled, f.GroupBox2.Enabled, f.GroupBox3.Enabled, f.GroupBox4.Enabled, f.GroupBox5.Enabled})
            f.Close()
        End Using
    End Sub

    ' Under Mono, Close validated the blank point/node boxes and the dialog stayed open.
    <Fact>
    Public Sub OkWritesStoredPlanesBackAndRebuildsMainList()
        Using m As New ModelFixture(ThreePlanes)
            Dim f As New bolt_plane_form()
            f.Show()
            ' After loading, the last plane (id 3) is selected, so its type and its coordinate 2.5
            ' are shown. Selecting index 0 then shows plane 1's first node, 11, in TextBox3.
            Assert.Equal(New Object() {1, 2, 3}, Ids(f))
            Assert.Equal("Z-Plane", f.plane_type.Text)
            Assert.Equal("2.5", f.TextBox5.Text)
            f.plane_number.SelectedIndex = 0
            Assert.Equal("11", f.TextBox3.Text)
            f.Plane_OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(New String() {"3", "3"}, m.Record("bolt_plane"))
            Assert.Equal(New String() {"1", "Two Nodes", "0", "0", "11", "12", "0", "0.25", "1", "0", "0"}, m.Record("bolt_plane_1"))
            Assert.Equal(New String() {"2", "Two Points", "3", "4", "0", "0", "0", "0.5", "1", "0", "0"}, m.Record("bolt_plane_2"))
            Assert.Equal(New String() {"3", "Z-Plane", "0", "0", "0", "0", "2.5", "0.5", "1", "0", "0"}, m.Record("bolt_plane_3"))
            ' OK also refills plane_number on Form1's default instance with the saved ids 1, 2, 3.
            Assert.Equal(New Object() {1, 2, 3}, Global.bolt.My.MyProject.Forms.Form1.plane_number.Items.Cast(Of Object)().ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AddedPlaneIsSavedWithItsFields()
        Using m As New ModelFixture(Form1Tests.Model())
            Dim f As New bolt_plane_form()
            f.Show()
            f.Plane_Add_Button.PerformClick()
            f.plane_type.SelectedIndex = 6
            ' TextBox3 and TextBox4 take the two node ids and TextBox6 the factor. The fields left
            ' alone are saved as 0 for the points and the coordinate, with a normal of 1, 0, 0.
            f.TextBox3.Text = "21"
            f.TextBox4.Text = "22"
            f.TextBox6.Text = "0.4"
            f.Plane_OK_Button.PerformClick()
            Assert.Equal(New String() {"1", "1"}, m.Record("bolt_plane"))
            Assert.Equal(New String() {"1", "Two Nodes", "0", "0", "21", "22", "0", "0.4", "1", "0", "0"}, m.Record("bolt_plane_1"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteMiddleKeepsIdGapAndDeleteLastFreesItsId()
        Using m As New ModelFixture(ThreePlanes)
            Dim f As New bolt_plane_form()
            f.Show()
            ' Deleting index 1 (id 2) leaves ids 1 and 3. The header becomes a count of 2 with a
            ' highest id of 3, and plane 3's fields move into the second slot, bolt_plane_2.
            f.plane_number.SelectedIndex = 1
            AnswerOk()
            f.Plane_Delete_Button.PerformClick()
            Assert.Equal(New Object() {1, 3}, Ids(f))
            f.Plane_OK_Button.PerformClick()
            Assert.Equal(New String() {"2", "3"}, m.Record("bolt_plane"))
            Assert.Equal("1", m.Record("bolt_plane_1")(0))
            Assert.Equal(New String() {"3", "Z-Plane", "0", "0", "0", "0", "2.5", "0.5", "1", "0", "0"}, m.Record("bolt_plane_2"))
        End Using
        Using m As New ModelFixture(ThreePlanes)
            Dim f As New bolt_plane_form()
            f.Show()
            ' With no selection change, the last plane (id 3) is deleted. The highest id drops to
            ' 2, so the next Add reuses 3. The new plane defaults to "X-Plane" with factor 0.5 and
            ' normal 1, 0, 0.
            AnswerOk()
            f.Plane_Delete_Button.PerformClick()
            Assert.Equal(New Object() {1, 2}, Ids(f))
            f.Plane_Add_Button.PerformClick()
            Assert.Equal(New Object() {1, 2, 3}, Ids(f))
            f.Plane_OK_Button.PerformClick()
            Assert.Equal(New String() {"3", "3"}, m.Record("bolt_plane"))
            Assert.Equal(New String() {"3", "X-Plane", "0", "0", "0", "0", "0", "0.5", "1", "0", "0"}, m.Record("bolt_plane_3"))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapOpensEmptyAndOkClosesWithoutWriting()
        Using m As New ModelFixture(Form1Tests.Model())
            ' With FEMAP_MODEL cleared, the list opens empty. OK is expected to raise a message
            ' box and close the form without writing a bolt_plane header.
            Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
            Dim f As New bolt_plane_form()
            f.Show()
            Assert.Empty(f.plane_number.Items)
            AnswerOk()
            f.Plane_OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Null(m.Record("bolt_plane"))
        End Using
    End Sub
End Class
