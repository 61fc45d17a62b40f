Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ' Shows the stored outer iteration advanced settings. Without FEMAP, or without the record,
    ' the designer values (the defaults) stay.
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On Error Resume Next stays in force for this whole handler, so a failed read or text
        ' assignment does not stop the steps after it; the Err check below tests only the attach.
        On Error Resume Next
        Dim app As femap.model
        ' GetObject with an empty path attaches to a FEMAP instance that is already running, and
        ' raises an error if none is running.
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub

        Dim AppData As femap.UserData
        AppData = app.feUserData
        ' The title is spelled as the translator reads it.
        If AppData.GetTitle("outer_iteration_advanced_setings") = femap.zReturnCode.FE_OK Then
            ' These locals start from the same values as the matching declarations in
            ' ZalmeriaAnalysisSettings, so both forms of the settings begin alike.
            Dim equation_residual_type As String = "MASS"
            Dim equation_residual_tolerance As Double = 0.0001
            Dim variable_residual_type As String = "ALL"
            Dim variable_residual_tolerance As Double = 0.001
            Dim interpolation_pressure As String = "SS"
            Dim interpolation_nodal_variables As String = "2"
            Dim false_time_step_type As String = "NO"
            Dim FTS As Double = 1.0E+21
            Dim pressure_velocity_coupling_method As String = "SIMPLE"
            Dim space_discretization_accuracy_order As String = "FIRST"
            Dim moving_mesh_solver As String = "DEFAULT"
            Dim max_iteration_VPT As Integer = 1
            Dim max_iteration_VP_VPT As Integer = 1
            Dim max_iteration_turbulence As Integer = 1
            Dim max_iteration_fluid_variable As Integer = 1
            Dim max_iteration_displacement As Integer = 1
            Dim ITSMAX As Integer = 1
            Dim minimum_number_outer_iterations As Integer = 5
            Dim number_initial_iterations As Integer = 5
            Dim skewness_correction As String = "NO"
            Dim PISO As String = "NO"

            ' Same order as written by OK_Click below.
            AppData.ReadString(equation_residual_type)
            AppData.ReadDouble(equation_residual_tolerance)
            AppData.ReadString(variable_residual_type)
            AppData.ReadDouble(variable_residual_tolerance)
            AppData.ReadString(interpolation_pressure)
            AppData.ReadString(interpolation_nodal_variables)
            AppData.ReadString(false_time_step_type)
            AppData.ReadDouble(FTS)
            AppData.ReadString(pressure_velocity_coupling_method)
            AppData.ReadString(space_discretization_accuracy_order)
            AppData.ReadString(moving_mesh_solver)
            ' ReadLong fills each Integer ByRef; the iteration limits and counts are stored as
            ' whole numbers.
            AppData.ReadLong(max_iteration_VPT)
            AppData.ReadLong(max_iteration_VP_VPT)
            AppData.ReadLong(max_iteration_turbulence)
            AppData.ReadLong(max_iteration_fluid_variable)
            AppData.ReadLong(max_iteration_displacement)
            AppData.ReadLong(ITSMAX)
            AppData.ReadLong(minimum_number_outer_iterations)
            AppData.ReadLong(number_initial_iterations)
            AppData.ReadString(skewness_correction)
            AppData.ReadString(PISO)

            ERTYPE_ComboBox.Text = equation_residual_type
            ' Option Strict Off converts the Double to text implicitly. For example, FTS 1.0E+21
            ' shows as "1E+21", and Val in OK_Click reads that back as 1E+21.
            EPSER_TextBox.Text = equation_residual_tolerance
            VRTYPE_ComboBox.Text = variable_residual_type
            EPSVR_TextBox.Text = variable_residual_tolerance
            P_INTERPOLATION_ComboBox.Text = interpolation_pressure
            NODE_INTERPOLATION_TextBox.Text = interpolation_nodal_variables
            FTSTYPE_ComboBox.Text = false_time_step_type
            FTS_TextBox.Text = FTS
            PVCOUP_ComboBox.Text = pressure_velocity_coupling_method
            ORDER_ComboBox.Text = space_discretization_accuracy_order
            MS_SOLVER_ComboBox.Text = moving_mesh_solver
            VPT_MAXIT_TextBox.Text = max_iteration_VPT
            VP_MAXIT_TextBox.Text = max_iteration_VP_VPT
            KE_MAXIT_TextBox.Text = max_iteration_turbulence
            FLUID_MAXIT_TextBox.Text = max_iteration_fluid_variable
            DISP_MAXIT_TextBox.Text = max_iteration_displacement
            ITSMAX_TextBox.Text = ITSMAX
            MINITE_TextBox.Text = minimum_number_outer_iterations
            INIITE_TextBox.Text = number_initial_iterations
            ' Only the exact text "YES" checks a box; any other stored string, such as "yes",
            ' leaves it unchecked, and OK then writes "NO".
            SKEWNESS_CheckBox.Checked = (skewness_correction = "YES")
            PISO_CheckBox.Checked = (PISO = "YES")
        End If
    End Sub

    ' Writes the 21 values at once, in the order the translator reads them; Form1's Cancel does
    ' not undo this.
    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        ' Here Resume Next covers only the attach; without FEMAP the form closes and nothing is
        ' written.
        On Error Resume Next
        Dim app As femap.model
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Me.Close()
            Exit Sub
        End If
        ' From here on, any error jumps to SaveFailed, which shows a message and returns without
        ' closing, so the user can correct the values or cancel.
        On Error GoTo SaveFailed

        Dim iDatasets As femap.UserData
        ' Each Write call appends to this one buffer in turn. Values are read back by position, so
        ' this order must match Form2_Load and Zalmeria_Analysis_Settings.
        iDatasets = app.feUserData()
        ' Whole numbers pass through an Integer, so Val's Double is rounded as in Form1.
        Dim n As Integer

        iDatasets.WriteString(ERTYPE_ComboBox.Text)
        iDatasets.WriteDouble(Val(EPSER_TextBox.Text))
        iDatasets.WriteString(VRTYPE_ComboBox.Text)
        iDatasets.WriteDouble(Val(EPSVR_TextBox.Text))
        iDatasets.WriteString(P_INTERPOLATION_ComboBox.Text)
        ' This field holds a number such as "2", but it is written as a string because both
        ' readers use ReadString for it.
        iDatasets.WriteString(NODE_INTERPOLATION_TextBox.Text)
        iDatasets.WriteString(FTSTYPE_ComboBox.Text)
        iDatasets.WriteDouble(Val(FTS_TextBox.Text))
        iDatasets.WriteString(PVCOUP_ComboBox.Text)
        iDatasets.WriteString(ORDER_ComboBox.Text)
        iDatasets.WriteString(MS_SOLVER_ComboBox.Text)
        ' Val gives a Double and n rounds it to even: "2.5" becomes 2, "3.5" becomes 4, and text
        ' with no leading number gives 0. A value beyond the Integer range raises an overflow,
        ' which goes to SaveFailed.
        n = Val(VPT_MAXIT_TextBox.Text)
        iDatasets.WriteLong(n)
        n = Val(VP_MAXIT_TextBox.Text)
        iDatasets.WriteLong(n)
        n = Val(KE_MAXIT_TextBox.Text)
        iDatasets.WriteLong(n)
        n = Val(FLUID_MAXIT_TextBox.Text)
        iDatasets.WriteLong(n)
        n = Val(DISP_MAXIT_TextBox.Text)
        iDatasets.WriteLong(n)
        n = Val(ITSMAX_TextBox.Text)
        iDatasets.WriteLong(n)
        n = Val(MINITE_TextBox.Text)
        iDatasets.WriteLong(n)
        n = Val(INIITE_TextBox.Text)
        iDatasets.WriteLong(n)
        ' The checkboxes become the literal strings that Form2_Load compares with "YES".
        If SKEWNESS_CheckBox.Checked Then
            iDatasets.WriteString("YES")
        Else
            iDatasets.WriteString("NO")
        End If
        If PISO_CheckBox.Checked Then
            iDatasets.WriteString("YES")
        Else
            iDatasets.WriteString("NO")
        End If

        ' PutTitle runs last, so an error in any write above jumps to SaveFailed before this call
        ' is reached.
        iDatasets.PutTitle("outer_iteration_advanced_setings")

        ' Closing is reached only when every step succeeded; Exit Sub keeps execution out of the
        ' SaveFailed block.
        Me.Close()
        Exit Sub
SaveFailed:
        ' Err.Description still holds the failing call's message, because nothing between the
        ' error and this line clears Err.
        MsgBox("The settings could not be saved: " & Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        ' Cancel writes nothing, so any values stored earlier stay as they were.
        Me.Close()
    End Sub

End Class
