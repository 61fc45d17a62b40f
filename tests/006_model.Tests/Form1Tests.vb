Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    <Fact>
    Public Sub OkOnEmptyModelWritesDefaults()
        Using m As New ModelFixture()
            Dim f As New Global.model.Form1()
            f.Show()
            f.OK.PerformClick()
            Assert.Equal(New String() {"0", "0", "0", "0", "0", "0", "AUTOMATIC", "DEFAULT", "YES", "NO", "CONSISTENT", "0", "0",
                "SMALL", "SMALL", "DEFAULT", "GAUSS", "2", "0.0001", "STANDARD", "NO", "YES", "AUTOMATIC", "AUTOMATIC",
                "LARGE", "NO", "0", "YES", "1", "DEFAULT", "NO", "TWODSOLID", "NO", "YES", "NEW", "AUTOMATIC"}, m.Record("model_set"))
            Assert.Equal(New String() {"0", "0", "0", "0", "0", "0"}, m.Record("rigid_element_set"))
        End Using
    End Sub
End Class
