' Collects and launches a fluid-structure analysis from a running Femap model. Form1_Load attaches
' to the open model and restores the structural and CFD input file paths, CPU count and memory
' options from user-data blocks. The TextChanged, CheckedChanged and SelectedIndexChanged handlers
' keep the form-level fields in step with the controls. Run_model_Click builds adfsi.exe
' command-line switches from those fields and runs the solver synchronously. save writes the same
' values back, in a fixed order, under the "fsi_analyze_data" title that Form1_Load reads.
Namespace analyze
Public Class Form1
    ''' <summary>
    ''' The install directory is read from the machine-wide environment registry key when the form
    ''' is constructed. It is declared without a type, so it is an Object, and it is Nothing when
    ''' the value is absent.
    ''' </summary>
    Dim MELVAREL_HOME = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Session Manager\Environment", "ADINAHOME87", Nothing)
    Dim model As Long
    Dim ModelName As String
    Dim melvarel_path_name As String = ""
    Dim melvarel_model_name As String = ""
    Dim zalmeria_path_name As String = ""
    Dim zalmeria_model_name As String = ""
    ''' <summary>
    ''' MSTORE feeds the "-m" switch. Its default of 16 matches the default that Form1_Load puts in
    ''' TextBox3, and TextBox3_TextChanged updates it.
    ''' </summary>
    Dim MSTORE As Double = 16
    ''' <summary>
    ''' MSPARSE feeds the "-ms" switch and MMAX feeds the "-mm" switch. Both are set only by the
    ''' event handlers, so they start at 0 until a handler runs.
    ''' </summary>
    Dim MSPARSE As Double
    Dim MMAX As Double
    ''' <summary>
    ''' ncpu is passed as "-t". It is refreshed from TextBox1 before each run and each save.
    ''' </summary>
    Dim ncpu As Integer = 1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On Error Resume Next lets a failed GetObject fall through to the Err check. That check
        ' exits with the form unfilled when no Femap instance is running.
        On Error Resume Next
        Dim femap_model As femap.model
        femap_model = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        'Check MELVAREL installation and environment path
        If MELVAREL_HOME = "" Then
            MsgBox("Please add %ADINAHOME87% to your PATH environment variable", vbCritical, "Error")
            End
        End If
        If My.Computer.FileSystem.DirectoryExists(MELVAREL_HOME) = False Then
            MsgBox("Cannnot find MELVAREL system under " & Chr(34) & MELVAREL_HOME & Chr(34) & ". Please reinstall it.", vbCritical, "Error")
            End
        End If

        'add for analyze structure model from Femap 10.1
        Dim pUserData As femap.UserData
        pUserData = femap_model.feUserData()
        Dim ireturn As Integer
        ' GetTitle returns FE_OK when a block with this title exists in the model. Reads must follow
        ' the order the block was written in.
        ireturn = pUserData.GetTitle("analyze_data")
        If ireturn = femap.zReturnCode.FE_OK Then
            pUserData.ReadString(melvarel_path_name)
            pUserData.ReadString(melvarel_model_name)
            ' Setting TextBox4.Text raises TextBox4_TextChanged, which derives melvarel_path_name
            ' and melvarel_model_name again from the text just assigned.
            If melvarel_path_name = "" Then
                TextBox4.Text = melvarel_model_name + ".dat"
            Else
                TextBox4.Text = melvarel_path_name + "\" + melvarel_model_name + ".dat"
            End If
        End If
        'add for analyze CFD model from Femap 10.1
        Dim pUserDataf As femap.UserData
        pUserDataf = femap_model.feUserData()
        Dim ireturnf As Integer
        ireturnf = pUserDataf.GetTitle("zalmeria_analyze_data")
        If ireturnf = femap.zReturnCode.FE_OK Then
            pUserDataf.ReadString(zalmeria_path_name)
            pUserDataf.ReadString(zalmeria_model_name)
            If zalmeria_path_name = "" Then
                TextBox5.Text = zalmeria_model_name + ".dat"
            Else
                TextBox5.Text = zalmeria_path_name + "\" + zalmeria_model_name + ".dat"
            End If
        End If
        '
        'add for analyze FSI model from Femap 10.1
        Dim pUserDataFSI As femap.UserData
        pUserDataFSI = femap_model.feUserData()
        Dim ireturnFSI As Integer
        ' The FSI block is read after the other two blocks, so when it exists its values override
        ' what the structure and CFD blocks loaded. Each Read call must follow the write order in
        ' save: four strings, the CPU long, the mode long, two unit strings, the bool, then two
        ' doubles.
        ireturnFSI = pUserDataFSI.GetTitle("fsi_analyze_data")
        If ireturnFSI = femap.zReturnCode.FE_OK Then
            pUserDataFSI.ReadString(melvarel_path_name)
            pUserDataFSI.ReadString(melvarel_model_name)
            pUserDataFSI.ReadString(zalmeria_path_name)
            pUserDataFSI.ReadString(zalmeria_model_name)
            If melvarel_path_name = "" Then
                If melvarel_model_name = "" Then
                    TextBox4.Text = ""
                Else
                    TextBox4.Text = melvarel_model_name + ".dat"
                End If
            Else
                TextBox4.Text = melvarel_path_name + "\" + melvarel_model_name + ".dat"
            End If
            ' For the CFD file, an empty folder and an empty name give an empty box. A name with
            ' no folder shows just the bare file name.
            If zalmeria_path_name = "" Then
                If zalmeria_model_name = "" Then
                    TextBox5.Text = ""
                Else
                    TextBox5.Text = zalmeria_model_name + ".dat"
                End If
            Else
                TextBox5.Text = zalmeria_path_name + "\" + zalmeria_model_name + ".dat"
            End If
            pUserDataFSI.ReadLong(ncpu)
            TextBox1.Text = ncpu
            Dim i As Integer = 0
            Dim strMMAX As String = "MB"
            Dim strMSPARSE As String = "MB"
            Dim ds As Boolean = False
            pUserDataFSI.ReadLong(i)
            pUserDataFSI.ReadString(strMMAX)
            pUserDataFSI.ReadString(strMSPARSE)
            pUserDataFSI.ReadBool(ds)
            ' In these Select blocks, a stored value with no matching case leaves the combo box
            ' text unchanged.
            Select Case i
                Case 0
                    ComboBox1.Text = "Max. Memory for Solution"
                Case 1
                    ComboBox1.Text = "Memory for Sparse Solver"
            End Select
            Select Case strMMAX
                Case "KB"
                    ComboBox2.Text = "KB"
                Case "MB"
                    ComboBox2.Text = "MB"
                Case "GB"
                    ComboBox2.Text = "GB"
            End Select
            Select Case strMSPARSE
                Case "KB"
                    ComboBox3.Text = "KB"
                Case "MB"
                    ComboBox3.Text = "MB"
                Case "GB"
                    ComboBox3.Text = "GB"
            End Select
            ' These locals shadow the fields of the same names. The values read here go only to
            ' the text boxes, whose TextChanged handlers then update the fields.
            Dim MMAX As Double = 0
            Dim MSPARSE As Double = 16
            pUserDataFSI.ReadDouble(MMAX)
            pUserDataFSI.ReadDouble(MSPARSE)
            TextBox2.Text = MMAX
            TextBox3.Text = MSPARSE
            ' Assigning Checked raises CheckBox1_CheckedChanged only when the value actually
            ' changes. When it does, that handler recomputes MMAX.
            If ds = True Then
                CheckBox1.Checked = True
            End If
            If ds = False Then
                CheckBox1.Checked = False
            End If
        Else
            TextBox1.Text = 1
            TextBox2.Text = 0
            TextBox3.Text = 16
            ComboBox1.Text = "Max. Memory for Solution"
            ComboBox2.Text = "MB"
            ComboBox3.Text = "MB"
        End If
        '
    End Sub

    Private Sub system_info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles system_info.Click
        Using m As New MemoInfo
            ' Using disposes the dialog after it closes.
            m.ShowDialog()
        End Using
    End Sub

    Private Sub Run_model_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_model.Click
        Dim femap_model As femap.model
        Dim optM, optM_sp, optC_mm, opt_mm As String
        ' When no Femap instance is running, GetObject throws. The handler then leaves before any
        ' file check or launch.
        Try
            femap_model = GetObject(, "femap.model")
        Catch ex As Exception
            If Err.Number <> 0 Then
                Exit Sub
            End If
        End Try
        ' The input path is rebuilt from the folder and base name, so a file picked with another
        ' extension is checked as .dat. For example, "C:\work\plate.inp" is checked as
        ' "C:\work\plate.dat".
        If My.Computer.FileSystem.FileExists(melvarel_path_name + "\" + melvarel_model_name + ".dat") = False Then
            femap_model.feAppMessage(femap.zMessageColor.FCM_Error, "MELVAREL data input file " + melvarel_model_name + ".dat does not exists.")
            MsgBox("MELVAREL data input file " + melvarel_model_name + ".dat does not exists.", vbCritical, "Error")
            Exit Sub
        End If
        If My.Computer.FileSystem.FileExists(zalmeria_path_name + "\" + zalmeria_model_name + ".dat") = False Then
            femap_model.feAppMessage(femap.zMessageColor.FCM_Error, "MELVAREL CFD data input file " + zalmeria_model_name + ".dat does not exists.")
            MsgBox("MELVAREL CFD data input file " + zalmeria_model_name + ".dat does not exists.", vbCritical, "Error")
            Exit Sub
        End If

        opt_mm = ""
        optM = ""
        optM_sp = ""
        optC_mm = ""
        ' The "-m" switch takes MSTORE (TextBox3) in the unit selected in ComboBox3. The "-ms" and
        ' "-mm" switches below take their unit from ComboBox2.
        If ComboBox3.Text = "KB" Then
            optM = "-m " + CStr(MSTORE) + "KB"
        ElseIf ComboBox3.Text = "MB" Then
            optM = "-m " + CStr(MSTORE) + "MB"
        ElseIf ComboBox3.Text = "GB" Then
            optM = "-m " + CStr(MSTORE) + "GB"
        End If

        If ComboBox2.Text = "KB" Then
            optM_sp = " -ms " + CStr(MSPARSE) + "KB"
        ElseIf ComboBox2.Text = "MB" Then
            optM_sp = " -ms " + CStr(MSPARSE) + "MB"
        ElseIf ComboBox2.Text = "GB" Then
            optM_sp = " -ms " + CStr(MSPARSE) + "GB"
        End If

        If ComboBox2.Text = "KB" Then
            optC_mm = " -mm " + CStr(MMAX) + "KB"
        ElseIf ComboBox2.Text = "MB" Then
            optC_mm = " -mm " + CStr(MMAX) + "MB"
        ElseIf ComboBox2.Text = "GB" Then
            optC_mm = " -mm " + CStr(MMAX) + "GB"
        End If
        ncpu = Val(TextBox1.Text)

        ' A nonzero MMAX in the "Max. Memory for Solution" mode sends only "-mm". For example,
        ' MMAX 2048 in MB with 4 CPUs gives " -mm 2048MB -t 4". In every other case the result is
        ' "-m" plus "-ms"; for example, MSTORE 16 MB, MSPARSE 0 MB and 4 CPUs give "-m 16MB -ms
        ' 0MB -t 4".
        If ComboBox1.Text = "Max. Memory for Solution" And MMAX <> 0 Then
            opt_mm = optC_mm + " -t " + CStr(ncpu)
        Else
            opt_mm = optM + optM_sp + " -t " + CStr(ncpu)
        End If

        ' ComboBox4 index 0 passes "-xf" and index 1 passes "-xa". Any other index, including no
        ' selection, returns without running anything.
        Select Case ComboBox4.SelectedIndex
            Case 0
                ' The x64 folder is tried before x32. Each file path is quoted so that folders
                ' with spaces stay one argument.
                If My.Computer.FileSystem.DirectoryExists(MELVAREL_HOME & "\x64") = True Then
                    ' Shell with style 1 opens the window normally with focus. Wait=True blocks
                    ' this handler until adfsi.exe exits.
                    Shell(MELVAREL_HOME & "\x64\adfsi.exe -xf " & opt_mm & " " & Chr(34) & melvarel_path_name & "\" & melvarel_model_name & ".dat" & Chr(34) & " " & Chr(34) & zalmeria_path_name & "\" & zalmeria_model_name & ".dat" & Chr(34), 1, True)
                ElseIf My.Computer.FileSystem.DirectoryExists(MELVAREL_HOME & "\x32") = True Then
                    Shell(MELVAREL_HOME & "\x32\adfsi.exe -xf " & opt_mm & " " & Chr(34) & melvarel_path_name & "\" & melvarel_model_name & ".dat" & Chr(34) & " " & Chr(34) & zalmeria_path_name & "\" & zalmeria_model_name & ".dat" & Chr(34), 1, True)
                Else
                    MsgBox("Cannnot find MELVAREL FSI (adfsi.exe) under " & Chr(34) & MELVAREL_HOME & "\x32" & Chr(34) & " or " & Chr(34) & MELVAREL_HOME & "\x64" & Chr(34) & ". Please reinstall it.", vbCritical, "Error")
                    End
                End If
            Case 1
                If My.Computer.FileSystem.DirectoryExists(MELVAREL_HOME & "\x64") = True Then
                    Shell(MELVAREL_HOME & "\x64\adfsi.exe -xa " & opt_mm & " " & Chr(34) & melvarel_path_name & "\" & melvarel_model_name & ".dat" & Chr(34) & " " & Chr(34) & zalmeria_path_name & "\" & zalmeria_model_name & ".dat" & Chr(34), 1, True)
                ElseIf My.Computer.FileSystem.DirectoryExists(MELVAREL_HOME & "\x32") = True Then
                    Shell(MELVAREL_HOME & "\x32\adfsi.exe -xa " & opt_mm & " " & Chr(34) & melvarel_path_name & "\" & melvarel_model_name & ".dat" & Chr(34) & " " & Chr(34) & zalmeria_path_name & "\" & zalmeria_model_name & ".dat" & Chr(34), 1, True)
                Else
                    MsgBox("Cannnot find MELVAREL FSI (adfsi.exe) under " & Chr(34) & MELVAREL_HOME & "\x32" & Chr(34) & " or " & Chr(34) & MELVAREL_HOME & "\x64" & Chr(34) & ". Please reinstall it.", vbCritical, "Error")
                    End
                End If
            Case Else
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' When checked, the memory inputs are disabled and MMAX is set to 80% of physical RAM in the
    ''' ComboBox2 unit; on uncheck it follows TextBox2 again. For 16 GiB in MB: 17179869184 × 0.8 /
    ''' 1048576 = 13107.2, which CULng rounds to 13107. An unmatched unit keeps the previous MMAX.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            ComboBox1.Enabled = False
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            TextBox2.Enabled = False
            TextBox3.Enabled = False
        Else
            ComboBox1.Enabled = True
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            If ComboBox1.Text = "Max. Memory for Solution" Then
                MMAX = Val(TextBox2.Text)
            Else
                MMAX = 0
            End If
            ' Exit Sub keeps the unchecked case from reaching the physical-memory calculation
            ' below.
            Exit Sub
        End If
        If ComboBox2.Text = "KB" Then
            MMAX = My.Computer.Info.TotalPhysicalMemory * 0.8 / 1024
        End If
        If ComboBox2.Text = "MB" Then
            MMAX = My.Computer.Info.TotalPhysicalMemory * 0.8 / (1024 * 1024)
        End If
        If ComboBox2.Text = "GB" Then
            MMAX = My.Computer.Info.TotalPhysicalMemory * 0.8 / (1024 * 1024 * 1024)

        End If
        MMAX = CULng(MMAX)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' In this mode TextBox2 holds the maximum memory. A nonzero value disables the sparse
        ' inputs, because Run_model_Click then sends only "-mm".
        If ComboBox1.Text = "Max. Memory for Solution" Then
            If TextBox2.Text = "" Then
                ComboBox3.Enabled = True
                TextBox3.Enabled = True
                MMAX = 0
            ElseIf TextBox2.Text = 0 Then
                ComboBox3.Enabled = True
                TextBox3.Enabled = True
                MMAX = 0
            Else
                ComboBox3.Enabled = False
                TextBox3.Enabled = False
                MMAX = TextBox2.Text
            End If
        End If
        ' In this mode TextBox2 holds the sparse-solver memory. MMAX is cleared so that
        ' Run_model_Click takes the "-m"/"-ms" branch.
        If ComboBox1.Text = "Memory for Sparse Solver" Then
            ComboBox3.Enabled = True
            TextBox3.Enabled = True
            MMAX = 0
            If TextBox2.Text = "" Then
                MSPARSE = 0
            ElseIf TextBox2.Text = 0 Then
                MSPARSE = 0
            Else
                MSPARSE = TextBox2.Text
            End If
        End If
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' The values are saved before closing, so the next load of this form restores them. Cancel
        ' closes without writing anything.
        save()
        Me.Close()
    End Sub

    
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.Title = "Please Select a MELVAREL Structures .dat File"
        ' The starting folder is the structural file's folder if one is known. Otherwise it is the
        ' CFD file's folder, and failing both it is My Documents.
        If melvarel_path_name = "" Then
            If zalmeria_path_name = "" Then
                OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Else
                OpenFileDialog1.InitialDirectory = zalmeria_path_name
            End If
        Else
            OpenFileDialog1.InitialDirectory = melvarel_path_name
        End If
        OpenFileDialog1.FileName = melvarel_model_name + ".dat"
        OpenFileDialog1.Filter = "MELVAREL Structures Input Files (*.dat)|*.dat|All files (*.*)|*.*"
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        ' The new text raises TextBox4_TextChanged, which splits the chosen path into the folder
        ' and base-name fields.
        TextBox4.Text = OpenFileDialog1.FileName.ToString
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenFileDialog2.Title = "Please Select a MELVAREL CFD .dat File"
        ' This mirrors Button1_Click: the CFD folder is preferred, then the structural folder,
        ' then My Documents.
        If zalmeria_path_name = "" Then
            If melvarel_path_name = "" Then
                OpenFileDialog2.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Else
                OpenFileDialog2.InitialDirectory = melvarel_path_name
            End If
        Else
            OpenFileDialog2.InitialDirectory = zalmeria_path_name
        End If
        OpenFileDialog2.FileName = zalmeria_model_name + ".dat"
        OpenFileDialog2.Filter = "MELVAREL CFD Input Files (*.dat)|*.dat|All files (*.*)|*.*"
        OpenFileDialog2.ShowDialog()
    End Sub

    Private Sub OpenFileDialog2_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog2.FileOk
        TextBox5.Text = OpenFileDialog2.FileName.ToString
    End Sub

    Private Sub save()
        ' When Femap is not running, nothing is written and OK_Click still closes the form.
        On Error Resume Next
        Dim femap_model As femap.model
        femap_model = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If
        Dim pUserData As femap.UserData
        pUserData = femap_model.feUserData()
        ' Write order is the storage format, and Form1_Load's FSI branch reads it back in this
        ' order. Changing the order here means changing it there too.
        pUserData.WriteString(melvarel_path_name)
        pUserData.WriteString(melvarel_model_name)
        pUserData.WriteString(zalmeria_path_name)
        pUserData.WriteString(zalmeria_model_name)
        ncpu = Val(TextBox1.Text)
        pUserData.WriteLong(ncpu)

        Dim i As Integer
        ' With no selection (SelectedIndex -1), i keeps its default 0. The unit strings below keep
        ' "MB" in the same case.
        Select Case ComboBox1.SelectedIndex
            Case 0
                i = 0
            Case 1
                i = 1
        End Select
        pUserData.WriteLong(i)
        Dim strMMAX As String = "MB"
        Dim strMSPARSE As String = "MB"
        Select Case ComboBox2.SelectedIndex
            Case 0
                strMMAX = "KB"
            Case 1
                strMMAX = "MB"
            Case 2
                strMMAX = "GB"
        End Select
        pUserData.WriteString(strMMAX)
        Select Case ComboBox3.SelectedIndex
            Case 0
                strMSPARSE = "KB"
            Case 1
                strMSPARSE = "MB"
            Case 2
                strMSPARSE = "GB"
        End Select
        pUserData.WriteString(strMSPARSE)
        Dim ds As Boolean = False
        If CheckBox1.Checked = True Then
            ds = True
        End If
        If CheckBox1.Checked = False Then
            ds = False
        End If
        pUserData.WriteBool(ds)
        Dim MMAX As Double = 0
        Dim MSPARSE As Double = 16
        ' These are taken from the text boxes, not the fields, so a checked CheckBox1 does not
        ' store the RAM-derived MMAX.
        MMAX = Val(TextBox2.Text)
        MSPARSE = Val(TextBox3.Text)
        pUserData.WriteDouble(MMAX)
        pUserData.WriteDouble(MSPARSE)
        Dim ireturn As Integer
        ' PutTitle stores the buffered writes under the title that Form1_Load looks up.
        ireturn = pUserData.PutTitle("fsi_analyze_data")
    End Sub


    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        ' Setting e.Cancel keeps focus in the box until it holds a number of at least 1, the
        ' minimum CPU count.
        If IsNumeric(TextBox1.Text) = True Then
            If Val(TextBox1.Text) < 1 Then
                MsgBox("Specified Value " + TextBox1.Text + " is Less Than 1", vbCritical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", vbCritical, "Error")
            e.Cancel = True
        End If
    End Sub



    Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        If IsNumeric(TextBox2.Text) = True Then
            ' Zero is accepted here; in "Max. Memory for Solution" mode it means no "-mm" limit.
            If Val(TextBox2.Text) < 0 Then
                MsgBox("Specified Value " + TextBox2.Text + " is Less Than 0.0", vbCritical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", vbCritical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub TextBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        If IsNumeric(TextBox3.Text) = True Then
            If Val(TextBox3.Text) < 0 Then
                MsgBox("Specified Value " + TextBox3.Text + " is Less Than 0.0", vbCritical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", vbCritical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub TextBox4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox4.Validating
        If TextBox4.Text = "" Then

        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If ComboBox1.Text = "Max. Memory for Solution" Then
            ' Only numeric text changes any state. Partial or non-numeric text leaves MMAX and
            ' MSPARSE as they were.
            If IsNumeric(TextBox2.Text) Then
                If TextBox2.Text = "" Then
                    ComboBox3.Enabled = True
                    TextBox3.Enabled = True
                    MMAX = 0
                ElseIf TextBox2.Text = 0 Then
                    ComboBox3.Enabled = True
                    TextBox3.Enabled = True
                    MMAX = 0
                Else
                    ComboBox3.Enabled = False
                    TextBox3.Enabled = False
                    MMAX = Val(TextBox2.Text)
                End If
            End If
        End If
        If ComboBox1.Text = "Memory for Sparse Solver" Then
            If IsNumeric(TextBox2.Text) Then
                If TextBox2.Text = "" Then
                    MSPARSE = 0
                ElseIf TextBox2.Text = 0 Then
                    MSPARSE = 0
                Else
                    MSPARSE = Val(TextBox2.Text)
                End If
            End If
        End If

    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        ' Non-numeric text leaves MSTORE unchanged. Otherwise the value is used as the "-m"
        ' amount.
        If IsNumeric(TextBox3.Text) Then
            If TextBox3.Text = "" Then
                MSTORE = 0
            ElseIf TextBox3.Text = "0" Then
                MSTORE = 0
            Else
                MSTORE = Val(TextBox3.Text)
            End If
        End If
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        If TextBox4.Text = "" Then
            melvarel_path_name = ""
            melvarel_model_name = ""
        Else
            ' Splits the path into folder and base name. For example, "C:\work\plate.dat" gives
            ' "C:\work" and "plate", and Run_model_Click later joins them back with ".dat".
            melvarel_path_name = System.IO.Path.GetDirectoryName(TextBox4.Text)
            melvarel_model_name = System.IO.Path.GetFileNameWithoutExtension(TextBox4.Text)
        End If
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        If TextBox5.Text = "" Then
            zalmeria_path_name = ""
            zalmeria_model_name = ""
        Else
            ' Same split for the CFD input. These fields supply the second quoted file argument on
            ' the adfsi.exe command line.
            zalmeria_path_name = System.IO.Path.GetDirectoryName(TextBox5.Text)
            zalmeria_model_name = System.IO.Path.GetFileNameWithoutExtension(TextBox5.Text)
        End If
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
       
        ' Only the digits 0 to 9 are accepted from the keyboard, so a decimal point or minus sign
        ' cannot be typed.
        Select Case e.KeyChar
            Case "0" To "9"
            Case Else
                e.Handled = True
        End Select

        ' Character code 8 is Backspace. Backspace is allowed again so the user can still delete
        ' digits.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Select Case e.KeyChar
            Case "0" To "9"
            Case Else
                e.Handled = True
        End Select

        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        Select Case e.KeyChar
            ' Wildcards, quotes, angle brackets, pipe and forward slash are rejected. Backslash
            ' and colon are still allowed so a full Windows path can be typed.
            Case "*", "?", Chr(34), "<", ">", "|", "/"
                e.Handled = True
        End Select
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        Select Case e.KeyChar
            Case "*", "?", Chr(34), "<", ">", "|", "/"
                e.Handled = True
        End Select
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub
End Class
End Namespace
