' Loads one stored moving-wall boundary condition into the moving-wall editing controls, and
' checks typed numbers in the wall, FSI and boundary-pressure text boxes. The loader attaches to
' the running FEMAP session and reads the entry of special_bc at the form's selectedIndex field as
' a bc_moving_wall. It copies that entry's curve list and its element/edge pairs into the two
' tables the caller passes in, then sets radio buttons, text boxes and combo boxes from the
' entry's getters. Function references are shown through the FEMAP function table. Each validator
' runs on its box's Validating event and keeps focus in the box until the text is a number inside
' a fixed range.
Imports System.ComponentModel
Imports femap

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "grab general bc tables for moving_wall"
    ''' <summary>
    ''' The two tables are typed Object, so Clear and Rows.Add are bound late and resolved at run
    ''' time on whatever object the caller passes. Controls are filled in a fixed order: curve
    ''' table, element/edge table, slip, times, displacement functions, velocity settings, offsets,
    ''' origin, thermal settings, apply-to target, ALE face, and finally the type selector.
    ''' </summary>
    Sub bc_id_SelectedIndexChanged_moving_wall(ByVal data_table_moving_wall_1 As Object, _
                                               ByVal data_table_moving_wall_2 As Object)
        ' With Resume Next, a statement that raises an error is skipped and the method goes on to
        ' the next one. A failing cast, getter or Function.Get therefore leaves only the affected
        ' control unchanged, not the whole form.
        On Error Resume Next
        Dim App As femap.model
        Dim temp() As Integer, temp_0 As Integer, temp_1() As Integer
        Dim temp_2() As Integer
        ' GetObject with an empty path attaches to an already running instance registered as
        ' femap.model. If none is running, Err is set and the method returns before any control or
        ' table is touched.
        App = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        Dim that_function As femap.Function

        ' One Function object serves every lookup below. Each Get loads the function with that ID
        ' into it, so ID and title must be read straight after the Get they belong to.
        that_function = App.feFunction

        Dim i As Integer, k As Integer
        ' Only an upper bound is checked, and selectedIndex equal to Count is allowed. An index
        ' the collection rejects raises an error on each Item call, and Resume Next skips those
        ' statements.
        If selectedIndex <= special_bc.Count Then
            temp = CType(special_bc.Item(selectedIndex), bc_moving_wall).getCurve
            ' The curve table is cleared only when a curve array exists. With Nothing it stays
            ' as handed in: the selection handler hands in new, empty tables.
            If Not temp Is Nothing Then
                data_table_moving_wall_1.Clear()
                For i = 0 To temp.Length - 1
                    Call data_table_moving_wall_1.Rows.Add(temp(i))
                Next
            End If
            ' Element IDs and edge IDs are read as parallel arrays. The loop runs over the length
            ' of the element array and pairs element i with edge i in each row, so both arrays
            ' must have the same length.
            temp_1 = CType(special_bc.Item(selectedIndex), bc_moving_wall).getElemID
            temp_2 = CType(special_bc.Item(selectedIndex), bc_moving_wall).getEdgeID
            ' As with the curves, the element/edge table is cleared only when an element array
            ' exists; otherwise it keeps whatever the caller passed in.
            If Not temp_1 Is Nothing Then
                data_table_moving_wall_2.Clear()
                For i = 0 To temp_1.Length - 1
                    Call data_table_moving_wall_2.Rows.Add(temp_1(i), temp_2(i))
                Next
            End If

            ' Slip 0 checks the first radio button and slip 1 the second. Any other value checks
            ' neither and leaves both as they were.
            If (CType(special_bc.Item(selectedIndex), bc_moving_wall).getSlip = 0) Then
                RadioButton_moving_wall_1.Checked = True
            End If

            If (CType(special_bc.Item(selectedIndex), bc_moving_wall).getSlip = 1) Then
                RadioButton_moving_wall_2.Checked = True
            End If

            ' The start and stop times are assigned to Text directly, relying on VB's implicit
            ' conversion of the getter's value to a string.
            TextBox_moving_wall_1.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getStart_time
            TextBox_moving_wall_2.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getStop_time

            temp_0 = CType(special_bc.Item(selectedIndex), bc_moving_wall).getDisp_x_func

            ' A function ID that Get finds is shown as "ID..title", e.g. function 3 titled ramp
            ' shows "3..ramp". An ID with no match, e.g. 12, is shown bare as "12". The same
            ' display rule is used for the y, z, tangent-velocity and thermal functions below.
            If (that_function.Get(temp_0) = zReturnCode.FE_OK) Then
                ComboBox_moving_wall_2.Text = CType(that_function.ID, String) + ".." + that_function.title
            Else
                ComboBox_moving_wall_2.Text = CType(temp_0, String)
            End If

            temp_0 = CType(special_bc.Item(selectedIndex), bc_moving_wall).getDisp_y_func

            If (that_function.Get(temp_0) = zReturnCode.FE_OK) Then
                ComboBox_moving_wall_3.Text = CType(that_function.ID, String) + ".." + that_function.title
            Else
                ComboBox_moving_wall_3.Text = CType(temp_0, String)
            End If

            temp_0 = CType(special_bc.Item(selectedIndex), bc_moving_wall).getDisp_z_func

            If (that_function.Get(temp_0) = zReturnCode.FE_OK) Then
                ComboBox_moving_wall_4.Text = CType(that_function.ID, String) + ".." + that_function.title
            Else
                ComboBox_moving_wall_4.Text = CType(temp_0, String)
            End If


            ' Stored velocity keywords are upper case and map to the combo's display labels. A
            ' keyword outside these three leaves the combo text as it was.
            Select Case CType(special_bc.Item(selectedIndex), bc_moving_wall).getVelocity_type
                Case "CONVENTIONAL"
                    ComboBox_moving_wall_5.Text = "Conventional"
                Case "TANGENTIAL"
                    ComboBox_moving_wall_5.Text = "Tangential"
                Case "ROTATE"
                    ComboBox_moving_wall_5.Text = "Rotational"
            End Select

            ' The tangential magnitude is filled whatever velocity type was chosen above. The
            ' fields shown are not switched on or off by type here.
            TextBox_moving_wall_3.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getTangent_velocity_magnitude

            temp_0 = CType(special_bc.Item(selectedIndex), bc_moving_wall).getTangent_velocity_time_func

            If (that_function.Get(temp_0) = zReturnCode.FE_OK) Then
                ComboBox_moving_wall_6.Text = CType(that_function.ID, String) + ".." + that_function.title
            Else
                ComboBox_moving_wall_6.Text = CType(temp_0, String)
            End If

            ' The three offset components and the three origin components that follow are copied
            ' as text, one box each, x then y then z.
            TextBox_moving_wall_4.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getDx
            TextBox_moving_wall_5.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getDy
            TextBox_moving_wall_6.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getDz

            TextBox_moving_wall_7.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getX0
            TextBox_moving_wall_8.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getY0
            TextBox_moving_wall_9.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getZ0

            ' The thermal keyword maps to its label the same way; e.g. "HEAT-FLUX" shows "Local
            ' Heat Flux". An unknown keyword leaves the combo text unchanged.
            Select Case CType(special_bc.Item(selectedIndex), bc_moving_wall).getThermal_type
                Case "GLOBAL"
                    ComboBox_moving_wall_7.Text = "Global"
                Case "TEMPERATURE"
                    ComboBox_moving_wall_7.Text = "Local Temperature"
                Case "HEAT-FLUX"
                    ComboBox_moving_wall_7.Text = "Local Heat Flux"
            End Select

            TextBox_moving_wall_10.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getThermal_value

            ' k holds the thermal function ID and follows the same "ID..title" or bare-ID display
            ' as temp_0 above.
            k = CType(special_bc.Item(selectedIndex), bc_moving_wall).getThermal_func

            If (that_function.Get(k) = zReturnCode.FE_OK) Then
                ComboBox_moving_wall_8.Text = CType(that_function.ID, String) + ".." + that_function.title
            Else
                ComboBox_moving_wall_8.Text = CType(k, String)
            End If
            ' Apply-to 0 means Curve and 1 means Element. Other values leave the combo
            ' unchanged.
            Select Case CType(special_bc.Item(selectedIndex), bc_moving_wall).getApply_to
                Case 0
                    ComboBox_moving_wall_1.Text = "Curve"
                Case 1
                    ComboBox_moving_wall_1.Text = "Element"
            End Select

            ' The ALE face value is assigned as combo text without lookup, so it appears exactly
            ' as the entry stores it.
            ComboBox_moving_wall_9.Text = CType(special_bc.Item(selectedIndex), bc_moving_wall).getALE_face
            ' Changing SelectedIndex raises the selector's SelectedIndexChanged event when the
            ' index actually changes, so this runs after every field is filled.
            bc_type.SelectedIndex = 7
        End If
    End Sub
    ''' <summary>
    ''' Every validator in this region follows this pattern. IsNumeric is tested first, so CDbl only
    ''' converts text it accepts; an empty box fails IsNumeric. Or does not short-circuit, so both
    ''' comparisons run on the converted value. Both bounds are inclusive: "abc" fails the first
    ''' test, "1E31" fails the second because it exceeds 9.99E+30, and "9.99E+30" passes.
    ''' </summary>
    Private Sub TextBox_wall_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_wall_1.Validating
        If Not IsNumeric(TextBox_wall_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            ' Setting Cancel keeps focus in the box, so the user cannot leave it until the value
            ' is accepted.
            e.Cancel = True
            ' Selecting the whole text means the next keystroke replaces the rejected entry
            ' instead of appending to it.
            TextBox_wall_1.Select(0, TextBox_wall_1.Text.Length)
        ElseIf CDbl(TextBox_wall_1.Text) < -9.99E+30 Or CDbl(TextBox_wall_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_wall_1.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_1.Select(0, TextBox_wall_1.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' Same check as TextBox_wall_1 with the symmetric range of ±9.99E+30. Only the control
    ''' differs, so a change to the rule must be copied into each handler.
    ''' </summary>
    Private Sub TextBox_wall_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_wall_2.Validating
        If Not IsNumeric(TextBox_wall_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_2.Select(0, TextBox_wall_2.Text.Length)
        ElseIf CDbl(TextBox_wall_2.Text) < -9.99E+30 Or CDbl(TextBox_wall_2.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_wall_2.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_2.Select(0, TextBox_wall_2.Text.Length)
        End If
    End Sub
    Private Sub TextBox_wall_3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_wall_3.Validating
        If Not IsNumeric(TextBox_wall_3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_3.Select(0, TextBox_wall_3.Text.Length)
        ElseIf CDbl(TextBox_wall_3.Text) < -9.99E+30 Or CDbl(TextBox_wall_3.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_wall_3.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_3.Select(0, TextBox_wall_3.Text.Length)
        End If
    End Sub
    Private Sub TextBox_wall_4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_wall_4.Validating
        If Not IsNumeric(TextBox_wall_4.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_4.Select(0, TextBox_wall_4.Text.Length)
        ElseIf CDbl(TextBox_wall_4.Text) < -9.99E+30 Or CDbl(TextBox_wall_4.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_wall_4.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_4.Select(0, TextBox_wall_4.Text.Length)
        End If
    End Sub
    Private Sub TextBox_wall_5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_wall_5.Validating
        If Not IsNumeric(TextBox_wall_5.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_5.Select(0, TextBox_wall_5.Text.Length)
        ElseIf CDbl(TextBox_wall_5.Text) < -9.99E+30 Or CDbl(TextBox_wall_5.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_wall_5.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_5.Select(0, TextBox_wall_5.Text.Length)
        End If
    End Sub
    Private Sub TextBox_wall_6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_wall_6.Validating
        If Not IsNumeric(TextBox_wall_6.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_6.Select(0, TextBox_wall_6.Text.Length)
        ElseIf CDbl(TextBox_wall_6.Text) < -9.99E+30 Or CDbl(TextBox_wall_6.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_wall_6.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_6.Select(0, TextBox_wall_6.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' Wall boxes 7 and 8 use the same symmetric range as boxes 1 to 6.
    ''' </summary>
    Private Sub TextBox_wall_7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_wall_7.Validating
        If Not IsNumeric(TextBox_wall_7.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_7.Select(0, TextBox_wall_7.Text.Length)
        ElseIf CDbl(TextBox_wall_7.Text) < -9.99E+30 Or CDbl(TextBox_wall_7.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_wall_7.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_7.Select(0, TextBox_wall_7.Text.Length)
        End If
    End Sub
    Private Sub TextBox_wall_8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_wall_8.Validating
        If Not IsNumeric(TextBox_wall_8.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_8.Select(0, TextBox_wall_8.Text.Length)
        ElseIf CDbl(TextBox_wall_8.Text) < -9.99E+30 Or CDbl(TextBox_wall_8.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_wall_8.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_wall_8.Select(0, TextBox_wall_8.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' This box alone has a lower bound of zero. For example, "-0.5" is rejected with the 0.0
    ''' message, while "0" passes because the bounds are inclusive.
    ''' </summary>
    Private Sub TextBox_fsi_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_fsi_1.Validating
        If Not IsNumeric(TextBox_fsi_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_1.Select(0, TextBox_fsi_1.Text.Length)
        ElseIf CDbl(TextBox_fsi_1.Text) < 0.0 Or CDbl(TextBox_fsi_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_fsi_1.Text + " is not within allowable range ( 0.0 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_1.Select(0, TextBox_fsi_1.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' FSI boxes 2 to 9 return to the symmetric ±9.99E+30 range used by the wall boxes.
    ''' </summary>
    Private Sub TextBox_fsi_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_fsi_2.Validating
        If Not IsNumeric(TextBox_fsi_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_2.Select(0, TextBox_fsi_2.Text.Length)
        ElseIf CDbl(TextBox_fsi_2.Text) < -9.99E+30 Or CDbl(TextBox_fsi_2.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_fsi_2.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_2.Select(0, TextBox_fsi_2.Text.Length)
        End If
    End Sub
    Private Sub TextBox_fsi_3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_fsi_3.Validating
        If Not IsNumeric(TextBox_fsi_3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_3.Select(0, TextBox_fsi_3.Text.Length)
        ElseIf CDbl(TextBox_fsi_3.Text) < -9.99E+30 Or CDbl(TextBox_fsi_3.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_fsi_3.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_3.Select(0, TextBox_fsi_3.Text.Length)
        End If
    End Sub
    Private Sub TextBox_fsi_4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_fsi_4.Validating
        If Not IsNumeric(TextBox_fsi_4.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_4.Select(0, TextBox_fsi_4.Text.Length)
        ElseIf CDbl(TextBox_fsi_4.Text) < -9.99E+30 Or CDbl(TextBox_fsi_4.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_fsi_4.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_4.Select(0, TextBox_fsi_4.Text.Length)
        End If
    End Sub
    Private Sub TextBox_fsi_5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_fsi_5.Validating
        If Not IsNumeric(TextBox_fsi_5.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_5.Select(0, TextBox_fsi_5.Text.Length)
        ElseIf CDbl(TextBox_fsi_5.Text) < -9.99E+30 Or CDbl(TextBox_fsi_5.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_fsi_5.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_5.Select(0, TextBox_fsi_5.Text.Length)
        End If
    End Sub
    Private Sub TextBox_fsi_6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_fsi_6.Validating
        If Not IsNumeric(TextBox_fsi_6.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_6.Select(0, TextBox_fsi_6.Text.Length)
        ElseIf CDbl(TextBox_fsi_6.Text) < -9.99E+30 Or CDbl(TextBox_fsi_6.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_fsi_6.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_6.Select(0, TextBox_fsi_6.Text.Length)
        End If
    End Sub
    Private Sub TextBox_fsi_7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_fsi_7.Validating
        If Not IsNumeric(TextBox_fsi_7.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_7.Select(0, TextBox_fsi_7.Text.Length)
        ElseIf CDbl(TextBox_fsi_7.Text) < -9.99E+30 Or CDbl(TextBox_fsi_7.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_fsi_7.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_7.Select(0, TextBox_fsi_7.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' FSI boxes 8 and 9 repeat the same symmetric check; only the control named in the Handles
    ''' clause differs.
    ''' </summary>
    Private Sub TextBox_fsi_8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_fsi_8.Validating
        If Not IsNumeric(TextBox_fsi_8.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_8.Select(0, TextBox_fsi_8.Text.Length)
        ElseIf CDbl(TextBox_fsi_8.Text) < -9.99E+30 Or CDbl(TextBox_fsi_8.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_fsi_8.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_8.Select(0, TextBox_fsi_8.Text.Length)
        End If
    End Sub
    Private Sub TextBox_fsi_9_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_fsi_9.Validating
        If Not IsNumeric(TextBox_fsi_9.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_9.Select(0, TextBox_fsi_9.Text.Length)
        ElseIf CDbl(TextBox_fsi_9.Text) < -9.99E+30 Or CDbl(TextBox_fsi_9.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_fsi_9.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_fsi_9.Select(0, TextBox_fsi_9.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' The boundary-pressure value may be negative. It is held to the same symmetric limits as the
    ''' wall boxes, e.g. "-101325" passes and "-1E31" is rejected.
    ''' </summary>
    Private Sub TextBox_boundary_pressure_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox_boundary_pressure_1.Validating
        If Not IsNumeric(TextBox_boundary_pressure_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_boundary_pressure_1.Select(0, TextBox_boundary_pressure_1.Text.Length)
        ElseIf CDbl(TextBox_boundary_pressure_1.Text) < -9.99E+30 Or CDbl(TextBox_boundary_pressure_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " + TextBox_boundary_pressure_1.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_boundary_pressure_1.Select(0, TextBox_boundary_pressure_1.Text.Length)
        End If
    End Sub
#End Region

End Class
