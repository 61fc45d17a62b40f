Imports femap
Imports System.Math
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the static-analysis controls from the "melvarel_statics" record, or from fixed defaults
    ''' when there is none. The reads must stay in exactly the order melvarel_statics_save writes them:
    ''' string, long, double, double, string, long, long, double, four doubles, string, double,
    ''' double, string, double, string, double, double, 20 fields in all. Adding, removing or
    ''' reordering a field on one side shifts every later value on load.
    ''' </summary>
    Private Sub melvarel_statics_load()

        ' From here on, any runtime error skips only the failing statement and execution
        ' continues. A failed read or conversion therefore leaves a variable holding its preset
        ' value instead of stopping the load.
        On Error Resume Next


        Dim myModel As femap.model
        ' The empty first argument attaches to an already running instance. When none is running,
        ' Err is set and the method returns without touching the form.
        myModel = GetObject(, "femap.model") 'get the current model
        If Err.Number <> 0 Then
            Exit Sub 'error probably no model currently active
        End If

        Dim theUserData As femap.UserData 'Create a new UserData object
        theUserData = myModel.feUserData()


        'retriave data from title
        Dim rc As Integer
        ' GetTitle positions the record for reading. Only FE_OK is taken as "found". Any other
        ' return, including a failed call skipped by On Error Resume Next, falls through to the
        ' defaults branch.
        rc = theUserData.GetTitle("melvarel_statics")


        If rc = femap.zReturnCode.FE_OK Then
            ' The title was found retrieve all the data from the title and reassign it to the form
            Dim ATS_SCHEME As String
            ATS_SCHEME = "ATS"
            ' The preset is what the form uses if the read leaves the variable unchanged.
            theUserData.ReadString(ATS_SCHEME)

            ' A stored keyword not listed here leaves the combo box text as it was.
            Select Case ATS_SCHEME
                Case "OFF"
                    ' Each text must match a combo box item exactly, so that the display text and
                    ' SelectedIndex stay in step with the keyword chosen on save.
                    ComboBox_melvarel_statics1.Text = "None"
                Case "ATS"
                    ComboBox_melvarel_statics1.Text = "Automatic Time Stepping (ATS)"
                Case "TLA"
                    ComboBox_melvarel_statics1.Text = "Total Load Application (TLA)"
                Case "TLA-S"
                    ComboBox_melvarel_statics1.Text = "TLA with Stabilization (TLA-S)"
            End Select

            Dim MAX_SUBDIVISIONS As Integer
            Dim MAX_TIME_STEP_FACTOR, TIME_STEP_DIVIDING_FACTOR As Double
            Dim MODIFY_TIME_STEP As String
            MAX_SUBDIVISIONS = 10
            MAX_TIME_STEP_FACTOR = 3
            TIME_STEP_DIVIDING_FACTOR = 2.0
            MODIFY_TIME_STEP = "AUTOMATIC"
            theUserData.ReadLong(MAX_SUBDIVISIONS)
            theUserData.ReadDouble(MAX_TIME_STEP_FACTOR)
            theUserData.ReadDouble(TIME_STEP_DIVIDING_FACTOR)
            theUserData.ReadString(MODIFY_TIME_STEP)

            TextBox_melvarel_statics1.Text = MAX_SUBDIVISIONS
            TextBox_melvarel_statics2.Text = MAX_TIME_STEP_FACTOR
            TextBox_melvarel_statics3.Text = TIME_STEP_DIVIDING_FACTOR

            Select Case MODIFY_TIME_STEP
                Case "AUTOMATIC"
                    ComboBox_melvarel_statics2.Text = "Determined by MELVAREL"
                Case "NO"
                    ComboBox_melvarel_statics2.Text = "Match Convergence"
                Case "YES"
                    ComboBox_melvarel_statics2.Text = "Match Solution Time"
                Case "ORIGINAL"
                    ComboBox_melvarel_statics2.Text = "Return to Original"
            End Select


            Dim NUMBER_OF_TIME_STEPS As Integer
            Dim MAX_NUMBER_OF_EQ_ITERTAIONS As Integer
            Dim MAX_INCREMENTAL_DISPLACEMENT_FACTOR As Double
            NUMBER_OF_TIME_STEPS = 50
            MAX_NUMBER_OF_EQ_ITERTAIONS = 30
            MAX_INCREMENTAL_DISPLACEMENT_FACTOR = 0.05
            theUserData.ReadLong(NUMBER_OF_TIME_STEPS)
            theUserData.ReadLong(MAX_NUMBER_OF_EQ_ITERTAIONS)
            theUserData.ReadDouble(MAX_INCREMENTAL_DISPLACEMENT_FACTOR)

            TextBox_melvarel_statics4.Text = NUMBER_OF_TIME_STEPS
            TextBox_melvarel_statics5.Text = MAX_NUMBER_OF_EQ_ITERTAIONS
            TextBox_melvarel_statics6.Text = MAX_INCREMENTAL_DISPLACEMENT_FACTOR


            Dim TLA_S_STIFFNESS_STABILIZATION_FACTOR, TLA_S_LOW_SPEED_DAMPING_FACTOR, TLA_S_LOW_SPEED_INERTIA_FACTOR, TLA_S_CONTACT_DAMPING_FACTOR As Double

            TLA_S_STIFFNESS_STABILIZATION_FACTOR = 0.0000000001
            TLA_S_LOW_SPEED_DAMPING_FACTOR = 0.0001
            TLA_S_LOW_SPEED_INERTIA_FACTOR = 1
            TLA_S_CONTACT_DAMPING_FACTOR = 0.001
            theUserData.ReadDouble(TLA_S_STIFFNESS_STABILIZATION_FACTOR)
            theUserData.ReadDouble(TLA_S_LOW_SPEED_DAMPING_FACTOR)
            theUserData.ReadDouble(TLA_S_LOW_SPEED_INERTIA_FACTOR)
            theUserData.ReadDouble(TLA_S_CONTACT_DAMPING_FACTOR)

            TextBox_melvarel_statics7.Text = TLA_S_STIFFNESS_STABILIZATION_FACTOR
            TextBox_melvarel_statics8.Text = TLA_S_LOW_SPEED_DAMPING_FACTOR
            TextBox_melvarel_statics9.Text = TLA_S_LOW_SPEED_INERTIA_FACTOR
            TextBox_melvarel_statics10.Text = TLA_S_CONTACT_DAMPING_FACTOR

            Dim USE_LOW_SPEED_DYNAMICS As String
            Dim LOW_SPEED_DAMPING_FACTOR, LOW_SPEED_INERTIA_FACTOR As Double
            Dim STIFFNESS_MATRIX_STABILIZATION As String
            Dim STABILIZATION_FACTOR As Double
            USE_LOW_SPEED_DYNAMICS = "NO"
            LOW_SPEED_DAMPING_FACTOR = 0.0001
            LOW_SPEED_INERTIA_FACTOR = 1
            STIFFNESS_MATRIX_STABILIZATION = "AUTOMATIC"
            STABILIZATION_FACTOR = 0.0000000001
            theUserData.ReadString(USE_LOW_SPEED_DYNAMICS)
            theUserData.ReadDouble(LOW_SPEED_DAMPING_FACTOR)
            theUserData.ReadDouble(LOW_SPEED_INERTIA_FACTOR)
            theUserData.ReadString(STIFFNESS_MATRIX_STABILIZATION)
            theUserData.ReadDouble(STABILIZATION_FACTOR)


            ' Low-speed dynamics is shown as on only for ATS. Its two factor text boxes are
            ' enabled together with the checkbox so their state follows it.
            If USE_LOW_SPEED_DYNAMICS = "YES" And ATS_SCHEME = "ATS" Then
                CheckBox_melvarel_statics1.CheckState = CheckState.Checked
                TextBox_melvarel_statics11.Enabled = True
                TextBox_melvarel_statics12.Enabled = True
            Else
                CheckBox_melvarel_statics1.CheckState = CheckState.Unchecked
                TextBox_melvarel_statics11.Enabled = False
                TextBox_melvarel_statics12.Enabled = False
            End If
            ' The values are filled in even when the boxes are disabled, so they survive a later
            ' save unchanged.
            TextBox_melvarel_statics11.Text = LOW_SPEED_DAMPING_FACTOR
            TextBox_melvarel_statics12.Text = LOW_SPEED_INERTIA_FACTOR

            Select Case STIFFNESS_MATRIX_STABILIZATION
                Case "NO"
                    ComboBox_melvarel_statics3.Text = "No"
                Case "YES"
                    ComboBox_melvarel_statics3.Text = "Yes"
                Case "AUTOMATIC"
                    ComboBox_melvarel_statics3.Text = "Automatic"
            End Select

            TextBox_melvarel_statics13.Text = STABILIZATION_FACTOR

            Dim CONTACT_DAMPING As String
            Dim CONTACT_DAMPING_NORMAL, CONTACT_DAMPING_TANGENTIAL As Double
            CONTACT_DAMPING = "NO"
            CONTACT_DAMPING_NORMAL = 0.0
            CONTACT_DAMPING_TANGENTIAL = 0.0
            theUserData.ReadString(CONTACT_DAMPING)
            theUserData.ReadDouble(CONTACT_DAMPING_NORMAL)
            theUserData.ReadDouble(CONTACT_DAMPING_TANGENTIAL)


            Select Case CONTACT_DAMPING
                Case "NO"
                    ComboBox_melvarel_statics4.Text = "No"
                Case "INITIAL"
                    ComboBox_melvarel_statics4.Text = "First Step Only"
                Case "CONSTANT"
                    ComboBox_melvarel_statics4.Text = "For All Steps"
            End Select

            TextBox_melvarel_statics14.Text = CONTACT_DAMPING_NORMAL
            TextBox_melvarel_statics15.Text = CONTACT_DAMPING_TANGENTIAL

        Else
            'Title doesn't exist -> assign default values
            ComboBox_melvarel_statics1.Text = "Automatic Time Stepping (ATS)"
            ' Only this default branch sets the group boxes' enabled state. The found-record
            ' branch leaves them as they are.
            GroupBox_melvarel_statics2.Enabled = True
            GroupBox_melvarel_statics3.Enabled = False
            GroupBox_melvarel_statics4.Enabled = False
            GroupBox_melvarel_statics5.Enabled = True
            TextBox_melvarel_statics1.Text = "10"
            TextBox_melvarel_statics2.Text = "3"
            TextBox_melvarel_statics3.Text = "2"
            ComboBox_melvarel_statics2.Text = "Determined by MELVAREL"
            TextBox_melvarel_statics4.Text = "50"
            TextBox_melvarel_statics5.Text = "30"
            TextBox_melvarel_statics6.Text = "0.05"
            ' Written in a form Val reads back exactly, so saving an untouched form stores 1E-10.
            TextBox_melvarel_statics7.Text = "1.0e-10"
            TextBox_melvarel_statics8.Text = "0.0001"
            TextBox_melvarel_statics9.Text = "1.0"
            TextBox_melvarel_statics10.Text = "0.001"
            CheckBox_melvarel_statics1.CheckState = CheckState.Unchecked
            TextBox_melvarel_statics11.Enabled = False
            TextBox_melvarel_statics12.Enabled = False
            TextBox_melvarel_statics11.Text = "0.0001"
            TextBox_melvarel_statics12.Text = "1.0"
            ComboBox_melvarel_statics3.Text = "No"
            TextBox_melvarel_statics13.Text = "1.0e-10"
            ComboBox_melvarel_statics4.Text = "No"
            TextBox_melvarel_statics14.Text = "0.0"
            TextBox_melvarel_statics15.Text = "0.0"
        End If


    End Sub

    ''' <summary>
    ''' Writes the static-analysis controls to the "melvarel_statics" record. The field order here is
    ''' the layout that melvarel_statics_load reads back, so both methods must change together.
    ''' </summary>
    Private Sub melvarel_statics_save()

        ' Errors are skipped statement by statement. If a Val result overflows the Integer it is
        ' assigned to, that assignment is skipped and the preset value above is written instead.
        ' For example, "9999999999" leaves MAX_SUBDIVISIONS at 10.
        On Error Resume Next

        Dim myModel As femap.model
        ' With no running instance, nothing is written and the existing record is left as it was.
        myModel = GetObject(, "femap.model") 'get the current model
        If Err.Number <> 0 Then
            Exit Sub 'error probably no model currently active
        End If

        Dim theUserData As femap.UserData 'Create a new UserData object
        theUserData = myModel.feUserData()

        ' define the ATS scheme
        Dim ats_scheme As String
        ats_scheme = "ATS"

        ' The index-to-keyword order must match the item order in the combo box and the keyword
        ' cases in melvarel_statics_load. A SelectedIndex of -1, with nothing selected, keeps "ATS".
        Select Case ComboBox_melvarel_statics1.SelectedIndex
            Case 0
                ats_scheme = "OFF"
            Case 1
                ats_scheme = "ATS"
            Case 2
                ats_scheme = "TLA"
            Case 3
                ats_scheme = "TLA-S"
        End Select
        theUserData.WriteString(ats_scheme)

        ' define Time Control
        Dim MAX_SUBDIVISIONS As Integer
        Dim MAX_TIME_STEP_FACTOR, TIME_STEP_DIVIDING_FACTOR As Double
        Dim MODIFY_TIME_STEP As String

        MAX_SUBDIVISIONS = 10
        MAX_TIME_STEP_FACTOR = 3
        TIME_STEP_DIVIDING_FACTOR = 2.0
        MODIFY_TIME_STEP = "AUTOMATIC"

        ' Val reads the leading numeric part and ignores the rest, with "." as the decimal point.
        ' "12abc" gives 12, "abc" or an empty box gives 0, and "1.0e-10" gives 1E-10. Assigning
        ' the Double to an Integer rounds to the nearest even value, so "2.5" gives 2 and "3.5"
        ' gives 4.
        MAX_SUBDIVISIONS = Val(TextBox_melvarel_statics1.Text)
        MAX_TIME_STEP_FACTOR = Val(TextBox_melvarel_statics2.Text)
        TIME_STEP_DIVIDING_FACTOR = Val(TextBox_melvarel_statics3.Text)

        ' Index order AUTOMATIC, NO, YES, ORIGINAL must match both the combo box items and the
        ' keyword cases in the load method.
        Select Case ComboBox_melvarel_statics2.SelectedIndex
            Case 0
                MODIFY_TIME_STEP = "AUTOMATIC"
            Case 1
                MODIFY_TIME_STEP = "NO"
            Case 2
                MODIFY_TIME_STEP = "YES"
            Case 3
                MODIFY_TIME_STEP = "ORIGINAL"
        End Select

        ' WriteLong takes a 32-bit value, which matches the VB.NET Integer used here.
        theUserData.WriteLong(MAX_SUBDIVISIONS)
        theUserData.WriteDouble(MAX_TIME_STEP_FACTOR)
        theUserData.WriteDouble(TIME_STEP_DIVIDING_FACTOR)
        theUserData.WriteString(MODIFY_TIME_STEP)

        ' define Equilibrium Control
        Dim NUMBER_OF_TIME_STEPS As Integer
        Dim MAX_NUMBER_OF_EQ_ITERTAIONS As Integer
        Dim MAX_INCREMENTAL_DISPLACEMENT_FACTOR As Double

        NUMBER_OF_TIME_STEPS = 50
        MAX_NUMBER_OF_EQ_ITERTAIONS = 30
        MAX_INCREMENTAL_DISPLACEMENT_FACTOR = 0.05

        ' Same Val rules apply: fractional counts are rounded and non-numeric text becomes 0.
        NUMBER_OF_TIME_STEPS = Val(TextBox_melvarel_statics4.Text)
        MAX_NUMBER_OF_EQ_ITERTAIONS = Val(TextBox_melvarel_statics5.Text)
        MAX_INCREMENTAL_DISPLACEMENT_FACTOR = Val(TextBox_melvarel_statics6.Text)

        theUserData.WriteLong(NUMBER_OF_TIME_STEPS)
        theUserData.WriteLong(MAX_NUMBER_OF_EQ_ITERTAIONS)
        theUserData.WriteDouble(MAX_INCREMENTAL_DISPLACEMENT_FACTOR)


        ' define TLA-S Settings
        Dim TLA_S_STIFFNESS_STABILIZATION_FACTOR, TLA_S_LOW_SPEED_DAMPING_FACTOR, TLA_S_LOW_SPEED_INERTIA_FACTOR, TLA_S_CONTACT_DAMPING_FACTOR As Double

        TLA_S_STIFFNESS_STABILIZATION_FACTOR = 0.0000000001
        TLA_S_LOW_SPEED_DAMPING_FACTOR = 0.0001
        TLA_S_LOW_SPEED_INERTIA_FACTOR = 1
        TLA_S_CONTACT_DAMPING_FACTOR = 0.001

        TLA_S_STIFFNESS_STABILIZATION_FACTOR = Val(TextBox_melvarel_statics7.Text)
        TLA_S_LOW_SPEED_DAMPING_FACTOR = Val(TextBox_melvarel_statics8.Text)
        TLA_S_LOW_SPEED_INERTIA_FACTOR = Val(TextBox_melvarel_statics9.Text)
        TLA_S_CONTACT_DAMPING_FACTOR = Val(TextBox_melvarel_statics10.Text)


        theUserData.WriteDouble(TLA_S_STIFFNESS_STABILIZATION_FACTOR)
        theUserData.WriteDouble(TLA_S_LOW_SPEED_DAMPING_FACTOR)
        theUserData.WriteDouble(TLA_S_LOW_SPEED_INERTIA_FACTOR)
        theUserData.WriteDouble(TLA_S_CONTACT_DAMPING_FACTOR)

        'define Other
        Dim USE_LOW_SPEED_DYNAMICS As String
        Dim LOW_SPEED_DAMPING_FACTOR, LOW_SPEED_INERTIA_FACTOR As Double
        Dim STIFFNESS_MATRIX_STABILIZATION As String
        Dim STABILIZATION_FACTOR As Double

        USE_LOW_SPEED_DYNAMICS = "NO"
        LOW_SPEED_DAMPING_FACTOR = 0.0001
        LOW_SPEED_INERTIA_FACTOR = 1
        STIFFNESS_MATRIX_STABILIZATION = "NO"
        STABILIZATION_FACTOR = 0.0000000001

        ' The checkbox alone decides the flag here, whatever the ATS scheme. On load, however,
        ' it is shown checked only when the scheme is also "ATS".
        If CheckBox_melvarel_statics1.CheckState = CheckState.Checked Then
            USE_LOW_SPEED_DYNAMICS = "YES"
        Else
            USE_LOW_SPEED_DYNAMICS = "NO"
        End If

        ' These two are written even when their text boxes are disabled, so the record always
        ' keeps all 20 fields.
        LOW_SPEED_DAMPING_FACTOR = Val(TextBox_melvarel_statics11.Text)
        LOW_SPEED_INERTIA_FACTOR = Val(TextBox_melvarel_statics12.Text)


        ' Index order No, Yes, Automatic must match the item order and the keyword cases in
        ' melvarel_statics_load.
        Select Case ComboBox_melvarel_statics3.SelectedIndex
            Case 0
                STIFFNESS_MATRIX_STABILIZATION = "NO"
            Case 1
                STIFFNESS_MATRIX_STABILIZATION = "YES"
            Case 2
                STIFFNESS_MATRIX_STABILIZATION = "AUTOMATIC"
        End Select

        STABILIZATION_FACTOR = Val(TextBox_melvarel_statics13.Text)


        theUserData.WriteString(USE_LOW_SPEED_DYNAMICS)
        theUserData.WriteDouble(LOW_SPEED_DAMPING_FACTOR)
        theUserData.WriteDouble(LOW_SPEED_INERTIA_FACTOR)
        theUserData.WriteString(STIFFNESS_MATRIX_STABILIZATION)
        theUserData.WriteDouble(STABILIZATION_FACTOR)

        'define Contact Damping
        Dim CONTACT_DAMPING As String
        Dim CONTACT_DAMPING_NORMAL, CONTACT_DAMPING_TANGENTIAL As Double
        CONTACT_DAMPING = "NO"
        CONTACT_DAMPING_NORMAL = 0.0
        CONTACT_DAMPING_TANGENTIAL = 0.0

        ' Index order No, First Step Only, For All Steps must match the item order and the keyword
        ' cases in melvarel_statics_load.
        Select Case ComboBox_melvarel_statics4.SelectedIndex
            Case 0
                CONTACT_DAMPING = "NO"
            Case 1
                CONTACT_DAMPING = "INITIAL"
            Case 2
                CONTACT_DAMPING = "CONSTANT"
        End Select

        CONTACT_DAMPING_NORMAL = Val(TextBox_melvarel_statics14.Text)
        CONTACT_DAMPING_TANGENTIAL = Val(TextBox_melvarel_statics15.Text)

        theUserData.WriteString(CONTACT_DAMPING)
        theUserData.WriteDouble(CONTACT_DAMPING_NORMAL)
        theUserData.WriteDouble(CONTACT_DAMPING_TANGENTIAL)

        'save the data
        Dim mReturnCode As Integer
        ' The record is stored under this title only after every field has been written. The title
        ' string must match the one passed to GetTitle in melvarel_statics_load.
        mReturnCode = theUserData.puttitle("melvarel_statics")


    End Sub

    ''' <summary>
    ''' Fills the implicit-dynamics controls from the "melvarel_implicit" record, or from defaults when
    ''' there is none. The read order must match melvarel_implicit_save: string, long, double, double,
    ''' string, string, three doubles, string, double, string, double, double, 14 fields.
    ''' </summary>
    Private Sub melvarel_implicit_load()

        On Error Resume Next

        Dim myModel As femap.model
        myModel = GetObject(, "femap.model") 'get the current model
        If Err.Number <> 0 Then
            Exit Sub 'error probably no model currently active
        End If

        Dim theUserData As femap.UserData 'Create a new UserData object
        theUserData = myModel.feUserData()


        'retriave data from title
        Dim rc As Integer
        ' Only FE_OK counts as found, as in the statics load.
        rc = theUserData.GetTitle("melvarel_implicit")


        If rc = femap.zReturnCode.FE_OK Then
            ' The title was found retrieve all the data from the title and reassign it to the form
            Dim ATS_SCHEME As String
            ATS_SCHEME = "ATS"
            theUserData.ReadString(ATS_SCHEME)

            ' Only "OFF" and "ATS" are handled, because the implicit save writes only these two
            ' keywords.
            Select Case ATS_SCHEME
                Case "OFF"
                    ComboBox_melvarel_implicit1.Text = "None"
                Case "ATS"
                    ComboBox_melvarel_implicit1.Text = "Automatic Time Stepping (ATS)"
            End Select

            Dim MAX_SUBDIVISIONS As Integer
            Dim MAX_TIME_STEP_FACTOR, TIME_STEP_DIVIDING_FACTOR As Double
            Dim MODIFY_TIME_STEP As String
            MAX_SUBDIVISIONS = 15
            MAX_TIME_STEP_FACTOR = 3
            TIME_STEP_DIVIDING_FACTOR = 2.0
            MODIFY_TIME_STEP = "AUTOMATIC"

            theUserData.ReadLong(MAX_SUBDIVISIONS)
            theUserData.ReadDouble(MAX_TIME_STEP_FACTOR)
            theUserData.ReadDouble(TIME_STEP_DIVIDING_FACTOR)
            theUserData.ReadString(MODIFY_TIME_STEP)

            TextBox_melvarel_implicit1.Text = MAX_SUBDIVISIONS
            TextBox_melvarel_implicit2.Text = MAX_TIME_STEP_FACTOR
            TextBox_melvarel_implicit3.Text = TIME_STEP_DIVIDING_FACTOR

            Select Case MODIFY_TIME_STEP
                Case "AUTOMATIC"
                    ComboBox_melvarel_implicit2.Text = "Determined by MELVAREL"
                Case "NO"
                    ComboBox_melvarel_implicit2.Text = "Match Convergence"
                Case "YES"
                    ComboBox_melvarel_implicit2.Text = "Match Solution Time"
                Case "ORIGINAL"
                    ComboBox_melvarel_implicit2.Text = "Return to Original"
            End Select

            ' The method keyword sits between the time-control fields and the three method
            ' parameters, and is read in that position.
            Dim MTHOD As String
            Dim DELTA, ALPHA, GAMMA As Double

            MTHOD = "COMPOSITE"
            DELTA = 0.5
            ALPHA = 0.25
            GAMMA = 0.5
            theUserData.ReadString(MTHOD)
            theUserData.ReadDouble(DELTA)
            theUserData.ReadDouble(ALPHA)
            theUserData.ReadDouble(GAMMA)

            ' Only the two keywords written by melvarel_implicit_save are recognised. Anything else
            ' leaves the combo box text unchanged.
            Select Case MTHOD
                Case "NEWMARK"
                    ComboBox_melvarel_implicit3.Text = "Newmark"
                Case "COMPOSITE"
                    ComboBox_melvarel_implicit3.Text = "Bathe"
            End Select

            TextBox_melvarel_implicit4.Text = DELTA
            TextBox_melvarel_implicit5.Text = ALPHA
            TextBox_melvarel_implicit6.Text = GAMMA

            Dim STIFFNESS_MATRIX_STABILIZATION As String
            Dim STABILIZATION_FACTOR As Double
            STIFFNESS_MATRIX_STABILIZATION = "NO"
            STABILIZATION_FACTOR = 0.0000000001
            theUserData.ReadString(STIFFNESS_MATRIX_STABILIZATION)
            theUserData.ReadDouble(STABILIZATION_FACTOR)

            Select Case STIFFNESS_MATRIX_STABILIZATION
                Case "NO"
                    ComboBox_melvarel_implicit4.Text = "No"
                Case "YES"
                    ComboBox_melvarel_implicit4.Text = "Yes"
                Case "AUTOMATIC"
                    ComboBox_melvarel_implicit4.Text = "Automatic"
            End Select

            TextBox_melvarel_implicit7.Text = STABILIZATION_FACTOR

            Dim CONTACT_DAMPING As String
            Dim CONTACT_DAMPING_NORMAL, CONTACT_DAMPING_TANGENTIAL As Double
            CONTACT_DAMPING = "NO"
            CONTACT_DAMPING_NORMAL = 0.0
            CONTACT_DAMPING_TANGENTIAL = 0.0
            theUserData.ReadString(CONTACT_DAMPING)
            theUserData.ReadDouble(CONTACT_DAMPING_NORMAL)
            theUserData.ReadDouble(CONTACT_DAMPING_TANGENTIAL)


            Select Case CONTACT_DAMPING
                Case "NO"
                    ComboBox_melvarel_implicit5.Text = "No"
                Case "INITIAL"
                    ComboBox_melvarel_implicit5.Text = "First Step Only"
                Case "CONSTANT"
                    ComboBox_melvarel_implicit5.Text = "For All Steps"
            End Select

            TextBox_melvarel_implicit8.Text = CONTACT_DAMPING_NORMAL
            TextBox_melvarel_implicit9.Text = CONTACT_DAMPING_TANGENTIAL

        Else
            'Title doesn't exist -> assign default values
            ComboBox_melvarel_implicit1.Text = "Automatic Time Stepping (ATS)"
            GroupBox_melvarel_implicit2.Enabled = True
            TextBox_melvarel_implicit1.Text = "10"
            TextBox_melvarel_implicit2.Text = "3"
            TextBox_melvarel_implicit3.Text = "2"
            ComboBox_melvarel_implicit2.Text = "Determined by MELVAREL"
            ComboBox_melvarel_implicit3.Text = "Bathe"
            TextBox_melvarel_implicit4.Text = "0.5"
            TextBox_melvarel_implicit5.Text = "0.25"
            TextBox_melvarel_implicit6.Text = "0.5"
            ComboBox_melvarel_implicit4.Text = "Automatic"
            TextBox_melvarel_implicit7.Text = "1.0e-10"
            ComboBox_melvarel_implicit5.Text = "No"
            TextBox_melvarel_implicit8.Text = "0.0"
            TextBox_melvarel_implicit9.Text = "0.0"
        End If

    End Sub
    ''' <summary>
    ''' Writes the implicit-dynamics controls to the "melvarel_implicit" record, in the field order
    ''' that melvarel_implicit_load reads.
    ''' </summary>
    Private Sub melvarel_implicit_save()

        On Error Resume Next

        Dim myModel As femap.model
        myModel = GetObject(, "femap.model") 'get the current model
        If Err.Number <> 0 Then
            Exit Sub 'error probably no model currently active
        End If

        Dim theUserData As femap.UserData 'Create a new UserData object
        theUserData = myModel.feUserData()

        ' define the ATS scheme
        Dim ats_scheme As String
        ats_scheme = "ATS"

        ' Index 0 and 1 must match the item order in the combo box. Any other index, including -1,
        ' keeps "ATS".
        Select Case ComboBox_melvarel_implicit1.SelectedIndex
            Case 0
                ats_scheme = "OFF"
            Case 1
                ats_scheme = "ATS"
        End Select
        theUserData.WriteString(ats_scheme)

        ' define Time Control
        Dim MAX_SUBDIVISIONS As Integer
        Dim MAX_TIME_STEP_FACTOR, TIME_STEP_DIVIDING_FACTOR As Double
        Dim MODIFY_TIME_STEP As String

        MAX_SUBDIVISIONS = 15
        MAX_TIME_STEP_FACTOR = 3
        TIME_STEP_DIVIDING_FACTOR = 2.0
        MODIFY_TIME_STEP = "AUTOMATIC"

        ' Val rules apply: the step count is rounded to an Integer, and an overflowing value keeps
        ' the preset 15.
        MAX_SUBDIVISIONS = Val(TextBox_melvarel_implicit1.Text)
        MAX_TIME_STEP_FACTOR = Val(TextBox_melvarel_implicit2.Text)
        TIME_STEP_DIVIDING_FACTOR = Val(TextBox_melvarel_implicit3.Text)

        Select Case ComboBox_melvarel_implicit2.SelectedIndex
            Case 0
                MODIFY_TIME_STEP = "AUTOMATIC"
            Case 1
                MODIFY_TIME_STEP = "NO"
            Case 2
                MODIFY_TIME_STEP = "YES"
            Case 3
                MODIFY_TIME_STEP = "ORIGINAL"
        End Select

        theUserData.WriteLong(MAX_SUBDIVISIONS)
        theUserData.WriteDouble(MAX_TIME_STEP_FACTOR)
        theUserData.WriteDouble(TIME_STEP_DIVIDING_FACTOR)
        theUserData.WriteString(MODIFY_TIME_STEP)

        ' define Method
        Dim MTHOD As String
        Dim DELTA, ALPHA, GAMMA As Double
        MTHOD = "COMPOSITE"
        DELTA = 0.5
        ALPHA = 0.25
        GAMMA = 0.5

        ' Index 0 is "NEWMARK" and 1 is "COMPOSITE". The load shows "COMPOSITE" as "Bathe", so the
        ' item order must keep Newmark first.
        Select Case ComboBox_melvarel_implicit3.SelectedIndex
            Case 0
                MTHOD = "NEWMARK"
            Case 1
                MTHOD = "COMPOSITE"
        End Select
        ' The three parameters are saved whichever method is selected, so the record layout does
        ' not depend on the choice.
        DELTA = Val(TextBox_melvarel_implicit4.Text)
        ALPHA = Val(TextBox_melvarel_implicit5.Text)
        GAMMA = Val(TextBox_melvarel_implicit6.Text)
        theUserData.WriteString(MTHOD)
        theUserData.WriteDouble(DELTA)
        theUserData.WriteDouble(ALPHA)
        theUserData.WriteDouble(GAMMA)

        ' define Model Stabilization
        Dim STIFFNESS_MATRIX_STABILIZATION As String
        Dim STABILIZATION_FACTOR As Double
        STIFFNESS_MATRIX_STABILIZATION = "NO"
        STABILIZATION_FACTOR = 0.0000000001
        ' Index order No, Yes, Automatic must match the item order and the keyword cases in
        ' melvarel_implicit_load.
        Select Case ComboBox_melvarel_implicit4.SelectedIndex
            Case 0
                STIFFNESS_MATRIX_STABILIZATION = "NO"
            Case 1
                STIFFNESS_MATRIX_STABILIZATION = "YES"
            Case 2
                STIFFNESS_MATRIX_STABILIZATION = "AUTOMATIC"
        End Select
        STABILIZATION_FACTOR = Val(TextBox_melvarel_implicit7.Text)
        theUserData.WriteString(STIFFNESS_MATRIX_STABILIZATION)
        theUserData.WriteDouble(STABILIZATION_FACTOR)

        ' define Contact Damping
        Dim CONTACT_DAMPING As String
        Dim CONTACT_DAMPING_NORMAL, CONTACT_DAMPING_TANGENTIAL As Double
        CONTACT_DAMPING = "NO"
        CONTACT_DAMPING_NORMAL = 0.0
        CONTACT_DAMPING_TANGENTIAL = 0.0

        Select Case ComboBox_melvarel_implicit5.SelectedIndex
            Case 0
                CONTACT_DAMPING = "NO"
            Case 1
                CONTACT_DAMPING = "INITIAL"
            Case 2
                CONTACT_DAMPING = "CONSTANT"
        End Select

        CONTACT_DAMPING_NORMAL = Val(TextBox_melvarel_implicit8.Text)
        CONTACT_DAMPING_TANGENTIAL = Val(TextBox_melvarel_implicit9.Text)

        theUserData.WriteString(CONTACT_DAMPING)
        theUserData.WriteDouble(CONTACT_DAMPING_NORMAL)
        theUserData.WriteDouble(CONTACT_DAMPING_TANGENTIAL)

        'save the data
        Dim mReturnCode As Integer
        ' Must match the title read in melvarel_implicit_load.
        mReturnCode = theUserData.puttitle("melvarel_implicit")


    End Sub
    ''' <summary>
    ''' Fills the explicit controls from the "melvarel_explicit" record, or from defaults. The record
    ''' is six fields: the time-step mode string first, then one long and four doubles, matching
    ''' melvarel_explicit_save.
    ''' </summary>
    Private Sub melvarel_explicit_load()

        On Error Resume Next

        Dim myModel As femap.model
        myModel = GetObject(, "femap.model") 'get the current model
        If Err.Number <> 0 Then
            Exit Sub 'error probably no model currently active
        End If

        Dim theUserData As femap.UserData 'Create a new UserData object
        theUserData = myModel.feUserData()


        'retriave data from title
        Dim rc As Integer
        ' Only FE_OK counts as found, as in the other loads.
        rc = theUserData.GetTitle("melvarel_explicit")


        If rc = femap.zReturnCode.FE_OK Then
            ' The title was found retrieve all the data from the title and reassign it to the form
            Dim TIME_STEP_UPDATE_FREQUENCY As Integer
            Dim TIME_STEP_SCALING_FACTOR, MASS_SCALING_FACTOR, MIN_TIME_STEP_MASS_SCALING, MIN_TIME_STEP_ELEMENT_REMOVAL As Double
            Dim TIME_STEP_MODE As String

            TIME_STEP_UPDATE_FREQUENCY = 1
            TIME_STEP_SCALING_FACTOR = 0.0
            MASS_SCALING_FACTOR = 1.0
            MIN_TIME_STEP_MASS_SCALING = 0.0
            MIN_TIME_STEP_ELEMENT_REMOVAL = 0.0
            TIME_STEP_MODE = "TOTALTIME"

            ' The string is read first because melvarel_explicit_save writes it ahead of the numbers.
            theUserData.ReadString(TIME_STEP_MODE)
            theUserData.ReadLong(TIME_STEP_UPDATE_FREQUENCY)
            theUserData.ReadDouble(TIME_STEP_SCALING_FACTOR)
            theUserData.ReadDouble(MASS_SCALING_FACTOR)
            theUserData.ReadDouble(MIN_TIME_STEP_MASS_SCALING)
            theUserData.ReadDouble(MIN_TIME_STEP_ELEMENT_REMOVAL)

            ' A stored keyword not listed here leaves the combo box text as it was.
            Select Case TIME_STEP_MODE
                Case "USER"
                    ComboBox_melvarel_explicit1.Text = "As Specified in the Time Step Control"
                Case "AUTOMATIC"
                    ComboBox_melvarel_explicit1.Text = "Automatic (Use Number of Steps Specified)"
                Case "TOTALTIME"
                    ComboBox_melvarel_explicit1.Text = "Automatic (Use Total Time Specified)"
            End Select

            TextBox_melvarel_explicit1.Text = TIME_STEP_UPDATE_FREQUENCY
            TextBox_melvarel_explicit2.Text = TIME_STEP_SCALING_FACTOR
            TextBox_melvarel_explicit3.Text = MASS_SCALING_FACTOR
            TextBox_melvarel_explicit4.Text = MIN_TIME_STEP_MASS_SCALING
            TextBox_melvarel_explicit5.Text = MIN_TIME_STEP_ELEMENT_REMOVAL
        Else
            'Title doesn't exist -> assign default values
            ComboBox_melvarel_explicit1.Text = "Automatic (Use Total Time Specified)"
            TextBox_melvarel_explicit1.Text = "1"
            TextBox_melvarel_explicit2.Text = "0.0"
            TextBox_melvarel_explicit3.Text = "1.0"
            TextBox_melvarel_explicit4.Text = "0.0"
            TextBox_melvarel_explicit5.Text = "0.0"
        End If

    End Sub
    ''' <summary>
    ''' Writes the explicit controls to the "melvarel_explicit" record. The time-step mode string goes
    ''' first, ahead of the update frequency, so melvarel_explicit_load must read it first too.
    ''' </summary>
    Private Sub melvarel_explicit_save()

        On Error Resume Next

        Dim myModel As femap.model
        myModel = GetObject(, "femap.model") 'get the current model
        If Err.Number <> 0 Then
            Exit Sub 'error probably no model currently active
        End If

        Dim theUserData As femap.UserData 'Create a new UserData object
        theUserData = myModel.feUserData()

        ' define the Time Step Control
        Dim TIME_STEP_UPDATE_FREQUENCY As Integer
        Dim TIME_STEP_SCALING_FACTOR, MASS_SCALING_FACTOR, MIN_TIME_STEP_MASS_SCALING, MIN_TIME_STEP_ELEMENT_REMOVAL As Double
        Dim TIME_STEP_MODE As String

        TIME_STEP_MODE = "TOTALTIME"
        TIME_STEP_UPDATE_FREQUENCY = 1
        TIME_STEP_SCALING_FACTOR = 0.0
        MASS_SCALING_FACTOR = 1.0
        MIN_TIME_STEP_MASS_SCALING = 0.0
        MIN_TIME_STEP_ELEMENT_REMOVAL = 0.0

        ' Index order USER, AUTOMATIC, TOTALTIME must match the item order and the keyword cases
        ' in melvarel_explicit_load. An index of -1 keeps "TOTALTIME".
        Select Case ComboBox_melvarel_explicit1.SelectedIndex
            Case 0
                TIME_STEP_MODE = "USER"
            Case 1
                TIME_STEP_MODE = "AUTOMATIC"
            Case 2
                TIME_STEP_MODE = "TOTALTIME"
        End Select

        ' Val rules apply: the frequency is rounded to an Integer, and non-numeric text becomes 0.
        TIME_STEP_UPDATE_FREQUENCY = Val(TextBox_melvarel_explicit1.Text)
        TIME_STEP_SCALING_FACTOR = Val(TextBox_melvarel_explicit2.Text)
        MASS_SCALING_FACTOR = Val(TextBox_melvarel_explicit3.Text)
        MIN_TIME_STEP_MASS_SCALING = Val(TextBox_melvarel_explicit4.Text)
        MIN_TIME_STEP_ELEMENT_REMOVAL = Val(TextBox_melvarel_explicit5.Text)

        theUserData.WriteString(TIME_STEP_MODE)
        theUserData.WriteLong(TIME_STEP_UPDATE_FREQUENCY)
        theUserData.WriteDouble(TIME_STEP_SCALING_FACTOR)
        theUserData.WriteDouble(MASS_SCALING_FACTOR)
        theUserData.WriteDouble(MIN_TIME_STEP_MASS_SCALING)
        theUserData.WriteDouble(MIN_TIME_STEP_ELEMENT_REMOVAL)


        'save the data
        Dim mReturnCode As Integer
        ' Must match the title read in melvarel_explicit_load.
        mReturnCode = theUserData.puttitle("melvarel_explicit")

    End Sub

End Class
