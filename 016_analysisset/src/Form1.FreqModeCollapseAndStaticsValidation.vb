' Moves analysis settings between the form's controls and named UserData records in the running
' femap model, and checks the statics text boxes as the user types. Each load method attaches to
' the running model with GetObject, selects its record with GetTitle and then reads values one
' after another. Each save method writes values in the same order and ends with PutTitle under the
' same name. The mode superposition pair also calls the frequency pair: its save calls
' melvarel_freq_save when its first radio button is checked, and its load calls melvarel_freq_load
' when the stored flag is "YES". The collapse save first refuses empty required fields and reports
' this through its ByRef argument, and the Validating handlers cancel a focus change on
' non-numeric or out-of-range text.
Imports femap

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Loads the frequency options from the model's user data into the form, or fills the form with
    ''' fixed defaults. Every Read call below must keep the same order and types as the matching
    ''' Write in melvarel_freq_save, because the values are taken one after another with no field
    ''' names.
    ''' </summary>
    Private Sub melvarel_freq_load()
        ' With On Error Resume Next, a failing call or conversion does not stop the method, and
        ' execution goes on at the next line. Only the explicit Err.Number test below reacts to an
        ' error.
        On Error Resume Next

        Dim model As model
        Dim objt As Object
        ' GetObject with an empty path attaches to an instance of "femap.model" that is already
        ' running. If none is running it raises an error, which sets Err.Number instead of
        ' throwing.
        objt = GetObject(, "femap.model")
        ' When no model is running, the method returns before touching any control, so the form
        ' keeps whatever it showed before.
        If Err.Number <> 0 Then Return
        model = objt

        Dim app_uD As UserData
        app_uD = model.feUserData

        ' The record name must match the string passed to PutTitle in melvarel_freq_save, or the
        ' load always falls back to the defaults below.
        Dim rc As Integer = app_uD.GetTitle("melvarel_freq")

        ' Whenever GetTitle returns anything other than FE_OK, the controls get these fixed values
        ' and nothing is read.
        If rc <> zReturnCode.FE_OK Then
            ' These enabled states follow the unchecked boxes, the same as a stored "NO" flag
            ' gives below: freq3 is disabled with CheckBox 1, and freq7 and ComboBox 5 are
            ' disabled with CheckBox 5.
            TextBox_melvarel_freq1.Text = "1"
            TextBox_melvarel_freq2.Text = "0"
            CheckBox_melvarel_freq1.Checked = False
            TextBox_melvarel_freq3.Text = "0.0"
            TextBox_melvarel_freq3.Enabled = False
            TextBox_melvarel_freq4.Text = "100000000.0"
            ComboBox_melvarel_freq1.Text = "Default"
            CheckBox_melvarel_freq2.Checked = False
            ComboBox_melvarel_freq2.Text = "Default"
            ComboBox_melvarel_freq3.Text = "Default"
            RadioButton_melvarel_freq2.Checked = True
            TextBox_melvarel_freq5.Text = "0"
            RadioButton_melvarel_freq3.Checked = True
            CheckBox_melvarel_freq3.Checked = False
            CheckBox_melvarel_freq4.Checked = False
            ComboBox_melvarel_freq4.Text = "Automatic"
            TextBox_melvarel_freq6.Text = "50"
            CheckBox_melvarel_freq5.Checked = False
            TextBox_melvarel_freq7.Text = "0.0"
            TextBox_melvarel_freq7.Enabled = False
            ComboBox_melvarel_freq5.Text = "Default"
            ComboBox_melvarel_freq5.Enabled = False
            Exit Sub
        End If

        ' Each local gets a default before its Read, and that default is what reaches the control
        ' if the Read does not change the variable.
        Dim Val1 As Integer = 1
        Dim Val2 As Integer = 0
        app_uD.ReadLong(Val1)
        app_uD.ReadLong(Val2)
        ' The Integer is turned into text by implicit conversion, so a stored 12 shows as "12".
        TextBox_melvarel_freq1.Text = Val1
        TextBox_melvarel_freq2.Text = Val2

        Dim FlagVal_1 As String = "NO"
        Dim Val3 As Double = 0.0
        Dim Val4 As Double = 100000000
        Dim FlagVal_2 As String = "Default"
        app_uD.ReadString(FlagVal_1)
        app_uD.ReadDouble(Val3)
        app_uD.ReadDouble(Val4)
        app_uD.ReadString(FlagVal_2)

        ' A stored flag that is neither "NO" nor "YES" leaves the check box and the enabled state
        ' of TextBox_melvarel_freq3 as they were.
        If FlagVal_1 = "NO" Then
            CheckBox_melvarel_freq1.Checked = False
            TextBox_melvarel_freq3.Enabled = False
        End If
        If FlagVal_1 = "YES" Then
            CheckBox_melvarel_freq1.Checked = True
            TextBox_melvarel_freq3.Enabled = True
        End If
        TextBox_melvarel_freq3.Text = Val3
        TextBox_melvarel_freq4.Text = Val4
        ' The list is rebuilt on every load so it holds "Default" plus at most the one stored
        ' value. Example: a stored "5" gives the items "Default" and "5", with "5" selected.
        ComboBox_melvarel_freq1.Items.Clear()
        ComboBox_melvarel_freq1.Items.Add("Default")
        If FlagVal_2 <> "Default" Then
            ComboBox_melvarel_freq1.Items.Add(FlagVal_2)
            ComboBox_melvarel_freq1.SelectedItem = FlagVal_2
        Else
            ComboBox_melvarel_freq1.SelectedItem = "Default"
        End If

        ' In VB.NET the As String at the end applies to all six names in this Dim.
        Dim FlagVal_3, FlagVal_4, FlagVal_5, FlagVal_6, FlagVal_7, FlagVal_8 As String
        FlagVal_3 = "NO"
        FlagVal_4 = "Default"
        FlagVal_5 = "Default"
        FlagVal_6 = "LANCZOS"
        Dim Val5 As Integer = 0
        app_uD.ReadString(FlagVal_3)
        app_uD.ReadString(FlagVal_4)
        app_uD.ReadString(FlagVal_5)
        app_uD.ReadString(FlagVal_6)
        app_uD.ReadLong(Val5)
        If FlagVal_3 = "NO" Then
            CheckBox_melvarel_freq2.Checked = False
        End If
        If FlagVal_3 = "YES" Then
            CheckBox_melvarel_freq2.Checked = True
        End If
        ComboBox_melvarel_freq2.Items.Clear()
        ComboBox_melvarel_freq2.Items.Add("Default")
        If FlagVal_4 <> "Default" Then
            ComboBox_melvarel_freq2.Items.Add(FlagVal_4)
            ComboBox_melvarel_freq2.SelectedItem = FlagVal_4
        Else
            ComboBox_melvarel_freq2.SelectedItem = "Default"
        End If
        ComboBox_melvarel_freq3.Items.Clear()
        ComboBox_melvarel_freq3.Items.Add("Default")
        If FlagVal_5 <> "Default" Then
            ComboBox_melvarel_freq3.Items.Add(FlagVal_5)
            ComboBox_melvarel_freq3.SelectedItem = FlagVal_5
        Else
            ComboBox_melvarel_freq3.SelectedItem = "Default"
        End If

        ' Only the exact tokens "STANDARD" and "LANCZOS" select a radio button, and any other text
        ' leaves both buttons as they were.
        If FlagVal_6 = "STANDARD" Then
            RadioButton_melvarel_freq1.Checked = True
        End If
        If FlagVal_6 = "LANCZOS" Then
            RadioButton_melvarel_freq2.Checked = True
        End If
        TextBox_melvarel_freq5.Text = Val5

        ' This string comes after the Long Val5 in the stream, because the save writes it only
        ' after WriteLong(Val5).
        FlagVal_7 = "SUBSPACE-ITERATION"
        app_uD.ReadString(FlagVal_7)

        If FlagVal_7 = "SUBSPACE-ITERATION" Then
            RadioButton_melvarel_freq3.Checked = True
        End If
        If FlagVal_7 = "LANCZOS-ITERATION" Then
            RadioButton_melvarel_freq4.Checked = True
        End If

        FlagVal_8 = "NO"
        Dim FlagVal_9 As String = "NO"

        app_uD.ReadString(FlagVal_8)
        app_uD.ReadString(FlagVal_9)

        If FlagVal_8 = "NO" Then
            CheckBox_melvarel_freq3.Checked = False
        End If
        If FlagVal_8 = "YES" Then
            CheckBox_melvarel_freq3.Checked = True
        End If
        If FlagVal_9 = "NO" Then
            CheckBox_melvarel_freq4.Checked = False
        End If
        If FlagVal_9 = "YES" Then
            CheckBox_melvarel_freq4.Checked = True
        End If

        Dim FlagVal_10 As String = "AUTO"
        Dim Val6 As Integer = 50
        app_uD.ReadString(FlagVal_10)
        app_uD.ReadLong(Val6)
        ' Stored tokens are turned back into the combo box's display text, and an unknown token
        ' leaves the current text in place.
        Select Case FlagVal_10
            Case "AUTO"
                ComboBox_melvarel_freq4.Text = "Automatic"
            Case "YES"
                ComboBox_melvarel_freq4.Text = "Yes"
            Case "NO"
                ComboBox_melvarel_freq4.Text = "No"
        End Select
        TextBox_melvarel_freq6.Text = Val6

        Dim FlagVal_11 As String = "NO"
        Dim Val7 As Double = 0.0
        Dim FlagVal_12 As String = "Default"
        app_uD.ReadString(FlagVal_11)
        app_uD.ReadDouble(Val7)
        app_uD.ReadString(FlagVal_12)
        ' CheckBox 5 controls both TextBox_melvarel_freq7 and ComboBox_melvarel_freq5, so both are
        ' enabled or disabled together.
        If FlagVal_11 = "NO" Then
            CheckBox_melvarel_freq5.Checked = False
            TextBox_melvarel_freq7.Enabled = False
            ComboBox_melvarel_freq5.Enabled = False
        End If
        If FlagVal_11 = "YES" Then
            CheckBox_melvarel_freq5.Checked = True
            TextBox_melvarel_freq7.Enabled = True
            ComboBox_melvarel_freq5.Enabled = True
        End If
        TextBox_melvarel_freq7.Text = Val7
        ComboBox_melvarel_freq5.Items.Clear()
        ComboBox_melvarel_freq5.Items.Add("Default")
        If FlagVal_12 <> "Default" Then
            ComboBox_melvarel_freq5.Items.Add(FlagVal_12)
            ComboBox_melvarel_freq5.SelectedItem = FlagVal_12
        Else
            ComboBox_melvarel_freq5.SelectedItem = "Default"
        End If
    End Sub
    ''' <summary>
    ''' Writes the values in the exact order that melvarel_freq_load reads them, then calls PutTitle
    ''' with the same name that the load looks up.
    ''' </summary>
    Private Sub melvarel_freq_save()
        On Error Resume Next

        Dim model As model
        Dim objt As Object
        objt = GetObject(, "femap.model")
        If Err.Number <> 0 Then Return
        model = objt

        Dim app_uD As UserData
        app_uD = model.feUserData

        Dim Val1 As Integer = 1
        Dim Val2 As Integer = 0
        ' Val parses only the leading numeric part, so "12abc" gives 12 and "abc" gives 0. The
        ' Double result is then rounded into the Integer, with halves going to the even number, so
        ' "2.5" is stored as 2.
        Val1 = Val(TextBox_melvarel_freq1.Text)
        Val2 = Val(TextBox_melvarel_freq2.Text)
        app_uD.WriteLong(Val1)
        app_uD.WriteLong(Val2)

        Dim FlagVal_1 As String = "NO"
        Dim Val3 As Double = 0.0
        Dim Val4 As Double = 100000000
        Dim FlagVal_2 As String = "Default"
        If CheckBox_melvarel_freq1.Checked = False Then
            FlagVal_1 = "NO"
        End If
        If CheckBox_melvarel_freq1.Checked = True Then
            FlagVal_1 = "YES"
        End If
        Val3 = Val(TextBox_melvarel_freq3.Text)
        Val4 = Val(TextBox_melvarel_freq4.Text)
        ' Text is read instead of SelectedItem, so a value typed into the combo box is also picked
        ' up.
        FlagVal_2 = ComboBox_melvarel_freq1.Text
        app_uD.WriteString(FlagVal_1)
        app_uD.WriteDouble(Val3)
        app_uD.WriteDouble(Val4)
        ' A numeric value goes through CInt before it is written as a string, and other text is
        ' stored as "Default". Example: "5.0" is stored as "5".
        If FlagVal_2 = "Default" Then
            app_uD.WriteString(FlagVal_2)
        ElseIf IsNumeric(FlagVal_2) Then
            app_uD.WriteString(CInt(FlagVal_2))
        Else
            app_uD.WriteString("Default")
        End If

        Dim FlagVal_3, FlagVal_4, FlagVal_5, FlagVal_6, FlagVal_7, FlagVal_8 As String
        FlagVal_3 = "NO"
        FlagVal_4 = "Default"
        FlagVal_5 = "Default"
        FlagVal_6 = "LANCZOS"
        Dim Val5 As Integer = 0
        If CheckBox_melvarel_freq2.Checked = False Then
            FlagVal_3 = "NO"
        End If
        If CheckBox_melvarel_freq2.Checked = True Then
            FlagVal_3 = "YES"
        End If
        ' FlagVal_4 is filtered below in the same way as FlagVal_2. FlagVal_5 is written exactly
        ' as the combo box shows it.
        FlagVal_4 = ComboBox_melvarel_freq2.Text
        FlagVal_5 = ComboBox_melvarel_freq3.Text
        If RadioButton_melvarel_freq1.Checked = True Then
            FlagVal_6 = "STANDARD"
        End If
        If RadioButton_melvarel_freq2.Checked = True Then
            FlagVal_6 = "LANCZOS"
        End If
        Val5 = Val(TextBox_melvarel_freq5.Text)
        app_uD.WriteString(FlagVal_3)
        If FlagVal_4 = "Default" Then
            app_uD.WriteString(FlagVal_4)
        ElseIf IsNumeric(FlagVal_4) Then
            app_uD.WriteString(CInt(FlagVal_4))
        Else
            app_uD.WriteString("Default")
        End If
        app_uD.WriteString(FlagVal_5)
        app_uD.WriteString(FlagVal_6)
        app_uD.WriteLong(Val5)
        FlagVal_7 = "SUBSPACE-ITERATION"
        If RadioButton_melvarel_freq3.Checked = True Then
            FlagVal_7 = "SUBSPACE-ITERATION"
        End If
        If RadioButton_melvarel_freq4.Checked = True Then
            FlagVal_7 = "LANCZOS-ITERATION"
        End If
        app_uD.WriteString(FlagVal_7)

        FlagVal_8 = "NO"
        Dim FlagVal_9 As String = "NO"
        If CheckBox_melvarel_freq3.Checked = False Then
            FlagVal_8 = "NO"
        End If
        If CheckBox_melvarel_freq3.Checked = True Then
            FlagVal_8 = "YES"
        End If
        If CheckBox_melvarel_freq4.Checked = False Then
            FlagVal_9 = "NO"
        End If
        If CheckBox_melvarel_freq4.Checked = True Then
            FlagVal_9 = "YES"
        End If
        app_uD.WriteString(FlagVal_8)
        app_uD.WriteString(FlagVal_9)

        Dim FlagVal_10 As String = "AUTO"
        Dim Val6 As Integer = 50
        ' Text that matches none of the three cases keeps the initial "AUTO".
        Select Case ComboBox_melvarel_freq4.Text
            Case "Automatic"
                FlagVal_10 = "AUTO"
            Case "Yes"
                FlagVal_10 = "YES"
            Case "No"
                FlagVal_10 = "NO"
        End Select
        Val6 = Val(TextBox_melvarel_freq6.Text)
        app_uD.WriteString(FlagVal_10)
        app_uD.WriteLong(Val6)

        Dim FlagVal_11 As String = "NO"
        Dim Val7 As Double = 0.0
        Dim FlagVal_12 As String = "Default"
        If CheckBox_melvarel_freq5.Checked = False Then
            FlagVal_11 = "NO"
        End If
        If CheckBox_melvarel_freq5.Checked = True Then
            FlagVal_11 = "YES"
        End If
        ' Unlike FlagVal_2 and FlagVal_4, FlagVal_12 is written without the numeric check, so any
        ' typed text is stored.
        Val7 = Val(TextBox_melvarel_freq7.Text)
        FlagVal_12 = ComboBox_melvarel_freq5.Text
        app_uD.WriteString(FlagVal_11)
        app_uD.WriteDouble(Val7)
        app_uD.WriteString(FlagVal_12)

        ' The name given to PutTitle is the one melvarel_freq_load passes to GetTitle. It stores
        ' everything written since the last PutTitle or GetTitle under that name.
        Dim rc As Integer = app_uD.PutTitle("melvarel_freq")
    End Sub
    ''' <summary>
    ''' Restores the mode count and the choice between the two radio buttons. The frequency options
    ''' are reloaded only when the stored choice is "YES".
    ''' </summary>
    Private Sub melvarel_mode_superposition_load()
        On Error Resume Next

        Dim model As model
        Dim objt As Object
        objt = GetObject(, "femap.model")
        If Err.Number <> 0 Then Return
        model = objt

        Dim app_uD As UserData
        app_uD = model.feUserData

        Dim rc As Integer = app_uD.GetTitle("melvarel_mode_superposition")

        ' The same GetTitle rule as in melvarel_freq_load applies. For a value other than FE_OK, only
        ' these two controls are set, and the frequency options are not loaded.
        If rc <> zReturnCode.FE_OK Then
            RadioButton_melvarel_mode_superposition1.Checked = True
            TextBox_melvarel_mode_superposition1.Text = "0"
            Exit Sub
        End If

        ' The count is read before the flag, to match the WriteLong and then WriteString order in
        ' melvarel_mode_superposition_save.
        Dim Val1 As Integer = 0
        Dim FlagValue As String = "YES"
        app_uD.ReadLong(Val1)
        app_uD.ReadString(FlagValue)
        TextBox_melvarel_mode_superposition1.Text = Val1
        ' A stored "NO" checks the second radio button and leaves the frequency controls
        ' unchanged. Any other text changes neither button.
        If FlagValue = "YES" Then
            RadioButton_melvarel_mode_superposition1.Checked = True
            Call melvarel_freq_load()
        End If
        If FlagValue = "NO" Then
            RadioButton_melvarel_mode_superposition2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the mode count and the choice between the two radio buttons. The frequency record is
    ''' written only while the first button is checked.
    ''' </summary>
    Private Sub melvarel_mode_superposition_save()
        On Error Resume Next

        Dim model As model
        Dim objt As Object
        objt = GetObject(, "femap.model")
        If Err.Number <> 0 Then Return
        model = objt

        Dim app_uD As UserData
        app_uD = model.feUserData

        Dim Val1 As Integer = 0
        Dim FlagValue As String = "YES"
        ' Val of an empty or non-numeric box gives 0, so such text is stored as a count of 0.
        Val1 = Val(TextBox_melvarel_mode_superposition1.Text)
        If RadioButton_melvarel_mode_superposition1.Checked = True Then
            FlagValue = "YES"
            ' This call writes the whole frequency sequence and its PutTitle before the two values
            ' below are written. The load side reads these two values before it calls
            ' melvarel_freq_load.
            Call melvarel_freq_save()
        End If
        If RadioButton_melvarel_mode_superposition2.Checked = True Then
            FlagValue = "NO"
        End If
        app_uD.WriteLong(Val1)
        app_uD.WriteString(FlagValue)
        ' The record name must match the GetTitle call in melvarel_mode_superposition_load.
        Dim rc As Integer = app_uD.PutTitle("melvarel_mode_superposition")
    End Sub
    ''' <summary>
    ''' Reads the collapse settings in this order: type, number, degree of freedom, value,
    ''' dependence, two flags, a count and two doubles. melvarel_collapse_save writes them in the same
    ''' order.
    ''' </summary>
    Private Sub melvarel_collapse_load()
        On Error Resume Next

        Dim model As model
        Dim objt As Object
        objt = GetObject(, "femap.model")
        If Err.Number <> 0 Then Return
        model = objt

        Dim app_uD As UserData
        app_uD = model.feUserData

        Dim rc As Integer = app_uD.GetTitle("melvarel_collapse")

        ' The same GetTitle rule applies. For a value other than FE_OK, the defaults are set,
        ' including an empty number, an empty value and an empty last field.
        If rc <> zReturnCode.FE_OK Then
            ' All three group boxes are enabled here. The load path below sets none of them, so
            ' they keep their current state there.
            GroupBox_melvarel_collapse1.Enabled = True
            GroupBox_melvarel_collapse2.Enabled = True
            GroupBox_melvarel_collapse3.Enabled = True
            RadioButton_melvarel_collapse1.Checked = True
            Me.ComboBox_melvarel_collapse1.Text = "X-Translation"
            Me.ComboBox_melvarel_collapse2.Text = "Constant"
            Me.TextBox_melvarel_collapse1.Text = ""
            Me.TextBox_melvarel_collapse2.Text = ""
            Me.TextBox_melvarel_collapse3.Text = "10"
            Me.TextBox_melvarel_collapse4.Text = "3"
            Me.TextBox_melvarel_collapse5.Text = ""
            Exit Sub
        End If

        Dim Val1, Val2, Val3, Val4, Val5, Val6, Val7 As Double
        Dim Flag1, Flag2 As String
        Dim I2Val1, I2Val2, I2Val3, I2Val4 As Integer
        Dim Val8 As Integer
        Dim Flag3 As String
        Dim Flag4 As String = "Point"
        ' Defaults are set before the Reads so a value the Read leaves untouched still maps to a
        ' valid choice: type "Point", degree of freedom 1 and dependence "CONSTANT".
        I2Val1 = 1
        Flag3 = "CONSTANT"
        app_uD.ReadString(Flag4)
        app_uD.ReadLong(I2Val2)
        app_uD.ReadLong(I2Val1)
        app_uD.ReadDouble(Val1)
        app_uD.ReadString(Flag3)
        If Flag4 = "Point" Then
            RadioButton_melvarel_collapse1.Checked = True
        End If
        If Flag4 = "Node" Then
            RadioButton_melvarel_collapse2.Checked = True
        End If
        Me.TextBox_melvarel_collapse1.Text = I2Val2

        ' Stored codes 1 to 6 become combo box text, so 5 shows as "Y-Rotation". A code outside 1
        ' to 6 leaves the current text in place.
        Select Case I2Val1
            Case 1
                Me.ComboBox_melvarel_collapse1.Text = "X-Translation"
            Case 2
                Me.ComboBox_melvarel_collapse1.Text = "Y-Translation"
            Case 3
                Me.ComboBox_melvarel_collapse1.Text = "Z-Translation"
            Case 4
                Me.ComboBox_melvarel_collapse1.Text = "X-Rotation"
            Case 5
                Me.ComboBox_melvarel_collapse1.Text = "Y-Rotation"
            Case 6
                Me.ComboBox_melvarel_collapse1.Text = "Z-Rotation"
        End Select
        Me.TextBox_melvarel_collapse2.Text = Val1

        ' Only "CONSTANT" and "TIME-FUNCTION-DEPENDENT" are recognized. The save produces only
        ' these two strings.
        Select Case Flag3
            Case "CONSTANT"
                Me.ComboBox_melvarel_collapse2.Text = "Constant"
            Case "TIME-FUNCTION-DEPENDENT"
                Me.ComboBox_melvarel_collapse2.Text = "Time Dependent"
        End Select
        Flag1 = "NO"
        Flag2 = "NO"
        Val8 = 10
        app_uD.ReadString(Flag1)
        app_uD.ReadString(Flag2)
        app_uD.ReadLong(Val8)
        ' Here any stored text other than "NO" checks the box. The frequency flags instead need
        ' exactly "YES" before a box is checked.
        If Flag1 = "NO" Then
            Me.CheckBox_melvarel_collapse1.CheckState = CheckState.Unchecked
        Else
            Me.CheckBox_melvarel_collapse1.CheckState = CheckState.Checked
        End If

        If Flag2 = "NO" Then
            Me.CheckBox_melvarel_collapse2.CheckState = CheckState.Unchecked
        Else
            Me.CheckBox_melvarel_collapse2.CheckState = CheckState.Checked
        End If

        Me.TextBox_melvarel_collapse3.Text = Val8
        ' Val2 defaults to 3, which matches the fallback text "3" above. Val3 has no initializer,
        ' so it starts at the Double default of 0.
        Val2 = 3
        app_uD.ReadDouble(Val2)
        app_uD.ReadDouble(Val3)
        Me.TextBox_melvarel_collapse4.Text = Val2
        Me.TextBox_melvarel_collapse5.Text = Val3
    End Sub

    ''' <summary>
    ''' The empty argument is set to True only when a required box is empty, and then the method
    ''' returns before anything is written. If all required boxes have text, the caller's value is
    ''' left unchanged.
    ''' </summary>
    Private Sub melvarel_collapse_save(ByRef empty As Object)
        On Error Resume Next

        Dim model As model
        Dim objt As Object
        objt = GetObject(, "femap.model")
        If Err.Number <> 0 Then Return
        model = objt

        ' The three required-field checks run before UserData is obtained, so nothing reaches the
        ' record when one fails. TextBox_melvarel_collapse3 and TextBox_melvarel_collapse4 are not
        ' checked here, and Val turns an empty one into 0.
        If Me.TextBox_melvarel_collapse1.Text = "" Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            Me.TextBox_melvarel_collapse1.Focus()
            empty = True
            Return
        End If

        If Me.TextBox_melvarel_collapse2.Text = "" Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            Me.TextBox_melvarel_collapse2.Focus()
            empty = True
            Return
        End If

        If Me.TextBox_melvarel_collapse5.Text = "" Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            Me.TextBox_melvarel_collapse5.Focus()
            empty = True
            Return
        End If

        Dim app_uD As UserData
        app_uD = model.feUserData

        Dim Val1, Val2, Val3, Val4, Val5, Val6, Val7 As Double
        Dim Flag1, Flag2 As String
        Dim I2Val1, I2Val2, I2Val3, I2Val4 As Integer
        Dim Val8 As Integer
        Dim Flag3 As String

        Dim Flag4 As String = "Point"

        I2Val1 = 1
        Flag3 = "CONSTANT"

        If RadioButton_melvarel_collapse1.Checked = True Then Flag4 = "Point"
        If RadioButton_melvarel_collapse2.Checked = True Then Flag4 = "Node"

        ' Val followed by CInt rounds the text to a whole number, so "12.7" is stored as 13 and
        ' "4abc" as 4.
        I2Val2 = CInt(Val(Me.TextBox_melvarel_collapse1.Text))

        ' This is the inverse of the mapping in melvarel_collapse_load. Combo text that matches no
        ' case keeps the default code 1 (X-Translation).
        Select Case Me.ComboBox_melvarel_collapse1.Text
            Case "X-Translation"
                I2Val1 = 1
            Case "Y-Translation"
                I2Val1 = 2
            Case "Z-Translation"
                I2Val1 = 3
            Case "X-Rotation"
                I2Val1 = 4
            Case "Y-Rotation"
                I2Val1 = 5
            Case "Z-Rotation"
                I2Val1 = 6
        End Select
        Val1 = Val(Me.TextBox_melvarel_collapse2.Text)

        Select Case Me.ComboBox_melvarel_collapse2.Text
            Case "Constant"
                Flag3 = "CONSTANT"
            Case "Time Dependent"
                Flag3 = "TIME-FUNCTION-DEPENDENT"
        End Select
        app_uD.WriteString(Flag4)
        app_uD.WriteLong(I2Val2)
        app_uD.WriteLong(I2Val1)
        app_uD.WriteDouble(Val1)
        app_uD.WriteString(Flag3)
        Flag1 = "NO"
        Flag2 = "NO"
        Val8 = 10

        ' Only Unchecked gives "NO", so both Checked and Indeterminate are stored as "YES". The
        ' load's rule that anything other than "NO" means checked reads either back as Checked.
        If Me.CheckBox_melvarel_collapse1.CheckState = CheckState.Unchecked Then Flag1 = "NO" Else Flag1 = "YES"
        If Me.CheckBox_melvarel_collapse2.CheckState = CheckState.Unchecked Then Flag2 = "NO" Else Flag2 = "YES"

        Val8 = CInt(Val(Me.TextBox_melvarel_collapse3.Text))

        app_uD.WriteString(Flag1)
        app_uD.WriteString(Flag2)
        app_uD.WriteLong(Val8)
        Val2 = 3
        ' This assignment replaces the 3 set just before it, so an empty
        ' TextBox_melvarel_collapse4 is stored as 0, not 3.
        Val2 = Val(Me.TextBox_melvarel_collapse4.Text)
        Val3 = Val(Me.TextBox_melvarel_collapse5.Text)
        app_uD.WriteDouble(Val2)
        app_uD.WriteDouble(Val3)

        ' The record name must match the GetTitle call in melvarel_collapse_load.
        Dim rc As Integer = app_uD.PutTitle("melvarel_collapse")

    End Sub

    ''' <summary>
    ''' Setting e.Cancel to True keeps focus in the text box until its text passes. Non-numeric text
    ''' is rejected first, and numeric text is then range-checked with Val.
    ''' </summary>
    Private Sub TextBox_melvarel_statics1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics1.Validating
        If IsNumeric(TextBox_melvarel_statics1.Text) Then
            ' Both bounds are inclusive, and 2147483647 equals Integer.MaxValue. Example: "0.5"
            ' and "2147483648" are rejected, while "1" is accepted.
            If Val(TextBox_melvarel_statics1.Text) < 1.0 Or Val(TextBox_melvarel_statics1.Text) > 2147483647 Then
                MsgBox("Specified Value " + TextBox_melvarel_statics1.Text + " is not within Allowable Range ( 1 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Only a lower bound applies, so "1.0" is accepted and "0.99" is rejected. Any larger number
    ''' passes.
    ''' </summary>
    Private Sub TextBox_melvarel_statics2_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics2.Validating
        If IsNumeric(TextBox_melvarel_statics2.Text) Then
            If Val(TextBox_melvarel_statics2.Text) < 1.0 Then
                MsgBox("Specified Value " + TextBox_melvarel_statics2.Text + " is Less Than 1.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The range is 1.0 to 10.0 inclusive, so "10" passes and "10.5" is rejected.
    ''' </summary>
    Private Sub TextBox_melvarel_statics3_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics3.Validating
        If IsNumeric(TextBox_melvarel_statics3.Text) Then
            If Val(TextBox_melvarel_statics3.Text) < 1.0 Or Val(TextBox_melvarel_statics3.Text) > 10.0 Then
                MsgBox("Specified Value " + TextBox_melvarel_statics3.Text + " is not within Allowable Range ( 1.0 to 10.0 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Uses the same inclusive range of 1 to Integer.MaxValue as TextBox_melvarel_statics1.
    ''' </summary>
    Private Sub TextBox_melvarel_statics4_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics4.Validating
        If IsNumeric(TextBox_melvarel_statics4.Text) Then
            If Val(TextBox_melvarel_statics4.Text) < 1.0 Or Val(TextBox_melvarel_statics4.Text) > 2147483647 Then
                MsgBox("Specified Value " + TextBox_melvarel_statics4.Text + " is not within Allowable Range ( 1 to 2147483647 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The range is 1 to 999 inclusive, and fractions are allowed, so "998.5" passes and "999.5" is
    ''' rejected.
    ''' </summary>
    Private Sub TextBox_melvarel_statics5_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics5.Validating
        If IsNumeric(TextBox_melvarel_statics5.Text) Then
            If Val(TextBox_melvarel_statics5.Text) < 1.0 Or Val(TextBox_melvarel_statics5.Text) > 999 Then
                MsgBox("Specified Value " + TextBox_melvarel_statics5.Text + " is not within Allowable Range ( 1 to 999 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Zero is accepted, so "0" passes and "-0.1" is rejected. There is no upper limit.
    ''' </summary>
    Private Sub TextBox_melvarel_statics6_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics6.Validating
        If IsNumeric(TextBox_melvarel_statics6.Text) Then
            If Val(TextBox_melvarel_statics6.Text) < 0.0 Then
                MsgBox("Specified Value " + TextBox_melvarel_statics6.Text + " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Uses the same non-negative rule as TextBox_melvarel_statics6, with zero accepted.
    ''' </summary>
    Private Sub TextBox_melvarel_statics7_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics7.Validating
        If IsNumeric(TextBox_melvarel_statics7.Text) Then
            If Val(TextBox_melvarel_statics7.Text) < 0.0 Then
                MsgBox("Specified Value " + TextBox_melvarel_statics7.Text + " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Uses the same non-negative rule as TextBox_melvarel_statics6 and TextBox_melvarel_statics7.
    ''' </summary>
    Private Sub TextBox_melvarel_statics8_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox_melvarel_statics8.Validating
        If IsNumeric(TextBox_melvarel_statics8.Text) Then
            If Val(TextBox_melvarel_statics8.Text) < 0.0 Then
                MsgBox("Specified Value " + TextBox_melvarel_statics8.Text + " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

End Class
