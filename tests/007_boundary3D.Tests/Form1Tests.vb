Imports System.Drawing

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    <Fact>
    Public Sub StartFormOpensBlankAndCloses()
        Dim f As New boundary_3D.Form1()
        f.Show()
        Assert.Equal("Form1", f.Text)
        ' 292 by 266 is the client size the form must open with, and an empty Controls collection
        ' means nothing was placed on it.
        Assert.Equal(New Size(292, 266), f.ClientSize)
        Assert.Empty(f.Controls)
        f.Close()
        Assert.False(f.Visible)
    End Sub
End Class
