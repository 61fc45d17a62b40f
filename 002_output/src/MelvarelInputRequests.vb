Imports femap
''' <summary>
''' Reads the input file setting stored under the Femap user data title input_req_set_f into the
''' shared input_file string, which starts out empty.
''' </summary>
Module MelvarelInputRequests
    Public input_file As String = ""
    Public Sub zalmeria_input_req()
        'gets input from user data for Input
        Dim App As femap.model
        Dim UserData As femap.UserData

        App = GetObject(, "femap.model")
        UserData = App.feUserData
        UserData.GetTitle("input_req_set_f")
        UserData.ReadString(input_file)
    End Sub
End Module
