Imports System.Windows.Forms

' Answers the next message box with its "OK" button: a forms Timer, started before the click
' that opens the box, ticks inside the box's modal loop and clicks the button.
Friend Module Dialogs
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


    ' Clicks a button of the first open form of type T once it is shown (a modal dialog opened
    ' by the click that follows).
    Sub ClickWhenOpen(Of T As Form)(button As Func(Of T, Button))
        Dim tm As New Timer() With {.Interval = 200}
        AddHandler tm.Tick,
            Sub()
                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                If f IsNot Nothing AndAlso f.Visible Then
                    tm.Stop()
                    button(f).PerformClick()
                End If
            End Sub
        tm.Start()
    End Sub
End Module
