' Drives the analysis-settings dialog for the active FEMAP model. On load it reads a stored record
' from the model's user data, picks the matching Analysis_Type entry and calls that type's load
' routine. Changing Analysis_Type shows that type's panels, hides the rest and reloads them. The
' smaller handlers enable or disable dependent fields when a combo box, check box or radio button
' changes. OK calls the chosen type's save routine, writes the string "MELVAREL" and the type
' index 0–5 under the title "melvarel_analysis_set", then ends the program. That index must mean
' the same type in OK_Click, Form1_Load and the Analysis_Type item order.
Imports femap
Imports System.Math
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the last saved analysis type when the form opens. If no FEMAP instance is running,
    ''' or it has no active model, the method returns before any load routine runs, so the controls
    ''' keep their designer values.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' en-US uses a period as the decimal separator, so numeric text such as the "0.5" defaults
        ' set in this file formats and parses the same way whatever the machine's regional
        ' settings are.
        Dim culture = New CultureInfo("en-US")
        CultureInfo.DefaultThreadCurrentCulture = culture
        CultureInfo.DefaultThreadCurrentUICulture = culture

        ' Resume Next stays in force for the rest of the method, so a failing FEMAP call below is
        ' skipped rather than raising, and execution continues with whatever values the variables
        ' already hold.
        On Error Resume Next
        Dim App As femap.model
        ' An empty first argument makes GetObject attach to an already running FEMAP instance; if
        ' none is running, Err.Number is set and the check below returns.
        App = GetObject(, "femap.model")

        If Err.Number <> 0 Then
            Exit Sub
        End If

        Dim id As Integer
        With App
            Dim rc As femap.zReturnCode
            ' feAppGetModel fills id with the active model; FE_FAIL means no model is open, which
            ' is reported both in FEMAP's message pane and in a message box.
            rc = .feAppGetModel(id)

            If (rc = femap.zReturnCode.FE_FAIL) Then
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "There is no active FEMAP model")
                MsgBox("There is no active FEMAP model", MsgBoxStyle.Critical, "Error")
                Exit Sub
            End If
        End With

        Dim uData As femap.UserData
        ' The same user-data object is used here for reading and in OK_Click for writing.
        uData = App.feUserData

        ' Looks up the record under the title that OK_Click writes with PutTitle, so a model that
        ' was never saved from this dialog falls to the Else branch.
        Dim title_rc As Integer
        'GetTitle's return code
        title_rc = (uData.GetTitle("melvarel_analysis_set"))
        ' The stored record is read only when GetTitle returns FE_OK. Any other value falls back to
        ' Statics.
        If title_rc = femap.zReturnCode.FE_OK Then
            ' Fields are read in the order OK_Click writes them: the string first, then the long
            ' type index. l starts at 0, so if the read leaves it unchanged, statics is chosen.
            Dim s As String = "MELVAREL"
            Dim l As Integer = 0
            uData.ReadString(s)  'first read data so it doesn't keep reading it's title
            uData.ReadLong(l)

            ' The stored index maps to the six Analysis_Type entries. For example, a stored 3 sets
            ' "4..Frequency/Modes" and jumps to load_freq. Any value outside 0–5 exits with no
            ' panel loaded.
            Select Case l
                Case 0
                    Analysis_Type.Text = "1..Statics"
                    GoTo load_statics
                Case 1
                    Analysis_Type.Text = "2..Dynamic-Implict"
                    GoTo load_implicit
                Case 2
                    Analysis_Type.Text = "3..Dynamic-Explicit"
                    GoTo load_explicit
                Case 3
                    Analysis_Type.Text = "4..Frequency/Modes"
                    GoTo load_freq
                Case 4
                    Analysis_Type.Text = "5..Mode Superposition"
                    GoTo load_mode_superposition
                Case 5
                    Analysis_Type.Text = "6..Collapse Analysis"
                    GoTo load_collapse
                Case Else
                    Exit Sub
            End Select
        Else
            Analysis_Type.Text = "1..Statics"
            GoTo load_statics
        End If

' Each label calls one load routine and exits, so only the stored type's fields are loaded here;
' the last label needs no Exit Sub because End Sub follows.
load_statics:
        Call melvarel_statics_load()
        Exit Sub

load_implicit:
        Call melvarel_implicit_load()
        Exit Sub

load_explicit:
        Call melvarel_explicit_load()
        Exit Sub

load_freq:
        Call melvarel_freq_load()
        Exit Sub

load_mode_superposition:
        Call melvarel_mode_superposition_load()
        Exit Sub

load_collapse:
        Call melvarel_collapse_load()

    End Sub

    ''' <summary>
    ''' Only index 0 does anything; choosing index 1 or 2 leaves Analysis_Type and the panels as
    ''' they were.
    ''' </summary>
    Private Sub Analysis_Program_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Analysis_Program.SelectedIndexChanged
        Select Case Analysis_Program.SelectedIndex
            Case 0   'melvarel
                ' Clear resets SelectedIndex to -1, so the later assignment of 0 counts as a
                ' change. The item order below fixes the indices used by
                ' Analysis_Type_SelectedIndexChanged, OK_Click and Form1_Load.
                Analysis_Type.Items.Clear()
                ' The list is empty at this point, so this text matches no item and only sets what
                ' the box displays until an item is selected.
                Analysis_Type.Text = "1..Statics"
                Analysis_Type.Items.Add("1..Statics")
                Analysis_Type.Items.Add("2..Dynamic-Implict")
                Analysis_Type.Items.Add("3..Dynamic-Explicit")
                Analysis_Type.Items.Add("4..Frequency/Modes")
                Analysis_Type.Items.Add("5..Mode Superposition")
                Analysis_Type.Items.Add("6..Collapse Analysis")

                ' All six load routines run so every panel is filled, not just the visible one.
                Call melvarel_statics_load()
                Call melvarel_implicit_load()
                Call melvarel_explicit_load()
                Call melvarel_freq_load()
                Call melvarel_mode_superposition_load()
                Call melvarel_collapse_load()
                ' This fires Analysis_Type_SelectedIndexChanged, which shows the statics panel and
                ' calls melvarel_statics_load a second time.
                Analysis_Type.SelectedIndex = 0

            Case 1   'abaqus

            Case 2   'nastran

        End Select
    End Sub

    ''' <summary>
    ''' Exactly one panel is visible per type. Frequency and mode superposition share
    ''' GroupBox_melvarel_freq and differ only in its caption, layout and the extra superposition
    ''' group.
    ''' </summary>
    Private Sub Analysis_Type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Analysis_Type.SelectedIndexChanged
        Select Case Analysis_Type.SelectedIndex
            Case 0   'melvarel statics
                GroupBox_melvarel_statics.Show()
                GroupBox_melvarel_implicit.Hide()
                GroupBox_melvarel_explicit.Hide()
                GroupBox_melvarel_freq.Hide()
                GroupBox_melvarel_mode_superposition.Hide()
                GroupBox_melvarel_collapse.Hide()
                Call melvarel_statics_load()

            Case 1  'melvarel implicit
                GroupBox_melvarel_statics.Hide()
                GroupBox_melvarel_implicit.Show()
                GroupBox_melvarel_explicit.Hide()
                GroupBox_melvarel_freq.Hide()
                GroupBox_melvarel_mode_superposition.Hide()
                GroupBox_melvarel_collapse.Hide()
                Call melvarel_implicit_load()

            Case 2  'melvarel explicit
                GroupBox_melvarel_statics.Hide()
                GroupBox_melvarel_implicit.Hide()
                GroupBox_melvarel_explicit.Show()
                GroupBox_melvarel_freq.Hide()
                GroupBox_melvarel_mode_superposition.Hide()
                GroupBox_melvarel_collapse.Hide()
                Call melvarel_explicit_load()

            Case 3  'melvarel freq/modes
                GroupBox_melvarel_statics.Hide()
                GroupBox_melvarel_implicit.Hide()
                GroupBox_melvarel_explicit.Hide()
                GroupBox_melvarel_freq.Show()
                ' The frequency layout places sub-groups freq5–freq8 at these Top values; case 4
                ' moves each one down by 94 pixels (20→114, 86→180, 153→247, 224→318).
                GroupBox_melvarel_freq.Text = "Frequency Analysis Settings"
                GroupBox_melvarel_freq5.Top = 20
                GroupBox_melvarel_freq6.Top = 86
                GroupBox_melvarel_freq7.Top = 153
                GroupBox_melvarel_freq8.Top = 224
                ' If radio 2 was left checked in superposition mode, checking radio 1 fires both
                ' radio handlers and re-enables the freq sub-groups, so the frequency panel is not
                ' shown with them disabled.
                RadioButton_melvarel_mode_superposition1.Checked = True
                GroupBox_melvarel_mode_superposition.Hide()
                GroupBox_melvarel_collapse.Hide()
                Call melvarel_freq_load()

            Case 4  'melvarel mode superposition
                GroupBox_melvarel_statics.Hide()
                GroupBox_melvarel_implicit.Hide()
                GroupBox_melvarel_explicit.Hide()
                GroupBox_melvarel_freq.Show()
                GroupBox_melvarel_freq.Text = "Mode Superposition"
                GroupBox_melvarel_freq5.Top = 114
                GroupBox_melvarel_freq6.Top = 180
                GroupBox_melvarel_freq7.Top = 247
                GroupBox_melvarel_freq8.Top = 318
                ' The radio buttons are not reset here, so the superposition panel keeps whichever
                ' option was last chosen, along with the enabled state it set.
                GroupBox_melvarel_mode_superposition.Show()
                GroupBox_melvarel_collapse.Hide()
                Call melvarel_mode_superposition_load()

            Case 5 'melvarel collapse analysis
                GroupBox_melvarel_statics.Hide()
                GroupBox_melvarel_implicit.Hide()
                GroupBox_melvarel_explicit.Hide()
                GroupBox_melvarel_freq.Hide()
                GroupBox_melvarel_mode_superposition.Hide()
                GroupBox_melvarel_collapse.Show()
                Call melvarel_collapse_load()

        End Select
    End Sub

    ''' <summary>
    ''' Saves the settings of the selected type, records which type was chosen, then terminates the
    ''' application.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' Resume Next stays active for the whole handler, so a failing save or write call does not
        ' stop the End below from running.
        On Error Resume Next
        Dim App As femap.model
        App = GetObject(, "femap.model")
        ' End terminates the process at once; no save routine runs and no user data is written.
        If Err.Number <> 0 Then
            MsgBox("The FEMAP model could not be reached; the analysis settings were not saved.", MsgBoxStyle.Critical, "Error")
            End 'If the Femap broke
        End If
        Dim uData As femap.UserData
        uData = App.feUserData

        Dim s As String
        Dim l As Integer
        Dim rc As Integer

        s = "MELVAREL"
        l = 0
        ' l is preset to 0, so a SelectedIndex of -1 (nothing selected) writes type 0 without
        ' calling any save routine.
        Select Case Analysis_Type.SelectedIndex
            Case 0   'melvarel statics
                l = 0
                Call melvarel_statics_save()
            Case 1  'melvarel implicit
                l = 1
                Call melvarel_implicit_save()
            Case 2  'melvarel explicit
                l = 2
                Call melvarel_explicit_save()
            Case 3 'melvarel frequency/modes
                l = 3
                Call melvarel_freq_save()
            Case 4 'mode superposition
                l = 4
                Call melvarel_mode_superposition_save()
            Case 5 'collapse
                l = 5
                ' If REopenDialog is True after the call, the handler returns before writing the
                ' record or ending, so the dialog stays open for correction.
                Dim REopenDialog As Boolean = False
                Call melvarel_collapse_save(REopenDialog)
                If REopenDialog = True Then
                    Exit Sub
                End If
        End Select

        ' Writes the string and then the long, the order Form1_Load reads them. PutTitle stores
        ' the data under the title that GetTitle looks up. rc is not checked before End.
        uData.WriteString(s)
        uData.WriteLong(l)
        rc = uData.PutTitle("melvarel_analysis_set")
        End

    End Sub

    ''' <summary>
    ''' End terminates without writing anything, so the stored type and settings from the last OK
    ''' stay as they were.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        End
    End Sub

    ''' <summary>
    ''' Only the displacement-based method enables CheckBox_melvarel_statics1. Text boxes 11 and 12 are
    ''' disabled in every other case here; with the displacement-based method they follow the checkbox.
    ''' </summary>
    Private Sub ComboBox_melvarel_statics1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_melvarel_statics1.SelectedIndexChanged
        ' Case 3 is the only one that enables both GroupBox_melvarel_statics3 and
        ' GroupBox_melvarel_statics4; case 2 enables only GroupBox_melvarel_statics3.
        Select Case ComboBox_melvarel_statics1.SelectedIndex
            Case 0  'incompressible solid method
                GroupBox_melvarel_statics2.Enabled = False
                GroupBox_melvarel_statics3.Enabled = False
                GroupBox_melvarel_statics4.Enabled = False
                CheckBox_melvarel_statics1.Enabled = False
                TextBox_melvarel_statics11.Enabled = False
                TextBox_melvarel_statics12.Enabled = False

            Case 1 'displacement-based
                GroupBox_melvarel_statics2.Enabled = True
                GroupBox_melvarel_statics3.Enabled = False
                GroupBox_melvarel_statics4.Enabled = False
                CheckBox_melvarel_statics1.Enabled = True
                ' The checkbox's current state is read here because its CheckedChanged handler
                ' only fires on a change and would not re-sync the text boxes after the method is
                ' switched back to displacement-based.
                TextBox_melvarel_statics11.Enabled = (CheckBox_melvarel_statics1.CheckState = CheckState.Checked)
                TextBox_melvarel_statics12.Enabled = (CheckBox_melvarel_statics1.CheckState = CheckState.Checked)

            Case 2 'pressure-displacement
                GroupBox_melvarel_statics2.Enabled = False
                GroupBox_melvarel_statics3.Enabled = True
                GroupBox_melvarel_statics4.Enabled = False
                CheckBox_melvarel_statics1.Enabled = False
                TextBox_melvarel_statics11.Enabled = False
                TextBox_melvarel_statics12.Enabled = False

            Case 3 'pressure-velicity/displacement
                GroupBox_melvarel_statics2.Enabled = False
                GroupBox_melvarel_statics3.Enabled = True
                GroupBox_melvarel_statics4.Enabled = True
                CheckBox_melvarel_statics1.Enabled = False
                TextBox_melvarel_statics11.Enabled = False
                TextBox_melvarel_statics12.Enabled = False

        End Select
    End Sub

    Private Sub ComboBox_melvarel_statics3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_melvarel_statics3.SelectedIndexChanged
        ' Only the 1-point option disables TextBox_melvarel_statics13; the 2- and 3-point options
        ' both enable it.
        Select Case ComboBox_melvarel_statics3.SelectedIndex
            Case 0  '1 point gauss formula
                TextBox_melvarel_statics13.Enabled = False

            Case 1 '2 point gauss formula
                TextBox_melvarel_statics13.Enabled = True

            Case 2 '3 point gauss formula
                TextBox_melvarel_statics13.Enabled = True

        End Select
    End Sub

    Private Sub ComboBox_melvarel_statics4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_melvarel_statics4.SelectedIndexChanged
        ' The same rule as ComboBox_melvarel_statics3: the 1-point option disables both text
        ' boxes, and any other option enables both.
        Select Case ComboBox_melvarel_statics4.SelectedIndex
            Case 0  '1 point gauss formula
                TextBox_melvarel_statics14.Enabled = False
                TextBox_melvarel_statics15.Enabled = False

            Case 1 '2 point gauss formula
                TextBox_melvarel_statics14.Enabled = True
                TextBox_melvarel_statics15.Enabled = True

            Case 2 '3 point gauss formula
                TextBox_melvarel_statics14.Enabled = True
                TextBox_melvarel_statics15.Enabled = True

        End Select
    End Sub

    Private Sub CheckBox_melvarel_statics1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_melvarel_statics1.CheckedChanged
        ' A CheckState of Indeterminate matches neither case and leaves both text boxes unchanged.
        Select Case CheckBox_melvarel_statics1.CheckState
            Case CheckState.Checked
                TextBox_melvarel_statics11.Enabled = True
                TextBox_melvarel_statics12.Enabled = True

            Case CheckState.Unchecked
                TextBox_melvarel_statics11.Enabled = False
                TextBox_melvarel_statics12.Enabled = False

        End Select

    End Sub

    ''' <summary>
    ''' Only the General option enables GroupBox_melvarel_implicit2.
    ''' </summary>
    Private Sub ComboBox_melvarel_implicit1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_melvarel_implicit1.SelectedIndexChanged
        Select Case ComboBox_melvarel_implicit1.SelectedIndex
            Case 0 'incompressible or linear material or shell
                GroupBox_melvarel_implicit2.Enabled = False

            Case 1 'General
                GroupBox_melvarel_implicit2.Enabled = True

        End Select
    End Sub

    Private Sub ComboBox_melvarel_implicit3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_melvarel_implicit3.SelectedIndexChanged
        ' Choosing either method resets text boxes 4–6 to 0.5, 0.25 and 0.5, discarding edits.
        ' Newmark leaves 4 and 5 editable, while Bathe leaves only 6 editable.
        Select Case ComboBox_melvarel_implicit3.SelectedIndex
            Case 0 'Newmark
                ComboBox_melvarel_implicit3.Text = "Newmark"
                TextBox_melvarel_implicit4.Text = "0.5"
                TextBox_melvarel_implicit5.Text = "0.25"
                TextBox_melvarel_implicit6.Text = "0.5"
                TextBox_melvarel_implicit4.Enabled = True
                TextBox_melvarel_implicit5.Enabled = True
                TextBox_melvarel_implicit6.Enabled = False

            Case 1 'Bathe
                ComboBox_melvarel_implicit3.Text = "Bathe"
                TextBox_melvarel_implicit4.Text = "0.5"
                TextBox_melvarel_implicit5.Text = "0.25"
                TextBox_melvarel_implicit6.Text = "0.5"
                TextBox_melvarel_implicit4.Enabled = False
                TextBox_melvarel_implicit5.Enabled = False
                TextBox_melvarel_implicit6.Enabled = True

        End Select
    End Sub

    Private Sub ComboBox_melvarel_implicit4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_melvarel_implicit4.SelectedIndexChanged
        ' Only the regular method disables TextBox_melvarel_implicit7; the modified and secant
        ' methods both enable it.
        Select Case ComboBox_melvarel_implicit4.SelectedIndex
            Case 0 'regular newton-raphson
                TextBox_melvarel_implicit7.Enabled = False

            Case 1 'modified newton=raphson
                TextBox_melvarel_implicit7.Enabled = True

            Case 2 'secant newton-raphson
                TextBox_melvarel_implicit7.Enabled = True

        End Select
    End Sub

    Private Sub ComboBox_melvarel_implicit5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_melvarel_implicit5.SelectedIndexChanged
        ' Disabling GroupBox_melvarel_implicit7 disables every control inside it at once. The Text
        ' assignment repeats the selected item's caption.
        Select Case ComboBox_melvarel_implicit5.SelectedIndex
            Case 0 'No
                ComboBox_melvarel_implicit5.Text = "No"
                GroupBox_melvarel_implicit7.Enabled = False  'disable the entire group box

            Case 1 'First Step Only
                ComboBox_melvarel_implicit5.Text = "First Step Only"
                GroupBox_melvarel_implicit7.Enabled = True  'enable the entire group box

            Case 2 'For All Steps
                ComboBox_melvarel_implicit5.Text = "For All Steps"
                GroupBox_melvarel_implicit7.Enabled = True  'enable the entire group box

        End Select
    End Sub

    Private Sub ComboBox_melvarel_explicit1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_melvarel_explicit1.SelectedIndexChanged
        ' Cases 1 and 2 act alike; only user-specified nodes disable the two text boxes.
        Select Case ComboBox_melvarel_explicit1.SelectedIndex
            Case 0 'user specified nodes
                TextBox_melvarel_explicit1.Enabled = False
                TextBox_melvarel_explicit2.Enabled = False

            Case 1 'automatically constructed nodes
                TextBox_melvarel_explicit1.Enabled = True
                TextBox_melvarel_explicit2.Enabled = True

            Case 2 'automatically constructed nodes
                TextBox_melvarel_explicit1.Enabled = True
                TextBox_melvarel_explicit2.Enabled = True

        End Select
    End Sub

    Private Sub CheckBox_melvarel_freq1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_melvarel_freq1.CheckedChanged
        ' TextBox_melvarel_freq3 is enabled exactly when the checkbox is checked.
        If CheckBox_melvarel_freq1.Checked = False Then
            TextBox_melvarel_freq3.Enabled = False
            Exit Sub
        End If
        TextBox_melvarel_freq3.Enabled = True
    End Sub

    Private Sub CheckBox_melvarel_freq5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_melvarel_freq5.CheckedChanged
        ' Text box 7 and ComboBox_melvarel_freq5 follow the checkbox together.
        If CheckBox_melvarel_freq5.Checked = False Then
            TextBox_melvarel_freq7.Enabled = False
            ComboBox_melvarel_freq5.Enabled = False
            Exit Sub
        End If
        TextBox_melvarel_freq7.Enabled = True
        ComboBox_melvarel_freq5.Enabled = True
    End Sub

    Private Sub ComboBox_melvarel_freq4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_melvarel_freq4.SelectedIndexChanged
        ' Only subspace iteration disables TextBox_melvarel_freq6; any other index leaves it
        ' enabled.
        Select Case ComboBox_melvarel_freq4.SelectedIndex
            Case 0 'general eigenvalue
                'enable all
                TextBox_melvarel_freq6.Enabled = True
            Case 1 'generalized davidson
                'enable all
                TextBox_melvarel_freq6.Enabled = True

            Case 2 'SUBSPACE ITERATION
                'disable all but the vectors
                TextBox_melvarel_freq6.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' This handler and the one for RadioButton_melvarel_mode_superposition2 mirror each other. Both
    ''' fire on a switch and reach the same state. GroupBox_melvarel_freq4 is not part of this set and
    ''' keeps its state.
    ''' </summary>
    Private Sub RadioButton_melvarel_mode_superposition1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_melvarel_mode_superposition1.CheckedChanged
        ' Also reached when Analysis_Type_SelectedIndexChanged checks this radio for the frequency
        ' panel.
        If RadioButton_melvarel_mode_superposition1.Checked = True Then
            GroupBox_melvarel_freq1.Enabled = True
            GroupBox_melvarel_freq2.Enabled = True
            GroupBox_melvarel_freq3.Enabled = True
            GroupBox_melvarel_freq5.Enabled = True
            GroupBox_melvarel_freq6.Enabled = True
            GroupBox_melvarel_freq7.Enabled = True
            GroupBox_melvarel_freq8.Enabled = True
        Else
            ' Reached when radio 2 becomes checked; it sets the same seven groups to disabled as
            ' radio 2's own handler does.
            GroupBox_melvarel_freq1.Enabled = False
            GroupBox_melvarel_freq2.Enabled = False
            GroupBox_melvarel_freq3.Enabled = False
            GroupBox_melvarel_freq5.Enabled = False
            GroupBox_melvarel_freq6.Enabled = False
            GroupBox_melvarel_freq7.Enabled = False
            GroupBox_melvarel_freq8.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Choosing this option disables every freq sub-group except GroupBox_melvarel_freq4.
    ''' </summary>
    Private Sub RadioButton_melvarel_mode_superposition2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_melvarel_mode_superposition2.CheckedChanged
        If RadioButton_melvarel_mode_superposition2.Checked = True Then
            GroupBox_melvarel_freq1.Enabled = False
            GroupBox_melvarel_freq2.Enabled = False
            GroupBox_melvarel_freq3.Enabled = False
            GroupBox_melvarel_freq5.Enabled = False
            GroupBox_melvarel_freq6.Enabled = False
            GroupBox_melvarel_freq7.Enabled = False
            GroupBox_melvarel_freq8.Enabled = False
        Else
            ' Reached when radio 1 becomes checked; it enables the same seven groups that radio
            ' 1's handler enables, so the order in which the two handlers fire does not change the
            ' result.
            GroupBox_melvarel_freq1.Enabled = True
            GroupBox_melvarel_freq2.Enabled = True
            GroupBox_melvarel_freq3.Enabled = True
            GroupBox_melvarel_freq5.Enabled = True
            GroupBox_melvarel_freq6.Enabled = True
            GroupBox_melvarel_freq7.Enabled = True
            GroupBox_melvarel_freq8.Enabled = True

        End If
    End Sub

End Class
