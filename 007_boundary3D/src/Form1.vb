''' <summary>
''' Empty class body with no fields, methods or behavior of its own.
''' </summary>
Public Class Form1

End Class
