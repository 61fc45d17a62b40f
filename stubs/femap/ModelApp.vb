' Stand-in for FEMAP's application-level members (see model.vb): the session is the model file.
' The root element carries the FEMAP version (<model version="1130">, version * 100) and a
' <notes> child the model's notes.
Partial Public Class model
    Public Function feAppLock() As Integer
        Return zReturnCode.FE_OK
    End Function

    Public Function feAppUnlock() As Integer
        Return zReturnCode.FE_OK
    End Function

    ' FEMAP's status bar: nothing to show here.
    Public Function feAppStatusShow(Enable As Boolean, max_status As Integer) As Integer
        Return zReturnCode.FE_OK
    End Function

    Public Function feAppStatusUpdate(current_status As Integer) As Integer
        Return zReturnCode.FE_OK
    End Function

    Public Function feAppVersion() As Integer
        Dim v = ModelFile.Load().Root.@version
        Return If(v Is Nothing, 0, CInt(ModelFile.Parse(v, GetType(Integer))))
    End Function

    Public Function feNotesGet(noteSET As Integer, ByRef notes As String) As Integer
        Dim e = ModelFile.Load().Root.Element("notes")
        If e Is Nothing Then Return zReturnCode.FE_FAIL
        notes = e.Value
        Return zReturnCode.FE_OK
    End Function
End Class
