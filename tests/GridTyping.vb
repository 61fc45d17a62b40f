Imports System.Windows.Forms

' Typing into a bound grid through its editing cell, as a user does.
Friend Module GridTyping
    ' Keys as a user types them: a key on the current cell opens its editing box, the text goes
    ' in, and Tab goes on to the next cell; after the last text, key is pressed (None: nothing).
    Sub Type(g As DataGridView, key As Keys, ParamArray texts As String())
        For i = 0 To texts.Length - 1
            g.BeginEdit(True)
            g.EditingControl.Text = texts(i)
            Dim pressed = If(i < texts.Length - 1, Keys.Tab, key)
            If pressed <> Keys.None Then g.EditingControl.PreProcessMessage(Message.Create(g.EditingControl.Handle, &H100, New IntPtr(pressed), IntPtr.Zero))
        Next
    End Sub
End Module
