Imports femap
Module BelveNoRequests
    Public output_results As String = "NEU"
    
    Public Sub belveno_req()
        'gets input from user for Output
        Dim App As femap.model
        Dim UserData As femap.UserData
        Dim UDSet As Integer
        Dim OutputReqTitle As String
        App = GetObject(, "femap.model")
        UserData = App.feUserData
        OutputReqTitle = "output_req_set_f"
        UDSet = UserData.GetTitle(OutputReqTitle)
        UserData.ReadString(output_results)
    End Sub
End Module
