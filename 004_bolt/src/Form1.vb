' Edits bolt definitions kept in the user data of a running FEMAP model. On load it attaches to
' the open model, lists bar, beam and solid properties as targets, and rebuilds an in-memory
' Collection of bolt objects from the "bolt" and "bolt_N" records, plus global options from
' "bolt_option" and plane numbers from the "bolt_plane_N" records. The bolt_number combo and the
' Collection stay parallel, combo position p matching Collection item p + 1, and the shared fields
' index, selectedIndex, previousIndex and indexAdded keep them in step as bolts are added,
' selected, deleted or saved. Switching bolts first copies the on-screen values back into the bolt
' being left through bolt_save, then shows the new one. This form writes its records to the model
' only in OK_Button_Click, in the same field order the loader reads them, while Cancel drops the
' form's edits.
Imports VB = Microsoft.VisualBasic

Public Class Form1
    ''' <summary>
    ''' 1-based Collection of bolt objects; item p belongs to combo position p - 1 in bolt_number,
    ''' so adds and deletes must change both lists.
    ''' </summary>
    Dim bolt As New Collection
    ''' <summary>
    ''' Number given to the most recently added bolt; Add increments it, and it is saved and
    ''' reloaded with the records.
    ''' </summary>
    Dim index As Integer = 0
    ''' <summary>
    ''' 1-based Collection position of the bolt on display; the change handlers compare the controls
    ''' against the stored bolt at this position.
    ''' </summary>
    Dim selectedIndex As Integer
    ''' <summary>
    ''' Position of the bolt shown before the current selection; 0 means there are no on-screen
    ''' values to keep, so the selection handler skips saving.
    ''' </summary>
    Dim previousIndex As Integer = 0
    ''' <summary>
    ''' True from Add until the selection handler has appended the new bolt, so each Add creates one
    ''' record.
    ''' </summary>
    Dim indexAdded As Boolean = False

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ci As New System.Globalization.CultureInfo("en-US")
        System.Globalization.CultureInfo.DefaultThreadCurrentCulture = ci
        System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = ci

        Dim rc As Integer ' return code
        Dim tmpName As String
        Dim feo As FEMAP.Prop
        Dim udLocal As FEMAP.UserData 'user defined data variable
        Dim MyModel As FEMAP.model
        Dim numberOfBoltApplication As Integer

        ' From here on, runtime errors do not stop the routine; the only failure checked is
        ' GetObject attaching to a running FEMAP session, and without a model the form stays
        ' empty.
        On Error Resume Next
        MyModel = GetObject(, "femap.model")

        If Err.Number Then
            Exit Sub
        End If

        'Add values to Apply_to.Items.Add("")
        feo = MyModel.feProp  'FEMAP object for property
        ' Next steps through the model's properties and returns False after the last; the four
        ' listed types are offered as "ID..title", for example "12..Steel", which Val later reads
        ' back as 12.
        While feo.Next() 'checking if property wasfound
            '-----------------------------------------------------------------
            'import properties
            If feo.type = FEMAP.zElementType.FET_L_BAR Or feo.type = FEMAP.zElementType.FET_L_BEAM Or feo.type = FEMAP.zElementType.FET_L_SOLID Or feo.type = FEMAP.zElementType.FET_P_SOLID Then
                ' this is List of Element - "Property Type" L-Bar + L-Beam + L-Solid + Solid
                Apply_to.Items.Add(feo.ID & ".." & feo.title)
            End If


        End While 'checking if property wasfound

        ' --------------------------------------------------------------------

        'reading from history
        udLocal = MyModel.feUserData
        ' The "bolt" record holds the bolt count followed by the last-used number, the order
        ' OK_Button_Click writes them; Truncate(0) empties the buffer before the next title is
        ' loaded.
        rc = udLocal.GetTitle("bolt")

        Dim tmpIndex As Integer
        Dim cu_index As Integer

        udLocal.ReadLong(cu_index)
        udLocal.ReadLong(index)
        udLocal.Truncate(0)


        Dim tmpID As Integer
        Dim tmpA, tmpC As Double
        ' Only a GetTitle return of FE_OK is treated as the record being present; otherwise the
        ' per-bolt controls stay disabled until Add is pressed.
        If rc = FEMAP.zReturnCode.FE_OK And cu_index > 0 Then
            For tmpIndex = 1 To cu_index
                ' Each bolt_N record is read field by field in the order OK writes it: number,
                ' load, apply-to text, plane, tolerance; the locals are reset first so every bolt
                ' starts from the same defaults.
                rc = udLocal.GetTitle("bolt_" & tmpIndex)
                tmpA = 0.0
                tmpName = ""
                numberOfBoltApplication = 0
                tmpC = 0.0
                udLocal.ReadLong(tmpID)
                udLocal.ReadDouble(tmpA)
                udLocal.ReadString(tmpName)
                udLocal.ReadLong(numberOfBoltApplication)
                udLocal.ReadDouble(tmpC)
                ' The record goes into the Collection before its number goes into the combo, so
                ' the two positions match.
                bolt.Add(New bolt(tmpID, tmpA, tmpName, numberOfBoltApplication, tmpC))
                bolt_number.Items.Add(tmpID)

                ' Selecting only after the last record is loaded lets the selection handler find
                ' every bolt; previousIndex is still 0 and indexAdded False, so it just displays
                ' this bolt.
                If tmpIndex = cu_index Then
                    bolt_number.SelectedItem = tmpID
                End If

                udLocal.Truncate(0)
            Next
        Else
            bolt_number.Enabled = False
            Apply_to.Enabled = False
            plane_number.Enabled = False
            TextBox1.Enabled = False
            TextBox2.Enabled = False
            Button2.Enabled = False
            Delete_Button.Enabled = False
            Save_Button.Enabled = False
            ' With no stored bolts the controls wait for Add, and numbering restarts at 1.
            index = 0
        End If

        rc = udLocal.GetTitle("bolt_option")

        If rc = FEMAP.zReturnCode.FE_OK Then
            Dim A_1, damping, bolt_tolerance, minFactor, maxFactor, bolt_factor As Double
            Dim typeofBolt, Step_tmp As Integer
            Dim bolt_table_tmp As Boolean

            bolt_table_tmp = False
            typeofBolt = 0
            Step_tmp = 1
            A_1 = 0.0
            damping = 0.01
            bolt_tolerance = 0.0
            minFactor = 0.000001
            maxFactor = 1000000.0
            bolt_factor = 0.0

            ' Same field order as the write in OK_Button_Click; the locals start from the same
            ' defaults used when no record exists.
            udLocal.ReadBool(bolt_table_tmp)
            udLocal.ReadLong(typeofBolt)
            udLocal.ReadLong(Step_tmp)
            udLocal.ReadDouble(A_1)
            udLocal.ReadDouble(damping)
            udLocal.ReadDouble(bolt_tolerance)
            udLocal.ReadDouble(minFactor)
            udLocal.ReadDouble(maxFactor)
            udLocal.ReadDouble(bolt_factor)

            If bolt_table_tmp Then
                ' Checking the box raises CheckBox1_CheckedChanged, which disables the step box,
                ' the A_1 box and GroupBox1.
                CheckBox1.Checked = True
            End If
            Button1.Enabled = bolt_table_tmp

            ' Type 0 selects RadioButton1 and 1 selects RadioButton2; any other stored value is
            ' not applied to the radio buttons here.
            If typeofBolt = 0 Then
                RadioButton1.Checked = True
            End If

            If typeofBolt = 1 Then
                RadioButton2.Checked = True
            End If

            ' TextBox7 holds bolt_factor while TextBox8 and TextBox9 hold the min and max factors;
            ' the save in OK_Button_Click uses the same mapping.
            TextBox3.Text = Step_tmp
            TextBox4.Text = A_1
            TextBox5.Text = damping
            TextBox6.Text = bolt_tolerance
            TextBox7.Text = bolt_factor
            TextBox8.Text = minFactor
            TextBox9.Text = maxFactor

            udLocal.Truncate(0)
        Else
            ' define default read data in form bolt
            CheckBox1.Checked = False
            ' These defaults match the starting values of the locals in both the read above and
            ' OK_Button_Click.
            Button1.Enabled = False
            RadioButton1.Checked = True
            TextBox3.Text = "1"
            TextBox4.Text = "0.0"
            TextBox5.Text = "0.01"
            TextBox6.Text = "0.0"
            TextBox7.Text = "0.0"
            TextBox8.Text = "1.0E-6"
            TextBox9.Text = "1.0E6"
            ' define default read data in form bolt
        End If
        ' Add values to bolt_plane  plane_number.Items.Add("")

        Dim udLocal_1 As FEMAP.UserData
        Dim tmpID_plane As Integer
        Dim numberOfPlanes As Integer
        udLocal_1 = MyModel.feUserData
        ' The plane list is a count record "bolt_plane" followed by records "bolt_plane_1" upward,
        ' each holding one plane number; this form only reads them to fill plane_number.
        rc = udLocal_1.GetTitle("bolt_plane")
        udLocal_1.ReadLong(numberOfPlanes)
        udLocal_1.Truncate(0)
        Dim planeNumber As Integer

        If rc = FEMAP.zReturnCode.FE_OK And numberOfPlanes > 0 Then
            For tmpID_plane = 1 To numberOfPlanes
                rc = udLocal_1.GetTitle("bolt_plane_" & tmpID_plane)
                udLocal_1.ReadLong(planeNumber)
                'reading from history
                plane_number.Items.Add(planeNumber)
                udLocal_1.Truncate(0)
            Next
        End If


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim rc As Integer ' return code
        Dim tmpName As String ' general string
        On Error Resume Next
        Dim MyModel As FEMAP.model
        MyModel = GetObject(, "femap.model")

        If Err.Number Then
            MsgBox("The FEMAP model could not be reached; the bolt settings were not saved.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If
        ' index 0 means no bolt exists, so there are no on-screen values to keep; otherwise the
        ' displayed values are copied into the selected bolt before anything is written.
        If index = 0 Then

        Else
            bolt_save(bolt_number.SelectedIndex + 1)
        End If

        ' save numberOf setup List of current form

        Dim numberOfBoltApplication As Integer
        Dim udLocal As FEMAP.UserData 'user defined data variable
        udLocal = MyModel.feUserData
        ' Count goes first, then index, matching what Form1_Load reads back as cu_index and index.
        udLocal.WriteLong(bolt.Count)
        udLocal.WriteLong(index)
        rc = udLocal.PutTitle("bolt")

        udLocal.Truncate(0)

        Dim tmpA, tmpC As Double
        Dim tmpID As Integer
        Dim tmpIndex As Integer
        tmpA = 0.0
        tmpName = ""
        numberOfBoltApplication = 0
        tmpC = 0.0

        ' Records are keyed by Collection position, not bolt number, so after deletions the titles
        ' still run bolt_1 to bolt_Count without gaps, as the loader's loop expects. Example: with
        ' bolts 1 and 3 left, they are saved as bolt_1 and bolt_2 holding numbers 1 and 3.
        For tmpIndex = 1 To bolt.Count
            tmpID = CType(bolt.Item(tmpIndex), bolt).getID()
            tmpA = CType(bolt.Item(tmpIndex), bolt).getBoltLoad()
            tmpName = CType(bolt.Item(tmpIndex), bolt).getBoltApply_to()
            numberOfBoltApplication = CType(bolt.Item(tmpIndex), bolt).getPlane()
            tmpC = CType(bolt.Item(tmpIndex), bolt).getTolerance()

            udLocal.WriteLong(tmpID)
            udLocal.WriteDouble(tmpA)
            udLocal.WriteString(tmpName)
            udLocal.WriteLong(numberOfBoltApplication)
            udLocal.WriteDouble(tmpC)
            rc = udLocal.PutTitle("bolt_" & tmpIndex)
            udLocal.Truncate(0)
        Next

        Dim bolt_table_tmp As Boolean ' checkbox
        Dim typeofBolt, Step_tmp As Integer ' radiobutton
        Dim A_1, damping, bolt_tolerance, bolt_factor, minFactor, maxFactor As Double ' texttbox

        bolt_table_tmp = False
        typeofBolt = 0
        Step_tmp = 1
        A_1 = 0.0
        damping = 0.01
        bolt_tolerance = 0.0
        minFactor = 0.000001
        maxFactor = 1000000.0
        bolt_factor = 0.0

        If CheckBox1.CheckState = CheckState.Checked Then
            bolt_table_tmp = True
        Else
            bolt_table_tmp = False
        End If

        ' If neither radio button is checked the type stays at its starting value 0.
        If RadioButton1.Checked = True Then
            typeofBolt = 0
            ' force tensioning bolt
        End If

        If RadioButton2.Checked = True Then
            typeofBolt = 1
            ' lengtg reducing bolt
        End If

        ' Val reads the leading number and stops at the first character it cannot use, giving 0
        ' for text such as "abc"; the Validating handlers normally keep these boxes numeric.
        ' Step_tmp is an Integer, so the Double from Val is converted on assignment.
        Step_tmp = Val(TextBox3.Text)
        A_1 = Val(TextBox4.Text)
        damping = Val(TextBox5.Text)
        bolt_tolerance = Val(TextBox6.Text)
        minFactor = Val(TextBox8.Text)
        maxFactor = Val(TextBox9.Text)
        bolt_factor = Val(TextBox7.Text)

        udLocal.WriteBool(bolt_table_tmp)
        udLocal.WriteLong(typeofBolt)
        udLocal.WriteLong(Step_tmp)
        udLocal.WriteDouble(A_1)
        udLocal.WriteDouble(damping)
        udLocal.WriteDouble(bolt_tolerance)
        udLocal.WriteDouble(minFactor)
        udLocal.WriteDouble(maxFactor)
        udLocal.WriteDouble(bolt_factor)

        rc = udLocal.PutTitle("bolt_option")
        udLocal.Truncate(0)
        ' Err still holds a failure skipped under Resume Next after the model check; in that case
        ' the form stays open so the user can retry or cancel.
        If Err.Number Then
            MsgBox("The bolt settings could not be saved to the model.", MsgBoxStyle.Critical, "Error")
            Err.Clear()
            Exit Sub
        End If
        Me.Close()
    End Sub

    ' Closing validates only the box being left (Mono's Close would validate every box, hidden ones too).
    Public Overrides Function ValidateChildren() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Closes without writing to the model, so the adds, deletes and edits made in this form since
    ''' loading are dropped.
    ''' </summary>
    Private Sub Cancal_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancal_Button.Click
        Me.Close()
    End Sub


    Private Sub bolt_number_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bolt_number.SelectedIndexChanged

        ' SelectedIndex is -1 after Delete clears the list; there is no bolt to show then.
        If bolt_number.SelectedIndex < 0 Then Exit Sub
        selectedIndex = bolt_number.SelectedIndex + 1

        ' The controls still show the bolt being left, so they are saved into its position before
        ' the lines below overwrite them; Delete sets previousIndex to 0 to skip this once that
        ' bolt is gone.
        If previousIndex > 0 Then
            bolt_save(previousIndex)
            Save_Button.Enabled = False
        End If

        ' Right after Add the selected number equals index, and its record is appended here so
        ' Collection positions keep matching the combo. Example: with bolts 1 and 2, Add makes
        ' index 3, the combo shows 3 at position 2, and a bolt numbered 3 with zero values becomes
        ' item 3.
        If bolt_number.SelectedItem = index And indexAdded Then
            bolt.Add(New bolt(index, 0.0, Nothing, 0, 0.0))
            indexAdded = False
        End If

        ' Setting these texts raises the change handlers, which compare them with the stored bolt
        ' and turn Save off.
        Apply_to.Text = (CType(bolt(selectedIndex), bolt).getBoltApply_to)
        plane_number.Text = CStr(CType(bolt(selectedIndex), bolt).getPlane)
        TextBox1.Text = CStr(CType(bolt(selectedIndex), bolt).getBoltLoad())
        TextBox2.Text = CStr(CType(bolt(selectedIndex), bolt).getTolerance())
        ' A new bolt has no apply-to text, so Val gives 0 and the box is cleared; a stored entry
        ' like "12..Steel" gives 12 and is kept.
        If Val(Apply_to.Text) = 0 Then
            Apply_to.Text = ""
        End If


        ' Remembered so the next selection change saves this bolt first.
        previousIndex = selectedIndex
    End Sub

    Private Sub Add_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_Button.Click
        bolt_number.Enabled = True
        Apply_to.Enabled = True
        CheckBox1.Enabled = True
        plane_number.Enabled = True
        TextBox1.Enabled = True
        TextBox2.Enabled = True
        Button2.Enabled = True
        Delete_Button.Enabled = True
        Save_Button.Enabled = True
        ' Takes the next number; selecting it below runs bolt_number_SelectedIndexChanged, which
        ' saves the previous bolt and creates the new record.
        index += 1
        indexAdded = True
        bolt_number.Items.Add(index)
        bolt_number.SelectedItem = index
        ' Turned on again because the selection handler's text updates turn Save off.
        Save_Button.Enabled = True

    End Sub

    ''' <summary>
    ''' Three cases: deleting the only bolt clears everything, deleting the last in the list
    ''' reselects the one before and frees its number, and deleting any other removes it and shows
    ''' the bolt that moves into its place.
    ''' </summary>
    Private Sub Delete_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete_Button.Click
        Dim BoxIndex As Integer = bolt_number.SelectedIndex
        Dim boxPrompt As String = "OK to delete selected bolt?"
        Dim boxTitle As String = "Confirm Delete"
        Dim boxStyle As MsgBoxStyle = MsgBoxStyle.OkCancel
        Dim boxResult As MsgBoxResult
        ' Deleting the only bolt resets index and previousIndex to 0, so the next Add starts at 1
        ' and nothing stale is saved.
        If bolt_number.Items.Count <= 1 Then
            boxResult = MsgBox(boxPrompt, boxStyle, boxTitle)
            If boxResult = MsgBoxResult.Ok Then
                bolt_number.Text = ""
                bolt_number.Items.Clear()
                bolt_number.Enabled = False
                Apply_to.Enabled = False
                plane_number.Enabled = False
                TextBox1.Enabled = False
                TextBox2.Enabled = False
                Button2.Enabled = False
                Delete_Button.Enabled = False
                Save_Button.Enabled = False
                index = 0
                previousIndex = 0
                bolt.Clear()
            End If

        Else
            If BoxIndex = bolt_number.Items.Count - 1 Then
                boxResult = MsgBox(boxPrompt, boxStyle, boxTitle)
                If boxResult = MsgBoxResult.Ok Then
                    bolt_number.Items.RemoveAt(BoxIndex)
                    ' Reset before the selection changes so the handler does not save the deleted
                    ' bolt's on-screen values into the bolt before it; the Collection entry is
                    ' removed afterwards, while the position being shown is still valid.
                    previousIndex = 0
                    bolt_number.SelectedIndex = BoxIndex - 1
                    bolt.Remove(BoxIndex + 1)
                    ' Only deleting the last bolt gives its number back. Example: with bolts 1 to
                    ' 3, deleting 3 leaves index at 2, and the next Add creates 3 again.
                    index -= 1
                End If
            Else
                boxResult = MsgBox(boxPrompt, boxStyle, boxTitle)
                If boxResult = MsgBoxResult.Ok Then
                    ' Both lists shift down by one, so BoxIndex now points at the following bolt,
                    ' which is selected and shown; index is unchanged, so numbers are not reused.
                    bolt_number.Items.RemoveAt(BoxIndex)
                    bolt.Remove(BoxIndex + 1)
                    previousIndex = 0
                    bolt_number.SelectedIndex = BoxIndex
                End If
            End If
        End If
    End Sub


    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click
        ' Stores the on-screen values in the displayed bolt; Save stays off until a change handler
        ' finds a value that differs from the stored one.
        bolt_save(selectedIndex)
        Save_Button.Enabled = False
    End Sub
    ''' <summary>
    ''' saveIndex is a 1-based Collection position. When it is past the end, a record is appended
    ''' first so Item has something to set, numbered index - 1 while an Add is pending and index
    ''' otherwise. Numeric boxes go through Val, so an empty plane box stores 0.
    ''' </summary>
    Private Sub bolt_save(ByVal saveIndex As Object)
        If saveIndex > bolt.Count Then
            If indexAdded Then
                bolt.Add(New bolt(index - 1, 0.0, Nothing, 0, 0.0))
            Else
                bolt.Add(New bolt(index, 0.0, Nothing, 0, 0.0))

            End If

        End If

        CType(bolt.Item(saveIndex), bolt).setBoltApply_to(Apply_to.Text)
        CType(bolt.Item(saveIndex), bolt).setPlane(Val(plane_number.Text))
        CType(bolt.Item(saveIndex), bolt).setBoltLoad(Val(TextBox1.Text))
        CType(bolt.Item(saveIndex), bolt).setTolerance(Val(TextBox2.Text))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The bolt table dialog is modal; Using disposes it once it closes.
        Using Form_bolt As New bolt_table_form
            Form_bolt.ShowDialog()
        End Using
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The plane dialog is modal and is disposed when it closes.
        Using Form_bolt_plane As New bolt_plane_form
            Form_bolt_plane.ShowDialog()
        End Using
    End Sub

    Private Sub Apply_to_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Apply_to.SelectedValueChanged
        ' Save is enabled only when the chosen target differs from the one stored for the bolt at
        ' selectedIndex.
        If Apply_to.SelectedItem = CType(bolt(selectedIndex), bolt).getBoltApply_to Then
            Save_Button.Enabled = False
        Else
            Save_Button.Enabled = True
        End If
    End Sub

    Private Sub plane_number_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plane_number.SelectedValueChanged
        ' Compares the chosen plane with the stored plane of the displayed bolt.
        If plane_number.SelectedItem = CType(bolt(selectedIndex), bolt).getPlane Then
            Save_Button.Enabled = False
        Else
            Save_Button.Enabled = True
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' A checked box enables the table dialog and locks the step box, the A_1 box and
        ' GroupBox1; unchecking reverses this.
        If CheckBox1.CheckState = CheckState.Checked Then
            Button1.Enabled = True
            TextBox3.Enabled = False
            TextBox4.Enabled = False
            GroupBox1.Enabled = False
        Else
            Button1.Enabled = False
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            GroupBox1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The type is held only in a local here; OK_Button_Click reads the radio buttons themselves
    ''' when saving.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Dim typeofBoltTmp As Integer

        If RadioButton1.Checked = True Then
            typeofBoltTmp = 0
            ' force tensioning bolt
        Else
            typeofBoltTmp = 1
            ' lengtg reducing bolt
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Compares the text with the stored load's ToString, so typing "5" over a stored 5.0 keeps
        ' Save off, while "5.0" turns it on.
        If TextBox1.Text = CType(bolt(selectedIndex), bolt).getBoltLoad.ToString() Then
            Save_Button.Enabled = False
        Else
            Save_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Same text comparison for the tolerance.
        If TextBox2.Text = CType(bolt(selectedIndex), bolt).getTolerance.ToString() Then
            Save_Button.Enabled = False
        Else
            Save_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the box, and Select highlights the entry for retyping; the
    ''' load may be negative, within plus or minus 9.99E+30.
    ''' </summary>
    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        If Not IsNumeric(TextBox1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox1.Select(0, TextBox1.Text.Length)
        ElseIf Val(TextBox1.Text) < -9.99E+30 Or Val(TextBox1.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox1.Text & " is not within allowable range ( -9.99E+30 to 9.99E+030 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox1.Select(0, TextBox1.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' The tolerance must be from 0 to 9.99E+30.
    ''' </summary>
    Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        If Not IsNumeric(TextBox2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox2.Select(0, TextBox2.Text.Length)
        ElseIf Val(TextBox2.Text) < 0 Or Val(TextBox2.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox2.Text & " is not within allowable range ( 0 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox2.Select(0, TextBox2.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' The step must be a whole number from 1 to 99999999; Int drops the fraction, so "2.5"
    ''' compares 2.5 with 2 and is rejected.
    ''' </summary>
    Private Sub TextBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        If Not IsNumeric(TextBox3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox3.Select(0, TextBox3.Text.Length)
        ElseIf Val(TextBox3.Text) <> Int(Val(TextBox3.Text)) Then
            MsgBox("Please enter a whole number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox3.Select(0, TextBox3.Text.Length)
        ElseIf Val(TextBox3.Text) < 1 Or Val(TextBox3.Text) > 99999999 Then
            MsgBox("Specified value " & TextBox3.Text & " is not within allowable range ( 1 to 99999999 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox3.Select(0, TextBox3.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' A_1 must be from 0 to 9.99E+30, the same range as boxes 5 to 9.
    ''' </summary>
    Private Sub TextBox4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox4.Validating
        If Not IsNumeric(TextBox4.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox4.Select(0, TextBox4.Text.Length)
        ElseIf Val(TextBox4.Text) < 0 Or Val(TextBox4.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox4.Text & " is not within allowable range ( 0 to 9.99E+030 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox4.Select(0, TextBox4.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Damping, checked against the same 0 to 9.99E+30 range.
    ''' </summary>
    Private Sub TextBox5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox5.Validating
        If Not IsNumeric(TextBox5.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox5.Select(0, TextBox5.Text.Length)
        ElseIf Val(TextBox5.Text) < 0 Or Val(TextBox5.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox5.Text & " is not within allowable range ( 0 to 9.99E+030 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox5.Select(0, TextBox5.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Global bolt tolerance, same range.
    ''' </summary>
    Private Sub TextBox6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox6.Validating
        If Not IsNumeric(TextBox6.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox6.Select(0, TextBox6.Text.Length)
        ElseIf Val(TextBox6.Text) < 0 Or Val(TextBox6.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox6.Text & " is not within allowable range ( 0 to 9.99E+030 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox6.Select(0, TextBox6.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Bolt factor, same range.
    ''' </summary>
    Private Sub TextBox7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox7.Validating
        If Not IsNumeric(TextBox7.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox7.Select(0, TextBox7.Text.Length)
        ElseIf Val(TextBox7.Text) < 0 Or Val(TextBox7.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox7.Text & " is not within allowable range ( 0 to 9.99E+030 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox7.Select(0, TextBox7.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Minimum factor, checked on its own against the same range.
    ''' </summary>
    Private Sub TextBox8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox8.Validating
        If Not IsNumeric(TextBox8.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox8.Select(0, TextBox8.Text.Length)
        ElseIf Val(TextBox8.Text) < 0 Or Val(TextBox8.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox8.Text & " is not within allowable range ( 0 to 9.99E+030 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox8.Select(0, TextBox8.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Maximum factor, checked on its own against the same range.
    ''' </summary>
    Private Sub TextBox9_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox9.Validating
        If Not IsNumeric(TextBox9.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox9.Select(0, TextBox9.Text.Length)
        ElseIf Val(TextBox9.Text) < 0 Or Val(TextBox9.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox9.Text & " is not within allowable range ( 0 to 9.99E+030 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox9.Select(0, TextBox9.Text.Length)
        End If
    End Sub

End Class
