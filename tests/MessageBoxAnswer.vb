Imports System.Windows.Forms

' Answers the next message box with its "OK" button: a forms Timer, started before the click
' that opens the box, ticks inside the box's modal loop and clicks the button.
Friend Module MessageBoxAnswer
    Sub AnswerOk()
        Dim t As New Timer() With {.Interval = 200}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.GetType().Name.Contains("MessageBox") Then
                        For Each b In f.Controls.OfType(Of Button)()
                            If b.Text.Replace("&", "") = "OK" Then
                                t.Stop()
                                b.PerformClick()
                                Return
                            End If
                        Next
                    End If
                Next
            End Sub
        t.Start()
    End Sub

    ' Opens a fresh dialog T, selects position in its number list named list (-1 keeps the one
    ' Load shows), clicks Delete, answers the box with OK, then clicks OK; returns the numbers
    ' listed at open.
    Function OpenDeleteOk(Of T As {Form, New})(list As String, Optional position As Integer = -1) As String()
        Dim f As New T()
        f.Show()
        Dim numbers = CType(f.Controls.Find(list, True)(0), ComboBox)
        Dim listed = numbers.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
        If position >= 0 Then numbers.SelectedIndex = position
        AnswerOk()
        CType(f.Controls.Find("Delete_Button", True)(0), Button).PerformClick()
        CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
        Return listed
    End Function
End Module
