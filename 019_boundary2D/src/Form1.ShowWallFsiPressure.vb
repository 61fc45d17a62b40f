' Fills the boundary-condition editor from one stored condition. Each of the four loaders takes
' the entry at selectedIndex in special_bc and casts it to one kind: wall, FSI, boundary pressure
' or fixed pressure. It copies that entry's ID lists into the data tables it is handed, and its
' scalar settings into that kind's text boxes, combo boxes and radio buttons. A loader attaches to
' a running FEMAP model only to turn stored time-function IDs into readable labels, and returns
' with nothing changed if no model can be reached. Each loader ends by pointing bc_type at the
' matching kind, index 0 to 3.
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Loads a wall condition into the wall controls; the first table gets curve IDs and the second
    ''' gets element/edge pairs. The table parameters are untyped, so Clear and Rows.Add are bound
    ''' late at run time.
    ''' </summary>
    Sub bc_id_SelectedIndexChanged_wall(ByVal data_table_wall_1, ByVal data_table_wall_2)
        On Error Resume Next
        Dim model As femap.model
        Dim feapp As femap.app
        ' GetObject with no path attaches to an already running FEMAP model. Under On Error Resume
        ' Next a failure surfaces only in Err.Number, which the next line checks before any
        ' control is touched.
        model = GetObject(, "femap.model")
        If (Err.Number) Then
            Exit Sub
        End If

        Dim curve(), elemID(), edgeID() As Integer
        Dim lst_idx As Integer
        ' One function object serves both lookups below, and each Get reloads it, so its ID and
        ' title describe whichever function was fetched last.
        Dim func = model.feFunction 'function traversal pointer
        ' The guard admits any index up to and including Count, so Count itself is read as an
        ' item; a larger index leaves every control as it was.
        If (selectedIndex <= special_bc.Count) Then

            'curve
            curve = CType(special_bc.Item(selectedIndex), bc_wall).getCurve
            ' A Nothing list skips the Clear and leaves the table as handed in; the selection
            ' handler hands in new, empty tables.
            If Not (curve Is Nothing) Then

                data_table_wall_1.Clear()
                For i = 0 To curve.Length() - 1
                    data_table_wall_1.Rows.Add(curve(i))
                Next
            End If

            'element 
            elemID = CType(special_bc.Item(selectedIndex), bc_wall).getElemID()
            ' Edge IDs are read at the same position as element IDs, so each row pairs an element
            ' with one edge. The loop runs over the length of elemID alone, so the two arrays are
            ' expected to match in length.
            edgeID = CType(special_bc.Item(selectedIndex), bc_wall).getEdgeID()
            If Not (elemID Is Nothing) Then
                data_table_wall_2.Clear()
                For i = 0 To elemID.Length() - 1
                    data_table_wall_2.Rows.Add(elemID(i), edgeID(i))
                Next
            End If

            ' Slip 0 checks the first radio button and slip 1 the second; any other value leaves
            ' both buttons as they were.
            If CType(special_bc.Item(selectedIndex), bc_wall).getSlip() = 0 Then
                RadioButton_wall_1.Checked = True
            End If

            If CType(special_bc.Item(selectedIndex), bc_wall).getSlip() = 1 Then
                RadioButton_wall_2.Checked = True
            End If

            'rotate or tangent
            Select Case CType(special_bc.Item(selectedIndex), bc_wall).getVelocity_type()
                ' Stored keywords are upper case and map to display captions; a keyword not listed
                ' here leaves the combo text unchanged, since there is no Case Else.
                Case "CONVENTIONAL"
                    ComboBox_wall_2.Text = "Conventional"
                Case "TANGENTIAL"
                    ComboBox_wall_2.Text = "Tangential"
                Case "ROTATE"
                    ComboBox_wall_2.Text = "Rotational"


            End Select

            ' Numeric getters are assigned straight to Text and rely on implicit conversion to a
            ' string.
            TextBox_wall_1.Text = CType(special_bc.Item(selectedIndex), bc_wall).getTangent_velocity_magnitude()

            'function time
            lst_idx = CType(special_bc.Item(selectedIndex), bc_wall).getTangent_velocity_time_func()

            ' An ID that FEMAP can load is shown as ID, two dots and title; for example, function
            ' 3 titled ramp shows as 3..ramp. An ID that fails to load falls back to the bare
            ' number.
            If func.Get(lst_idx) = femap.zReturnCode.FE_OK Then
                ComboBox_wall_4.Text = func.ID & ".." & func.title
            Else
                Me.ComboBox_wall_4.Text = lst_idx
            End If

            'dx, dy, dz
            TextBox_wall_2.Text = CType(special_bc.Item(selectedIndex), bc_wall).getDx()
            TextBox_wall_3.Text = CType(special_bc.Item(selectedIndex), bc_wall).getDy()
            TextBox_wall_4.Text = CType(special_bc.Item(selectedIndex), bc_wall).getDz()

            'x0, y0, z0

            TextBox_wall_5.Text = CType(special_bc.Item(selectedIndex), bc_wall).getX0()
            TextBox_wall_6.Text = CType(special_bc.Item(selectedIndex), bc_wall).getY0()
            TextBox_wall_7.Text = CType(special_bc.Item(selectedIndex), bc_wall).getZ0()


            ' GLOBAL, TEMPERATURE and HEAT-FLUX map to their captions; any other value leaves the
            ' thermal combo unchanged.
            Select Case CType(special_bc.Item(selectedIndex), bc_wall).getThermal_type()
                Case "GLOBAL"
                    ComboBox_wall_5.Text = "Global"
                Case "TEMPERATURE"
                    ComboBox_wall_5.Text = "Local Temperature"
                Case "HEAT-FLUX"
                    ComboBox_wall_5.Text = "Local Heat Flux"
            End Select

            TextBox_wall_8.Text = CType(special_bc.Item(selectedIndex), bc_wall).getThermal_value()

            'function time
            lst_idx = CType(special_bc.Item(selectedIndex), bc_wall).getThermal_func()

            ' This uses the same lookup as the velocity function, and func now holds whatever this
            ' Get loaded.
            If func.Get(lst_idx) = femap.zReturnCode.FE_OK Then
                ComboBox_wall_6.Text = func.ID & ".." & func.title
            Else
                Me.ComboBox_wall_6.Text = lst_idx
            End If

            ' Apply-to code 0 shows Curve and code 1 shows Element; other codes leave the combo
            ' unchanged.
            Select Case CType(special_bc.Item(selectedIndex), bc_wall).getApply_to()
                Case 0
                    ComboBox_wall_1.Text = "Curve"
                Case 1
                    ComboBox_wall_1.Text = "Element"
            End Select

            ComboBox_wall_3a.Text = CType(special_bc.Item(selectedIndex), bc_wall).getALE_face()

            ' This is set only after every wall field is filled; index 0 is the wall entry of the
            ' type selector.
            bc_type.SelectedIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' Follows the same flow as the wall loader but with the FSI controls. It adds an FSI boundary
    ''' field and has no ALE face.
    ''' </summary>
    Sub bc_id_SelectedIndexChanged_fsi(ByVal data_table_fsi_1, ByVal data_table_fsi_2)
        On Error Resume Next
        Dim model As femap.model
        Dim feapp As femap.app
        model = GetObject(, "femap.model")
        If (Err.Number) Then
            Exit Sub
        End If

        Dim curve(), elemID(), edgeID() As Integer
        Dim lst_idx As Integer
        Dim func = model.feFunction 'function traversal pointer
        ' As in the wall loader, the guard lets an index equal to Count through.
        If (selectedIndex <= special_bc.Count) Then

            'curve
            curve = CType(special_bc.Item(selectedIndex), bc_fsi).getCurve
            If Not (curve Is Nothing) Then

                data_table_fsi_1.Clear()
                For i = 0 To curve.Length() - 1
                    data_table_fsi_1.Rows.Add(curve(i))
                Next
            End If

            'element 
            elemID = CType(special_bc.Item(selectedIndex), bc_fsi).getElemID()
            edgeID = CType(special_bc.Item(selectedIndex), bc_fsi).getEdgeID()
            ' Element and edge IDs are again paired by position and bounded by the length of
            ' elemID.
            If Not (elemID Is Nothing) Then
                data_table_fsi_2.Clear()
                For i = 0 To elemID.Length() - 1
                    data_table_fsi_2.Rows.Add(elemID(i), edgeID(i))
                Next
            End If

            If CType(special_bc.Item(selectedIndex), bc_fsi).getSlip() = 0 Then
                RadioButton_fsi_1.Checked = True
            End If

            If CType(special_bc.Item(selectedIndex), bc_fsi).getSlip() = 1 Then
                RadioButton_fsi_2.Checked = True
            End If

            ' The FSI boundary value is the one scalar that the wall loader does not have.
            TextBox_fsi_1.Text = CType(special_bc.Item(selectedIndex), bc_fsi).getFsi_boundary()
            'rotate or tangent
            Select Case CType(special_bc.Item(selectedIndex), bc_fsi).getVelocity_type()
                Case "CONVENTIONAL"
                    ComboBox_fsi_2.Text = "Conventional"
                Case "TANGENTIAL"
                    ComboBox_fsi_2.Text = "Tangential"
                Case "ROTATE"
                    ComboBox_fsi_2.Text = "Rotational"


            End Select

            TextBox_fsi_2.Text = CType(special_bc.Item(selectedIndex), bc_fsi).getTangent_velocity_magnitude()

            'function time
            lst_idx = CType(special_bc.Item(selectedIndex), bc_fsi).getTangent_velocity_time_func()

            ' A loadable ID shows as ID..title; otherwise the raw number is shown.
            If func.Get(lst_idx) = femap.zReturnCode.FE_OK Then
                ComboBox_fsi_3.Text = func.ID & ".." & func.title
            Else
                Me.ComboBox_fsi_3.Text = lst_idx
            End If

            'dx, dy, dz
            TextBox_fsi_3.Text = CType(special_bc.Item(selectedIndex), bc_fsi).getDx()
            TextBox_fsi_4.Text = CType(special_bc.Item(selectedIndex), bc_fsi).getDy()
            TextBox_fsi_5.Text = CType(special_bc.Item(selectedIndex), bc_fsi).getDz()

            'x0, y0, z0

            TextBox_fsi_6.Text = CType(special_bc.Item(selectedIndex), bc_fsi).getX0()
            TextBox_fsi_7.Text = CType(special_bc.Item(selectedIndex), bc_fsi).getY0()
            TextBox_fsi_8.Text = CType(special_bc.Item(selectedIndex), bc_fsi).getZ0()


            Select Case CType(special_bc.Item(selectedIndex), bc_fsi).getThermal_type()
                Case "GLOBAL"
                    ComboBox_fsi_4.Text = "Global"
                Case "TEMPERATURE"
                    ComboBox_fsi_4.Text = "Local Temperature"
                Case "HEAT-FLUX"
                    ComboBox_fsi_4.Text = "Local Heat Flux"
            End Select

            TextBox_fsi_9.Text = CType(special_bc.Item(selectedIndex), bc_fsi).getThermal_value()

            'function time
            lst_idx = CType(special_bc.Item(selectedIndex), bc_fsi).getThermal_func()

            If func.Get(lst_idx) = femap.zReturnCode.FE_OK Then
                ComboBox_fsi_5.Text = func.ID & ".." & func.title
            Else
                Me.ComboBox_fsi_5.Text = lst_idx
            End If

            Select Case CType(special_bc.Item(selectedIndex), bc_fsi).getApply_to()
                Case 0
                    ComboBox_fsi_1.Text = "Curve"
                Case 1
                    ComboBox_fsi_1.Text = "Element"
            End Select


            ' Index 1 selects the FSI kind in the type selector.
            bc_type.SelectedIndex = 1

        End If

    End Sub

    ''' <summary>
    ''' Loads a boundary pressure: curve and element/edge tables as for walls, then magnitude, time
    ''' function, direction and apply-to. There are no slip, velocity or thermal settings.
    ''' </summary>
    Sub bc_id_SelectedIndexChanged_boundary_pressure(ByVal data_table_boundary_pressure_1, ByVal data_table_boundary_pressure_2)
        On Error Resume Next
        Dim model As femap.model
        Dim feapp As femap.app
        model = GetObject(, "femap.model")
        If (Err.Number) Then
            Exit Sub
        End If

        Dim curve(), elemID(), edgeID() As Integer
        Dim lst_idx As Integer
        Dim func = model.feFunction 'function traversal pointer
        If (selectedIndex <= special_bc.Count) Then

            'curve
            curve = CType(special_bc.Item(selectedIndex), bc_boundary_pressure).getCurve
            If Not (curve Is Nothing) Then

                data_table_boundary_pressure_1.Clear()
                For i = 0 To curve.Length() - 1
                    data_table_boundary_pressure_1.Rows.Add(curve(i))
                Next
            End If

            'element 
            elemID = CType(special_bc.Item(selectedIndex), bc_boundary_pressure).getElemID()
            edgeID = CType(special_bc.Item(selectedIndex), bc_boundary_pressure).getEdgeID()
            ' Edge IDs follow the element IDs row by row, counted over elemID.
            If Not (elemID Is Nothing) Then
                data_table_boundary_pressure_2.Clear()
                For i = 0 To elemID.Length() - 1
                    data_table_boundary_pressure_2.Rows.Add(elemID(i), edgeID(i))
                Next
            End If

            TextBox_boundary_pressure_1.Text = CType(special_bc.Item(selectedIndex), bc_boundary_pressure).getMagnitude()

            'function time
            lst_idx = CType(special_bc.Item(selectedIndex), bc_boundary_pressure).getTime_func()

            ' A loadable ID shows as ID..title; otherwise the raw number is shown.
            If func.Get(lst_idx) = femap.zReturnCode.FE_OK Then
                ComboBox_boundary_pressure_3.Text = func.ID & ".." & func.title
            Else
                Me.ComboBox_boundary_pressure_3.Text = lst_idx
            End If

            ' Direction 0 is the total normal pressure, and 1 to 3 keep a single X, Y or Z
            ' component; for example, a stored 2 shows Y-Component Only.
            Select Case CType(special_bc.Item(selectedIndex), bc_boundary_pressure).getDirection()
                Case 0
                    ComboBox_boundary_pressure_2.Text = "Total (Normal)"
                Case 1
                    ComboBox_boundary_pressure_2.Text = "X-Component Only"
                Case 2
                    ComboBox_boundary_pressure_2.Text = "Y-Component Only"
                Case 3
                    ComboBox_boundary_pressure_2.Text = "Z-Component Only"
            End Select

            Select Case CType(special_bc.Item(selectedIndex), bc_boundary_pressure).getApply_to()
                Case 0
                    ComboBox_boundary_pressure_1.Text = "Curve"
                Case 1
                    ComboBox_boundary_pressure_1.Text = "Element"
            End Select

            ' Index 2 is the boundary pressure kind.
            bc_type.SelectedIndex = 2
        End If

    End Sub

    ''' <summary>
    ''' Loads a fixed pressure, which can sit on points, curves, surfaces or nodes. The four tables
    ''' receive those ID lists in that order.
    ''' </summary>
    Sub bc_id_SelectedIndexChanged_fixed_prssure(ByVal data_table_fixed_pressure_1, ByVal data_table_fixed_pressure_2, ByVal data_table_fixed_pressure_3, ByVal data_table_fixed_pressure_4)
        On Error Resume Next
        Dim model As femap.model
        Dim feapp As femap.app
        model = GetObject(, "femap.model")
        If (Err.Number) Then
            Exit Sub
        End If

        Dim point(), curve(), surface(), node() As Integer
        Dim lst_idx As Integer
        Dim func = model.feFunction 'function traversal pointer
        If (selectedIndex <= special_bc.Count) Then
            ' All four lists are read before any table changes. Each table is then cleared and
            ' refilled on its own, so a Nothing list affects only its own table.
            point = CType(special_bc.Item(selectedIndex), bc_fixed_pressure).getPoint()
            curve = CType(special_bc.Item(selectedIndex), bc_fixed_pressure).getCurve()
            surface = CType(special_bc.Item(selectedIndex), bc_fixed_pressure).getSurface
            node = CType(special_bc.Item(selectedIndex), bc_fixed_pressure).getNode


            If Not (point Is Nothing) Then
                data_table_fixed_pressure_1.Clear()
                For i = 0 To point.Length() - 1
                    data_table_fixed_pressure_1.Rows.Add(point(i))
                Next
            End If

            'curve
            If Not (curve Is Nothing) Then

                data_table_fixed_pressure_2.Clear()
                For i = 0 To curve.Length() - 1
                    data_table_fixed_pressure_2.Rows.Add(curve(i))
                Next
            End If

            'surface
            If Not (surface Is Nothing) Then
                data_table_fixed_pressure_3.Clear()
                For i = 0 To surface.Length() - 1
                    data_table_fixed_pressure_3.Rows.Add(surface(i))
                Next
            End If

            'node

            If Not (node Is Nothing) Then
                data_table_fixed_pressure_4.Clear()
                For i = 0 To node.Length() - 1
                    data_table_fixed_pressure_4.Rows.Add(node(i))
                Next
            End If

            ' Only magnitude, time function and apply-to are scalar settings for this kind.
            TextBox_fixed_pressure_1.Text = CType(special_bc.Item(selectedIndex), bc_fixed_pressure).getMagnitude()

            'function time
            lst_idx = CType(special_bc.Item(selectedIndex), bc_fixed_pressure).getTime_func()

            ' A loadable ID shows as ID..title; otherwise the raw number is shown.
            If func.Get(lst_idx) = femap.zReturnCode.FE_OK Then
                ComboBox_fixed_pressure_2.Text = func.ID & ".." & func.title
            Else
                Me.ComboBox_fixed_pressure_2.Text = lst_idx
            End If

            ' Apply-to here runs from 0 to 3 over point, curve, surface and node, unlike the
            ' two-value curve/element code of the other loaders.
            Select Case CType(special_bc.Item(selectedIndex), bc_fixed_pressure).getApply_to()
                Case 0
                    ComboBox_fixed_pressure_1.Text = "Point"
                Case 1
                    ComboBox_fixed_pressure_1.Text = "Curve"

                Case 2
                    ComboBox_fixed_pressure_1.Text = "Surface"

                Case 3
                    ComboBox_fixed_pressure_1.Text = "Node"
            End Select


            ' Index 3 is the fixed pressure kind, set after all fields are filled.
            bc_type.SelectedIndex = 3

        End If

    End Sub

End Class
