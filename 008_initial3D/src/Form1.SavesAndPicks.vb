' Keeps Form1's initial-condition list in step with its editor tabs, and fills those tabs from
' selections made in a running Femap session. Each save routine makes sure the entry at saveIndex
' in the shared initial collection exists and is of its own kind. It then copies into that entry
' the distinct IDs from three grids (solids, volumes, elements), the text box values and the combo
' box choice. The pick handlers attach to Femap, hide the form while the user selects solids,
' volumes or elements, and load the chosen IDs into a data table bound to the matching grid. A
' pick on a tab therefore comes before its save, because the save reads exactly those grids, and
' the same combo box chooses both the grid to fill and the apply_to value.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the pressure tab into the entry at saveIndex of initial. saveIndex has no declared
    ''' type, so it arrives as Object and is converted at run time in the comparison and in the
    ''' collection calls.
    ''' </summary>
    Private Sub initial_pressure_save(ByVal saveIndex)
        ' Only one entry is appended here, so the item read at saveIndex below exists only when
        ' saveIndex is at most Count + 1.
        If saveIndex > initial.Count Then
            ' The new ID is index, or index minus one when indexAdded is set: with index 5 the
            ' entry gets ID 4 if the flag is on and 5 if it is off.
            If (indexAdded) Then
                initial.Add(New initial_pressure(index - 1, Nothing, Nothing, Nothing, 0.0, 0))
            Else
                initial.Add(New initial_pressure(index, Nothing, Nothing, Nothing, 0.0, 0))
            End If
        End If

        ' The stored type is checked on every save, also right after Add.
            Dim ID As Integer = CType(initial.Item(saveIndex), initial).getID()
            Dim initialType As Integer = CType(initial.Item(saveIndex), initial).getInitialType()

            ' Any entry whose type is not 2 is swapped for a blank initial_pressure carrying the
            ' same ID, so the casts to initial_pressure further down find that class at saveIndex.
            If initialType <> 2 Then
                ' Adding Before saveIndex and then removing the old entry, now at saveIndex + 1,
                ' puts the new entry in the same slot. With A, B, C and saveIndex 2, the insert
                ' gives A, new, B, C and Remove leaves A, new, C.
                initial.Add(New initial_pressure(ID, Nothing, Nothing, Nothing, 0.0, 0), Nothing, saveIndex)
                initial.Remove(saveIndex + 1)
            End If

        ' dataRow is declared as Object, so Rows, cells, item and value below are resolved by late
        ' binding at run time.
        Dim dataRow As Object = Nothing

        '-------------------------------------------------------------------------
        'For Grid 1...
        '-------------------------------------------------------------------------
        Dim solidSelected As Integer
        Dim solidCollection As New ArrayList
        ' The loop stops one row before RowCount, leaving the grid's last row out; a grid with one
        ' row or none gives an empty list and, below, an empty array.
        For i As Integer = 0 To DataGridView_pressure_1.RowCount - 2

            dataRow = Me.DataGridView_pressure_1.Rows(i)
            ' The first cell is converted to Integer. Repeats are skipped but first-seen order is
            ' kept, so rows 5, 7, 5 yield the list 5, 7.
            solidSelected = dataRow.cells.item(0).value
            If Not solidCollection.Contains(solidSelected) Then
                solidCollection.Add(solidSelected)
            End If
        Next

        ' The upper bound is Count - 1, so a count of 0 declares a zero-length array instead of
        ' failing.
        Dim solidArray(solidCollection.Count - 1) As Integer
        For j As Integer = 0 To solidCollection.Count - 1
            solidArray(j) = solidCollection(j)
        Next

        ' All three lists are taken from their grids on every save, whatever the combo box shows;
        ' a grid filled by an earlier pick under another choice still contributes its IDs.
        CType(initial.Item(saveIndex), initial_pressure).setSolid(solidArray)

        '-------------------------------------------------------------------------
        'For Grid 2...
        '-------------------------------------------------------------------------
        Dim volumeCollection As New ArrayList
        ' Same read as grid 1, with solidSelected reused to hold volume IDs.
        For i As Integer = 0 To DataGridView_pressure_2.RowCount - 2

            dataRow = DataGridView_pressure_2.Rows(i)
            solidSelected = dataRow.cells.item(0).value
            If Not volumeCollection.Contains(solidSelected) Then
                volumeCollection.Add(solidSelected)
            End If
        Next

        Dim volumeArray(volumeCollection.Count - 1) As Integer
        For j As Integer = 0 To volumeCollection.Count - 1
            volumeArray(j) = volumeCollection(j)
        Next

        CType(initial.Item(saveIndex), initial_pressure).setVolume(volumeArray)

        '-------------------------------------------------------------------------
        'For Grid 3...
        '-------------------------------------------------------------------------
        Dim elementCollection As New ArrayList
        ' Same read for the element grid, with the same last-row skip and the same removal of
        ' repeats.
        For i As Integer = 0 To DataGridView_pressure_3.RowCount - 2

            dataRow = DataGridView_pressure_3.Rows(i)
            solidSelected = dataRow.cells.item(0).value
            If Not elementCollection.Contains(solidSelected) Then
                elementCollection.Add(solidSelected)
            End If
        Next

        Dim elementArray(elementCollection.Count - 1) As Integer
        For j As Integer = 0 To elementCollection.Count - 1
            elementArray(j) = elementCollection(j)
        Next

        ' After the element list, the magnitude is stored through Val, which takes the leading
        ' number of the text: "12.5 kPa" gives 12.5, and text with no leading number gives 0.
        CType(initial.Item(saveIndex), initial_pressure).setElement(elementArray)
        '-------------------------------------------------------------------------
        '-------------------------------------------------------------------------
        CType(initial.Item(saveIndex), initial_pressure).setMagnitude(Val(TextBox_pressure_1.Text))

        ' SelectedIndex 0, 1 or 2 is stored as apply_to unchanged, and it is the same index the
        ' pick handler uses to choose solids, volumes or elements. With nothing selected (-1), no
        ' case matches and apply_to keeps whatever the entry already held.
        Select Case ComboBox_pressure_1.SelectedIndex
            Case 0
                CType(initial.Item(saveIndex), initial_pressure).setApply_to(0)
            Case 1
                CType(initial.Item(saveIndex), initial_pressure).setApply_to(1)
            Case 2
                CType(initial.Item(saveIndex), initial_pressure).setApply_to(2)
        End Select


    End Sub
    ''' <summary>
    ''' Temperature counterpart of the pressure save: same append, same replacement keyed on type 3,
    ''' same three grid reads and Val and combo handling, using the temperature controls and
    ''' initial_temperature casts.
    ''' </summary>
    Private Sub initial_temperature_save(ByVal saveIndex)

        If saveIndex > initial.Count Then
            If (indexAdded) Then
                initial.Add(New initial_temperature(index - 1, Nothing, Nothing, Nothing, 0.0, 0))
            Else
                initial.Add(New initial_temperature(index, Nothing, Nothing, Nothing, 0.0, 0))
            End If
        End If



            Dim ID As Integer = CType(initial.Item(saveIndex), initial).getID()
            Dim initialType As Integer = CType(initial.Item(saveIndex), initial).getInitialType()

            ' An entry of any other type is replaced in place by a blank initial_temperature with
            ' the same ID, and Remove uses saveIndex + 1 because the insert pushed the old entry
            ' one place on.
            If initialType <> 3 Then
                initial.Add(New initial_temperature(ID, Nothing, Nothing, Nothing, 0.0, 0), Nothing, saveIndex)
                initial.Remove(saveIndex + 1)
            End If

        Dim dataRow As Object = Nothing

        '-------------------------------------------------------------------------
        'For Grid 1...
        '-------------------------------------------------------------------------
        Dim solidSelected As Integer
        Dim solidCollection As New ArrayList
        ' Rows up to RowCount - 2 are read; an empty or single-row grid yields an empty solid
        ' array.
        For i As Integer = 0 To DataGridView_temperature_1.RowCount - 2

            dataRow = Me.DataGridView_temperature_1.Rows(i)
            ' Repeated IDs are dropped while first-seen order is kept.
            solidSelected = dataRow.cells.item(0).value
            If Not solidCollection.Contains(solidSelected) Then
                solidCollection.Add(solidSelected)
            End If
        Next

        Dim solidArray(solidCollection.Count - 1) As Integer
        For j As Integer = 0 To solidCollection.Count - 1
            solidArray(j) = solidCollection(j)
        Next

        CType(initial.Item(saveIndex), initial_temperature).setSolid(solidArray)

        '-------------------------------------------------------------------------
        'For Grid 2...
        '-------------------------------------------------------------------------
        Dim volumeCollection As New ArrayList
        For i As Integer = 0 To DataGridView_temperature_2.RowCount - 2

            dataRow = DataGridView_temperature_2.Rows(i)
            solidSelected = dataRow.cells.item(0).value
            If Not volumeCollection.Contains(solidSelected) Then
                volumeCollection.Add(solidSelected)
            End If
        Next

        Dim volumeArray(volumeCollection.Count - 1) As Integer
        For j As Integer = 0 To volumeCollection.Count - 1
            volumeArray(j) = volumeCollection(j)
        Next

        CType(initial.Item(saveIndex), initial_temperature).setVolume(volumeArray)

        '-------------------------------------------------------------------------
        'For Grid 3...
        '-------------------------------------------------------------------------
        Dim elementCollection As New ArrayList
        For i As Integer = 0 To DataGridView_temperature_3.RowCount - 2

            dataRow = DataGridView_temperature_3.Rows(i)
            solidSelected = dataRow.cells.item(0).value
            If Not elementCollection.Contains(solidSelected) Then
                elementCollection.Add(solidSelected)
            End If
        Next

        Dim elementArray(elementCollection.Count - 1) As Integer
        For j As Integer = 0 To elementCollection.Count - 1
            elementArray(j) = elementCollection(j)
        Next

        CType(initial.Item(saveIndex), initial_temperature).setElement(elementArray)
        '-------------------------------------------------------------------------
        '-------------------------------------------------------------------------

        CType(initial.Item(saveIndex), initial_temperature).setMagnitude(Val(TextBox_temperature_1.Text))
        ' An unselected combo box (-1) leaves apply_to as it was.
        Select Case ComboBox_temperature_1.SelectedIndex
            Case 0
                CType(initial.Item(saveIndex), initial_temperature).setApply_to(0)
            Case 1
                CType(initial.Item(saveIndex), initial_temperature).setApply_to(1)
            Case 2
                CType(initial.Item(saveIndex), initial_temperature).setApply_to(2)
        End Select
    End Sub
    ''' <summary>
    ''' Turbulence counterpart of the other saves. It differs in the type check (4) and in storing
    ''' two values, from TextBox_turbulence_1 and TextBox_turbulence_2, where the others store one
    ''' magnitude.
    ''' </summary>
    Private Sub initial_turbulence_save(ByVal saveIndex)

        ' As in the other saves, only one entry is appended, and its ID follows index and
        ' indexAdded the same way.
        If saveIndex > initial.Count Then
            If (indexAdded) Then
                initial.Add(New initial_turbulence(index - 1, Nothing, Nothing, Nothing, 0.0, 0.0, 0))
            Else
                initial.Add(New initial_turbulence(index, Nothing, Nothing, Nothing, 0.0, 0.0, 0))
            End If
        End If


            Dim ID As Integer = CType(initial.Item(saveIndex), initial).getID()
            Dim initialType As Integer = CType(initial.Item(saveIndex), initial).getInitialType()

            ' A non-turbulence entry becomes a blank initial_turbulence with the same ID, so the
            ' later casts to initial_turbulence see that class.
            If initialType <> 4 Then
                initial.Add(New initial_turbulence(ID, Nothing, Nothing, Nothing, 0.0, 0.0, 0), Nothing, saveIndex)
                initial.Remove(saveIndex + 1)
            End If

        Dim dataRow As Object = Nothing

        '-------------------------------------------------------------------------
        'For Grid 1...
        '-------------------------------------------------------------------------
        Dim solidSelected As Integer
        Dim solidCollection As New ArrayList
        ' The last grid row is left out here too, and an empty grid gives an empty solid array.
        For i As Integer = 0 To DataGridView_turbulence_1.RowCount - 2

            dataRow = Me.DataGridView_turbulence_1.Rows(i)
            solidSelected = dataRow.cells.item(0).value
            If Not solidCollection.Contains(solidSelected) Then
                solidCollection.Add(solidSelected)
            End If
        Next

        Dim solidArray(solidCollection.Count - 1) As Integer
        For j As Integer = 0 To solidCollection.Count - 1
            solidArray(j) = solidCollection(j)
        Next

        CType(initial.Item(saveIndex), initial_turbulence).setSolid(solidArray)

        '-------------------------------------------------------------------------
        'For Grid 2...
        '-------------------------------------------------------------------------
        Dim volumeCollection As New ArrayList
        For i As Integer = 0 To DataGridView_turbulence_2.RowCount - 2

            dataRow = DataGridView_turbulence_2.Rows(i)
            solidSelected = dataRow.cells.item(0).value
            If Not volumeCollection.Contains(solidSelected) Then
                volumeCollection.Add(solidSelected)
            End If
        Next

        Dim volumeArray(volumeCollection.Count - 1) As Integer
        For j As Integer = 0 To volumeCollection.Count - 1
            volumeArray(j) = volumeCollection(j)
        Next

        CType(initial.Item(saveIndex), initial_turbulence).setVolume(volumeArray)

        '-------------------------------------------------------------------------
        'For Grid 3...
        '-------------------------------------------------------------------------
        Dim elementCollection As New ArrayList
        For i As Integer = 0 To DataGridView_turbulence_3.RowCount - 2

            dataRow = DataGridView_turbulence_3.Rows(i)
            solidSelected = dataRow.cells.item(0).value
            If Not elementCollection.Contains(solidSelected) Then
                elementCollection.Add(solidSelected)
            End If
        Next

        Dim elementArray(elementCollection.Count - 1) As Integer
        For j As Integer = 0 To elementCollection.Count - 1
            elementArray(j) = elementCollection(j)
        Next

        CType(initial.Item(saveIndex), initial_turbulence).setElement(elementArray)
        '-------------------------------------------------------------------------
        '-------------------------------------------------------------------------
        CType(initial.Item(saveIndex), initial_turbulence).setK_energy(Val(TextBox_turbulence_1.Text))
        ' Like the value stored just above, this one is parsed by Val on its own, so non-numeric
        ' text in either box stores 0 for that value alone.
        CType(initial.Item(saveIndex), initial_turbulence).setE_dissipation(Val(TextBox_turbulence_2.Text))

        Select Case ComboBox_turbulence_1.SelectedIndex
            Case 0
                CType(initial.Item(saveIndex), initial_turbulence).setApply_to(0)
            Case 1
                CType(initial.Item(saveIndex), initial_turbulence).setApply_to(1)
            Case 2
                CType(initial.Item(saveIndex), initial_turbulence).setApply_to(2)
        End Select
    End Sub

    ''' <summary>
    ''' Lets the user pick solids, volumes or elements in the running Femap session for the velocity
    ''' tab, and lists their IDs in the grid that matches ComboBox_velocity_1.
    ''' </summary>
    Private Sub Pick_Button_velocity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_velocity.Click
        ' Resume Next stays in force for the whole handler, so later failing calls do not raise an
        ' error out of it.
        On Error Resume Next                    ' Turn error checking off.
        Dim app As femap.model
        ' GetObject with an empty path attaches to an already running Femap instance. If none is
        ' running it fails, Err.Number is set, and the handler leaves before the form is hidden.
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        ' The form stays hidden while the Femap selection runs and is shown again after the Select
        ' Case, including when the user cancels.
        Me.Hide()

        ' The combo index chooses the entity kind and the grid: 0 puts solids into grid 1, 1 puts
        ' volumes into grid 2, and 2 puts elements into grid 3. With nothing selected (-1), the
        ' form is only hidden and shown again.
        Select Case ComboBox_velocity_1.SelectedIndex
            Case 0

                Dim solids As femap.Set                ' Create return object
                solids = app.feSet                     ' Creates empty set object

                Dim rc As Integer

                ' Select opens Femap's entity selection for solids with this prompt, fills the set
                ' with the chosen IDs and returns a status code.
                rc = solids.Select(femap.zDataType.FT_SOLID, True, "Please select solid to apply boundary conditions to")
                ' Exit Select on cancel jumps past the table code, so the grid keeps the IDs from
                ' the previous pick.
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                ' Only FE_NOT_EXIST is reported, both in a message box and in the session's
                ' message pane. The table below is cleared in every case but a cancel, so
                ' after this message the grid is empty.
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical Or _
                                                          MsgBoxStyle.OkOnly, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                       "No entities of the selected type exist.")
                End If

                ' The table is rebuilt rather than appended to: picking solids 3 and 8 after an
                ' earlier pick of 1 leaves rows 3 and 8 only.
                data_table_velocity_1.Clear()
                ' Next steps CurrentID through the set's IDs, and each becomes one row holding
                ' that ID in the table's first column; the loop ends when Next gives a false
                ' result.
                While (solids.Next())
                    data_table_velocity_1.Rows.Add(solids.CurrentID)
                End While

                ' Binding the table makes its rows the grid's rows, one picked ID per row.
                DataGridView_velocity_1.DataSource = data_table_velocity_1


            Case 1
                Dim volumes As femap.Set               ' Set for holding volume IDs
                volumes = app.feSet                    ' Create set object

                Dim rc As Integer

                ' Same flow as the solid case, with FT_VOLUME and the second table and grid.
                rc = volumes.Select(femap.zDataType.FT_VOLUME, True, "Please select volume to apply boundary conditions to")
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical Or _
                                                             MsgBoxStyle.OkOnly, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                       "No entities of the selected type exist.")
                End If

                data_table_velocity_2.Clear()
                While (volumes.Next())
                    data_table_velocity_2.Rows.Add(volumes.CurrentID)
                End While

                DataGridView_velocity_2.DataSource = data_table_velocity_2

            Case 2
                Dim elements As femap.Set              ' Set for holding elem IDs
                elements = app.feSet                   ' Create set object

                Dim rc As Integer
                ' Same flow again, with FT_ELEM and the third table and grid.
                rc = elements.Select(femap.zDataType.FT_ELEM, True, "Please select element to apply boundary conditions to")
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical Or _
                                                             MsgBoxStyle.OkOnly, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                       "No entities of the selected type exist.")
                End If

                data_table_velocity_3.Clear()
                While (elements.Next())
                    data_table_velocity_3.Rows.Add(elements.CurrentID)
                End While

                DataGridView_velocity_3.DataSource = data_table_velocity_3

        End Select
        Me.Show()
    End Sub

    ''' <summary>
    ''' Pressure counterpart of the velocity pick; the grids it fills are the ones
    ''' initial_pressure_save reads when the tab is saved.
    ''' </summary>
    Private Sub Pick_Button_pressure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_pressure.Click
        On Error Resume Next                    ' Turn error checking off.
        Dim app As femap.model
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        Me.Hide()

        ' This index later becomes apply_to in initial_pressure_save, so the saved apply_to
        ' matches the grid just filled unless the choice is changed before saving.
        Select Case ComboBox_pressure_1.SelectedIndex
            Case 0

                Dim solids As femap.Set                ' Create return object
                solids = app.feSet                     ' Creates empty set object

                Dim rc As Integer
                rc = solids.Select(femap.zDataType.FT_SOLID, True, "Please select solid to apply boundary conditions to")
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                ' As in the velocity pick, only FE_NOT_EXIST is reported, and the table is
                ' cleared anyway.
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical Or _
                                                          MsgBoxStyle.OkOnly, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                       "No entities of the selected type exist.")
                End If

                ' Clearing before the loop means the grid shows only this pick's IDs; repeats, if
                ' any, are dropped later when the save reads the grid.
                data_table_pressure_1.Clear()
                While (solids.Next())
                    data_table_pressure_1.Rows.Add(solids.CurrentID)
                End While

                ' After binding, each row's cell 0 holds one picked ID, which
                ' initial_pressure_save reads back into the solid list.
                DataGridView_pressure_1.DataSource = data_table_pressure_1


            Case 1
                Dim volumes As femap.Set               ' Set for holding volume IDs
                volumes = app.feSet                    ' Create set object

                Dim rc As Integer

                rc = volumes.Select(femap.zDataType.FT_VOLUME, True, "Please select volume to apply boundary conditions to")
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical Or _
                                                             MsgBoxStyle.OkOnly, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                       "No entities of the selected type exist.")
                End If

                data_table_pressure_2.Clear()
                While (volumes.Next())
                    data_table_pressure_2.Rows.Add(volumes.CurrentID)
                End While

                ' These volume IDs feed setVolume in the pressure save.
                DataGridView_pressure_2.DataSource = data_table_pressure_2

            Case 2
                Dim elements As femap.Set              ' Set for holding elem IDs
                elements = app.feSet                   ' Create set object

                Dim rc As Integer
                rc = elements.Select(femap.zDataType.FT_ELEM, True, "Please select element to apply boundary conditions to")
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical Or _
                                                             MsgBoxStyle.OkOnly, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                       "No entities of the selected type exist.")
                End If

                data_table_pressure_3.Clear()
                While (elements.Next())
                    data_table_pressure_3.Rows.Add(elements.CurrentID)
                End While

                ' These element IDs feed setElement in the pressure save.
                DataGridView_pressure_3.DataSource = data_table_pressure_3

        End Select
        Me.Show()
    End Sub

    ''' <summary>
    ''' Temperature counterpart of the pick; it fills the three grids that initial_temperature_save
    ''' reads.
    ''' </summary>
    Private Sub Pick_Button_temperature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button_temperature.Click
        On Error Resume Next                    ' Turn error checking off.
        Dim app As femap.model
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        Me.Hide()

        Select Case ComboBox_temperature_1.SelectedIndex
            Case 0

                Dim solids As femap.Set                ' Create return object
                solids = app.feSet                     ' Creates empty set object

                Dim rc As Integer
                rc = solids.Select(femap.zDataType.FT_SOLID, True, "Please select solid to apply boundary conditions to")
                ' A cancel skips the rest of this case, leaving data_table_temperature_1 and its
                ' grid as they were.
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical Or _
                                                          MsgBoxStyle.OkOnly, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                       "No entities of the selected type exist.")
                End If

                data_table_temperature_1.Clear()
                While (solids.Next())
                    data_table_temperature_1.Rows.Add(solids.CurrentID)
                End While

                DataGridView_temperature_1.DataSource = data_table_temperature_1


            Case 1
                Dim volumes As femap.Set               ' Set for holding volume IDs
                volumes = app.feSet                    ' Create set object

                Dim rc As Integer

                ' Volume selection for the temperature tab; the result replaces the contents of
                ' data_table_temperature_2.
                rc = volumes.Select(femap.zDataType.FT_VOLUME, True, "Please select volume to apply boundary conditions to")
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical Or _
                                                             MsgBoxStyle.OkOnly, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                       "No entities of the selected type exist.")
                End If

                data_table_temperature_2.Clear()
                While (volumes.Next())
                    data_table_temperature_2.Rows.Add(volumes.CurrentID)
                End While

                DataGridView_temperature_2.DataSource = data_table_temperature_2

            Case 2
                Dim elements As femap.Set              ' Set for holding elem IDs
                elements = app.feSet                   ' Create set object

                Dim rc As Integer
                ' Element selection for the temperature tab; the result replaces the contents of
                ' data_table_temperature_3.
                rc = elements.Select(femap.zDataType.FT_ELEM, True, "Please select element to apply boundary conditions to")
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical Or _
                                                             MsgBoxStyle.OkOnly, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                       "No entities of the selected type exist.")
                End If

                data_table_temperature_3.Clear()
                While (elements.Next())
                    data_table_temperature_3.Rows.Add(elements.CurrentID)
                End While

                DataGridView_temperature_3.DataSource = data_table_temperature_3

        End Select
        ' The form is brought back on every path that hid it: after a fill, after a cancel, and
        ' when no combo item is selected.
        Me.Show()
    End Sub
End Class
