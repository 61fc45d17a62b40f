Imports System.Windows.Forms

Friend Module Dialogs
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
