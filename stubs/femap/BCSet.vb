' Stand-in for FEMAP's BCSet entity, read from <bcset ID ...> elements of the model file.
Public Class BCSet
    Inherits Entity

    Public Sub New()
        MyBase.New("bcset")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feBCSet As BCSet
        Get
            Return New BCSet()
        End Get
    End Property
End Class
