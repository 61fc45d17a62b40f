' Stand-in for FEMAP's application class: parts declare a variable of this type and never use it.
Public Class app
End Class
