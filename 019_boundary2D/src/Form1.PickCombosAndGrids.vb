' Event handlers for a Windows Forms dialog that collects boundary-condition input from a running
' FEMAP session and checks what the user types. Each pick handler attaches to the running model,
' hides the form while the host's selection prompt runs, and writes the picked IDs into a
' DataTable that is then bound to a DataGridView. A first combo box per boundary type picks both
' the entity kind to prompt for and the grid its SelectedIndexChanged handler shows, so the grid
' on screen is the one the next pick fills. Other combo handlers enable or disable group boxes and
' controls. The Validating, CellValidating, DataError, EditingControlShowing and CellEndEdit
' handlers keep combo text and grid cells numeric, empty or the word Free.
Imports femap

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ComboBox_inlet_turbulence_1 picks one of four tables: index 0 prompts for points, 1 for
    ''' curves, 2 for surfaces and 3 for nodes, filling data_table_inlet_turbulence_1 to _4 in that
    ''' order. ComboBox_inlet_turbulence_1_SelectedIndexChanged uses the same index to show the
    ''' matching grid. Any other index, including -1 when nothing is chosen, hides and reshows the
    ''' form without a prompt.
    ''' </summary>
    Private Sub Pick_Button_inlet_turbulence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_inlet_turbulence.Click
        ' With errors resumed, a failure in any later statement moves on to the next line, so the
        ' Me.Show at the end is still reached and the form does not stay hidden.
        On Error Resume Next
        ' GetObject with an empty path attaches to an instance already registered under
        ' femap.model. It does not start a new one.
        Dim app As femap.model = GetObject(, "femap.model")
        ' If no instance could be reached, the handler leaves before Me.Hide, so the form stays
        ' visible and no table changes.
        If Err.Number <> 0 Then Exit Sub
        ' The form is hidden while the host's prompt runs. Every path past this point ends at
        ' Me.Show.
        Me.Hide()
        Dim rc As Integer
        Select Case ComboBox_inlet_turbulence_1.SelectedIndex
            Case 0
                Dim entity_selection As [Set]
                ' Each branch gets its own Set from the model, so IDs picked for one table never
                ' go into another.
                entity_selection = app.feSet
                ' Select runs the host's interactive pick for FT_POINT entities and returns a
                ' zReturnCode. The chosen IDs are held in entity_selection for the loop below.
                rc = entity_selection.Select(zDataType.FT_POINT, True, "Please select point to apply boundary conditions to")
                ' A cancelled pick leaves the grid as it was.
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                ' When Select returns FE_NOT_EXIST, the message is shown both in a dialog and in the host's
                ' message pane. Execution still goes on, so the table below is cleared either way.
                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                ' Clearing before refilling makes a new pick replace the old list instead of
                ' adding to it. When nothing was picked, the table ends up empty.
                data_table_inlet_turbulence_1.Clear()
                ' Next moves to the set's next ID and returns 0 once there are none left;
                ' CurrentID is the ID it moved to. Picking IDs 4, 7 and 9 adds three rows, each
                ' holding one ID.
                Do While (entity_selection.Next <> 0)
                    data_table_inlet_turbulence_1.Rows.Add(entity_selection.CurrentID)
                Loop
                ' Assigning the table again binds the grid to it even if it was not bound before
                ' this pick.
                DataGridView_inlet_turbulence_1.DataSource = data_table_inlet_turbulence_1
            Case 1
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' Same steps as the point branch, for curves, writing to the second table and
                ' grid.
                rc = entity_selection.Select(zDataType.FT_CURVE, True, "Please select curve to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_inlet_turbulence_2.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_inlet_turbulence_2.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_inlet_turbulence_2.DataSource = data_table_inlet_turbulence_2
            Case 2
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' Surfaces go to the third table. A cancel here also leaves that table untouched.
                rc = entity_selection.Select(zDataType.FT_SURFACE, True, "Please select surface to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_inlet_turbulence_3.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_inlet_turbulence_3.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_inlet_turbulence_3.DataSource = data_table_inlet_turbulence_3
            Case 3
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' Nodes go to the fourth table, the one ComboBox_inlet_turbulence_1 shows for
                ' index 3.
                rc = entity_selection.Select(zDataType.FT_NODE, True, "Please select node to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_inlet_turbulence_4.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_inlet_turbulence_4.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_inlet_turbulence_4.DataSource = data_table_inlet_turbulence_4

        End Select
        ' Reached after every branch, including a cancelled pick or an unmatched index, because
        ' Exit Select only leaves the Select block.
        Me.Show()
    End Sub

    ''' <summary>
    ''' Two-way pick driven by ComboBox_gap_1. Index 0 prompts for curves into data_table_gap_1.
    ''' Index 1 prompts for element faces into data_table_gap_2, whose rows hold a face value and an
    ''' edge value. These are the two grids ComboBox_gap_1_SelectedIndexChanged switches between.
    ''' </summary>
    Private Sub Pick_Button_gap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_gap.Click
        On Error Resume Next
        Dim app As femap.model = GetObject(, "femap.model")
        ' Leaving here keeps the form on screen when the model cannot be reached.
        If Err.Number <> 0 Then Exit Sub
        Me.Hide()
        ' rc is set and checked only in the curve branch; the element branch does not look at what
        ' feGetElementFaces returns.
        Dim rc As Integer
        Select Case ComboBox_gap_1.SelectedIndex
            Case 0
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' A curve pick returns the same codes as the point pick above: FE_CANCEL leaves
                ' data_table_gap_1 as it was, and FE_NOT_EXIST is reported but still clears it.
                rc = entity_selection.Select(zDataType.FT_CURVE, True, "Please select curve to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_gap_1.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_gap_1.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_gap_1.DataSource = data_table_gap_1
            Case 1

                ' ElemFaces and ElemEdges are declared Object and start as Nothing so that
                ' feGetElementFaces can hand its arrays back through them.
                Dim ElemFaces As Object
                Dim ElemEdges As Object
                ElemFaces = Nothing
                ElemEdges = Nothing
                Dim ElemCount As Integer
                ' The host prompts for elements and writes the count and the two arrays into
                ' ElemCount, ElemFaces and ElemEdges. The three zero arguments are passed as they
                ' stand.
                app.feGetElementFaces("Please select element to apply boundary conditions to", 0, 0, 0, ElemCount, ElemFaces, ElemEdges)

                ' Because no return code is checked, the table is cleared whatever the prompt did.
                ' If ElemCount stays at its starting 0, the loop below does not run and the table
                ' stays empty.
                data_table_gap_2.Clear()
                ' Indexes run from 0 to ElemCount - 1, so both arrays are read as zero-based. With
                ' ElemCount 3, rows are built from indexes 0, 1 and 2.
                For i As Integer = 0 To ElemCount - 1
                    ' Each row pairs the face and edge found at the same index. With errors
                    ' resumed, an index past the end of either array skips only that row's Add.
                    data_table_gap_2.Rows.Add(ElemFaces(i), ElemEdges(i))
                Next i
                ' Binding happens after the loop, so the grid shows the finished table.
                DataGridView_gap_2.DataSource = data_table_gap_2
        End Select
        ' The form returns whichever branch ran, even after an element prompt that produced no
        ' rows.
        Me.Show()
    End Sub

    ''' <summary>
    ''' Same two-way pick as Pick_Button_gap_Click, driven by ComboBox_moving_wall_1. It fills
    ''' data_table_moving_wall_1 with curve IDs or data_table_moving_wall_2 with face and edge
    ''' pairs.
    ''' </summary>
    Private Sub Pick_Button_moving_wall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_moving_wall.Click
        On Error Resume Next
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub
        Me.Hide()
        Dim rc As Integer
        ' Only indexes 0 and 1 have branches. Any other value just hides and reshows the form.
        Select Case ComboBox_moving_wall_1.SelectedIndex
            Case 0
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                rc = entity_selection.Select(zDataType.FT_CURVE, True, "Please select curve to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                ' The old curve rows are dropped only after the prompt has returned something
                ' other than FE_CANCEL.
                data_table_moving_wall_1.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_moving_wall_1.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_moving_wall_1.DataSource = data_table_moving_wall_1
            Case 1

                Dim ElemFaces As Object
                Dim ElemEdges As Object
                ElemFaces = Nothing
                ElemEdges = Nothing
                Dim ElemCount As Integer
                ' As in the gap handler, the element prompt's result code is not captured, so the
                ' table below is cleared even if the prompt was cancelled.
                app.feGetElementFaces("Please select element to apply boundary conditions to", 0, 0, 0, ElemCount, ElemFaces, ElemEdges)

                data_table_moving_wall_2.Clear()
                ' ElemCount bounds the loop, so rows are read only up to the count the host
                ' reported.
                For i As Integer = 0 To ElemCount - 1
                    data_table_moving_wall_2.Rows.Add(ElemFaces(i), ElemEdges(i))
                Next i
                DataGridView_moving_wall_2.DataSource = data_table_moving_wall_2

        End Select
        ' Shows the form again after either branch or no branch at all.
        Me.Show()
    End Sub

    ' As Pick_Button_gap_Click, for the wall tables.
    Private Sub Pick_Button_wall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_wall.Click
        ' As in the other pick handlers, errors are resumed, so once the form is hidden it is
        ' shown again.
        On Error Resume Next
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub
        Me.Hide()
        Dim rc As Integer
        ' Index 0 fills the curve table and index 1 fills the face and edge table.
        ' ComboBox_wall_1_SelectedIndexChanged shows the matching grid for each index.
        Select Case ComboBox_wall_1.SelectedIndex
            Case 0
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                rc = entity_selection.Select(zDataType.FT_CURVE, True, "Please select curve to apply boundary conditions to")
                ' After a cancel, data_table_wall_1 and its grid stay exactly as they were.
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                ' A pick that returned FE_NOT_EXIST also reaches this Clear, so the curve list is
                ' emptied in that case too.
                data_table_wall_1.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_wall_1.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_wall_1.DataSource = data_table_wall_1
            Case 1

                Dim ElemFaces As Object
                Dim ElemEdges As Object
                ElemFaces = Nothing
                ElemEdges = Nothing
                Dim ElemCount As Integer
                ' The count and both arrays come back through the last three arguments.
                app.feGetElementFaces("Please select element to apply boundary conditions to", 0, 0, 0, ElemCount, ElemFaces, ElemEdges)

                data_table_wall_2.Clear()
                For i As Integer = 0 To ElemCount - 1
                    ' Each row holds a face and the edge at the same index, so data_table_wall_2
                    ' needs at least two columns.
                    data_table_wall_2.Rows.Add(ElemFaces(i), ElemEdges(i))
                Next i
                ' Rebinding after the rows are added makes the grid show the new face and edge
                ' pairs.
                DataGridView_wall_2.DataSource = data_table_wall_2
        End Select
        ' Reached after the Select block whatever happened inside it.
        Me.Show()
    End Sub

    ' As Pick_Button_gap_Click, for the fsi tables.
    Private Sub Pick_Button_fsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_fsi.Click
        ' Errors from the COM calls below are resumed rather than raised, so the handler cannot
        ' stop between Me.Hide and Me.Show.
        On Error Resume Next
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub
        Me.Hide()
        Dim rc As Integer
        ' The branch taken matches the grid ComboBox_fsi_1_SelectedIndexChanged shows for the same
        ' index.
        Select Case ComboBox_fsi_1.SelectedIndex
            Case 0
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                rc = entity_selection.Select(zDataType.FT_CURVE, True, "Please select curve to apply boundary conditions to")
                ' Cancelling the curve pick keeps the previous contents of data_table_fsi_1.
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                ' Rows come only from the current selection; no earlier IDs are kept.
                data_table_fsi_1.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_fsi_1.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_fsi_1.DataSource = data_table_fsi_1
            Case 1

                Dim ElemFaces As Object
                Dim ElemEdges As Object
                ElemFaces = Nothing
                ElemEdges = Nothing
                Dim ElemCount As Integer
                ' No result code is kept from this call. ElemCount alone decides how many rows
                ' follow.
                app.feGetElementFaces("Please select element to apply boundary conditions to", 0, 0, 0, ElemCount, ElemFaces, ElemEdges)

                ' This table is cleared even when the prompt yields no elements.
                data_table_fsi_2.Clear()
                For i As Integer = 0 To ElemCount - 1
                    ' Each row holds a face and the edge at the same index, so data_table_fsi_2
                    ' needs at least two columns.
                    data_table_fsi_2.Rows.Add(ElemFaces(i), ElemEdges(i))
                Next i
                DataGridView_fsi_2.DataSource = data_table_fsi_2
        End Select
        ' The form is shown again after either branch.
        Me.Show()
    End Sub

    ' As Pick_Button_gap_Click, for the boundary pressure tables.
    Private Sub Pick_Button_boundary_pressure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_boundary_pressure.Click
        ' Failure to reach the model ends the handler here with the form still visible.
        On Error Resume Next
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub
        Me.Hide()
        Dim rc As Integer
        ' Index 0 prompts for curves and index 1 for element faces, the same split
        ' ComboBox_boundary_pressure_1_SelectedIndexChanged uses to choose its visible grid.
        Select Case ComboBox_boundary_pressure_1.SelectedIndex
            Case 0
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                rc = entity_selection.Select(zDataType.FT_CURVE, True, "Please select curve to apply boundary conditions to")
                ' Cancel returns straight to Me.Show and leaves the curve table as it was.
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                ' FE_NOT_EXIST does not stop the branch, so the table is emptied after the
                ' messages are shown.
                data_table_boundary_pressure_1.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_boundary_pressure_1.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_boundary_pressure_1.DataSource = data_table_boundary_pressure_1
            Case 1

                Dim ElemFaces As Object
                Dim ElemEdges As Object
                ElemFaces = Nothing
                ElemEdges = Nothing
                Dim ElemCount As Integer
                ' The prompt text is the same as in the other element branches. Only the table it
                ' fills differs.
                app.feGetElementFaces("Please select element to apply boundary conditions to", 0, 0, 0, ElemCount, ElemFaces, ElemEdges)

                ' With ElemCount 0, the cleared table is bound as an empty grid.
                data_table_boundary_pressure_2.Clear()
                For i As Integer = 0 To ElemCount - 1
                    ' Each row holds a face and the edge at the same index, so data_table_boundary_pressure_2
                    ' needs at least two columns.
                    data_table_boundary_pressure_2.Rows.Add(ElemFaces(i), ElemEdges(i))
                Next i
                DataGridView_boundary_pressure_2.DataSource = data_table_boundary_pressure_2
        End Select
        ' The form always comes back once it has been hidden.
        Me.Show()
    End Sub

    ' As Pick_Button_inlet_turbulence_Click, for the fixed pressure tables.
    Private Sub Pick_Button_fixed_pressure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_fixed_pressure.Click
        ' ComboBox_fixed_pressure_1 picks points, curves, surfaces or nodes for indexes 0 to 3,
        ' each into its own numbered table. ComboBox_fixed_pressure_1_SelectedIndexChanged shows
        ' the same numbered grid.
        On Error Resume Next
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub
        ' The form stays hidden until the Select block below finishes.
        Me.Hide()
        Dim rc As Integer
        Select Case ComboBox_fixed_pressure_1.SelectedIndex
            Case 0
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                rc = entity_selection.Select(zDataType.FT_POINT, True, "Please select point to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                ' When Select returns FE_NOT_EXIST, the message is shown both in a dialog and in the host's
                ' message pane. Execution still goes on, so the table below is cleared either way.
                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                ' The point list is rebuilt from scratch on each pick that was not cancelled.
                data_table_fixed_pressure_1.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_fixed_pressure_1.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_fixed_pressure_1.DataSource = data_table_fixed_pressure_1
            Case 1
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' Curves go to the second table. The cancel and not-exist rules match the point
                ' branch.
                rc = entity_selection.Select(zDataType.FT_CURVE, True, "Please select curve to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_fixed_pressure_2.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_fixed_pressure_2.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_fixed_pressure_2.DataSource = data_table_fixed_pressure_2
            Case 2
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' Surfaces go to the third table, shown for combo index 2.
                rc = entity_selection.Select(zDataType.FT_SURFACE, True, "Please select surface to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_fixed_pressure_3.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_fixed_pressure_3.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_fixed_pressure_3.DataSource = data_table_fixed_pressure_3
            Case 3
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' Nodes go to the fourth table, shown for combo index 3.
                rc = entity_selection.Select(zDataType.FT_NODE, True, "Please select node to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                ' Clearing first means a repeat node pick replaces the earlier IDs.
                data_table_fixed_pressure_4.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_fixed_pressure_4.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_fixed_pressure_4.DataSource = data_table_fixed_pressure_4

        End Select
        ' Exit Select in any branch still ends here, so the form is shown again.
        Me.Show()
    End Sub

    ' As Pick_Button_inlet_turbulence_Click, for the inlet velocity tables.
    Private Sub Pick_Button_inlet_velocity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_inlet_velocity.Click
        ' ComboBox_inlet_velocity_1 maps indexes 0 to 3 to points, curves, surfaces and nodes,
        ' each filling the matching data_table_inlet_velocity table and grid.
        On Error Resume Next
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub
        Me.Hide()
        Dim rc As Integer
        ' An index outside 0 to 3 runs no branch, so no prompt appears.
        Select Case ComboBox_inlet_velocity_1.SelectedIndex
            Case 0
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                rc = entity_selection.Select(zDataType.FT_POINT, True, "Please select point to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                ' When Select returns FE_NOT_EXIST, the message is shown both in a dialog and in the host's
                ' message pane. Execution still goes on, so the table below is cleared either way.
                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_inlet_velocity_1.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_inlet_velocity_1.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_inlet_velocity_1.DataSource = data_table_inlet_velocity_1
            Case 1
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' Curves go to the second table. A cancel leaves it untouched.
                rc = entity_selection.Select(zDataType.FT_CURVE, True, "Please select curve to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_inlet_velocity_2.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_inlet_velocity_2.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_inlet_velocity_2.DataSource = data_table_inlet_velocity_2
            Case 2
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' Surfaces go to the third table.
                rc = entity_selection.Select(zDataType.FT_SURFACE, True, "Please select surface to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_inlet_velocity_3.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_inlet_velocity_3.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_inlet_velocity_3.DataSource = data_table_inlet_velocity_3
            Case 3
                Dim entity_selection As [Set]
                entity_selection = app.feSet
                ' Nodes go to the fourth table, the grid shown for index 3.
                rc = entity_selection.Select(zDataType.FT_NODE, True, "Please select node to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                ' The node list is replaced, not appended to, on each completed pick.
                data_table_inlet_velocity_4.Clear()
                Do While (entity_selection.Next <> 0)
                    data_table_inlet_velocity_4.Rows.Add(entity_selection.CurrentID)
                Loop
                DataGridView_inlet_velocity_4.DataSource = data_table_inlet_velocity_4

        End Select
        ' Shows the form again after whichever branch ran.
        Me.Show()
    End Sub

    '** wall_2D functions **

    Private Sub ComboBox_wall_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_wall_1.SelectedIndexChanged
        ' Shows the curve grid for index 0 and the element grid for index 1, the same split
        ' Pick_Button_wall_Click uses. Index -1 leaves both grids as they are.
        Select Case ComboBox_wall_1.SelectedIndex
            Case 0
                DataGridView_wall_1.Show()
                DataGridView_wall_2.Hide()
            Case 1
                DataGridView_wall_1.Hide()
                DataGridView_wall_2.Show()
        End Select
    End Sub

    Private Sub ComboBox_wall_2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_wall_2.SelectedIndexChanged
        ' Switches which group boxes accept input. Index 0 enables only GroupBox_wall_6, index 1
        ' enables boxes 3 and 4, and index 2 enables boxes 3, 4 and 5.
        Select Case ComboBox_wall_2.SelectedIndex
            Case 0
                GroupBox_wall_3.Enabled = False
                GroupBox_wall_4.Enabled = False
                GroupBox_wall_5.Enabled = False
                GroupBox_wall_6.Enabled = True
                ' The title is written back here and in case 1 because case 2 renames the box.
                ' Without this, the box would still read Angular Velocity after switching away
                ' from index 2.
                GroupBox_wall_3.Text = "Tangential Velocity"
            Case 1
                GroupBox_wall_3.Enabled = True
                GroupBox_wall_4.Enabled = True
                GroupBox_wall_5.Enabled = False
                GroupBox_wall_6.Enabled = False
                GroupBox_wall_3.Text = "Tangential Velocity"
            Case 2
                GroupBox_wall_3.Enabled = True
                GroupBox_wall_4.Enabled = True
                GroupBox_wall_5.Enabled = True
                GroupBox_wall_6.Enabled = False
                ' Only this index renames GroupBox_wall_3 and also enables GroupBox_wall_5.
                GroupBox_wall_3.Text = "Angular Velocity"
        End Select
    End Sub

    '** fsi_2D functions **

    Private Sub ComboBox_fsi_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_fsi_1.SelectedIndexChanged
        ' Keeps the visible fsi grid in step with the branch Pick_Button_fsi_Click fills for the
        ' same index.
        Select Case ComboBox_fsi_1.SelectedIndex
            Case 0
                DataGridView_fsi_1.Show()
                DataGridView_fsi_2.Hide()
            Case 1
                DataGridView_fsi_1.Hide()
                DataGridView_fsi_2.Show()
        End Select
    End Sub

    Private Sub ComboBox_fsi_2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_fsi_2.SelectedIndexChanged
        ' Same enable pattern as ComboBox_wall_2 for the fsi boxes. Index 0 enables only box 6,
        ' index 1 boxes 3 and 4, and index 2 boxes 3 to 5.
        Select Case ComboBox_fsi_2.SelectedIndex
            Case 0
                GroupBox_fsi_3.Enabled = False
                GroupBox_fsi_4.Enabled = False
                GroupBox_fsi_5.Enabled = False
                GroupBox_fsi_6.Enabled = True
                ' The title is reset for indexes 0 and 1 so it does not keep the Angular Velocity
                ' label set by index 2.
                GroupBox_fsi_3.Text = "Tangential Velocity"
            Case 1
                GroupBox_fsi_3.Enabled = True
                GroupBox_fsi_4.Enabled = True
                GroupBox_fsi_5.Enabled = False
                GroupBox_fsi_6.Enabled = False
                GroupBox_fsi_3.Text = "Tangential Velocity"
            Case 2
                GroupBox_fsi_3.Enabled = True
                GroupBox_fsi_4.Enabled = True
                GroupBox_fsi_5.Enabled = True
                GroupBox_fsi_6.Enabled = False
                GroupBox_fsi_3.Text = "Angular Velocity"
        End Select
    End Sub

    '** boundary_pressure functions **
    Private Sub ComboBox_boundary_pressure_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_boundary_pressure_1.SelectedIndexChanged
        ' Index 0 shows the curve grid and index 1 the element grid, matching the tables
        ' Pick_Button_boundary_pressure_Click fills.
        Select Case ComboBox_boundary_pressure_1.SelectedIndex
            Case 0
                DataGridView_boundary_pressure_1.Show()
                DataGridView_boundary_pressure_2.Hide()
            Case 1
                DataGridView_boundary_pressure_1.Hide()
                DataGridView_boundary_pressure_2.Show()
        End Select
    End Sub

    '** fixed_pressure functions **
    Private Sub ComboBox_fixed_pressure_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_fixed_pressure_1.SelectedIndexChanged
        ' Exactly one of the four grids is visible for each index from 0 to 3. Each case sets all
        ' four so no earlier choice stays on screen.
        Select Case ComboBox_fixed_pressure_1.SelectedIndex
            Case 0
                DataGridView_fixed_pressure_1.Show()
                DataGridView_fixed_pressure_2.Hide()
                DataGridView_fixed_pressure_3.Hide()
                DataGridView_fixed_pressure_4.Hide()
            Case 1
                DataGridView_fixed_pressure_1.Hide()
                DataGridView_fixed_pressure_2.Show()
                DataGridView_fixed_pressure_3.Hide()
                DataGridView_fixed_pressure_4.Hide()
            Case 2
                DataGridView_fixed_pressure_1.Hide()
                DataGridView_fixed_pressure_2.Hide()
                DataGridView_fixed_pressure_3.Show()
                DataGridView_fixed_pressure_4.Hide()
            Case 3
                DataGridView_fixed_pressure_1.Hide()
                DataGridView_fixed_pressure_2.Hide()
                DataGridView_fixed_pressure_3.Hide()
                DataGridView_fixed_pressure_4.Show()
        End Select
    End Sub

    '** Inlet Velocity functions **

    Private Sub ComboBox_inlet_velocity_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_inlet_velocity_1.SelectedIndexChanged
        ' Shows the one grid out of four that matches the index, the same one
        ' Pick_Button_inlet_velocity_Click fills.
        Select Case ComboBox_inlet_velocity_1.SelectedIndex
            Case 0
                DataGridView_inlet_velocity_1.Show()
                DataGridView_inlet_velocity_2.Hide()
                DataGridView_inlet_velocity_3.Hide()
                DataGridView_inlet_velocity_4.Hide()
            Case 1
                DataGridView_inlet_velocity_1.Hide()
                DataGridView_inlet_velocity_2.Show()
                DataGridView_inlet_velocity_3.Hide()
                DataGridView_inlet_velocity_4.Hide()
            Case 2
                DataGridView_inlet_velocity_1.Hide()
                DataGridView_inlet_velocity_2.Hide()
                DataGridView_inlet_velocity_3.Show()
                DataGridView_inlet_velocity_4.Hide()
            Case 3
                DataGridView_inlet_velocity_1.Hide()
                DataGridView_inlet_velocity_2.Hide()
                DataGridView_inlet_velocity_3.Hide()
                DataGridView_inlet_velocity_4.Show()
        End Select
    End Sub

    '** Inlet Turbulence functions **

    Private Sub ComboBox_inlet_turbulence_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_inlet_turbulence_1.SelectedIndexChanged
        ' For indexes 0 to 3, one of the four turbulence grids is shown and the other three are
        ' hidden, in step with Pick_Button_inlet_turbulence_Click.
        Select Case ComboBox_inlet_turbulence_1.SelectedIndex
            Case 0
                DataGridView_inlet_turbulence_1.Show()
                DataGridView_inlet_turbulence_2.Hide()
                DataGridView_inlet_turbulence_3.Hide()
                DataGridView_inlet_turbulence_4.Hide()
            Case 1
                DataGridView_inlet_turbulence_1.Hide()
                DataGridView_inlet_turbulence_2.Show()
                DataGridView_inlet_turbulence_3.Hide()
                DataGridView_inlet_turbulence_4.Hide()
            Case 2
                DataGridView_inlet_turbulence_1.Hide()
                DataGridView_inlet_turbulence_2.Hide()
                DataGridView_inlet_turbulence_3.Show()
                DataGridView_inlet_turbulence_4.Hide()
            Case 3
                DataGridView_inlet_turbulence_1.Hide()
                DataGridView_inlet_turbulence_2.Hide()
                DataGridView_inlet_turbulence_3.Hide()
                DataGridView_inlet_turbulence_4.Show()
        End Select
    End Sub

    Private Sub ComboBox_inlet_turbulence_2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_inlet_turbulence_2.SelectedIndexChanged
        ' Index 0 disables GroupBox_inlet_turbulence_4 and indexes 1 to 3 enable it. Index -1
        ' leaves it as it was.
        Select Case ComboBox_inlet_turbulence_2.SelectedIndex
            Case 0
                GroupBox_inlet_turbulence_4.Enabled = False
            Case 1
                GroupBox_inlet_turbulence_4.Enabled = True
            Case 2
                GroupBox_inlet_turbulence_4.Enabled = True
            Case 3
                GroupBox_inlet_turbulence_4.Enabled = True
        End Select
    End Sub

    '** gap functions **

    Private Sub ComboBox_gap_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_gap_1.SelectedIndexChanged
        ' Index 0 shows the curve grid and index 1 the element grid for the gap tables.
        Select Case ComboBox_gap_1.SelectedIndex
            Case 0
                DataGridView_gap_1.Show()
                DataGridView_gap_2.Hide()
            Case 1
                DataGridView_gap_1.Hide()
                DataGridView_gap_2.Show()
        End Select
    End Sub

    Private Sub ComboBox_gap_2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_gap_2.SelectedIndexChanged
        ' Index 0 enables both ComboBox_gap_3 and TextBox_gap_2, index 1 only the text box, and
        ' index 2 neither.
        Select Case ComboBox_gap_2.SelectedIndex
            Case 0
                ComboBox_gap_3.Enabled = True
                TextBox_gap_2.Enabled = True
            Case 1
                ComboBox_gap_3.Enabled = False
                TextBox_gap_2.Enabled = True
            Case 2
                ComboBox_gap_3.Enabled = False
                TextBox_gap_2.Enabled = False
        End Select
    End Sub

    '** moving Wall functions **

    Private Sub ComboBox_moving_wall_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_moving_wall_1.SelectedIndexChanged
        ' Switches between the curve grid and the element grid in step with
        ' Pick_Button_moving_wall_Click.
        Select Case ComboBox_moving_wall_1.SelectedIndex
            Case 0
                DataGridView_moving_wall_1.Show()
                DataGridView_moving_wall_2.Hide()
            Case 1
                DataGridView_moving_wall_1.Hide()
                DataGridView_moving_wall_2.Show()
        End Select
    End Sub

    Private Sub ComboBox_moving_wall_5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_moving_wall_5.SelectedIndexChanged
        ' Index 0 enables only GroupBox_moving_wall_8, index 1 boxes 5 and 6, and index 2 boxes 5,
        ' 6 and 7. GroupBox_moving_wall_5 is renamed Angular Velocity only for index 2.
        Select Case ComboBox_moving_wall_5.SelectedIndex
            Case 0
                GroupBox_moving_wall_5.Enabled = False
                GroupBox_moving_wall_6.Enabled = False
                GroupBox_moving_wall_7.Enabled = False
                GroupBox_moving_wall_8.Enabled = True
                ' Writing the title back here and in case 1 undoes the rename made by case 2.
                GroupBox_moving_wall_5.Text = "Tangential Velocity"
            Case 1
                GroupBox_moving_wall_5.Enabled = True
                GroupBox_moving_wall_6.Enabled = True
                GroupBox_moving_wall_7.Enabled = False
                GroupBox_moving_wall_8.Enabled = False
                GroupBox_moving_wall_5.Text = "Tangential Velocity"
            Case 2
                GroupBox_moving_wall_5.Enabled = True
                GroupBox_moving_wall_6.Enabled = True
                GroupBox_moving_wall_7.Enabled = True
                GroupBox_moving_wall_8.Enabled = False
                GroupBox_moving_wall_5.Text = "Angular Velocity"
        End Select
    End Sub

    '** Inlet Velocity error handling **

    Private Sub ComboBox_inlet_velocity_3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox_inlet_velocity_3.Validating
        ' Accepts text that IsNumeric reads as a number, or the exact text Free. Anything else
        ' shows a message and sets e.Cancel so focus stays in the combo. An empty box is rejected
        ' too, because IsNumeric of an empty string is False.
        If Not IsNumeric(ComboBox_inlet_velocity_3.Text) Then
            ' The empty Then branch is how Free is let through without a message.
            If ComboBox_inlet_velocity_3.Text = "Free" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else

        End If

    End Sub

    Private Sub ComboBox_inlet_velocity_4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox_inlet_velocity_4.Validating
        ' Same rule as ComboBox_inlet_velocity_3: a number or Free passes, so "12" and Free are
        ' kept while "12a" keeps focus in the box.
        If Not IsNumeric(ComboBox_inlet_velocity_4.Text) Then
            If ComboBox_inlet_velocity_4.Text = "Free" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else

        End If

    End Sub

    Private Sub ComboBox_inlet_velocity_5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox_inlet_velocity_5.Validating
        ' Same check again. Because e.Cancel holds focus, the user cannot move to another control
        ' until the text passes.
        If Not IsNumeric(ComboBox_inlet_velocity_5.Text) Then
            If ComboBox_inlet_velocity_5.Text = "Free" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else

        End If

    End Sub

    '** Inlet Turbulence error handling **

    Private Sub ComboBox_inlet_turbulence_4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox_inlet_turbulence_4.Validating
        ' Applies the number-or-Free rule to this turbulence combo. Its enclosing
        ' GroupBox_inlet_turbulence_4 is the one ComboBox_inlet_turbulence_2 enables.
        If Not IsNumeric(ComboBox_inlet_turbulence_4.Text) Then
            If ComboBox_inlet_turbulence_4.Text = "Free" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else

        End If

    End Sub

    Private Sub ComboBox_inlet_turbulence_5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox_inlet_turbulence_5.Validating
        ' Same number-or-Free rule. Text such as "abc" raises the message each time the box tries
        ' to lose focus.
        If Not IsNumeric(ComboBox_inlet_turbulence_5.Text) Then
            If ComboBox_inlet_turbulence_5.Text = "Free" Then
            Else
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        Else

        End If

    End Sub

    '** Wall Error Handling **

    Private Sub DataGridView_wall_1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_wall_1.CellValidating
        ' FormattedValue is the text being committed. Empty text passes so a cell can be cleared,
        ' and other text must pass IsNumeric: "7" passes, "7x" is refused.
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            ' An empty value is accepted without prompting the user
        ElseIf Not IsNumeric(e.FormattedValue) Then
            ' The row's ErrorText marks the row until DataGridView_wall_1_CellEndEdit clears it.
            DataGridView_wall_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            ' Cancelling keeps the cell in edit mode until its value is numeric or empty.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Raised when the grid cannot commit or format a value for the bound table. The same message
    ''' is shown for every such error without looking at e.Exception.
    ''' </summary>
    Private Sub DataGridView_wall_1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_wall_1.DataError
        MsgBox("Curve number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_wall_1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_wall_1.EditingControlShowing
        ' The editing control can be reused from cell to cell. Removing first keeps
        ' NumericValuesOnly attached once, not once per edit; removing a handler that is not
        ' attached does nothing.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Runs once an edit has ended, so the error mark from CellValidating goes away after a value
    ''' is accepted.
    ''' </summary>
    Private Sub DataGridView_wall_1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_wall_1.CellEndEdit
        DataGridView_wall_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Same check for the face and edge grid: both columns accept empty or numeric text only.
    ''' </summary>
    Private Sub DataGridView_wall_2_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_wall_2.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            ' An empty value is accepted without prompting the user
        ElseIf Not IsNumeric(e.FormattedValue) Then
            ' The mark stays on the whole row, whichever of the two columns failed.
            DataGridView_wall_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The message names both columns because this grid's rows hold a face and an edge value.
    ''' </summary>
    Private Sub DataGridView_wall_2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_wall_2.DataError
        MsgBox("Element or edge number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_wall_2_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_wall_2.EditingControlShowing
        ' Attaches NumericValuesOnly to the editing control once per edit, as in the curve grid.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_wall_2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_wall_2.CellEndEdit
        ' Clears the row mark once the edit has ended.
        DataGridView_wall_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub


    '** FSI Error Handling **

    Private Sub DataGridView_fsi_1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_fsi_1.CellValidating
        ' For the fsi curve grid, empty text is allowed and any other text must be numeric before
        ' the cell can be left.
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            ' An empty value is accepted without prompting the user
        ElseIf Not IsNumeric(e.FormattedValue) Then
            DataGridView_fsi_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            ' e.Cancel keeps the user in the cell after the message.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the same text for every data error in this grid, whatever its cause.
    ''' </summary>
    Private Sub DataGridView_fsi_1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_fsi_1.DataError
        MsgBox("Curve number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_fsi_1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_fsi_1.EditingControlShowing
        ' Keeps NumericValuesOnly attached to the editing control exactly once.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_fsi_1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_fsi_1.CellEndEdit
        ' Clears the row mark set during validation.
        DataGridView_fsi_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_fsi_2_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_fsi_2.CellValidating
        ' Same rule for the fsi face and edge grid: "3" passes, "3.x" is refused.
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            ' An empty value is accepted without prompting the user
        ElseIf Not IsNumeric(e.FormattedValue) Then
            DataGridView_fsi_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_fsi_2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_fsi_2.DataError
        ' The message names both columns this grid holds.
        MsgBox("Element or edge number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_fsi_2_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_fsi_2.EditingControlShowing
        ' The remove-then-add pair stops key handlers from piling up on a reused editing control.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_fsi_2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_fsi_2.CellEndEdit
        ' Removes the error mark once the cell is no longer being edited.
        DataGridView_fsi_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    '** Boundary pressure error handling **

    Private Sub DataGridView_boundary_pressure_1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_boundary_pressure_1.CellValidating
        ' Boundary pressure curve cells accept empty or numeric text only.
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            ' An empty value is accepted without prompting the user
        ElseIf Not IsNumeric(e.FormattedValue) Then
            DataGridView_boundary_pressure_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            ' Keeps the cell in edit mode until its value is acceptable.
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_boundary_pressure_1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_boundary_pressure_1.DataError
        ' One fixed message for any data error in this grid.
        MsgBox("Curve number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_boundary_pressure_1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_boundary_pressure_1.EditingControlShowing
        ' Attaches NumericValuesOnly to the editing control once.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_boundary_pressure_1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_boundary_pressure_1.CellEndEdit
        ' Clears the error mark on the edited row.
        DataGridView_boundary_pressure_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_boundary_pressure_2_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_boundary_pressure_2.CellValidating
        ' Same check for the boundary pressure element grid.
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            ' An empty value is accepted without prompting the user
        ElseIf Not IsNumeric(e.FormattedValue) Then
            DataGridView_boundary_pressure_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            ' Refuses to leave the cell while its text is neither empty nor numeric.
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_boundary_pressure_2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_boundary_pressure_2.DataError
        ' Shown for any data error in the face and edge grid.
        MsgBox("Element or edge number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_boundary_pressure_2_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_boundary_pressure_2.EditingControlShowing
        ' Remove, then add, so each keypress calls NumericValuesOnly once.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_boundary_pressure_2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_boundary_pressure_2.CellEndEdit
        ' Clears the mark left on the row by CellValidating.
        DataGridView_boundary_pressure_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub
End Class
