' Edits the output-request settings that are stored as user data in the running FEMAP model.
' Form1_Load attaches to the running femap.model and reads the record titled "output_req_set" as
' 19 positional strings, mapping each one onto a combo box or a check box. It then reads a boolean
' record titled "input_file_strategy" into RadioButton1. OK_Click reads the controls back by
' SelectedIndex, writes the strings in the same order and stores them under "output_req_set", then
' writes the boolean under "input_file_strategy". ComboBox1's choice enables or disables
' GroupBox1.
Imports femap

Public Class Form1

    'Setup Form1 Box on Load
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Setup Error Handling
        On Error Resume Next

        Dim model1 As femap.model
        ' GetObject with an empty path attaches to an already running FEMAP by class name. If no
        ' instance is found, Err is set and the load exits, leaving the designer defaults in every
        ' control. Because of On Error Resume Next, any later failure is skipped silently.
        model1 = GetObject(, "femap.model")

        'Check for error getting database
        If Err.Number <> 0 Then Exit Sub

        Dim uData As femap.UserData

        'Default Form Settings From Model User Data
        uData = model1.feUserData()
        ' GetTitle gives FE_OK only when a record with this title already exists. Otherwise the
        ' whole block is skipped and the controls keep their designer values.
        Dim rc As Integer
        'Check if output_req_set has been set
        rc = uData.GetTitle("output_req_set")

        Dim output As String

        If rc = zReturnCode.FE_OK Then
            ' The value is preset so the Select below still has a known value if the read leaves
            ' the variable untouched.
            output = "OP2"
            uData.ReadString(output)

            ' The strings read here must match, at the same position, the item that OK_Click maps
            ' back to the same code. For example, "NASTRAN OP2 File" must be item 1 so that OK
            ' writes "OP2" again. Any unlisted value leaves the combo unchanged. If the text
            ' matches an item, the selection moves and ComboBox1_SelectedIndexChanged updates
            ' GroupBox1.
            Select Case output
                Case "NEU"
                    ComboBox1.Text = "Femap Neutral File"
                Case "OP2"
                    ComboBox1.Text = "NASTRAN OP2 File"
                Case "PORTHOLE"
                    ComboBox1.Text = "MELVAREL Porthole Only"
                Case "NEU+PORT"
                    ComboBox1.Text = "NEU and Porthole"
                Case "OP2+PORT"
                    ComboBox1.Text = "OP2 and Porthole"
            End Select

            Dim d_type As String
            Dim v_type As String
            Dim a_type As String
            Dim l_type As String
            Dim temp_type As String
            Dim reac_type As String
            Dim grid_types As String
            Dim cnt_type As String
            Dim cntt_type As String
            Dim glue_type As String

            ' These presets are what the Select blocks see for any field the read does not fill.
            d_type = "ALL"
            v_type = "NONE"
            a_type = "NONE"
            l_type = "NONE"
            temp_type = "NONE"
            reac_type = "ALL"
            grid_types = "NONE"
            cnt_type = "ALL"
            cntt_type = "ALL"
            glue_type = "NONE"

            ' The reads are positional: strings 2 to 11 of the record, in the order OK_Click
            ' writes type_1 to type_10. Reordering either side shifts every later value onto the
            ' wrong control.
            uData.ReadString(d_type)
            uData.ReadString(v_type)
            uData.ReadString(a_type)
            uData.ReadString(l_type)
            uData.ReadString(temp_type)
            uData.ReadString(reac_type)
            uData.ReadString(grid_types)
            uData.ReadString(cnt_type)
            uData.ReadString(cntt_type)
            uData.ReadString(glue_type)

            ' Only "ALL" and "NONE" are recognized in each of these blocks; any other stored value
            ' leaves the combo as it was.
            Select Case d_type
                Case "ALL"
                    ComboBox2.Text = "All"
                Case "NONE"
                    ComboBox2.Text = "None"
            End Select

            Select Case v_type
                Case "ALL"
                    ComboBox3.Text = "All"
                Case "NONE"
                    ComboBox3.Text = "None"
            End Select

            Select Case a_type
                Case "ALL"
                    ComboBox4.Text = "All"
                Case "NONE"
                    ComboBox4.Text = "None"
            End Select

            Select Case l_type
                Case "ALL"
                    ComboBox5.Text = "All"
                Case "NONE"
                    ComboBox5.Text = "None"
            End Select

            Select Case temp_type
                Case "ALL"
                    ComboBox6.Text = "All"
                Case "NONE"
                    ComboBox6.Text = "None"
            End Select

            Select Case reac_type
                Case "ALL"
                    ComboBox7.Text = "All"
                Case "NONE"
                    ComboBox7.Text = "None"
            End Select

            Select Case grid_types
                Case "ALL"
                    ComboBox8.Text = "All"
                Case "NONE"
                    ComboBox8.Text = "None"
            End Select

            Select Case cnt_type
                Case "ALL"
                    ComboBox9.Text = "All"
                Case "NONE"
                    ComboBox9.Text = "None"
            End Select

            Select Case cntt_type
                Case "ALL"
                    ComboBox10.Text = "All"
                Case "NONE"
                    ComboBox10.Text = "None"
            End Select

            Select Case glue_type
                Case "ALL"
                    ComboBox11.Text = "All"
                Case "NONE"
                    ComboBox11.Text = "None"
            End Select

            Dim stress_type As String
            Dim gsk_type As String
            Dim shl_type As String
            Dim flux_type As String

            stress_type = "ALL"
            gsk_type = "NONE"
            shl_type = "NONE"
            flux_type = "NONE"

            'Get OP2 Element Output Requests
            uData.ReadString(stress_type)
            ' These are strings 12 to 15, matching type_11 to type_14 in OK_Click.
            uData.ReadString(gsk_type)
            uData.ReadString(shl_type)
            uData.ReadString(flux_type)

            Select Case stress_type
                Case "ALL"
                    ComboBox12.Text = "All"
                Case "NONE"
                    ComboBox12.Text = "None"
            End Select

            Select Case gsk_type
                Case "ALL"
                    ComboBox13.Text = "All"
                Case "NONE"
                    ComboBox13.Text = "None"
            End Select

            Select Case shl_type
                Case "ALL"
                    ComboBox14.Text = "All"
                Case "NONE"
                    ComboBox14.Text = "None"
            End Select

            Select Case flux_type
                Case "ALL"
                    ComboBox15.Text = "All"
                Case "NONE"
                    ComboBox15.Text = "None"
            End Select

            'Get Nonlinear Solid Data
            Dim lin_sol As String
            Dim sol_loc As String
            Dim ext_sol As String
            Dim save_sol As String

            lin_sol = "DEFAULT"
            sol_loc = "MATERIAL"
            ext_sol = "NO"
            save_sol = "END"

            ' These are strings 16 to 19, matching type_15 to type_18 in OK_Click.
            uData.ReadString(lin_sol)
            uData.ReadString(sol_loc)
            uData.ReadString(ext_sol)
            uData.ReadString(save_sol)

            ' A value that is neither "DEFAULT" nor "LINEAR" leaves the check box unchanged.
            If lin_sol = "DEFAULT" Then CheckBox1.Checked = False
            If lin_sol = "LINEAR" Then CheckBox1.Checked = True

            Select Case sol_loc
                Case "ELEMENT"
                    ComboBox16.Text = "Element Coordinate System"
                Case "MATERIAL"
                    ComboBox16.Text = "Material Coordinate System"
            End Select

            Select Case ext_sol
                Case "NO"
                    ComboBox17.Text = "At Corner Nodes"
                Case "YES"
                    ComboBox17.Text = "At Gauss Integration Points"
            End Select

            Select Case save_sol
                Case "END"
                    ComboBox18.Text = "At the End of the Entire Solution"
                Case "STEP"
                    ComboBox18.Text = "At Each Converged Time Step Results are Saved"
            End Select

        End If

        'Read in Custom Input File Translation Option
        uData = model1.feUserData()
        ' The boolean lives in its own record, fetched through a fresh UserData object, as
        ' OK_Click does when writing it.
        rc = uData.GetTitle("input_file_strategy")

        Dim output_bool As Boolean

        'Check if input_file_strategy is already set
        If rc = zReturnCode.FE_OK Then
            ' The preset means the radio button ends up unchecked if the read does not fill the
            ' value.
            output_bool = False

            'Read the option
            uData.ReadBool(output_bool)

            If output_bool Then
                RadioButton1.Checked = True
            Else
                RadioButton1.Checked = False
            End If
        End If


    End Sub

    'OK and Write to model user data
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' With errors resumed, a failing write is skipped and the form still closes at the end.
        On Error Resume Next
        ' Find all the data currently in FEMAP

        Dim model1 As femap.model
        model1 = GetObject(, "femap.model")

        'Check for error getting database
        If Err.Number <> 0 Then
            ' Nothing has been written yet at this point, so the stored settings stay as they
            ' were.
            MsgBox("The FEMAP model could not be reached; the output requests were not saved.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        Dim uData As femap.UserData
        uData = model1.feUserData()

        'Write Out Save Option Popup Window Selection
        Dim type_1 As String
        Dim type_2 As String
        Dim type_3 As String
        Dim type_4 As String
        Dim type_5 As String
        Dim type_6 As String
        Dim type_7 As String
        Dim type_8 As String
        Dim type_9 As String
        Dim type_10 As String


        'Write Out OUTPUT, ENABLE Line from 1st Combo Box
        type_1 = "OP2"

        ' A SelectedIndex of -1 (nothing chosen) matches no case and keeps the preset "OP2". Index
        ' 3, for example, writes "NEU+PORT".
        Select Case ComboBox1.SelectedIndex
            Case 0
                type_1 = "NEU"
            Case 1
                type_1 = "OP2"
            Case 2
                type_1 = "PORTHOLE"
            Case 3
                type_1 = "NEU+PORT"
            Case 4
                type_1 = "OP2+PORT"
        End Select

        ' This is the first string of the record, read back into output in Form1_Load.
        uData.WriteString(type_1)


        'Output Choice for Nodal Results
        type_1 = "ALL"
        ' These presets are written whenever a combo has no selection. Index 0 always means "ALL"
        ' and index 1 "NONE", so each combo's items must be in that order.
        type_2 = "NONE"
        type_3 = "NONE"
        type_4 = "NONE"
        type_5 = "NONE"
        type_6 = "ALL"
        type_7 = "NONE"
        type_8 = "NONE"
        type_9 = "NONE"
        type_10 = "NONE"

        Select Case ComboBox2.SelectedIndex
            Case 0
                type_1 = "ALL"
            Case 1
                type_1 = "NONE"
        End Select

        Select Case ComboBox3.SelectedIndex
            Case 0
                type_2 = "ALL"
            Case 1
                type_2 = "NONE"
        End Select

        Select Case ComboBox4.SelectedIndex
            Case 0
                type_3 = "ALL"
            Case 1
                type_3 = "NONE"
        End Select

        Select Case ComboBox5.SelectedIndex
            Case 0
                type_4 = "ALL"
            Case 1
                type_4 = "NONE"
        End Select

        Select Case ComboBox6.SelectedIndex
            Case 0
                type_5 = "ALL"
            Case 1
                type_5 = "NONE"
        End Select

        Select Case ComboBox7.SelectedIndex
            Case 0
                type_6 = "ALL"
            Case 1
                type_6 = "NONE"
        End Select

        Select Case ComboBox8.SelectedIndex
            Case 0
                type_7 = "ALL"
            Case 1
                type_7 = "NONE"
        End Select

        Select Case ComboBox9.SelectedIndex
            Case 0
                type_8 = "ALL"
            Case 1
                type_8 = "NONE"
        End Select

        Select Case ComboBox10.SelectedIndex
            Case 0
                type_9 = "ALL"
            Case 1
                type_9 = "NONE"
        End Select

        Select Case ComboBox11.SelectedIndex
            Case 0
                type_10 = "ALL"
            Case 1
                type_10 = "NONE"
        End Select

        ' The write order must stay in step with the ReadString order in Form1_Load (d_type
        ' through glue_type).
        uData.WriteString(type_1)
        uData.WriteString(type_2)
        uData.WriteString(type_3)
        uData.WriteString(type_4)
        uData.WriteString(type_5)
        uData.WriteString(type_6)
        uData.WriteString(type_7)
        uData.WriteString(type_8)
        uData.WriteString(type_9)
        uData.WriteString(type_10)

        Dim type_11 As String
        Dim type_12 As String
        Dim type_13 As String
        Dim type_14 As String

        ' These presets apply only to a combo with no selection.
        type_11 = "NONE"
        type_12 = "NONE"
        type_13 = "NONE"
        type_14 = "NONE"

        Select Case ComboBox12.SelectedIndex
            Case 0
                type_11 = "ALL"
            Case 1
                type_11 = "NONE"
        End Select

        Select Case ComboBox13.SelectedIndex
            Case 0
                type_12 = "ALL"
            Case 1
                type_12 = "NONE"
        End Select

        Select Case ComboBox14.SelectedIndex
            Case 0
                type_13 = "ALL"
            Case 1
                type_13 = "NONE"
        End Select

        Select Case ComboBox15.SelectedIndex
            Case 0
                type_14 = "ALL"
            Case 1
                type_14 = "NONE"
        End Select

        ' These are written after the nodal strings, as strings 12 to 15.
        uData.WriteString(type_11)
        uData.WriteString(type_12)
        uData.WriteString(type_13)
        uData.WriteString(type_14)

        'Output Choice for 3D Nonlinear Solids
        Dim type_15 As String
        Dim type_16 As String
        Dim type_17 As String
        Dim type_18 As String

        ' These presets are the same four defaults Form1_Load starts from before reading.
        type_15 = "DEFAULT"
        type_16 = "MATERIAL"
        type_17 = "NO"
        type_18 = "END"

        If CheckBox1.Checked = False Then type_15 = "DEFAULT"
        ' The check box maps onto the two values Form1_Load recognizes for lin_sol.
        If CheckBox1.Checked = True Then type_15 = "LINEAR"

        'Which Coordinate System to Use for Stress/Strain Output for 3D Solids
        Select Case ComboBox16.SelectedIndex
            Case 0
                type_16 = "ELEMENT"
            Case 1
                type_16 = "MATERIAL"
        End Select

        'Extrapolate Stress/Strain to Nodes for 3D Solids
        Select Case ComboBox17.SelectedIndex
            Case 0
                type_17 = "NO"
            Case 1
                type_17 = "YES"
        End Select

        'Preformat Results Saving for 3D Solids
        Select Case ComboBox18.SelectedIndex
            Case 0
                type_18 = "END"
            Case 1
                type_18 = "STEP"
        End Select

        ' These are the last four strings, 16 to 19, read back as lin_sol, sol_loc, ext_sol and
        ' save_sol.
        uData.WriteString(type_15)
        uData.WriteString(type_16)
        uData.WriteString(type_17)
        uData.WriteString(type_18)

        ' rc receives the PutTitle results below.
        Dim rc As Integer

        'Save the output requests under output_req_set
        rc = uData.PutTitle("output_req_set")

        'Write Custom Input File Translation Option
        uData = model1.feUserData()

        ' The boolean is stored separately from the 19 strings and is read back by the single
        ' ReadBool in Form1_Load.
        Dim output_bool As Boolean
        output_bool = False

        'Check if custom input is selected and write to component data
        If RadioButton1.Checked = True Then
            output_bool = True
        Else
            output_bool = False
        End If

        uData.WriteBool(output_bool)

        ' This stores the boolean under the title that Form1_Load checks with GetTitle.
        rc = uData.PutTitle("input_file_strategy")

        ' The form closes whether or not the writes succeeded, since errors are resumed.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closing without writing leaves the model's stored settings unchanged.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' GroupBox1 is enabled only for index 1 ("OP2") and index 4 ("OP2+PORT"); the neutral and
        ' porthole-only choices disable it. An index of -1 matches no case and leaves the group
        ' box as it was.
        Select Case ComboBox1.SelectedIndex
            Case 0
                GroupBox1.Enabled = False
            Case 1
                GroupBox1.Enabled = True
            Case 2
                GroupBox1.Enabled = False
            Case 3
                GroupBox1.Enabled = False
            Case 4
                GroupBox1.Enabled = True
        End Select

    End Sub
End Class
