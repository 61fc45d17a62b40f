Imports System.IO
Partial Module BelveNo
    ' The solver input file belveno writes (.in) and its writer; the boundary-condition routines
    ' write through the same writer.
    Public fs As FileStream
    Public w As StreamWriter
End Module
