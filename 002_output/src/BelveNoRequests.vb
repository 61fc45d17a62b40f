Imports femap
''' <summary>
''' Reads the output request setting stored under the Femap user data title output_req_set_f into
''' the shared output_results string, which starts as NEU.
''' </summary>
Module BelveNoRequests
    Public output_results As String = "NEU"
    
    Public Sub belveno_req()
        'gets input from user for Output
        Dim App As femap.model
        Dim UserData As femap.UserData
        App = GetObject(, "femap.model")
        UserData = App.feUserData
        UserData.GetTitle("output_req_set_f")
        UserData.ReadString(output_results)
    End Sub
End Module
