''' <summary>
''' Reads one string, input_file, from the "input_req_set" user-data block of the running FEMAP
''' model. The field stays empty until melvarel_input_req runs.
''' </summary>
Module MelvarelInputRequests

    Public input_file As String = ""


    Public Sub melvarel_input_req()

        Dim myModel As femap.model
        myModel = GetObject(, "femap.model")

        Dim title As Integer

        'USERDATA READING
        'DECLARATION OF USERDATA VARIABLES------------------------------------
        Dim ud_input_req As femap.UserData
        'UserData read here
        ud_input_req = myModel.feUserData
        title = ud_input_req.GetTitle("input_req_set")
        ud_input_req.ReadString(input_file)

    End Sub

End Module
