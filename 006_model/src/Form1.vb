' Edits two FEMAP user-data records, "model_set" and "rigid_element_set", through a Windows Forms
' dialog attached to a FEMAP session that is already running. On load the records are read field
' by field into check boxes, radio buttons, combo boxes and text boxes. When "model_set" is
' absent, the dialog is filled with starting values instead. OK converts the controls back to the
' stored words and numbers, writes them in the same sequence and saves each record under its
' title, while Cancel ends the program without writing. The read order in Form1_Load and the write
' order in Button1_Click form one layout, so a field added or moved in one must be matched in the
' other; the smaller handlers keep dependent controls enabled or filled and restrict what the
' numeric boxes accept.
Imports System.Globalization
Public Class Form1

    ''' <summary>
    ''' Fills the dialog from the stored records. Nothing here writes to FEMAP, so opening the
    ''' dialog and cancelling leaves the model as it was.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Force GUI to use US-English (required for Asian, Russian, French, etc. GUI’s)
        Dim usCulture As New CultureInfo("en-US")
        ' Sets the default culture for threads that have not chosen their own. The stored doubles
        ' reach the text boxes by Double-to-String conversion, and the TextBox5 key filter only
        ' lets "." through as the decimal separator, so both depend on that separator.
        CultureInfo.DefaultThreadCurrentCulture = usCulture
        CultureInfo.DefaultThreadCurrentUICulture = usCulture

        Dim app As femap.model

        ' From here on, any runtime error is skipped and the next statement runs. Each local read
        ' from FEMAP is given a default before its Read call, so a failed read leaves that default
        ' in place and the dialog still fills.
        On Error Resume Next

        ' An empty path with a class name attaches to a FEMAP instance that is already running. If
        ' none is found, Err.Number is nonzero and the method returns, leaving every control in
        ' its designer state.
        app = GetObject(, "femap.model")
        If (Err.Number) Then
            Exit Sub
        End If

        ' One UserData object holds the "model_set" record. After GetTitle, each Read call takes
        ' the next field, so the reads below must stay in exactly the order Button1_Click writes
        ' them.
        Dim f As femap.UserData = app.feUserData
        Dim iRet As Integer
        Dim x, y1 As Double

        ' Read from FEMAP database
        iRet = f.GetTitle("model_set")
        ' FE_OK is taken as "record found"; any other return goes to the defaults below.
        If (iRet = femap.zReturnCode.FE_OK) Then ' Only set dialog values if issetID is present

            ' Read CS DOF from database
            Dim i As Object = Nothing
            Dim data_count As Integer = 6
            ' Six integers, one per degree of freedom, land in i. A stored 0 checks the matching
            ' box and any other value clears it, which undoes the 0/1 coding written on OK; for
            ' example, a stored 1 in slot 2 clears CheckBox3.
            f.ReadLongArray(data_count, i)
            If (i(0) = 0) Then
                CheckBox1.CheckState = CheckState.Checked
            Else
                CheckBox1.CheckState = CheckState.Unchecked
            End If
            If (i(1) = 0) Then
                CheckBox2.CheckState = CheckState.Checked
            Else
                CheckBox2.CheckState = CheckState.Unchecked
            End If
            If (i(2) = 0) Then
                CheckBox3.CheckState = CheckState.Checked
            Else
                CheckBox3.CheckState = CheckState.Unchecked
            End If
            If (i(3) = 0) Then
                CheckBox4.CheckState = CheckState.Checked
            Else
                CheckBox4.CheckState = CheckState.Unchecked
            End If
            If (i(4) = 0) Then
                CheckBox5.CheckState = CheckState.Checked
            Else
                CheckBox5.CheckState = CheckState.Unchecked
            End If
            If (i(5) = 0) Then
                CheckBox6.CheckState = CheckState.Checked
            Else
                CheckBox6.CheckState = CheckState.Unchecked
            End If

            Dim incMode As String = "AUTOMATIC"
            Dim cnstEstd As String = "DEFAULT"
            f.ReadString(incMode)
            f.ReadString(cnstEstd)
            ' There is no Case Else, so an unknown word leaves the combo text as it was. The same
            ' holds for the other Select Case blocks in this branch that lack one.
            Select Case incMode
                Case "AUTOMATIC"
                    ComboBox1.Text = "Automatic"
                Case "YES"
                    ComboBox1.Text = "Yes"
                Case "NO"
                    ComboBox1.Text = "No"
            End Select

            ' NOTE: Page 4-31 of 1998 Notebook says that this field can be only "Default" or "Mixed"
            ' However, page 4-4 of Femap Reference manual lists "Uniform" as a valid field in PARAM cards.
            If (cnstEstd = "MIXED") Then
                ' Only "MIXED" checks the box; "DEFAULT" and any other stored word clear it.
                ' Button1_Click then writes "DEFAULT" for a cleared box, so a third word does not
                ' survive a save.
                CheckBox7.CheckState = CheckState.Checked
            Else
                CheckBox7.CheckState = CheckState.Unchecked
            End If

            Dim exSSC As String = "YES"
            Dim TrSSC As String = "NO"
            f.ReadString(exSSC)
            f.ReadString(TrSSC)
            If (exSSC = "YES") Then
                CheckBox10.CheckState = CheckState.Checked
            Else
                CheckBox10.CheckState = CheckState.Unchecked
            End If
            If (TrSSC = "YES") Then
                CheckBox11.CheckState = CheckState.Checked
            Else
                CheckBox11.CheckState = CheckState.Unchecked
            End If

            Dim massType As String = "CONSISTENT"
            f.ReadString(massType)
            ' Any word other than "CONSISTENT" selects RadioButton2, which Button1_Click saves as
            ' "LUMPED".
            If (massType = "CONSISTENT") Then
                RadioButton1.Checked = True
            Else
                RadioButton2.Checked = True
            End If
            x = 0.0
            y1 = 0.0
            f.ReadDouble(x)
            f.ReadDouble(y1)
            ' The doubles become text by implicit conversion; with 0.5 stored, the box shows
            ' "0.5".
            TextBox3.Text = x
            TextBox4.Text = y1

            Dim eperflag As String = "SMALL"
            Dim sperflag As String = "SMALL"
            Dim sclrmin As String = "DEFAULT"
            f.ReadString(eperflag)
            f.ReadString(sperflag)
            f.ReadString(sclrmin)
            ' SMALL and LARGE are tested separately, so a stored word that is neither leaves both
            ' radio pairs as the designer set them.
            If (eperflag = "SMALL") Then
                RadioButton6.Checked = True
            End If
            If (eperflag = "LARGE") Then
                RadioButton7.Checked = True
            End If
            If (sperflag = "SMALL") Then
                RadioButton8.Checked = True
            End If
            If (sperflag = "LARGE") Then
                RadioButton9.Checked = True
            End If
            Select Case sclrmin
                Case "DEFAULT"
                    ComboBox2.Text = "Default"
                Case "ULH"
                    ComboBox2.Text = "ULH"
                Case "ULJ"
                    ComboBox2.Text = "ULJ"
            End Select

            Dim intgType As String = "GAUSS"
            Dim intgOrdr As Integer = 2
            Dim intgTol As Double = 1E-4
            Dim inptFrmt As String = "STANDARD"
            Dim incPS As String = "NO"
            Dim less_tri As String = "YES"
            Dim shDOFP As String = "AUTOMATIC"
            Dim shDOF_T As String = "AUTOMATIC"
            f.ReadString(intgType)
            f.ReadLong(intgOrdr)
            f.ReadDouble(intgTol)
            f.ReadString(inptFrmt)
            f.ReadString(incPS)
            f.ReadString(less_tri)
            f.ReadString(shDOFP)
            f.ReadString(shDOF_T)
            ' ComboBox3 is set before ComboBox4 because picking a ComboBox3 item raises
            ' ComboBox3_SelectedIndexChanged, which refills ComboBox4 and chooses a default order.
            ' Assigning ComboBox4 afterwards makes the stored order replace that default.
            Select Case intgType
                Case "GAUSS"
                    ComboBox3.Text = "Gauss"
                Case "NEWTON-COTES"
                    ComboBox3.Text = "Newton-Cotes"
                Case "TRAPEZOIDAL"
                    ComboBox3.Text = "Trapezoidal"
            End Select

            ' The order is shown as its number, so 3 becomes "3". This matches an item in the list
            ' just rebuilt for the chosen integration type when the value is in that list.
            ComboBox4.Text = intgOrdr
            TextBox5.Text = intgTol

            ' GroupBox7 is enabled only with the 3DSHELL format, the same rule
            ' CheckBox24_CheckedChanged applies when the user toggles the box.
            If (inptFrmt = "3DSHELL") Then
                CheckBox24.CheckState = CheckState.Checked
                GroupBox7.Enabled = True
            Else
                CheckBox24.CheckState = CheckState.Unchecked
                GroupBox7.Enabled = False
            End If

            If (incPS = "YES") Then
                CheckBox25.CheckState = CheckState.Checked
            Else
                CheckBox25.CheckState = CheckState.Unchecked
            End If

            If (less_tri = "YES") Then
                CheckBox26.CheckState = CheckState.Checked
            Else
                CheckBox26.CheckState = CheckState.Unchecked
            End If

            ' AUTOMATIC gets its display word. Any other stored value is shown unchanged;
            ' Button1_Click writes those values as digit strings such as "3".
            Select Case shDOFP
                Case "AUTOMATIC"
                    ComboBox12.Text = "Automatic"
                Case Else
                    ComboBox12.Text = shDOFP
            End Select

            Select Case shDOF_T
                Case "AUTOMATIC"
                    ComboBox13.Text = "Automatic"
                Case Else
                    ComboBox13.Text = shDOF_T
            End Select

            Dim shCnstrnt_esttn As String = "LARGE"
            Dim xtr_pvt As String = "NO"
            Dim pvt_cnt As Integer = 0
            f.ReadString(shCnstrnt_esttn)
            f.ReadString(xtr_pvt)
            f.ReadLong(pvt_cnt)
            Select Case shCnstrnt_esttn
                Case "LARGE"
                    ComboBox7.Text = "Large"
                Case "SMALL"
                    ComboBox7.Text = "Small"
            End Select

            If (xtr_pvt = "YES") Then
                CheckBox15.CheckState = CheckState.Checked
            Else
                CheckBox15.CheckState = CheckState.Unchecked
            End If
            TextBox6.Text = pvt_cnt

            Dim icnvrt As String = "YES"
            Dim ncndpt As Integer = 1
            Dim central As String = "DEFAULT"
            f.ReadString(icnvrt)
            f.ReadLong(ncndpt)
            f.ReadString(central)
            If (icnvrt = "YES") Then
                CheckBox22.CheckState = CheckState.Checked
            Else
                CheckBox22.CheckState = CheckState.Unchecked
            End If
            TextBox7.Text = ncndpt
            Select Case central
                Case "DEFAULT"
                    ComboBox11.Text = "Default"
                Case "SMALL"
                    ComboBox11.Text = "Small"
                Case "LARGE"
                    ComboBox11.Text = "Large"
            End Select

            Dim Slt_Condion_esttn As String = "NO"
            Dim condnSlt_dm As String = "TWODSOLID"
            Dim nw_cld As String = "NO"
            Dim condn_ppg As String = "YES"
            Dim chng_cld_condion As String = "NEW"
            f.ReadString(Slt_Condion_esttn)
            f.ReadString(condnSlt_dm)
            f.ReadString(nw_cld)
            f.ReadString(condn_ppg)
            f.ReadString(chng_cld_condion)
            ' Unchecked greys out the label and the four controls that belong to this option,
            ' matching CheckBox23_CheckedChanged. Their values are still loaded below, so they
            ' come back when the option is turned on.
            If (Slt_Condion_esttn = "YES") Then
                CheckBox23.CheckState = CheckState.Checked
                Label16.Enabled = True
                ComboBox10.Enabled = True
                CheckBox19.Enabled = True
                CheckBox20.Enabled = True
                CheckBox21.Enabled = True
            Else
                CheckBox23.CheckState = CheckState.Unchecked
                Label16.Enabled = False
                ComboBox10.Enabled = False
                CheckBox19.Enabled = False
                CheckBox20.Enabled = False
                CheckBox21.Enabled = False
            End If
            Select Case condnSlt_dm
                Case "TWODSOLID"
                    ComboBox10.Text = "2-D Solid"
                Case "THREEDSOLID"
                    ComboBox10.Text = "3-D Solid"
                Case "SHELL"
                    ComboBox10.Text = "Shell"
                Case "ALL"
                    ComboBox10.Text = "All"
            End Select
            If (nw_cld = "YES") Then
                CheckBox19.CheckState = CheckState.Checked
            Else
                CheckBox19.CheckState = CheckState.Unchecked
            End If
            If (condn_ppg = "YES") Then
                CheckBox20.CheckState = CheckState.Checked
            Else
                CheckBox20.CheckState = CheckState.Unchecked
            End If
            ' CheckBox21 stands for the word "ALL"; "NEW" or any other stored word clears it.
            If (chng_cld_condion = "ALL") Then
                CheckBox21.CheckState = CheckState.Checked
            Else
                CheckBox21.CheckState = CheckState.Unchecked
            End If

            Dim convrt_wSix As String = "AUTOMATIC"
            f.ReadString(convrt_wSix)
            Select Case convrt_wSix
                Case "AUTOMATIC"
                    ComboBox5.Text = "Automatic"
                Case "FIVE"
                    ComboBox5.Text = "5"
                Case "SIX"
                    ComboBox5.Text = "6"
            End Select

        Else ' initialize dialog values if issetID is not present
            ' With no "model_set" record, the dialog takes these starting values. Controls not
            ' named here, such as CheckBox7, CheckBox11, CheckBox25, ComboBox12 and ComboBox13,
            ' keep their designer state.
            CheckBox1.CheckState = CheckState.Checked
            CheckBox2.CheckState = CheckState.Checked
            CheckBox3.CheckState = CheckState.Checked
            CheckBox4.CheckState = CheckState.Checked
            CheckBox5.CheckState = CheckState.Checked
            CheckBox6.CheckState = CheckState.Checked

            ComboBox1.Text = "Automatic"
            CheckBox10.CheckState = CheckState.Checked
            RadioButton1.Checked = True
            TextBox3.Text = "0.0"
            TextBox4.Text = "0.0"
            RadioButton6.Checked = True
            RadioButton8.Checked = True
            ComboBox2.Text = "Default"

            ComboBox3.Text = "Gauss"
            ' Set after ComboBox3, so the list refilled by ComboBox3_SelectedIndexChanged does not
            ' replace the order shown.
            ComboBox4.Text = "2"
            TextBox5.Text = "0.0001"
            CheckBox24.CheckState = CheckState.Unchecked
            CheckBox26.CheckState = CheckState.Checked
            GroupBox7.Enabled = False
            ComboBox7.Text = "Large"
            TextBox6.Text = "0"
            CheckBox22.CheckState = CheckState.Checked
            TextBox7.Text = "1"

            ComboBox11.Text = "Default"
            CheckBox23.CheckState = CheckState.Unchecked
            ComboBox10.Text = "2-D Solid"
            Label16.Enabled = False
            ComboBox10.Enabled = False
            CheckBox19.Enabled = False
            CheckBox20.Enabled = False
            CheckBox20.CheckState = CheckState.Checked
            CheckBox21.Enabled = False

            ComboBox5.Text = "Automatic"
        End If

        ' A second UserData object is fetched for the "rigid_element_set" record. Its fields are
        ' read in the order Button1_Click writes them through f2.
        f = app.feUserData
        iRet = f.GetTitle("rigid_element_set")
        ' Unlike "model_set", a missing rigid element record sets no starting values here.
        ' ComboBox6, ComboBox8, TextBox1, TextBox2, TextBox8 and TextBox9 then keep their designer
        ' values.
        If (iRet = femap.zReturnCode.FE_OK) Then ' Only set dialog values if issetID is present
            Dim RBE2_SPCFTN As Integer = 0
            Dim FMSTR As Integer = 0
            Dim effAr As Double = 0.0
            Dim YngMdls As Double = 0.0
            Dim rgdLngt As Double = 0.0
            Dim sprStffnss As Double = 0.0
            f.ReadLong(RBE2_SPCFTN)
            f.ReadLong(FMSTR)
            f.ReadDouble(effAr)
            f.ReadDouble(YngMdls)
            f.ReadDouble(rgdLngt)
            f.ReadDouble(sprStffnss)

            ' Codes 0 to 3 match the combo items by their leading digit. Any other stored code
            ' leaves the text as it was.
            Select Case RBE2_SPCFTN
                Case 0
                    ComboBox6.Text = "0..Small Rigid, Large Flex"
                Case 1
                    ComboBox6.Text = "1..Rigid"
                Case 2
                    ComboBox6.Text = "2..Flexible"
                Case 3
                    ComboBox6.Text = "3..Use Springs"
            End Select
            Select Case FMSTR
                Case 0
                    ComboBox8.Text = "0..Small Rigid, Large Flex"
                Case 1
                    ComboBox8.Text = "1..Rigid"
                Case 2
                    ComboBox8.Text = "2..Flexible"
                Case 3
                    ComboBox8.Text = "3..Use Springs"
            End Select

            TextBox1.Text = effAr
            TextBox2.Text = YngMdls
            TextBox8.Text = rgdLngt
            TextBox9.Text = sprStffnss
        End If


    End Sub

    ''' <summary>
    ''' Runs on OK. It reads each control, converts it to the stored words and numbers, writes the
    ''' two records in the field order Form1_Load expects, then closes the form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles OK.Click
        Dim app As femap.model
        'on error then quit does not work when pressing OK!?
        'so i have to do it manually:
        On Error Resume Next

        ' If FEMAP cannot be reached, the user is told and the dialog closes before any field is
        ' written.
        app = GetObject(, "femap.model")
        If (Err.Number) Then
            MsgBox("The FEMAP model could not be reached; the model settings were not saved.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If

        Dim x, y1 As Double
        ' Send commands to FEMAP
        Dim iRet As Integer

        Dim f As femap.UserData = app.feUserData
        ' VB array bounds are inclusive, so (5) gives six slots, indexes 0 to 5, one per check
        ' box.
        Dim shw_ZrTcDOF(5) As Integer

        ' A checked box is stored as 0 and an unchecked one as 1, the coding Form1_Load reverses
        ' when it loads. With all six boxes checked, {0,0,0,0,0,0} is written.
        If (CheckBox1.CheckState = CheckState.Checked) Then
            shw_ZrTcDOF(0) = 0
        Else
            shw_ZrTcDOF(0) = 1
        End If
        If (CheckBox2.CheckState = CheckState.Checked) Then
            shw_ZrTcDOF(1) = 0
        Else
            shw_ZrTcDOF(1) = 1
        End If
        If (CheckBox3.CheckState = CheckState.Checked) Then
            shw_ZrTcDOF(2) = 0
        Else
            shw_ZrTcDOF(2) = 1
        End If
        If (CheckBox4.CheckState = CheckState.Checked) Then
            shw_ZrTcDOF(3) = 0
        Else
            shw_ZrTcDOF(3) = 1
        End If
        If (CheckBox5.CheckState = CheckState.Checked) Then
            shw_ZrTcDOF(4) = 0
        Else
            shw_ZrTcDOF(4) = 1
        End If
        If (CheckBox6.CheckState = CheckState.Checked) Then
            shw_ZrTcDOF(5) = 0
        Else
            shw_ZrTcDOF(5) = 1
        End If

        f.WriteLongArray(6, shw_ZrTcDOF)

        ' Each word starts at its default. A combo box with no selection (SelectedIndex -1)
        ' matches no Case, so the default is written.
        Dim incMode As String = "AUTOMATIC"
        Dim cnstEstd As String = "DEFAULT"
        ' inc_mode must be written before cnstrnt_esttn because of GUI behavior!!!
        Select Case ComboBox1.SelectedIndex
            Case 0
                incMode = "AUTOMATIC"
            Case 1
                incMode = "YES"
            Case 2
                incMode = "NO"
        End Select
        ' NOTE: Page 4-31 of 1998 Notebook says that this field can be only "Default" or "Mixed"
        ' However, page 4-4 of Femap Reference manual lists "Uniform" as a valid field in PARAM cards.
        If (CheckBox7.CheckState = CheckState.Checked) Then
            cnstEstd = "MIXED"
        Else
            cnstEstd = "DEFAULT"
        End If
        f.WriteString(incMode)
        f.WriteString(cnstEstd)

        Dim exSSC As String = "YES"
        Dim TrSSC As String = "NO"
        If (CheckBox10.CheckState = CheckState.Checked) Then
            exSSC = "YES"
        Else
            exSSC = "NO"
        End If
        If (CheckBox11.CheckState = CheckState.Checked) Then
            TrSSC = "YES"
        Else
            TrSSC = "NO"
        End If
        f.WriteString(exSSC)
        f.WriteString(TrSSC)

        Dim massType As String = "CONSISTENT"
        If (RadioButton1.Checked) Then
            massType = "CONSISTENT"
        Else
            massType = "LUMPED"
        End If
        f.WriteString(massType)

        x = 0.0
        y1 = 0.0
        ' The text is converted to Double implicitly. If that fails, On Error Resume Next skips
        ' the assignment and the 0.0 set just above is written. TextBox3_Validating and
        ' TextBox4_Validating reject non-numeric text as the user leaves each box.
        x = TextBox3.Text
        y1 = TextBox4.Text
        f.WriteDouble(x)
        f.WriteDouble(y1)

        Dim eperflag As String = "SMALL"
        Dim sperflag As String = "SMALL"
        Dim sclrmin As String = "DEFAULT"
        ' Each flag keeps "SMALL" unless its LARGE radio button is checked.
        If (RadioButton6.Checked) Then
            eperflag = "SMALL"
        End If
        If (RadioButton7.Checked) Then
            eperflag = "LARGE"
        End If
        If (RadioButton8.Checked) Then
            sperflag = "SMALL"
        End If
        If (RadioButton9.Checked) Then
            sperflag = "LARGE"
        End If
        Select Case ComboBox2.SelectedIndex
            Case 0
                sclrmin = "DEFAULT"
            Case 1
                sclrmin = "ULH"
            Case 2
                sclrmin = "ULJ"
        End Select
        f.WriteString(eperflag)
        f.WriteString(sperflag)
        f.WriteString(sclrmin)

        Dim intgType As String = "GAUSS"
        Dim intgOrdr As Integer = 2
        Dim intgTol As Double = 1E-4
        Dim inptFrmt As String = "STANDARD"
        Dim incPS As String = "NO"
        Dim less_tri As String = "YES"
        Dim shDOFP As String = "AUTOMATIC"
        Dim shDOF_T As String = "AUTOMATIC"

        ' Orders come from the combo position and must match the lists
        ' ComboBox3_SelectedIndexChanged builds: Gauss and Trapezoidal use index + 2, and
        ' Newton-Cotes uses 3, 5 and 7. For example, Newton-Cotes at index 1 writes 5 and
        ' Trapezoidal at index 18 writes 20. With no order selected, intgOrdr stays 2.
        Select Case ComboBox3.SelectedIndex
            Case 0
                intgType = "GAUSS"
                Select Case ComboBox4.SelectedIndex
                    Case 0
                        intgOrdr = 2
                    Case 1
                        intgOrdr = 3
                    Case 2
                        intgOrdr = 4
                    Case 3
                        intgOrdr = 5
                    Case 4
                        intgOrdr = 6
                End Select
            Case 1
                intgType = "NEWTON-COTES"
                Select Case ComboBox4.SelectedIndex
                    Case 0
                        intgOrdr = 3
                    Case 1
                        intgOrdr = 5
                    Case 2
                        intgOrdr = 7
                End Select
            Case 2
                intgType = "TRAPEZOIDAL"
                Select Case ComboBox4.SelectedIndex
                    Case 0
                        intgOrdr = 2
                    Case 1
                        intgOrdr = 3
                    Case 2
                        intgOrdr = 4
                    Case 3
                        intgOrdr = 5
                    Case 4
                        intgOrdr = 6
                    Case 5
                        intgOrdr = 7
                    Case 6
                        intgOrdr = 8
                    Case 7
                        intgOrdr = 9
                    Case 8
                        intgOrdr = 10
                    Case 9
                        intgOrdr = 11
                    Case 10
                        intgOrdr = 12
                    Case 11
                        intgOrdr = 13
                    Case 12
                        intgOrdr = 14
                    Case 13
                        intgOrdr = 15
                    Case 14
                        intgOrdr = 16
                    Case 15
                        intgOrdr = 17
                    Case 16
                        intgOrdr = 18
                    Case 17
                        intgOrdr = 19
                    Case 18
                        intgOrdr = 20
                End Select
        End Select
        ' TextBox5 holds digits and at most one "."; TextBox5_Validating rejects an empty box
        ' or a lone ".".
        intgTol = TextBox5.Text
        ' 3DSHELL is written only when CheckBox24 is checked; otherwise STANDARD is written.
        If (CheckBox24.CheckState = CheckState.Checked) Then
            inptFrmt = "3DSHELL"
        Else
            inptFrmt = "STANDARD"
        End If

        If (CheckBox25.CheckState = CheckState.Checked) Then
            incPS = "YES"
        Else
            incPS = "NO"
        End If
        If (CheckBox26.CheckState = CheckState.Checked) Then
            less_tri = "YES"
        Else
            less_tri = "NO"
        End If

        ' Index 0 writes "AUTOMATIC". Index n from 1 to 10 writes the digit n − 1 as a string, so
        ' index 4 writes "3". Form1_Load shows such a digit unchanged through its Case Else.
        Select Case ComboBox12.SelectedIndex
            Case 0
                shDOFP = "AUTOMATIC"
            Case 1
                shDOFP = 0
            Case 2
                shDOFP = 1
            Case 3
                shDOFP = 2
            Case 4
                shDOFP = 3
            Case 5
                shDOFP = 4
            Case 6
                shDOFP = 5
            Case 7
                shDOFP = 6
            Case 8
                shDOFP = 7
            Case 9
                shDOFP = 8
            Case 10
                shDOFP = 9
        End Select

        ' Same pattern with four digit choices: index 1 to 4 writes "0" to "3".
        Select Case ComboBox13.SelectedIndex
            Case 0
                shDOF_T = "AUTOMATIC"
            Case 1
                shDOF_T = 0
            Case 2
                shDOF_T = 1
            Case 3
                shDOF_T = 2
            Case 4
                shDOF_T = 3
        End Select

        ' The field order here is the order Form1_Load reads them. The long order and the double
        ' tolerance sit between the integration type and the input format.
        f.WriteString(intgType)
        f.WriteLong(intgOrdr)
        f.WriteDouble(intgTol)
        f.WriteString(inptFrmt)
        f.WriteString(incPS)
        f.WriteString(less_tri)
        f.WriteString(shDOFP)
        f.WriteString(shDOF_T)

        Dim shCnstrnt_esttn As String = "LARGE"
        Dim xtr_pvt As String = "NO"
        Dim pvt_cnt As Integer = 0
        Select Case ComboBox7.SelectedIndex
            Case 0
                shCnstrnt_esttn = "LARGE"
            Case 1
                shCnstrnt_esttn = "SMALL"
        End Select
        If (CheckBox15.CheckState = CheckState.Checked) Then
            xtr_pvt = "YES"
        Else
            xtr_pvt = "NO"
        End If
        ' TextBox6 accepts only typed digits, and TextBox6_Validating checks 0 to 99 as the user
        ' leaves it. If the implicit conversion fails, the assignment is skipped and pvt_cnt stays
        ' 0.
        pvt_cnt = TextBox6.Text
        f.WriteString(shCnstrnt_esttn)
        f.WriteString(xtr_pvt)
        f.WriteLong(pvt_cnt)

        Dim icnvrt As String = "YES"
        Dim ncndpt As Integer = 1
        Dim central As String = "DEFAULT"
        If (CheckBox22.CheckState = CheckState.Checked) Then
            icnvrt = "YES"
        Else
            icnvrt = "NO"
        End If
        ' Val reads the leading digits and returns 0 when there are none, so an empty box writes
        ' 0. TextBox7_Validating checks 1 to 99999999 as the user leaves the box, and that range
        ' fits in an Integer.
        ncndpt = Val(TextBox7.Text)
        Select Case ComboBox11.SelectedIndex
            Case 0
                central = "DEFAULT"
            Case 1
                central = "SMALL"
            Case 2
                central = "LARGE"
        End Select
        f.WriteString(icnvrt)
        f.WriteLong(ncndpt)
        f.WriteString(central)

        Dim Slt_Condion_esttn As String = "NO"
        Dim condnSlt_dm As String = "TWODSOLID"
        Dim nw_cld As String = "NO"
        Dim condn_ppg As String = "YES"
        Dim chng_cld_condion As String = "NEW"
        ' These five fields are saved even when CheckBox23 is cleared and its dependents are
        ' disabled. Their values are therefore kept for the next time the option is turned on.
        If (CheckBox23.CheckState = CheckState.Checked) Then
            Slt_Condion_esttn = "YES"
        Else
            Slt_Condion_esttn = "NO"
        End If
        Select Case ComboBox10.SelectedIndex
            Case 0
                condnSlt_dm = "TWODSOLID"
            Case 1
                condnSlt_dm = "THREEDSOLID"
            Case 2
                condnSlt_dm = "SHELL"
            Case 3
                condnSlt_dm = "ALL"
        End Select
        If (CheckBox19.CheckState = CheckState.Checked) Then
            nw_cld = "YES"
        Else
            nw_cld = "NO"
        End If
        If (CheckBox20.CheckState = CheckState.Checked) Then
            condn_ppg = "YES"
        Else
            condn_ppg = "NO"
        End If
        If (CheckBox21.CheckState = CheckState.Checked) Then
            chng_cld_condion = "ALL"
        Else
            chng_cld_condion = "NEW"
        End If
        f.WriteString(Slt_Condion_esttn)
        f.WriteString(condnSlt_dm)
        f.WriteString(nw_cld)
        f.WriteString(condn_ppg)
        f.WriteString(chng_cld_condion)

        Dim convrt_wSix As String = "AUTOMATIC"
        Select Case ComboBox5.SelectedIndex
            Case 0
                convrt_wSix = "AUTOMATIC"
            Case 1
                convrt_wSix = "FIVE"
            Case 2
                convrt_wSix = "SIX"
        End Select
        f.WriteString(convrt_wSix)

        ' Need to save the set ID number to a Femap database field for possible later use
        iRet = f.PutTitle("model_set")


        ' The rigid element fields go into their own UserData object, saved under its own title.
        ' The second block of Form1_Load reads them back.
        Dim f2 As femap.UserData = app.feUserData
        Dim RBE2_SPCFTN, FMSTR As Integer
        Dim effAr, YngMdls, rgdLngt, sprStffnss As Double

        effAr = 0.0
        YngMdls = 0.0
        rgdLngt = 0.0
        sprStffnss = 0.0

        ' Send commands to FEMAP
        Select Case ComboBox6.SelectedIndex
            ' Each index maps to the same code, 0 to 3. With no selection, RBE2_SPCFTN keeps the
            ' Integer default of 0, and so does FMSTR below.
            Case 0
                RBE2_SPCFTN = 0
            Case 1
                RBE2_SPCFTN = 1
            Case 2
                RBE2_SPCFTN = 2
            Case 3
                RBE2_SPCFTN = 3
        End Select
        Select Case ComboBox8.SelectedIndex
            Case 0
                FMSTR = 0
            Case 1
                FMSTR = 1
            Case 2
                FMSTR = 2
            Case 3
                FMSTR = 3
        End Select
        ' Val uses "." as the decimal separator whatever the culture, and stops at the first
        ' character it cannot read. So "12.5mm" gives 12.5 and an empty box gives 0.
        effAr = Val(TextBox1.Text)
        YngMdls = Val(TextBox2.Text)
        rgdLngt = Val(TextBox8.Text)
        sprStffnss = Val(TextBox9.Text)

        f2.WriteLong(RBE2_SPCFTN)
        f2.WriteLong(FMSTR)
        f2.WriteDouble(effAr)
        f2.WriteDouble(YngMdls)
        f2.WriteDouble(rgdLngt)
        f2.WriteDouble(sprStffnss)

        ' Need to save the set ID number to a Femap database field for possible later use
        iRet = f2.PutTitle("rigid_element_set")

        ' Closing goes through the ValidateChildren override at the end of the class, which
        ' returns True without checking any box.
        Me.Close()


    End Sub

    ''' <summary>
    ''' Cancel runs End, which stops the whole program at once. No record is written.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        End
    End Sub


    ''' <summary>
    ''' Rebuilds the order list for the chosen integration type. Button1_Click turns these item
    ''' lists back into orders by index, so the two must change together.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Select Case ComboBox3.SelectedIndex
            Case 0
                ComboBox4.Items.Clear()
                ComboBox4.Items.Add("2")
                ComboBox4.Items.Add("3")
                ComboBox4.Items.Add("4")
                ComboBox4.Items.Add("5")
                ComboBox4.Items.Add("6")
                ' SelectedIndex, set after Text, decides which item Button1_Click reads. Gauss
                ' starts at 2 (index 0), Newton-Cotes at 5 (index 1) and Trapezoidal at 5 (index
                ' 3).
                ComboBox4.Text = "2"
                ComboBox4.SelectedIndex = 0
            Case 1
                ComboBox4.Items.Clear()
                ComboBox4.Items.Add("3")
                ComboBox4.Items.Add("5")
                ComboBox4.Items.Add("7")
                ComboBox4.Text = "5"
                ComboBox4.SelectedIndex = 1
            Case 2
                ComboBox4.Items.Clear()
                ComboBox4.Items.Add("2")
                ComboBox4.Items.Add("3")
                ComboBox4.Items.Add("4")
                ComboBox4.Items.Add("5")
                ComboBox4.Items.Add("6")
                ComboBox4.Items.Add("7")
                ComboBox4.Items.Add("8")
                ComboBox4.Items.Add("9")
                ComboBox4.Items.Add("10")
                ComboBox4.Items.Add("11")
                ComboBox4.Items.Add("12")
                ComboBox4.Items.Add("13")
                ComboBox4.Items.Add("14")
                ComboBox4.Items.Add("15")
                ComboBox4.Items.Add("16")
                ComboBox4.Items.Add("17")
                ComboBox4.Items.Add("18")
                ComboBox4.Items.Add("19")
                ComboBox4.Items.Add("20")
                ComboBox4.Text = "5"
                ComboBox4.SelectedIndex = 3
        End Select
    End Sub

    ''' <summary>
    ''' Enables the label and the four dependent controls only while CheckBox23 is checked. Their
    ''' checked states are left as they are.
    ''' </summary>
    Private Sub CheckBox23_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox23.CheckedChanged
        If (CheckBox23.CheckState = CheckState.Checked) Then
            Label16.Enabled = True
            ComboBox10.Enabled = True
            CheckBox19.Enabled = True
            CheckBox20.Enabled = True
            CheckBox21.Enabled = True
        End If
        If (CheckBox23.CheckState = CheckState.Unchecked) Then
            Label16.Enabled = False
            ComboBox10.Enabled = False
            CheckBox19.Enabled = False
            CheckBox20.Enabled = False
            CheckBox21.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps GroupBox7 enabled only while the 3D shell format is chosen.
    ''' </summary>
    Private Sub CheckBox24_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox24.CheckedChanged
        If (CheckBox24.CheckState = CheckState.Checked) Then
            GroupBox7.Enabled = True
        End If
        If (CheckBox24.CheckState = CheckState.Unchecked) Then
            GroupBox7.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Handled drops the key. Digits and one "." get through, so with "0.1" in the box a
    ''' second "." is dropped, and "-" is never accepted.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        Select Case e.KeyChar
            Case "0" To "9"
            Case "."
            Case Else
                e.Handled = True
        End Select
        If InStr(1, TextBox5.Text, ".") > 0 And e.KeyChar = "." Then e.Handled = True
        ' Backspace (code 8) is let through after the other tests, so it works in every case.
        If Asc(e.KeyChar) = 8 Then e.Handled = False
    End Sub
    ''' <summary>
    ''' Only digits and Backspace reach TextBox6, so no sign or decimal point can be typed into it.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        Select Case e.KeyChar
            Case "0" To "9"
            Case Else
                e.Handled = True
        End Select
        If Asc(e.KeyChar) = 8 Then e.Handled = False
    End Sub
    ''' <summary>
    ''' Same digit-only filter for TextBox7; its value range is checked in TextBox7_Validating.
    ''' </summary>
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        Select Case e.KeyChar
            Case "0" To "9"
            Case Else
                e.Handled = True
        End Select
        If Asc(e.KeyChar) = 8 Then e.Handled = False
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the box until its text is numeric. The Double conversion in
    ''' Button1_Click depends on that.
    ''' </summary>
    Private Sub TextBox3_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        If Not IsNumeric(TextBox3.Text) Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Same numeric check for the second double field, which Button1_Click writes right after
    ''' TextBox3.
    ''' </summary>
    Private Sub TextBox4_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox4.Validating
        If Not IsNumeric(TextBox4.Text) Then
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
        End If
    End Sub
    Private Sub TextBox5_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox5.Validating
        ' IsNumeric Function always returns false if Alpha Characters are present in the string
        ' But, if user enters a "." or "-", then the string value gets changed to a number (0)
        ' Using IsNumeric results in Neg 0 (-0) and Pos 0 (+0) both being validated as a Zero (0)
        If TextBox5.Text = "" Or TextBox5.Text = "." Then
            ' Given the key filter on TextBox5, the empty string and a lone "." are the only texts
            ' here that cannot become a number, so they are the two rejected.
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Rejects non-numeric text and values outside 0 to 99. For example, "150" shows the range
    ''' message and keeps focus in the box.
    ''' </summary>
    Private Sub TextBox6_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox6.Validating

        If IsNumeric(TextBox6.Text) Then
            If (Val(TextBox6.Text) < 0 Or Val(TextBox6.Text) > 99) Then
                MsgBox("Specified Value " & TextBox6.Text & " is not within Allowable Range ( 0 to 99 )", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
                e.Cancel = True
            End If
        Else 'Not Numeric    
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Same pattern with a range of 1 to 99999999. "0" is rejected, and so is an empty box, because
    ''' IsNumeric returns False for it.
    ''' </summary>
    Private Sub TextBox7_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox7.Validating

        If IsNumeric(TextBox7.Text) Then
            If (Val(TextBox7.Text) < 1 Or Val(TextBox7.Text) > 99999999) Then
                MsgBox("Specified Value " & TextBox7.Text & " is not within Allowable Range ( 1 to 99999999 )", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
                e.Cancel = True
            End If
        Else 'Not Numeric    
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
        End If

    End Sub
    ' Mono's Form.Close validates every child, hidden and disabled ones too; a bad entry still
    ' gets its message when the user leaves the box.
    Public Overrides Function ValidateChildren() As Boolean
        ' Returns True without visiting any child, so validation at this point never holds up the
        ' close.
        Return True
    End Function
End Class
