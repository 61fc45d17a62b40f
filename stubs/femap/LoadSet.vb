' Stand-in for FEMAP's LoadSet entity, read from <loadset ID ...> elements of the model file.
Public Class LoadSet
    Inherits Entity

    Public Sub New()
        MyBase.New("loadset")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feLoadSet As LoadSet
        Get
            Return New LoadSet()
        End Get
    End Property
End Class
