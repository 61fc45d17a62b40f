''' <summary>
''' Reads one string, output_results, from the "output_req_set" user-data block of the running FEMAP
''' model. The field keeps "NEU" until melvarel_output_req runs.
''' </summary>
Module MelvarelOutputRequests

    Public output_results As String = "NEU"

    Public Sub melvarel_output_req()

        Dim myModel As femap.model
        myModel = GetObject(, "femap.model")

        Dim title As Integer

        'USERDATA READING
        'DECLARATION OF USERDATA VARIABLES------------------------------------
        Dim ud_output_req As femap.UserData
        'UserData read here
        ud_output_req = myModel.feUserData
        title = ud_output_req.GetTitle("output_req_set")
        ud_output_req.ReadString(output_results)

    End Sub
End Module
