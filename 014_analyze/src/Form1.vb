''' <summary>
''' Edits and stores solver settings for the model open in a running femap.model COM instance, and
''' drives three external steps from them. Form1_Load restores the settings from the user-data
''' record "zalmeria_analyze_data", and save() writes them back field by field in the same order, so
''' the two must always change together. Create_in_Click saves and starts transor.exe to produce the
''' .in file. Create_dat_Click runs the aui program on that .in to make the .dat file and scans its
''' .ilg log, and Run_model_Click hands the .dat with memory and thread flags to the zalmeria
''' solver; each step requires the earlier file to exist in path_name. The control handlers keep the
''' shared fields path_name, model_name, MMAX, MSPARSE, MSTORE, MAUI and interactive_mode in step
''' with the text boxes, and the later steps read those fields rather than the controls.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Read once, when the form object is created. Registry.GetValue returns the supplied default
    ''' Nothing when the value is absent, which Form1_Load tests for. The field has no type, so it
    ''' is an Object and each use relies on late-bound string conversion.
    ''' </summary>
    Dim MELVAREL_HOME = My.Computer.Registry.GetValue(
        "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Session Manager\Environment",
        "ADINAHOME97",
        Nothing)
    ''' <summary>
    ''' Model identifier filled by feAppGetModel; it is only passed on to feAppGetModelName.
    ''' </summary>
    Dim model As Int64
    Dim ModelName As String
    ''' <summary>
    ''' Folder and extension-less base name behind every generated file: path_name\model_name with
    ''' .in, .dat, .ilg or .res. Create_dat_Click and Run_model_Click read them as last set, so text
    ''' typed into TextBox4 counts only after Create_in_Click or OK_Click parses it.
    ''' </summary>
    Dim path_name As String
    Dim model_name As String
    ''' <summary>
    ''' Location of the open model file, split from feAppGetModelName; an empty value is treated
    ''' throughout as a model that has not been saved.
    ''' </summary>
    Dim path_name_femap As String
    Dim model_name_femap As String
    ''' <summary>
    ''' Folder and name read back as the first two strings of the saved record; the alternative
    ''' source when CheckBox3 is clear.
    ''' </summary>
    Dim path_name_transor As String
    Dim model_name_transor As String
    ''' <summary>
    ''' Round-tripped between TextBox5 and the record.
    ''' </summary>
    Dim heading As String = ""
    ''' <summary>
    ''' Mirrors CheckBox2; when True, Create_dat_Click skips reading the .ilg log.
    ''' </summary>
    Dim interactive_mode As Boolean = False
    ''' <summary>
    ''' Follows TextBox3 through TextBox3_TextChanged and becomes the -m value of the solver
    ''' command.
    ''' </summary>
    Dim MSTORE As Double = 256.0  'Maximum allowable memory for storing MELVAREL-AUI model data
    ''' <summary>
    ''' Set from TextBox2 only in "Memory for Sparse Solver" mode; Run_model_Click passes it as -ms.
    ''' </summary>
    Dim MSPARSE As Double  'Maximum allowable memory for MELVAREL solver to use in solving the solution matrix
    ''' <summary>
    ''' Zero means no -mm flag: Run_model_Click falls back to -m and -ms whenever MMAX is 0. It
    ''' comes from TextBox2 in "Max. Memory for Solution" mode, or from 80% of physical memory when
    ''' CheckBox1 is ticked.
    ''' </summary>
    Dim MMAX As Double  'Maximum allowable system memory for MELVAREL solver to use for large matrix factors
    ''' <summary>
    ''' Follows TextBox6 and becomes the -m value given to the aui program in Create_dat_Click.
    ''' </summary>
    Dim MAUI As Int32 = 256      'Maximum allowable memory for MELVAREL-AUI
    ''' <summary>
    ''' Thread count taken from TextBox1 and passed to the solver as -t.
    ''' </summary>
    Dim ncpu As Int32 = 1
    ''' <summary>
    ''' "femap" when CheckBox3 is ticked, otherwise "transor"; written last in the record so
    ''' Form1_Load can restore which path source was chosen.
    ''' </summary>
    Dim job_name_switch As String = "femap"

    ''' <summary>
    ''' Under On Error Resume Next any failing step is skipped and the next one runs, so fields can
    ''' keep their defaults. Only a missing COM instance stops early, and then the form shows its
    ''' designer values.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim MyModel As femap.model
        Dim ud1 As femap.UserData
        ' GetObject with no path attaches to an instance that is already running; it fails rather
        ' than starting one.
        MyModel = GetObject(, "femap.model")

        If Err.Number <> 0 Then
            Exit Sub
        End If

        ' A missing registry value or a folder that does not exist ends the program with End,
        ' which stops the process at once, without further form events.
        If MELVAREL_HOME = Nothing Then
            MsgBox("Please add %ADINAHOME97% to your PATH environment variable", MsgBoxStyle.Critical, "Error")
            End
        End If

        If Not (My.Computer.FileSystem.DirectoryExists(CStr(MELVAREL_HOME))) Then
            MsgBox("Cannnot find MELVAREL system under " & Chr(34) & MELVAREL_HOME & Chr(34) & ". Please reinstall it.", MsgBoxStyle.Critical, "Error")
            End
        End If

        MyModel.feAppGetModel(model)
        MyModel.feAppGetModelName(model, ModelName)
        ' The test path_name_femap = "" further down is also True while the field is still
        ' Nothing, for example when this assignment is skipped after an error.
        path_name_femap = System.IO.Path.GetDirectoryName(ModelName)
        model_name_femap = System.IO.Path.GetFileNameWithoutExtension(ModelName)

        ' GetTitle selects the record written by save(); the Read calls that follow must match the
        ' Write calls there exactly in type and order.
        ud1 = MyModel.feUserData

        Dim rc As Integer
        rc = ud1.GetTitle("zalmeria_analyze_data")
        If rc = femap.zReturnCode.FE_OK Then
            Dim MemUnit_Mstore As String = "MB"
            Dim MemUnit_Mmax As String = "MB"
            Dim MemUnit_Msparse As String = "MB"
            Dim automatic_memory As Boolean = False
            ' These defaults remain if a read leaves its variable unchanged.
            Dim MSPARSE_temp As Double = 0
            Dim MMAX_temp As Double = 256
            Dim MSTORE_temp As Double = 256
            Dim memory_mode As Int32 = 0

            ud1.ReadString(path_name_transor)
            ud1.ReadString(model_name_transor)
            ud1.ReadString(heading)
            ud1.ReadBool(interactive_mode)
            ud1.ReadLong(ncpu)
            ud1.ReadLong(memory_mode)
            ud1.ReadString(MemUnit_Mstore)
            ud1.ReadString(MemUnit_Mmax)
            ud1.ReadString(MemUnit_Msparse)
            ud1.ReadBool(automatic_memory)
            ud1.ReadDouble(MSPARSE_temp)
            ud1.ReadDouble(MMAX_temp)
            ud1.ReadDouble(MSTORE_temp)
            ud1.ReadString(job_name_switch)

            ' Setting Checked raises CheckBox3_CheckedChanged, which enables TextBox4 only when
            ' the box is clear; a programmatic change does not raise Click, so CheckBox3_Click's
            ' fallback logic does not run here.
            If job_name_switch = "femap" Then
                CheckBox3.Checked = True
            Else
                CheckBox3.Checked = False
            End If

            ' An unsaved model forces the stored path even when the record asked for the model's
            ' own folder. Example: the record says "femap" but path_name_femap is empty, so
            ' CheckBox3 is cleared and the transor pair is used.
            If path_name_femap = "" Then
                CheckBox3.Checked = False
                path_name = path_name_transor
                model_name = model_name_transor
            ElseIf CheckBox3.Checked Then
                path_name = path_name_femap
                model_name = model_name_femap
            Else
                path_name = path_name_transor
                model_name = model_name_transor
            End If

            ' Example: folder C:\work and name beam give C:\work\beam.in.
            TextBox4.Text = path_name & "\" & model_name & ".in"
            TextBox5.Text = heading
            If interactive_mode = True Then
                CheckBox2.Checked = True
            End If
            If interactive_mode = False Then
                CheckBox2.Checked = False
            End If
            TextBox1.Text = ncpu
            ' Values other than 0 and 1 leave ComboBox1 with its designer text.
            Select Case memory_mode
                Case 0
                    ComboBox1.Text = "Max. Memory for Solution"
                Case 1
                    ComboBox1.Text = "Memory for Sparse Solver"
            End Select

            ' Unit strings other than KB, MB or GB leave the combo unchanged. The mode and units
            ' are set before TextBox2 and CheckBox1 below because the change handlers of those
            ' controls read ComboBox1 and ComboBox2.
            Select Case MemUnit_Mstore
                Case "KB"
                    ComboBox2.Text = "KB"
                Case "MB"
                    ComboBox2.Text = "MB"
                Case "GB"
                    ComboBox2.Text = "GB"
            End Select

            Select Case MemUnit_Mmax
                Case "KB"
                    ComboBox3.Text = "KB"
                Case "MB"
                    ComboBox3.Text = "MB"
                Case "GB"
                    ComboBox3.Text = "GB"
            End Select

            Select Case MemUnit_Msparse
                Case "KB"
                    ComboBox4.Text = "KB"
                Case "MB"
                    ComboBox4.Text = "MB"
                Case "GB"
                    ComboBox4.Text = "GB"
            End Select

            ' Assigning TextBox2 raises TextBox2_TextChanged, which recomputes MMAX or MSPARSE for
            ' the restored mode; TextBox3 and TextBox6 likewise update MSTORE and MAUI.
            TextBox2.Text = MSPARSE_temp
            TextBox3.Text = MMAX_temp
            TextBox6.Text = MSTORE_temp
            ' A change of CheckBox1 runs CheckBox1_CheckedChanged; when ticked, MMAX is replaced
            ' by 80% of physical memory rather than the stored value.
            If automatic_memory Then
                CheckBox1.Checked = True
            End If
            If Not automatic_memory Then
                CheckBox1.Checked = False
            End If


        Else

            ' With no saved record, the model's own folder is used, or My Documents with the name
            ' Untitled when the model has no folder yet.
            If path_name_femap = "" Then
                path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                model_name = "Untitled"
                ModelName = path_name & "\" & model_name
                CheckBox3.Checked = False
                MsgBox("FEMAP model has not been saved yet. " & model_name & ".in was saved at " & path_name, MsgBoxStyle.Information, "Warning")
                TextBox4.Text = path_name & "\" & model_name & ".in"
            Else
                TextBox4.Text = path_name_femap & "\" & model_name_femap & ".in"
                path_name = path_name_femap
                model_name = model_name_femap
            End If

            ' With no record, heading is still its initial empty string.
            TextBox5.Text = heading

        End If

    End Sub

    ''' <summary>
    ''' Shows MemoInfo modally; Using disposes it once the dialog closes.
    ''' </summary>
    Private Sub system_info_Click(sender As Object, e As EventArgs) Handles system_info.Click
        Using MemoInfoDialog As New MemoInfo
            MemoInfoDialog.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Validates the target in TextBox4, saves the settings, checks that the model is not empty,
    ''' then starts transor.exe without waiting for it.
    ''' </summary>
    Private Sub Create_in_Click(sender As Object, e As EventArgs) Handles Create_in.Click
        On Error Resume Next
        Dim MyModel As femap.model
        MyModel = GetObject(, "femap.model")

        If Err.Number <> 0 Then
            Exit Sub
        End If

        'Test if directory or filename contains valid characters
        If TextBox4.Text.IndexOfAny(System.IO.Path.GetInvalidPathChars) > -1 Then
            MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid directory or filename to generate MELVAREL CFD .in file.")
            MsgBox("Please specify a valid directory or filename to generate MELVAREL CFD .in file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' The checked text is split here. Example: C:\work\beam.in gives C:\work and beam. Any
        ' typed extension is dropped, since each output adds its own.
        path_name = System.IO.Path.GetDirectoryName(TextBox4.Text)
        model_name = System.IO.Path.GetFileNameWithoutExtension(TextBox4.Text)

        ' Only the name part is tested against GetInvalidFileNameChars, because the full path
        ' contains separators such as backslash and colon that this set rejects.
        If model_name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) > -1 Then
            MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid filename to generate MELVAREL CFD .in file.")
            MsgBox("Please specify a valid filename to generate MELVAREL CFD .in file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        If Not (My.Computer.FileSystem.DirectoryExists(path_name)) Then
            ' An empty folder part, such as text with no directory, gets a generic message;
            ' otherwise the missing folder is named.
            If path_name = "" Or path_name = Nothing Then
                MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid directory to generate MELVAREL CFD .in file.")
                MsgBox("Please specify a valid directory to generate MELVAREL CFD .in file.", MsgBoxStyle.Critical, "Error")
            Else
                MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, path_name & " does not exists. Please specify a valid directory to generate MELVAREL CFD .in file.")
                MsgBox(path_name & " does not exists. Please specify a valid directory to generate MELVAREL CFD .in file.", MsgBoxStyle.Critical, "Error")
            End If
            Exit Sub
        End If

        'Save MELVAREL CFD settings
        save()

        ' save() has already written the record, so the settings persist even if the empty-model
        ' check below stops translation.
        Dim numNode As Integer
        Dim numElem As Integer

        ' GetAllArray is called only for its count: one throwaway Object receives every array
        ' output. If the call fails, On Error Resume Next leaves the count at its default 0.
        With MyModel.feNode
            Dim nodeData As Object = Nothing
            .GetAllArray(0, numNode, nodeData, nodeData, nodeData, nodeData, nodeData, nodeData, nodeData, nodeData)
        End With

        With MyModel.feElem
            numElem = 0
            Dim elemData As Object = Nothing
            .GetAllArray(0, numElem, elemData, elemData, elemData, elemData, elemData, elemData, elemData, elemData, elemData, elemData, elemData, elemData, elemData, elemData, elemData)
        End With

        ' Translation stops only when both counts are zero; nodes without elements, or the
        ' reverse, go on.
        If numNode = 0 And numElem = 0 Then
            MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "The model does not currently contain any nodes and elements. Translation is stopped.")
            MsgBox("The model does not currently contain any nodes and elements. Translation is stopped.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' The translator is started only after confirmation when an .in file with this name
        ' already exists. Path.Combine lets the started program find its own folder under Mono.
        If My.Computer.FileSystem.FileExists(path_name & "\" & model_name & ".in") Then
            Dim MsgBoxResponse As MsgBoxResult

            ' Answering No starts nothing, though the settings were still saved above.
            MsgBoxResponse = MsgBox(path_name & "\" & model_name & ".in" & " already exists. Do you want to replace it?", MsgBoxStyle.YesNo, "Create MELVAREL CFD .in File")
            If MsgBoxResponse = MsgBoxResult.Yes Then
                ' Shell without Wait returns at once, so this handler ends while transor.exe is
                ' still running; Create_dat_Click needs the .in file it produces.
                Shell(Chr(34) & IO.Path.Combine(MELVAREL_HOME, "femap", "transor.exe") & Chr(34) & " -zalmeria", AppWinStyle.NormalFocus)
            End If
        Else
            Shell(Chr(34) & IO.Path.Combine(MELVAREL_HOME, "femap", "transor.exe") & Chr(34) & " -zalmeria", AppWinStyle.NormalFocus)
        End If

    End Sub

    ''' <summary>
    ''' Runs the aui program in batch mode on the .in file and waits for it, then reports log errors
    ''' and whether the .dat file appeared.
    ''' </summary>
    Private Sub Create_dat_Click(sender As Object, e As EventArgs) Handles Create_dat.Click
        Dim MyModel As femap.model
        ' If GetObject throws, the Catch block exits the handler.
        Try
            MyModel = GetObject(, "femap.model")
        Catch ex As Exception
            If Err.Number <> 0 Then
                Exit Sub
            End If
        End Try

        ' The file is looked up from path_name and model_name, not from TextBox4.
        If Not My.Computer.FileSystem.FileExists(path_name & "\" & model_name & ".in") Then
            MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "MELVAREL CFD command input file " & model_name & ".in does not exists.")
            MsgBox("MELVAREL CFD command input file " & model_name & ".in does not exists.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' Answering No leaves the existing .dat untouched and runs nothing.
        If My.Computer.FileSystem.FileExists(path_name & "\" & model_name & ".dat") Then
            Dim MsgBoxResponse As MsgBoxResult
            MsgBoxResponse = MsgBox(path_name & "\" & model_name & ".dat" & " already exists. Do you want to replace it?", MsgBoxStyle.YesNo, "Create MELVAREL CFD .dat File")
            If MsgBoxResponse = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' aui.exe is preferred; aui900.exe is used only when aui.exe is absent, and it adds a
        ' check of the zalmeria_fsi record.
        Dim aui_exe As String = MELVAREL_HOME & "\x64\aui.exe"
        ' Example: MAUI 256 and ComboBox4 showing MB give "-b -m 256MB "; the trailing space
        ' separates the quoted input path that follows.
        Dim aui_option = "-b -m " & MAUI & ComboBox4.Text & " "
        Dim input_file = """" & path_name & "\" & model_name & ".in" & """"

        If My.Computer.FileSystem.FileExists(MELVAREL_HOME & "\x64\aui.exe") Then
            aui_exe = MELVAREL_HOME & "\x64\aui.exe"
        ElseIf My.Computer.FileSystem.FileExists(MELVAREL_HOME & "\x64\aui900.exe") Then
            aui_exe = MELVAREL_HOME & "\x64\aui900.exe"
            Dim ud1 As femap.UserData = MyModel.feUserData
            Dim tagt_restart_analysis As String = "NO"
            ' The run is refused only when the record exists and its first string is YES; the rc
            ' test keeps a missing record from blocking.
            Dim rc As Integer = ud1.GetTitle("zalmeria_fsi")
            ud1.ReadString(tagt_restart_analysis)
            If rc = femap.zReturnCode.FE_OK And tagt_restart_analysis = "YES" Then
                MsgBox("Licence privilege restriction:" & Chr(10) & _
                                       "No privilege for solution of fluid-structure interaction problems.", MsgBoxStyle.Critical, "Error")
                Exit Sub
            End If
        Else
            MsgBox("Cannnot find MELVAREL User Interface (aui.exe or aui900.exe) under " & Chr(34) & MELVAREL_HOME & "\x64" & Chr(34) & ". Please reinstall it.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        MyModel.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Creating MELVAREL CFD data input file ... Please wait ...")
        aui_exe = Chr(34) & aui_exe & Chr(34) & " "
        ' cmd /c cd /d switches drive and folder to path_name before starting aui, then exits.
        ' Example: cmd /c cd /d "C:\work" && "<MELVAREL_HOME>\x64\aui.exe" -b -m 256MB
        ' "C:\work\beam.in". WaitForExit blocks the dialog until aui ends.
        Dim executeProcess As Diagnostics.Process = Diagnostics.Process.Start("cmd", "/c cd /d """ & path_name & """ && " & aui_exe & aui_option & input_file)
        executeProcess.WaitForExit()

        ' Check .ilg file for messages when aui is terminated
        Dim fs As System.IO.FileStream
        Dim st As System.IO.StreamReader
        ' In interactive mode no log is read. FileShare.ReadWrite lets the log open even if
        ' another process still holds it open for writing.
        If Not interactive_mode Then
            Try
                fs = New System.IO.FileStream(path_name & "\" & model_name & ".ilg", System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                st = New System.IO.StreamReader(fs)
                Dim linestr As String = ""
                Dim errcnt As Integer = 0
                Dim warnincnt As Integer = 0
                While Not st.EndOfStream
                    linestr = st.ReadLine
                    ' Lines containing ERROR: or ALERT: are echoed to the host message pane in
                    ' error colour; WARNING: lines are only counted.
                    If ((linestr.Contains("ERROR:") Or linestr.Contains("ALERT:"))) Then
                        MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, linestr)
                        errcnt = errcnt + 1
                    ElseIf (linestr.Contains("WARNING:")) Then
                        warnincnt = warnincnt + 1
                    End If
                End While
                ' Closing the reader also closes the underlying FileStream.
                st.Close()
            Catch ex As Exception
                MsgBox("Cannot open MELVAREL CFD batch mode log file " & model_name & ".ilg", MsgBoxStyle.Critical, "Error")
            End Try
        End If

        ' Success is judged only by a .dat file existing in path_name after aui exits.
        If My.Computer.FileSystem.FileExists(path_name & "\" & model_name & ".dat") Then
            MyModel.feAppMessage(femap.zMessageColor.FCM_NORMAL, "MELVAREL CFD data input file " & model_name & ".dat is successfully created.")
        Else
            MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "MELVAREL CFD data input file " & model_name & ".dat has not been created.")
            MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please check the ERROR or ALERT messages given above.")
            MsgBox("Creating MELVAREL CFD data input file failed", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds the memory and thread flags, copies a restart file if one is recorded, then runs the
    ''' solver on the .dat file and waits for it to finish.
    ''' </summary>
    Private Sub Run_model_Click(sender As Object, e As EventArgs) Handles Run_model.Click
        On Error Resume Next
        Dim MyModel As femap.model
        MyModel = GetObject(, "femap.model")

        If Err.Number <> 0 Then
            Exit Sub
        End If

        If Not (My.Computer.FileSystem.FileExists(path_name & "\" & model_name & ".dat")) Then
            MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "MELVAREL CFD data input file " & model_name & ".dat does not exists.")
            MsgBox("MELVAREL CFD data input file " & model_name & ".dat does not exists.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' Each flag string stays empty when its unit combo shows none of KB, MB or GB.
        Dim MEMT_all As String = ""
        Dim MEMT_store As String = ""
        Dim MEMT_sparse As String = ""
        Dim MEMT_max As String = ""

        'Default use solution memory
        If ComboBox3.Text = "KB" Then
            ' MSTORE takes its unit from ComboBox3, while MSPARSE and MMAX take theirs from
            ' ComboBox2. A whole Double concatenates without a decimal part, so 256.0 gives "-m
            ' 256MB".
            MEMT_store = "-m " & MSTORE & "KB"
        ElseIf ComboBox3.Text = "MB" Then
            MEMT_store = "-m " & MSTORE & "MB"
        ElseIf ComboBox3.Text = "GB" Then
            MEMT_store = "-m " & MSTORE & "GB"
        End If

        If ComboBox2.Text = "KB" Then
            MEMT_sparse = " -ms " & MSPARSE & "KB"
        ElseIf ComboBox2.Text = "MB" Then
            MEMT_sparse = " -ms " & MSPARSE & "MB"
        ElseIf ComboBox2.Text = "GB" Then
            MEMT_sparse = " -ms " & MSPARSE & "GB"
        End If

        If ComboBox2.Text = "KB" Then
            MEMT_max = " -mm " & MMAX & "KB"
        ElseIf ComboBox2.Text = "MB" Then
            MEMT_max = " -mm " & MMAX & "MB"
        ElseIf ComboBox2.Text = "GB" Then
            MEMT_max = " -mm " & MMAX & "GB"
        End If

        ' Val reads the leading number and gives 0 for text without one; the result is stored in
        ' the Int32 ncpu, so 2.5 rounds to 2.
        ncpu = Val(TextBox1.Text)
        ' The -mm form is used only in Max mode with a nonzero MMAX. Example: MMAX 13, ComboBox2
        ' GB and ncpu 4 give " -mm 13GB -t 4". Otherwise MSTORE 256 with MB, MSPARSE 0 with MB and
        ' ncpu 1 give "-m 256MB -ms 0MB -t 1".
        If ComboBox1.Text = "Max. Memory for Solution" And Not MMAX = 0 Then
            MEMT_all = MEMT_max & " -t " & ncpu
        Else
            MEMT_all = MEMT_store & MEMT_sparse & " -t " & ncpu
        End If

        'Copy restart analysis file if it is specified
        Dim ud1 As femap.UserData = MyModel.feUserData
        Dim res_restart As String = ""
        ' The restart file is copied to the job name with a .res extension only when the model
        ' holds this record. No dialog is shown (Mono throws on one); an older .res is replaced.
        If ud1.GetTitle("zalmeria_restart_analysis") = femap.zReturnCode.FE_OK Then
            ud1.ReadString(res_restart)
            ' Under On Error Resume Next a failed copy, for example of a recorded file that no
            ' longer exists, is skipped and the solver still starts.
            My.Computer.FileSystem.CopyFile(res_restart,
                                    path_name & "\" & model_name & ".res", True)
        End If

        'MELVAREL CFD serial code: zalmeria.exe or zalmeria900.exe
        Dim zalmeria_exe As String = MELVAREL_HOME & "\x64\zalmeria.exe "
        ' The leading space separates the quoted .dat path from the flags.
        Dim zalmeria_dat = " " & """" & path_name & "\" & model_name & ".dat" & """"
        ' zalmeria.exe is preferred over zalmeria900.exe; the trailing space kept in zalmeria_exe
        ' is trimmed before quoting.
        If My.Computer.FileSystem.FileExists(MELVAREL_HOME & "\x64\zalmeria.exe") Then
            zalmeria_exe = MELVAREL_HOME & "\x64\zalmeria.exe "
        ElseIf My.Computer.FileSystem.FileExists(MELVAREL_HOME & "\x64\zalmeria900.exe") Then
            zalmeria_exe = MELVAREL_HOME & "\x64\zalmeria900.exe "
        Else
            MsgBox("Cannnot find zalmeria.exe or zalmeria900.exe under " & Chr(34) & MELVAREL_HOME & "\x64" & Chr(34) & ". Please reinstall it.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' Example: "<MELVAREL_HOME>\x64\zalmeria.exe"  -mm 13GB -t 4 "C:\work\beam.dat". Shell
        ' with Wait True blocks the dialog until the solver exits.
        Shell(Chr(34) & zalmeria_exe.TrimEnd() & Chr(34) & " " & MEMT_all & zalmeria_dat, AppWinStyle.NormalFocus, True)

    End Sub


    ''' <summary>
    ''' Ticking disables the manual memory controls and sets MMAX from installed RAM in ComboBox2's
    ''' unit. Unticking re-enables them and reloads MMAX from TextBox2 in Max mode, or sets it to 0
    ''' otherwise; Exit Sub then skips the RAM calculation.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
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
            Exit Sub
        End If

        If ComboBox2.Text = "KB" Then
            ' When ticked, MMAX becomes 80% of physical memory in the unit chosen in ComboBox2.
            ' Example: 16 GiB with "GB" gives 12.8; with "MB" it gives 13107.2.
            MMAX = My.Computer.Info.TotalPhysicalMemory * 0.8 / 1024
        End If
        If ComboBox2.Text = "MB" Then
            MMAX = My.Computer.Info.TotalPhysicalMemory * 0.8 / (1024 * 1024)
        End If
        If ComboBox2.Text = "GB" Then
            MMAX = My.Computer.Info.TotalPhysicalMemory * 0.8 / (1024 * 1024 * 1024)
        End If
        ' CULng rounds to the nearest whole number, halves to even, so 12.8 becomes 13 and 13107.2
        ' becomes 13107 before MMAX reaches the -mm flag. If ComboBox2 shows no known unit, the
        ' previous MMAX is only rounded.
        MMAX = CULng(MMAX)

    End Sub

    ''' <summary>
    ''' interactive_mode decides whether Create_dat_Click reads the .ilg log; save() also derives it
    ''' again from CheckBox2.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            interactive_mode = True
        Else
            interactive_mode = False
        End If
    End Sub


    ''' <summary>
    ''' In Max mode a nonzero TextBox2 becomes MMAX and locks ComboBox3 and TextBox3, since MSTORE
    ''' is then not passed. Zero or empty keeps MMAX at 0, so Run_model_Click falls back to -m and
    ''' -ms. Sparse mode always sets MMAX to 0.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text = "Max. Memory for Solution" Then
            If TextBox2.Text = "" Then
                ComboBox3.Enabled = True
                TextBox3.Enabled = True
                MMAX = 0
            Else
                ' The text is converted to a number for this comparison; TextBox2_KeyPress admits
                ' only digits and backspace, so typed input is a whole number.
                If TextBox2.Text = 0 Then
                    ComboBox3.Enabled = True
                    TextBox3.Enabled = True
                    MMAX = 0
                Else
                    ComboBox3.Enabled = False
                    TextBox3.Enabled = False
                    MMAX = TextBox2.Text
                End If
            End If
        End If
        If ComboBox1.Text = "Memory for Sparse Solver" Then
            ComboBox3.Enabled = True
            TextBox3.Enabled = True
            MMAX = 0
            If TextBox2.Text = "" Then
                MSPARSE = 0
            Else
                If TextBox2.Text = 0 Then
                    MSPARSE = 0
                Else
                    MSPARSE = TextBox2.Text
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same validation as Create_in_Click, then saves and closes without starting any
    ''' program; the two copies of the checks should stay alike.
    ''' </summary>
    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        On Error Resume Next
        Dim MyModel As femap.model
        MyModel = GetObject(, "femap.model")

        If Err.Number <> 0 Then
            Exit Sub
        End If

        'Test if directory or filename contains valid characters
        If TextBox4.Text.IndexOfAny(System.IO.Path.GetInvalidPathChars) > -1 Then
            MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid directory or filename to generate MELVAREL CFD .in file.")
            MsgBox("Please specify a valid directory or filename to generate MELVAREL CFD .in file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        path_name = System.IO.Path.GetDirectoryName(TextBox4.Text)
        model_name = System.IO.Path.GetFileNameWithoutExtension(TextBox4.Text)

        If model_name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) > -1 Then
            MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid filename to generate MELVAREL CFD .in file.")
            MsgBox("Please specify a valid filename to generate MELVAREL CFD .in file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        If Not (My.Computer.FileSystem.DirectoryExists(path_name)) Then
            If path_name = "" Or path_name = Nothing Then
                MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid directory to generate MELVAREL CFD .in file.")
                MsgBox("Please specify a valid directory to generate MELVAREL CFD .in file.", MsgBoxStyle.Critical, "Error")
            Else
                MyModel.feAppMessage(femap.zMessageColor.FCM_ERROR, path_name & " does not exists. Please specify a valid directory to generate MELVAREL CFD .in file.")
                MsgBox(path_name & " does not exists. Please specify a valid directory to generate MELVAREL CFD .in file.", MsgBoxStyle.Critical, "Error")
            End If
            Exit Sub
        End If

        'Save MELVAREL CFD settings
        save()

        Close()

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        ' Closes without calling save(), so changes made since the last save are not stored in the
        ' model.
        Close()
    End Sub

    ''' <summary>
    ''' Picks only the folder; model_name is kept, so the file-name part of TextBox4 survives. The
    ''' browser opens at the current path_name.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim myFolderBrowser As New FolderBrowserDialog
        With myFolderBrowser
            .Description = "Please select a folder to create the .in file"
            .ShowNewFolderButton = False
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = path_name
            If .ShowDialog = DialogResult.OK Then
                path_name = myFolderBrowser.SelectedPath
                TextBox4.Text = path_name & "\" & model_name & ".in"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the settings into the model's user data: three strings, a bool, two longs, three unit
    ''' strings, a bool, three doubles and a string, which is the order Form1_Load reads back.
    ''' PutTitle then stores them under the title Form1_Load looks for. Without a running instance
    ''' nothing is written.
    ''' </summary>
    Private Sub save()
        On Error Resume Next
        Dim MyModel As femap.model
        Dim ud1 As femap.UserData
        MyModel = GetObject(, "femap.model")

        If Err.Number <> 0 Then
            Exit Sub
        End If

        ud1 = MyModel.feUserData

        heading = TextBox5.Text
        ud1.WriteString(path_name)
        ud1.WriteString(model_name)
        ud1.WriteString(heading)

        If CheckBox2.Checked = True Then
            interactive_mode = True
        End If
        If CheckBox2.Checked = False Then
            interactive_mode = False
        End If
        ud1.WriteBool(interactive_mode)

        ncpu = Val(TextBox1.Text)
        ud1.WriteLong(ncpu)

        Dim memory_mode As Integer
        ' A SelectedIndex other than 0 or 1, such as -1 with no selection, leaves memory_mode at
        ' 0.
        Select Case ComboBox1.SelectedIndex
            Case 0
                memory_mode = 0
            Case 1
                memory_mode = 1
        End Select
        ud1.WriteLong(memory_mode)

        Dim MemUnit_Mstore As String = "MB"
        Dim MemUnit_Mmax As String = "MB"
        Dim MemUnit_Msparse As String = "MB"

        ' Units are stored by index but restored by text, so items 0, 1 and 2 of ComboBox2,
        ' ComboBox3 and ComboBox4 must read KB, MB and GB; any other index keeps MB.
        Select Case ComboBox2.SelectedIndex
            Case 0
                MemUnit_Mstore = "KB"
            Case 1
                MemUnit_Mstore = "MB"
            Case 2
                MemUnit_Mstore = "GB"
        End Select
        ud1.WriteString(MemUnit_Mstore)

        Select Case ComboBox3.SelectedIndex
            Case 0
                MemUnit_Mmax = "KB"
            Case 1
                MemUnit_Mmax = "MB"
            Case 2
                MemUnit_Mmax = "GB"
        End Select
        ud1.WriteString(MemUnit_Mmax)

        Select Case ComboBox4.SelectedIndex
            Case 0
                MemUnit_Msparse = "KB"
            Case 1
                MemUnit_Msparse = "MB"
            Case 2
                MemUnit_Msparse = "GB"
        End Select
        ud1.WriteString(MemUnit_Msparse)

        Dim automatic_memory As Boolean = False
        If CheckBox1.Checked Then
            automatic_memory = True
        End If
        If Not CheckBox1.Checked Then
            automatic_memory = False
        End If
        ud1.WriteBool(automatic_memory)

        Dim MSPARSE_NUM As Double = 0
        Dim MMAX_NUM As Double = 256
        Dim MSTORE_NUM As Double = 256
        ' Val turns an empty or non-numeric box into 0, so the 256 defaults above are replaced
        ' whenever this runs.
        MSPARSE_NUM = Val(TextBox2.Text)
        MMAX_NUM = Val(TextBox3.Text)
        MSTORE_NUM = Val(TextBox6.Text)

        ud1.WriteDouble(MSPARSE_NUM)
        ud1.WriteDouble(MMAX_NUM)
        ud1.WriteDouble(MSTORE_NUM)
        ' Records which path source CheckBox3 selected, so Form1_Load can set the box again.
        If CheckBox3.Checked Then
            job_name_switch = "femap"
        Else
            job_name_switch = "transor"
        End If
        ud1.WriteString(job_name_switch)

        Dim rc As Integer
        rc = ud1.PutTitle("zalmeria_analyze_data")

    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the box until the value passes. TextBox1 needs a number of
    ''' at least 1; IsNumeric also accepts values such as 1.5, which are rounded when stored in
    ''' ncpu.
    ''' </summary>
    Private Sub TextBox1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        If IsNumeric(TextBox1.Text) = True Then
            If Val(TextBox1.Text) < 1 Then
                MsgBox("Specified Value " & TextBox1.Text & " is Less Than 1", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' TextBox2 and TextBox3 accept zero, which the memory logic treats as unset; TextBox6 below
    ''' rejects zero.
    ''' </summary>
    Private Sub TextBox2_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        If IsNumeric(TextBox2.Text) = True Then
            If Val(TextBox2.Text) < 0.0 Then
                MsgBox("Specified Value " & TextBox2.Text & " is Less Than 0.0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub TextBox3_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        If IsNumeric(TextBox3.Text) = True Then
            If Val(TextBox3.Text) < 0.0 Then
                MsgBox("Specified Value " & TextBox3.Text & " is Less Than 0.0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub TextBox4_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox4.Validating
    End Sub


    Private Sub TextBox6_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox6.Validating
        If IsNumeric(TextBox6.Text) = True Then
            If Val(TextBox6.Text) <= 0 Then
                MsgBox("Specified Value " & TextBox6.Text & " is Less Than or Equal To 0", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the ComboBox1 rule while TextBox2 is typed in. Text that IsNumeric rejects,
    ''' including an empty box, changes nothing, so MMAX or MSPARSE keep their last value.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If ComboBox1.Text = "Max. Memory for Solution" Then
            If IsNumeric(TextBox2.Text) = True Then
                If TextBox2.Text = "" Then
                    ComboBox3.Enabled = True
                    TextBox3.Enabled = True
                    MMAX = 0
                Else
                    If TextBox2.Text = 0 Then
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
        End If
        If ComboBox1.Text = "Memory for Sparse Solver" Then
            If IsNumeric(TextBox2.Text) = True Then
                If TextBox2.Text = "" Then
                    MSPARSE = 0
                Else
                    If TextBox2.Text = 0 Then
                        MSPARSE = 0
                    Else
                        MSPARSE = Val(TextBox2.Text)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' MSTORE follows TextBox3 for Run_model_Click's -m flag; non-numeric or empty text leaves it
    ''' unchanged.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        If IsNumeric(TextBox3.Text) = True Then
            If TextBox3.Text = "" Then
                MSTORE = 0
            Else
                If TextBox3.Text = "0" Then
                    MSTORE = 0
                Else
                    MSTORE = Val(TextBox3.Text)
                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' MAUI follows TextBox6 for the aui -m option; Val's result is stored in an Int32, so it
    ''' becomes a whole number.
    ''' </summary>
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        If IsNumeric(TextBox6.Text) = True Then
            If TextBox6.Text = "" Then
                MAUI = 0
            Else
                If TextBox6.Text = "0" Then
                    MAUI = 0
                Else
                    MAUI = Val(TextBox6.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Allows digits only, plus backspace (character 8), which Case Else first rejects and the If
    ''' then lets through. No decimal point or minus sign can be typed.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select

        If Asc(e.KeyChar) = 8 Then    '8=backspace key
            e.Handled = False
        End If
    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select

        If Asc(e.KeyChar) = 8 Then    '8=backspace key
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Blocks the listed characters but not backslash or colon, so drive and folder parts can still
    ''' be typed; the click handlers check the full text again.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        Select Case e.KeyChar
            Case """"c, "*"c, "<"c, ">"c, "?"c, "|"c, "/"c
                e.Handled = True
        End Select

        If Asc(e.KeyChar) = 8 Then    '8=backspace key
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the same digit-only filter as TextBox2; TextBox6_Validating still rejects 0.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select

        If Asc(e.KeyChar) = 8 Then    '8=backspace key
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs after a user click, when Checked already holds the new state. Ticked means use the
    ''' model's own folder; if there is none, the box is cleared and the stored path, or My
    ''' Documents\Untitled, is used. Cleared means use the stored path; if there is none, the
    ''' model's folder is used, and with neither the box is ticked again.
    ''' </summary>
    Private Sub CheckBox3_Click(sender As Object, e As EventArgs) Handles CheckBox3.Click
        If CheckBox3.Checked Then
            If path_name_femap = "" Then
                CheckBox3.Checked = False
                If path_name_transor = "" Then
                    path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    model_name = "Untitled"
                    MsgBox("FEMAP model has not been saved yet. " & model_name & ".in was saved at " & path_name, MsgBoxStyle.Information, "Warning")
                Else
                    path_name = path_name_transor
                    model_name = model_name_transor
                    MsgBox("FEMAP model has not been saved yet. " & model_name & ".in was saved at " & path_name, MsgBoxStyle.Information, "Warning")
                End If
            Else
                path_name = path_name_femap
                model_name = model_name_femap
            End If
        Else
            If path_name_transor = "" Then
                If path_name_femap = "" Then
                    path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    model_name = "Untitled"
                    ' Setting Checked here raises CheckBox3_CheckedChanged, which disables
                    ' TextBox4 again.
                    CheckBox3.Checked = True
                    MsgBox("FEMAP model has not been saved yet. " & model_name & ".in was saved at " & path_name, MsgBoxStyle.Information, "Warning")
                Else
                    path_name = path_name_femap
                    model_name = model_name_femap
                End If
            Else
                path_name = path_name_transor
                model_name = model_name_transor
            End If
        End If

        ' TextBox4 is rebuilt from the chosen pair, replacing any edit typed into it.
        TextBox4.Text = path_name & "\" & model_name & ".in"
    End Sub

    ''' <summary>
    ''' TextBox4 can be edited only while the stored path is in use; with the model's own folder it
    ''' is locked.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then
            TextBox4.Enabled = False
        Else
            TextBox4.Enabled = True
        End If
    End Sub

End Class
