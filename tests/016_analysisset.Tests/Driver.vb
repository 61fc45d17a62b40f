' Child-process driver: shows Form1, picks the analysis type (args 0), fills the collapse
' boxes OK needs, and clicks args 1 ("OK" or "Cancel"), which ends the process (OK's message
' when FEMAP is missing is answered first).
Module Driver
    Function Main(args As String()) As Integer
        Dim f As New analysis_set.Form1()
        f.Show()
        f.Analysis_Type.SelectedIndex = CInt(args(0))
        f.TextBox_melvarel_collapse1.Text = "5"
        f.TextBox_melvarel_collapse2.Text = "0.1"
        f.TextBox_melvarel_collapse5.Text = "2"
        AnswerOk()
        If args(1) = "OK" Then f.OK.PerformClick() Else f.Cancel.PerformClick()
        Return 2
    End Function
End Module
