''' <summary>
''' System Information: the machine's physical memory and number of processors, shown modally
''' from the analyze dialog's "System Info" button.
''' </summary>
Public Class MemoInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents Info As New Label()
    Friend WithEvents OK As New Button()

    Public Sub New()
        Text = "System Information"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(260, 110)
        Info.SetBounds(12, 12, 236, 50)
        Info.Text = "Total Physical Memory: " & CLng(My.Computer.Info.TotalPhysicalMemory / 1048576) & " MB" & vbCrLf &
            "Number of Processors: " & Environment.ProcessorCount
        OK.SetBounds(92, 72, 75, 25)
        OK.Text = "OK"
        OK.DialogResult = DialogResult.OK
        AcceptButton = OK
        Controls.Add(Info)
        Controls.Add(OK)
    End Sub
End Class
