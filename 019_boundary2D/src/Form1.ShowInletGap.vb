' Loads a stored boundary condition back into the form when one is selected. Each method reads the
' special_bc entry at selectedIndex as one condition type: inlet velocity, inlet turbulence or
' gap. It fills the tables the caller passes in with that condition's entity IDs, sets the combo
' boxes, text boxes and radio buttons from its scalar fields, and then switches bc_type to that
' type's tab page. Each method attaches to an already running FEMAP model and uses it to turn the
' stored time-function ID into a label. selectedIndex and special_bc are shared form state and
' must be set before any of these methods is called.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "declaration_part"
#End Region

#Region "bc_id_SelectedIndexChanged"

    '================================================================================
    '                                   Inlet Velocity
    '================================================================================
    Public Sub bc_id_SelectedIndexChanged_inlet_velocity(ByVal data_table_inlet_velocity_1, _
                                                ByVal data_table_inlet_velocity_2, _
                                                ByVal data_table_inlet_velocity_3, _
                                                ByVal data_table_inlet_velocity_4)

        ' Under On Error Resume Next a failing statement is skipped and the next one runs, so a
        ' failed cast or getter leaves the affected control as it was rather than stopping the
        ' load.
        On Error Resume Next
        Dim femapApp As femap.model
        ' GetObject with no path attaches to a FEMAP instance that is already running; when none
        ' is, Err.Number is nonzero and the method returns before touching any control.
        femapApp = GetObject(, "femap.model")
        If Err.Number Then
            Exit Sub
        End If

        ' All four are Integer arrays of entity IDs; a getter may return Nothing, which the checks
        ' below treat as nothing to show.
        Dim curVals(), pointVals(), netVals(), nodeVals() As Integer

        Dim femapFunc As femap.Function
        ' The function object is reused further down to resolve the stored time-function ID into a
        ' readable label.
        femapFunc = femapApp.feFunction

        ' Nothing is loaded unless selectedIndex is no greater than the count of stored
        ' conditions; otherwise the form is left untouched.
        If selectedIndex <= special_bc.Count Then

            ' Every getter is reached through a cast to bc_inlet_velocity, so the entry at
            ' selectedIndex has to be of that type for its fields to load.
            pointVals = DirectCast(special_bc(selectedIndex), bc_inlet_velocity).getPoint
            curVals = DirectCast(special_bc(selectedIndex), bc_inlet_velocity).getCurve
            netVals = DirectCast(special_bc(selectedIndex), bc_inlet_velocity).getSurface
            nodeVals = DirectCast(special_bc(selectedIndex), bc_inlet_velocity).getNode


            ' A table is cleared only when its array is present; a Nothing array leaves it as
            ' handed in, and the selection handler hands in new, empty tables.
            If pointVals IsNot Nothing Then
                data_table_inlet_velocity_1.Clear()
                ' The tables arrive untyped, so Clear and Rows.Add are bound at run time; each ID
                ' becomes one single-column row in array order, and an empty array leaves the
                ' table cleared with no rows.
                For i = 0 To pointVals.Length - 1 Step 1
                    data_table_inlet_velocity_1.Rows.Add(pointVals(i))
                Next
            End If

            If curVals IsNot Nothing Then
                data_table_inlet_velocity_2.Clear()
                For i = 0 To curVals.Length - 1 Step 1
                    data_table_inlet_velocity_2.Rows.Add(curVals(i))
                Next
            End If

            If netVals IsNot Nothing Then
                data_table_inlet_velocity_3.Clear()
                For i = 0 To netVals.Length - 1 Step 1
                    data_table_inlet_velocity_3.Rows.Add(netVals(i))
                Next
            End If

            If nodeVals IsNot Nothing Then
                data_table_inlet_velocity_4.Clear()
                For i = 0 To nodeVals.Length - 1 Step 1
                    data_table_inlet_velocity_4.Rows.Add(nodeVals(i))
                Next
            End If


            'assign values of default & other BC types to form (others)
            Dim fn_inlet_velocity_time_func As Integer
            fn_inlet_velocity_time_func = DirectCast(special_bc(selectedIndex), bc_inlet_velocity).getTime_func

            ' Get loads the function with that ID from the model; on FE_OK the box shows the ID,
            ' two dots and the title, so function 7 titled Ramp gives "7..Ramp", while any other
            ' return code shows just the number, such as "7".
            If femapFunc.Get(fn_inlet_velocity_time_func) = femap.zReturnCode.FE_OK Then
                ComboBox_inlet_velocity_2.Text = femapFunc.ID & ".." & femapFunc.title
            Else
                ComboBox_inlet_velocity_2.Text = fn_inlet_velocity_time_func
            End If

            ' The three velocity components are written as text straight from the getters, with no
            ' checking or formatting.
            ComboBox_inlet_velocity_3.Text = DirectCast(special_bc(selectedIndex), bc_inlet_velocity).getVelocity_x
            ComboBox_inlet_velocity_4.Text = DirectCast(special_bc(selectedIndex), bc_inlet_velocity).getVelocity_y
            ComboBox_inlet_velocity_5.Text = DirectCast(special_bc(selectedIndex), bc_inlet_velocity).getVelocity_z

            'Apply to
            Select Case DirectCast(special_bc(selectedIndex), bc_inlet_velocity).getApply_to
                ' Codes 0 to 3 map to Point, Curve, Surface and Node; any other code keeps
                ' whatever text the combo already had.
                Case 0
                    ComboBox_inlet_velocity_1.Text = "Point"
                Case 1
                    ComboBox_inlet_velocity_1.Text = "Curve"
                Case 2
                    ComboBox_inlet_velocity_1.Text = "Surface"
                Case 3
                    ComboBox_inlet_velocity_1.Text = "Node"
            End Select

            ' The tab is switched only after every field is set, so the page that appears already
            ' holds the selected condition's values.
            bc_type.SelectedIndex = 4 'inlet velocity tabpage

        End If
    End Sub

    '================================================================================
    '                                   Inlet Turbulence
    '================================================================================
    Public Sub bc_id_SelectedIndexChanged_inlet_turbulence(ByVal data_table_inlet_turbulence_1, _
                                            ByVal data_table_inlet_turbulence_2, _
                                            ByVal data_table_inlet_turbulence_3, _
                                            ByVal data_table_inlet_turbulence_4)

        ' Same attach-or-return guard as the velocity loader: without a running FEMAP model no
        ' control is changed.
        On Error Resume Next
        Dim femapApp As femap.model
        femapApp = GetObject(, "femap.model")
        If Err.Number Then
            Exit Sub
        End If

        Dim curVals(), pointVals(), netVals(), nodeVals() As Integer

        Dim femapFunc As femap.Function
        femapFunc = femapApp.feFunction

        If selectedIndex <= special_bc.Count Then

            ' The entry is cast to bc_inlet_turbulence here, so a condition of another type loads
            ' none of these fields.
            pointVals = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getPoint
            curVals = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getCurve
            netVals = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getSurface
            nodeVals = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getNode

            ' As with the velocity tables, a present array replaces its table's rows and a Nothing
            ' array leaves that table alone.
            If pointVals IsNot Nothing Then
                data_table_inlet_turbulence_1.Clear()
                For i = 0 To pointVals.Length - 1 Step 1
                    data_table_inlet_turbulence_1.Rows.Add(pointVals(i))
                Next
            End If

            If curVals IsNot Nothing Then
                data_table_inlet_turbulence_2.Clear()
                For i = 0 To curVals.Length - 1 Step 1
                    data_table_inlet_turbulence_2.Rows.Add(curVals(i))
                Next
            End If

            If netVals IsNot Nothing Then
                data_table_inlet_turbulence_3.Clear()
                For i = 0 To netVals.Length - 1 Step 1
                    data_table_inlet_turbulence_3.Rows.Add(netVals(i))
                Next
            End If

            If nodeVals IsNot Nothing Then
                data_table_inlet_turbulence_4.Clear()
                For i = 0 To nodeVals.Length - 1 Step 1
                    data_table_inlet_turbulence_4.Rows.Add(nodeVals(i))
                Next
            End If


            'assign values of default & other BC types to form (others)
            Select Case DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getLoad
                ' The stored load keyword is translated into the combo's display label; a keyword
                ' other than these four leaves the text unchanged.
                Case "INPUT"
                    ComboBox_inlet_turbulence_2.Text = "Direct Input"
                Case "COMPUTE"
                    ComboBox_inlet_turbulence_2.Text = "Computed"
                Case "COMPUTE-K"
                    ComboBox_inlet_turbulence_2.Text = "Compute K only"
                Case "COMPUTE-E"
                    ComboBox_inlet_turbulence_2.Text = "Compute E/w only"
            End Select

            Dim fn_inlet_turbulence_time_func As Integer
            fn_inlet_turbulence_time_func = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getTime_func

            ' Same label rule as for the velocity time function: "ID..title" when the function
            ' exists in the model, the bare ID otherwise.
            If femapFunc.Get(fn_inlet_turbulence_time_func) = femap.zReturnCode.FE_OK Then
                ComboBox_inlet_turbulence_3.Text = femapFunc.ID & ".." & femapFunc.title
            Else
                ComboBox_inlet_turbulence_3.Text = fn_inlet_turbulence_time_func
            End If

            ' Apply-to uses the same 0 to 3 coding as the velocity condition, and unknown codes
            ' leave the combo text as it was.
            Select Case DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getApply_to
                Case 0
                    ComboBox_inlet_turbulence_1.Text = "Point"
                Case 1
                    ComboBox_inlet_turbulence_1.Text = "Curve"
                Case 2
                    ComboBox_inlet_turbulence_1.Text = "Surface"
                Case 3
                    ComboBox_inlet_turbulence_1.Text = "Node"
            End Select

            ' The turbulent kinetic energy and dissipation values go to combo boxes, while
            ' intensity, velocity and length scale go to plain text boxes.
            ComboBox_inlet_turbulence_4.Text = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getK_energy
            ComboBox_inlet_turbulence_5.Text = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getE_dissipation

            TextBox_inlet_turbulence_1.Text = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getIntensity
            TextBox_inlet_turbulence_2.Text = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getVelocity
            TextBox_inlet_turbulence_3.Text = DirectCast(special_bc(selectedIndex), bc_inlet_turbulence).getLength_scale

            ' The tab change again comes last, after all turbulence fields are filled.
            bc_type.SelectedIndex = 5 'inlet turbulence tabpage

        End If

    End Sub


    '================================================================================
    '                                   Gap
    '================================================================================
    Public Sub bc_id_SelectedIndexChanged_gap(ByVal data_table_gap_1, _
                                                ByVal data_table_gap_2)

        On Error Resume Next
        Dim femapApp As femap.model
        femapApp = GetObject(, "femap.model")
        If Err.Number Then
            Exit Sub
        End If

        ' Gap conditions keep curves in one table and element/edge pairs in another, so there are
        ' no point or node lists here.
        Dim curVals(), elemVals(), edgeVals() As Integer

        Dim femapFunc As femap.Function
        femapFunc = femapApp.feFunction

        If selectedIndex <= special_bc.Count Then

            curVals = DirectCast(special_bc(selectedIndex), bc_gap).getCurve

            'data_table_gap_1
            If curVals IsNot Nothing Then
                data_table_gap_1.Clear()
                For i = 0 To curVals.Length - 1 Step 1
                    data_table_gap_1.Rows.Add(curVals(i))
                Next
            End If

            ' Element and edge IDs are read as two parallel arrays that are paired index by index
            ' below.
            elemVals = DirectCast(special_bc(selectedIndex), bc_gap).getElemID
            edgeVals = DirectCast(special_bc(selectedIndex), bc_gap).getEdgeID

            'data_table_gap_2
            If elemVals IsNot Nothing Then
                data_table_gap_2.Clear()
                For i = 0 To elemVals.Length - 1 Step 1
                    ' Each row pairs an element ID with the edge at the same index, and the loop
                    ' runs over the element array's length; elements 12 and 15 with edges 1 and 3
                    ' give rows (12, 1) and (15, 3).
                    data_table_gap_2.Rows.Add(elemVals(i), edgeVals(i))
                Next
            End If


            ' Status is matched by exact string; a value other than OPEN or CLOSED checks neither
            ' radio button, so the earlier choice stays in place.
            If DirectCast(special_bc(selectedIndex), bc_gap).getGap_initial_status = "OPEN" Then
                RadioButton_gap_1.Checked = True
            End If

            If DirectCast(special_bc(selectedIndex), bc_gap).getGap_initial_status = "CLOSED" Then
                RadioButton_gap_2.Checked = True
            End If

            ' Slip 0 selects the third radio button and 1 the fourth; any other value changes
            ' neither.
            If DirectCast(special_bc(selectedIndex), bc_gap).getSlip = 0 Then
                RadioButton_gap_3.Checked = True
            End If

            If DirectCast(special_bc(selectedIndex), bc_gap).getSlip = 1 Then
                RadioButton_gap_4.Checked = True
            End If

            ' The stored keywords TIME, SIZE and PRESSURE become the longer labels shown in the
            ' combo; other keywords leave it unchanged.
            Select Case DirectCast(special_bc(selectedIndex), bc_gap).getGap_type
                Case "TIME"
                    ComboBox_gap_2.Text = "Time Function"
                Case "SIZE"
                    ComboBox_gap_2.Text = "Gap Size"
                Case "PRESSURE"
                    ComboBox_gap_2.Text = "Average Pressure Difference"
            End Select

            Dim fn_gap_time_func As Integer
            fn_gap_time_func = DirectCast(special_bc(selectedIndex), bc_gap).getGap_time_func

            ' The gap time function is labelled the same way as the inlet ones, falling back to
            ' the bare ID when the model has no such function.
            If femapFunc.Get(fn_gap_time_func) = femap.zReturnCode.FE_OK Then
                ComboBox_gap_3.Text = femapFunc.ID & ".." & femapFunc.title
            Else
                ComboBox_gap_3.Text = fn_gap_time_func
            End If

            ' The open and close values are shown as text exactly as the getters return them.
            TextBox_gap_1.Text = DirectCast(special_bc(selectedIndex), bc_gap).getGap_open_value
            TextBox_gap_2.Text = DirectCast(special_bc(selectedIndex), bc_gap).getGap_close_value

            ' Gap codes differ from the inlet ones: 0 is Curve and 1 is Element. Any other value
            ' leaves the text unchanged.
            Select Case DirectCast(special_bc(selectedIndex), bc_gap).getApply_to
                Case 0
                    ComboBox_gap_1.Text = "Curve"
                Case 1
                    ComboBox_gap_1.Text = "Element"
            End Select


            ' Switching to the gap page comes after all gap fields and both tables are filled.
            bc_type.SelectedIndex = 6 'gap tabpage

        End If
    End Sub

#End Region

#Region "selectedIndex_things"

#Region "Inlet Velocity"

#End Region

#Region "Inlet Turbulence"

#End Region

#Region "Gap"

#End Region

#End Region
End Class
