Imports Microsoft.VisualBasic.FileIO
Partial Module ZalmeriaBoundaryCondition
    '' Define femap application object
    Private App As femap.model = GetObject(, "femap.model")
End Module
