' Edits, stores and launches a two-input coupled analysis from a dialog attached to the Femap
' session that GetObject finds running. On load the dialog restores file paths and solver options
' from named user-data records of that model. The "fsi_analyze_data" record that save() writes
' takes precedence over two older single-solver records. Text, combo and checkbox handlers keep
' the memory fields MMAX, MSPARSE and MSTORE in step with the controls. OK and Run both check the
' two .dat paths and call save(), and Run then builds an adfsi.exe command line from those fields
' and starts it with Shell, waiting until it exits.
Imports System.ComponentModel
Namespace fsi_analyze
''' <summary>
''' Dialog attached to the running Femap model. It edits the two MELVAREL input file paths and the
''' solver CPU and memory options, keeps them in the model's user data under "fsi_analyze_data", and
''' can launch adfsi.exe.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Declared without a type, so it holds whatever the registry lookup returns, or Nothing when
    ''' the value is absent. It is read once when the form is constructed and is the base folder for
    ''' the x64 executable.
    ''' </summary>
    Private MELVAREL_HOME = My.Computer.Registry.GetValue( _
    "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Session Manager\Environment", _
    "ADINAHOME97", Nothing)

    Private model As Long
    Private ModelName As String
    ''' <summary>
    ''' Directory and base name (no extension) of the two input files. They are filled on load and
    ''' by OK or Run, and save() writes all four in this order.
    ''' </summary>
    Private melvarel_path_name As String = ""
    Private melvarel_model_name As String = ""
    Private zalmeria_path_name As String = ""
    Private zalmeria_model_name As String = ""
    ''' <summary>
    ''' Size in the ComboBox3 unit passed with -m. TextBox3_TextChanged updates it, and 256 applies
    ''' until that text changes.
    ''' </summary>
    Private MSTORE As Double = 256
    ''' <summary>
    ''' Sparse-solver size in the ComboBox2 unit passed with -ms. It is set from TextBox2 only while
    ''' ComboBox1 shows the sparse-solver mode.
    ''' </summary>
    Private MSPARSE As Double
    ''' <summary>
    ''' Max solution memory in the ComboBox2 unit passed with -mm. Zero makes Run fall back to the
    ''' -m/-ms pair, so the handlers reset it to 0 when that mode is off or TextBox2 holds zero.
    ''' </summary>
    Private MMAX As Double
    ''' <summary>
    ''' Thread count passed with -t. Run and save re-read it from TextBox1 with Val, so the text box
    ''' is what counts.
    ''' </summary>
    Private ncpu As Integer = 1


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' From here on a failing statement is skipped instead of raising. A missing record or an
        ' unreadable stored value therefore leaves the defaults in place rather than aborting the
        ' load.
        On Error Resume Next

        ' Attaches to an already running instance; if none is running, the form opens with its
        ' designer defaults and nothing is restored.
        Dim App As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        ' End terminates the whole process, not just this form, when the home value is missing or
        ' empty, or when its folder is gone.
        If MELVAREL_HOME = "" Then
            MsgBox("Please add %ADINAHOME97% to your PATH environment variable", MsgBoxStyle.Critical, "Error")
            End
        End If
        If My.Computer.FileSystem.DirectoryExists(MELVAREL_HOME) = False Then
            MsgBox("Cannnot find MELVAREL system under " & """" & MELVAREL_HOME & """"c & _
                   ". Please reinstall it.", MsgBoxStyle.Critical, "Error")
            End
        End If


        Dim udata As femap.UserData = App.feUserData
        ' Older record holding only the first file's path and name. A path of "" shows just the
        ' name, while "C:\run" with "beam" shows "C:\run\beam.dat".
        Dim rc As Integer = udata.GetTitle("analyze_data")
        If rc = femap.zReturnCode.FE_OK Then
            udata.ReadString(melvarel_path_name)
            udata.ReadString(melvarel_model_name)
            If melvarel_path_name = "" Then
                TextBox4.Text = melvarel_model_name & ".dat"
            Else
                TextBox4.Text = melvarel_path_name & "\" & melvarel_model_name & ".dat"
            End If
        End If

        Dim udata1 As femap.UserData = App.feUserData
        ' Second older record, read the same way into TextBox5.
        rc = udata1.GetTitle("zalmeria_analyze_data")
        If rc = femap.zReturnCode.FE_OK Then
            udata1.ReadString(zalmeria_path_name)
            udata1.ReadString(zalmeria_model_name)
            If zalmeria_path_name = "" Then
                TextBox5.Text = zalmeria_model_name & ".dat"
            Else
                TextBox5.Text = zalmeria_path_name & "\" & zalmeria_model_name & ".dat"
            End If
        End If


        Dim udata2 As femap.UserData = App.feUserData
        ' Combined record written by save(). When present it overrides what the two older records
        ' put into TextBox4 and TextBox5, and a blank name leaves the box empty instead of showing
        ' ".dat".
        rc = udata2.GetTitle("fsi_analyze_data")
        If rc = femap.zReturnCode.FE_OK Then

            udata2.ReadString(melvarel_path_name)
            udata2.ReadString(melvarel_model_name)
            udata2.ReadString(zalmeria_path_name)
            udata2.ReadString(zalmeria_model_name)

            If melvarel_path_name = "" Then
                If melvarel_model_name = "" Then
                    TextBox4.Text = ""
                Else
                    TextBox4.Text = melvarel_model_name & ".dat"
                End If
            Else
                TextBox4.Text = melvarel_path_name & "\" & melvarel_model_name & ".dat"
            End If

            If zalmeria_path_name = "" Then
                If zalmeria_model_name = "" Then
                    TextBox5.Text = ""
                Else
                    TextBox5.Text = zalmeria_model_name & ".dat"
                End If
            Else
                TextBox5.Text = zalmeria_path_name & "\" & zalmeria_model_name & ".dat"
            End If

            ' The reads below consume values in exactly the order save() writes them: four
            ' strings, ncpu, the mode index, the two unit strings, the Automatic flag, then the
            ' two numbers. Reordering either side shifts every later value.
            udata2.ReadLong(ncpu)
            TextBox1.Text = ncpu

            ' Defaults that stay in place if the record ends early or a read fails under Resume
            ' Next.
            Dim CheckBox1_Checked As Boolean
            Dim TextBox2_Text As Double
            Dim TextBox3_Text As Double
            Dim ComboBox1_SelectedIndex As Integer = 0
            Dim ComboBox2_Text As String = "MB"
            Dim ComboBox3_Text As String = "MB"
            CheckBox1_Checked = False

            udata2.ReadLong(ComboBox1_SelectedIndex)
            udata2.ReadString(ComboBox2_Text)
            udata2.ReadString(ComboBox3_Text)
            udata2.ReadBool(CheckBox1_Checked)

            ' Indices other than 0 or 1, and unit strings other than KB, MB or GB, leave the combo
            ' text as designed. Mode and units are restored before TextBox2, so its TextChanged
            ' handler derives MMAX or MSPARSE under the restored mode.
            Select Case ComboBox1_SelectedIndex
                Case 0
                    ComboBox1.Text = "Max. Memory for Solution"
                Case 1
                    ComboBox1.Text = "Memory for Sparse Solver"
            End Select

            Select Case ComboBox2_Text
                Case "KB"
                    ComboBox2.Text = "KB"
                Case "MB"
                    ComboBox2.Text = "MB"
                Case "GB"
                    ComboBox2.Text = "GB"
            End Select

            Select Case ComboBox3_Text
                Case "KB"
                    ComboBox3.Text = "KB"
                Case "MB"
                    ComboBox3.Text = "MB"
                Case "GB"
                    ComboBox3.Text = "GB"
            End Select


            ' Setting TextBox2 and TextBox3 fires their TextChanged handlers, which turn these
            ' numbers into MMAX or MSPARSE and MSTORE. For example, mode 0 with 4096 makes MMAX
            ' 4096 and disables the -m inputs.
            TextBox2_Text = 0
            TextBox3_Text = 256
            udata2.ReadDouble(TextBox2_Text)
            udata2.ReadDouble(TextBox3_Text)
            TextBox2.Text = TextBox2_Text
            TextBox3.Text = TextBox3_Text


            ' Restored last so that, if this turns Automatic on, CheckedChanged computes MMAX from
            ' RAM in the already restored ComboBox2 unit and replaces the value taken from
            ' TextBox2.
            If CheckBox1_Checked = True Then
                CheckBox1.Checked = True
            End If
            If CheckBox1_Checked = False Then
                CheckBox1.Checked = False
            End If
        End If
    End Sub

    Private Sub system_info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles system_info.Click
        ' Using disposes the info dialog once it closes.
        Using m As New MemoInfo
            m.ShowDialog()
        End Using

    End Sub

    Private Sub Run_model_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_model.Click

        ' Errors are skipped from here on, so each check below returns explicitly and the Shell
        ' outcome is read from Err further down.
        On Error Resume Next

        Dim App As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If


        ' Checked before Path.GetDirectoryName, which throws on such characters. The same three
        ' checks then run for the second file.
        If TextBox4.Text.IndexOfAny(System.IO.Path.GetInvalidPathChars()) > -1 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid directory or filename for MELVAREL Structures data input file.")
            MsgBox("Please specify a valid directory or filename for MELVAREL Structures data input file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' Only the directory and base name are kept, so any typed extension is replaced:
        ' "C:\run\beam.txt" is checked and launched as "C:\run\beam.dat".
        melvarel_path_name = System.IO.Path.GetDirectoryName(TextBox4.Text)
        melvarel_model_name = System.IO.Path.GetFileNameWithoutExtension(TextBox4.Text)
        If melvarel_model_name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) > -1 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid filename for MELVAREL Structures data input file.")
            MsgBox("Please specify a valid filename for MELVAREL Structures data input file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(melvarel_path_name & "\" & melvarel_model_name & ".dat") = False Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "MELVAREL Structures data input file " & melvarel_model_name & ".dat does not exists.")
            MsgBox("MELVAREL Structures data input file " & melvarel_model_name & ".dat does not exists.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If


        If TextBox5.Text.IndexOfAny(System.IO.Path.GetInvalidPathChars()) > -1 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid directory or filename for MELVAREL CFD data input file.")
            MsgBox("Please specify a valid directory or filename for MELVAREL CFD data input file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        zalmeria_path_name = System.IO.Path.GetDirectoryName(TextBox5.Text)
        zalmeria_model_name = System.IO.Path.GetFileNameWithoutExtension(TextBox5.Text)
        If zalmeria_model_name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) > -1 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid filename for MELVAREL CFD data input file.")
            MsgBox("Please specify a valid filename for MELVAREL CFD data input file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(zalmeria_path_name & "\" & zalmeria_model_name & ".dat") = False Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "MELVAREL CFD data input file " & zalmeria_model_name & ".dat does not exists.")
            MsgBox("MELVAREL CFD data input file " & zalmeria_model_name & ".dat does not exists.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' Settings are stored before launching, so they persist even if the solver fails to start.
        save()

        Dim MELVAREL_FSI As String
        Dim MELVAREL_STRUCTURE As String
        Dim MSTORE_STRING As String
        Dim MSPARSE_STRING As String
        Dim MMAX_STRING As String
        Dim MEMORY_STRING As String = ""
        MSTORE_STRING = ""
        MSPARSE_STRING = ""
        MMAX_STRING = ""

        ' Each fragment stays empty if its combo text is not KB, MB or GB. The -m fragment has no
        ' leading space because it comes right after the executable's trailing space.
        If ComboBox3.Text = "KB" Then
            MSTORE_STRING = "-m " & MSTORE & "KB"
        ElseIf ComboBox3.Text = "MB" Then
            MSTORE_STRING = "-m " & MSTORE & "MB"
        ElseIf ComboBox3.Text = "GB" Then
            MSTORE_STRING = "-m " & MSTORE & "GB"
        End If


        If ComboBox2.Text = "KB" Then
            MSPARSE_STRING = " -ms " & MSPARSE & "KB"
        ElseIf ComboBox2.Text = "MB" Then
            MSPARSE_STRING = " -ms " & MSPARSE & "MB"
        ElseIf ComboBox2.Text = "GB" Then
            MSPARSE_STRING = " -ms " & MSPARSE & "GB"
        End If

        ' The -mm fragment takes its unit from ComboBox2, the same combo that sets the -ms unit.
        If ComboBox2.Text = "KB" Then
            MMAX_STRING = " -mm " & MMAX & "KB"
        ElseIf ComboBox2.Text = "MB" Then
            MMAX_STRING = " -mm " & MMAX & "MB"
        ElseIf ComboBox2.Text = "GB" Then
            MMAX_STRING = " -mm " & MMAX & "GB"
        End If

        ' Val followed by the implicit Integer conversion rounds halves to even: "2.5" gives 2,
        ' "3.5" gives 4, and non-numeric text gives 0.
        ncpu = Val(TextBox1.Text)

        ' Max-memory mode with a non-zero MMAX passes only -mm and -t, for example " -mm 2048MB -t
        ' 4". Any other case passes the store and sparse sizes: MSTORE 256 MB, MSPARSE 512 MB and
        ' 2 threads give "-m 256MB -ms 512MB -t 2".
        If ComboBox1.Text = "Max. Memory for Solution" And MMAX <> 0 Then
            MEMORY_STRING = MMAX_STRING & " -t " & ncpu

        Else
            MEMORY_STRING = MSTORE_STRING & MSPARSE_STRING & " -t " & ncpu
        End If

        MELVAREL_FSI = MELVAREL_HOME & "\x64\adfsi.exe "
        ' Both full paths are wrapped in double quotes, so folders containing spaces stay one
        ' argument each.
        MELVAREL_STRUCTURE = " " & """" & melvarel_path_name & "\" & melvarel_model_name & ".dat" & """" & " " & """" & _
                                  zalmeria_path_name & "\" & zalmeria_model_name & ".dat" & """"

        ' The x64 folder must exist under the home folder; if it does not, nothing is launched.
        If My.Computer.FileSystem.DirectoryExists(MELVAREL_HOME & "\x64") = True Then
            MELVAREL_FSI = MELVAREL_HOME & "\x64\adfsi.exe "
        Else
            MsgBox("Cannnot find adfsi.exe under " & """" & MELVAREL_HOME & "\x64" & """"c & _
                   ". Please reinstall it.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' Cleared so the check after Shell sees only a failure from the launch, not one left by an
        ' earlier skipped statement.
        Err.Clear()
        ' ComboBox4 selects an extra leading switch: index 0 adds none, 1 adds -xf and 2 adds -xa,
        ' and any other index launches nothing. Shell is told to wait, so the dialog stays blocked
        ' until the process exits.
        Select Case ComboBox4.SelectedIndex
            Case 0
                Call Shell(MELVAREL_FSI & MEMORY_STRING & MELVAREL_STRUCTURE, AppWinStyle.NormalFocus, True)
            Case 1
                Call Shell(MELVAREL_FSI & "-xf " & MEMORY_STRING & MELVAREL_STRUCTURE, AppWinStyle.NormalFocus, True)
            Case 2
                Call Shell(MELVAREL_FSI & "-xa " & MEMORY_STRING & MELVAREL_STRUCTURE, AppWinStyle.NormalFocus, True)
        End Select
        If Err.Number <> 0 Then
            MsgBox("Cannot start " & """" & MELVAREL_FSI.Trim() & """" & ": " & Err.Description, MsgBoxStyle.Critical, "Error")
        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Ticking Automatic locks all memory inputs and falls through to compute MMAX from
        ' physical RAM. Unticking re-enables them, takes MMAX back from TextBox2 in max-memory
        ' mode or zeroes it otherwise, and returns early.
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
            Exit Sub
        End If

        ' When the Automatic box is ticked, MMAX becomes 80% of physical RAM in the
        ' ComboBox2 unit. For 16 GiB (17179869184 bytes) that is 13107.2 MB, which CULng rounds to
        ' 13107. In GB it is 12.8, which rounds to 13. The product 1024*1024*1024 is 1073741824,
        ' still inside Integer range.
        If ComboBox2.Text = "KB" Then
            MMAX = My.Computer.Info.TotalPhysicalMemory * 0.8 / 1024
        End If

        If ComboBox2.Text = "MB" Then
            MMAX = My.Computer.Info.TotalPhysicalMemory * 0.8 / (1024 * 1024)
        End If

        If ComboBox2.Text = "GB" Then
            MMAX = My.Computer.Info.TotalPhysicalMemory * 0.8 / (1024 * 1024 * 1024)
        End If

        ' If ComboBox2 shows none of the three units, the previous MMAX is kept and only rounded
        ' here.
        MMAX = CULng(MMAX)

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' Handles a change of mode the same way TextBox2_TextChanged handles a change of number.
        ' In max-memory mode, a non-zero TextBox2 becomes MMAX and the -m inputs are locked, since
        ' Run will not pass them. In sparse mode, MMAX is zeroed so Run takes the -m/-ms branch,
        ' and TextBox2 becomes MSPARSE.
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
        On Error Resume Next

        Dim App As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        ' Same three checks per file as in Run_model_Click; OK then stores the settings and closes
        ' without launching.
        If TextBox4.Text.IndexOfAny(System.IO.Path.GetInvalidPathChars()) > -1 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid directory or filename for MELVAREL Structures data input file.")
            MsgBox("Please specify a valid directory or filename for MELVAREL Structures data input file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        melvarel_path_name = System.IO.Path.GetDirectoryName(TextBox4.Text)
        melvarel_model_name = System.IO.Path.GetFileNameWithoutExtension(TextBox4.Text)
        If melvarel_model_name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) > -1 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid filename for MELVAREL Structures data input file.")
            MsgBox("Please specify a valid filename for MELVAREL Structures data input file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(melvarel_path_name & "\" & melvarel_model_name & ".dat") = False Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "MELVAREL Structures data input file " & melvarel_model_name & ".dat does not exists.")
            MsgBox("MELVAREL Structures data input file " & melvarel_model_name & ".dat does not exists.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        If TextBox5.Text.IndexOfAny(System.IO.Path.GetInvalidPathChars()) > -1 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid directory or filename for MELVAREL CFD data input file.")
            MsgBox("Please specify a valid directory or filename for MELVAREL CFD data input file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        zalmeria_path_name = System.IO.Path.GetDirectoryName(TextBox5.Text)
        zalmeria_model_name = System.IO.Path.GetFileNameWithoutExtension(TextBox5.Text)
        If zalmeria_model_name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) > -1 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Please specify a valid filename for MELVAREL CFD data input file.")
            MsgBox("Please specify a valid filename for MELVAREL CFD data input file.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(zalmeria_path_name & "\" & zalmeria_model_name & ".dat") = False Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "MELVAREL CFD data input file " & zalmeria_model_name & ".dat does not exists.")
            MsgBox("MELVAREL CFD data input file " & zalmeria_model_name & ".dat does not exists.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        save()
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Closes without saving, so edits made since the last OK or Run are not stored in the
        ' model.
        Me.Close()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        OpenFileDialog1.Title = "Please Select a MELVAREL Structures .dat File"
        ' Starts in this file's folder, else in the other file's folder, else in Documents. The
        ' folders come from the fields set by load, OK or Run, not from the current text box.
        If melvarel_path_name = "" Then
            If zalmeria_path_name = "" Then
                OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Else
                OpenFileDialog1.InitialDirectory = zalmeria_path_name
            End If
        Else
            OpenFileDialog1.InitialDirectory = melvarel_path_name
        End If
        ' Pre-fills the stored base name; with no name yet this is just ".dat".
        OpenFileDialog1.FileName = melvarel_model_name & ".dat"
        OpenFileDialog1.Filter = "MELVAREL Structures Input Files (*.dat)|*.dat|All files (*.*)|*.*"
        OpenFileDialog1.ShowDialog()

    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        ' Only the text box changes here; the path and name fields are re-parsed from it on OK or
        ' Run.
        TextBox4.Text = OpenFileDialog1.FileName.ToString()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        OpenFileDialog2.Title = "Please Select a MELVAREL CFD .dat File"
        ' Same folder fallback as Button1_Click, with the two files' roles swapped.
        If zalmeria_path_name = "" Then
            If melvarel_path_name = "" Then
                OpenFileDialog2.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Else
                OpenFileDialog2.InitialDirectory = melvarel_path_name
            End If
        Else
            OpenFileDialog2.InitialDirectory = zalmeria_path_name
        End If
        OpenFileDialog2.FileName = zalmeria_model_name & ".dat"
        OpenFileDialog2.Filter = "MELVAREL CFD Input Files (*.dat)|*.dat|All files (*.*)|*.*"
        OpenFileDialog2.ShowDialog()

    End Sub

    Private Sub OpenFileDialog2_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog2.FileOk
        TextBox5.Text = OpenFileDialog2.FileName.ToString()
    End Sub

    Private Sub save()
        On Error Resume Next

        Dim App As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        ' Writes the combined record that Form1_Load reads back; the order of the writes here is
        ' the record format and must match those reads.
        Dim CheckBox1_Checked As Boolean
        Dim udata As femap.UserData = App.feUserData
        udata.WriteString(melvarel_path_name)
        udata.WriteString(melvarel_model_name)
        udata.WriteString(zalmeria_path_name)
        udata.WriteString(zalmeria_model_name)

        ' ncpu is refreshed from the text box, so an edit made since load is stored even when Run
        ' was not used.
        ncpu = Val(TextBox1.Text)
        udata.WriteLong(ncpu)
        Dim TextBox2_Text As Double
        Dim TextBox3_Text As Double
        Dim ComboBox1_SelectedIndex As Integer

        ' A SelectedIndex of -1 (nothing selected) stores 0, the max-memory mode.
        Select Case ComboBox1.SelectedIndex
            Case 0
                ComboBox1_SelectedIndex = 0
            Case 1
                ComboBox1_SelectedIndex = 1
        End Select

        udata.WriteLong(ComboBox1_SelectedIndex)

        Dim ComboBox2_Text As String = "MB"
        Dim ComboBox3_Text As String = "MB"

        ' Units are stored as text, and an unselected combo stores "MB".
        Select Case ComboBox2.SelectedIndex
            Case 0
                ComboBox2_Text = "KB"
            Case 1
                ComboBox2_Text = "MB"
            Case 2
                ComboBox2_Text = "GB"
        End Select

        udata.WriteString(ComboBox2_Text)


        Select Case ComboBox3.SelectedIndex
            Case 0
                ComboBox3_Text = "KB"
            Case 1
                ComboBox3_Text = "MB"
            Case 2
                ComboBox3_Text = "GB"
        End Select

        udata.WriteString(ComboBox3_Text)

        CheckBox1_Checked = False
        If CheckBox1.Checked = True Then
            CheckBox1_Checked = True
        End If
        If CheckBox1.Checked = False Then
            CheckBox1_Checked = False
        End If

        udata.WriteBool(CheckBox1_Checked)

        TextBox2_Text = 0
        TextBox3_Text = 16

        ' Val reads the leading number and gives 0 for empty text, so the 16 above is replaced by
        ' whatever Val returns.
        TextBox2_Text = Val(TextBox2.Text)
        TextBox3_Text = Val(TextBox3.Text)

        udata.WriteDouble(TextBox2_Text)
        udata.WriteDouble(TextBox3_Text)
        ' Stores the written values under the title that Form1_Load looks up.
        Dim rc As Integer = udata.PutTitle("fsi_analyze_data")


    End Sub

    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating

        ' Cancelling keeps focus in the box until the value is fixed. "0" and "abc" are rejected,
        ' while "1.5" passes and later becomes 2 through Integer rounding.
        If IsNumeric(TextBox1.Text) Then
            If Val(TextBox1.Text) < 1 Then
                MsgBox("Specified Value " & TextBox1.Text & " is Less Than 1", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        ' Zero is allowed here; the handlers above treat a zero size as unset.
        If IsNumeric(TextBox2.Text) Then
            If Val(TextBox2.Text) < 0 Then
                MsgBox("Specified Value " & TextBox2.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub TextBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        ' Same rule for the -m size, where 0 is also accepted.
        If IsNumeric(TextBox3.Text) Then
            If Val(TextBox3.Text) < 0 Then
                MsgBox("Specified Value " & TextBox3.Text & " is Less Than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub TextBox4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox4.Validating

    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Non-numeric text, including an empty box, fails IsNumeric, so MMAX and MSPARSE keep
        ' their last values while the box is being cleared.
        If ComboBox1.Text = "Max. Memory for Solution" Then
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
        ' MSTORE keeps its last value while the text is non-numeric. Only the exact text "0" takes
        ' the explicit zero branch, but Val gives 0 for "00" anyway.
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

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' Only digits and backspace get through, so a decimal point or minus sign cannot be typed
        ' into the memory sizes.
        Select Case e.KeyChar
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select

        ' Allow backspace keystrokes.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c
            Case Else
                e.Handled = True
        End Select

        ' Allow backspace keystrokes.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' Blocks the wildcard, quote, angle-bracket, slash and pipe characters, which are invalid
        ' in Windows paths. Backslash and colon stay allowed, so full paths can still be typed.
        Select Case e.KeyChar
            Case "*"c, "?"c
                e.Handled = True
            Case """"c, "<"c, ">"c
                e.Handled = True
            Case "/"c, "|"c
                e.Handled = True
        End Select

        ' Allow backspace keystrokes.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Same filter as TextBox4, for the second file path.
        Select Case e.KeyChar
            Case "*"c, "?"c
                e.Handled = True
            Case """"c, "<"c, ">"c
                e.Handled = True
            Case "/"c, "|"c
                e.Handled = True
        End Select

        ' Allow backspace keystrokes.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

End Class
End Namespace
