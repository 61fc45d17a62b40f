' Lets the user enter boundary-condition data for velocity, pressure, temperature and turbulence.
' Each quantity has three ID grids, for solids, volumes and elements, and value text boxes. Each
' quantity's combo box index picks which of its three grids is visible. For turbulence, the same
' index also picks which entity type the Pick button asks Femap for and which grid it fills. Grid
' cells accept only digit keystrokes. They are checked again on validation, and bad entries get a
' custom error box instead of the grid's default one. Value boxes must hold a number between
' -9.99E+30 and 9.99E+30 before focus can leave them.
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Global Variables ************************************************************ "
#End Region

    ''' <summary>
    ''' Attaches to the running Femap model and hides the form while the user picks entities. It
    ''' then loads the picked IDs into the turbulence grid chosen by ComboBox_turbulence_1. Index 0
    ''' maps solids to table and grid 1, index 1 maps volumes to grid 2, and index 2 maps elements
    ''' to grid 3. This is the same pairing ComboBox_turbulence_1_SelectedIndexChanged uses for
    ''' visibility, so the filled grid is the one on show. Any other index, such as -1 when nothing
    ''' is chosen, matches no case: the form hides and reappears with nothing changed.
    ''' </summary>
    Private Sub Pick_Button_turbulence_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                                                    Handles Pick_Button_turbulence.Click
        ' From here to the end of the method, a failing statement passes control to the next one
        ' instead of raising. That is why Err.Number must be tested right after GetObject. It also
        ' means an error inside the Select block does not stop execution, so the Me.Show call at
        ' the end is still reached.
        On Error Resume Next
        Dim app As femap.model
        ' GetObject with no path and only a class name attaches to an instance that is already
        ' running rather than starting one. If none is running, Err is set and the method leaves
        ' before Me.Hide, so the form stays visible.
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub

        ' Hiding the form gives the user free access to the Femap window for the interactive pick.
        ' The matching Me.Show at the end of the method brings it back.
        Me.Hide()
        Dim set_solid As femap.Set
        Dim set_volume As femap.Set
        Dim set_element As femap.Set
        ' Receives the return code of Select. Only FE_CANCEL and FE_NOT_EXIST are acted on; any
        ' other code goes straight on to loading the grid.
        Dim rc As Integer

        Select Case ComboBox_turbulence_1.SelectedIndex
            Case 0
                'Create set object and select existing solids
                set_solid = app.feSet
                ' Opens Femap's interactive selection for solids, using the given text as the
                ' prompt title, and fills set_solid with the chosen IDs.
                rc = set_solid.Select(femap.zDataType.FT_SOLID, True, _
                                                     "Please select solid to apply boundary conditions to")
                ' A cancelled pick leaves the grid as it was.
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                ' A missing-entity result is reported twice: once in a modal box and once in
                ' Femap's message pane in the error colour. There is no Exit Select, so the code
                ' still goes on to clear the table and read the set.
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If


                'Store these Solid Sets into Data Grid
                data_table_turbulence_1.Clear()
                ' Next advances through the set, and the loop stops when it returns 0. CurrentID
                ' is the ID just reached, and each one becomes a one-column row. For example,
                ' picking solids 3 and 7 leaves the table with two rows, 3 and 7. Clearing the
                ' table first means each pick replaces the earlier rows instead of adding to them.
                While set_solid.Next <> 0
                    data_table_turbulence_1.Rows.Add(set_solid.CurrentID)
                End While
                ' Binding after the refill makes sure the grid shows this table, including the
                ' first time the button is used.
                DataGridView_turbulence_1.DataSource = data_table_turbulence_1

            ' Same flow as case 0, but for volumes, writing into data_table_turbulence_2 and grid
            ' 2.
            Case 1
                'Create set object and select existing volume
                set_volume = app.feSet
                rc = set_volume.Select(femap.zDataType.FT_VOLUME, True, _
                                                     "Please select volume to apply boundary conditions to")
                ' As in case 0, a cancel leaves table 2 untouched and drops to Me.Show.
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                'Store these Volume Sets into Data Grid
                data_table_turbulence_2.Clear()
                ' Each volume ID in the set becomes one row. A pick of no volumes leaves table 2
                ' empty, because it was cleared just above.
                While set_volume.Next <> 0
                    data_table_turbulence_2.Rows.Add(set_volume.CurrentID)
                End While
                DataGridView_turbulence_2.DataSource = data_table_turbulence_2

            ' Same flow for elements, into data_table_turbulence_3 and grid 3. This matches the
            ' element wording of grid 3's DataError message.
            Case 2
                'Create set object and select existing element
                set_element = app.feSet
                rc = set_element.Select(femap.zDataType.FT_ELEM, True, _
                                                     "Please select element to apply boundary conditions to")
                If rc = femap.zReturnCode.FE_CANCEL Then Exit Select
                If rc = femap.zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                'Store these Element Sets into Data Grid
                data_table_turbulence_3.Clear()
                ' The loop ends when Next returns 0, so every element ID in the set gets exactly
                ' one row.
                While set_element.Next <> 0
                    data_table_turbulence_3.Rows.Add(set_element.CurrentID)
                End While
                DataGridView_turbulence_3.DataSource = data_table_turbulence_3
        End Select

        ' Reached on every path after Me.Hide, including a cancelled pick, because Exit Select
        ' lands just above this line.
        Me.Show()

    End Sub
#Region " Combo Box Selections ************************************************************ "
    ''' <summary>
    ''' Keeps exactly one of the three velocity grids visible, matching index 0, 1 or 2 to grid 1, 2
    ''' or 3. An index outside 0 to 2, such as -1 after the selection is cleared, matches no case
    ''' and leaves the current visibility as it is.
    ''' </summary>
    Private Sub ComboBox_velocity_1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
                                        Handles ComboBox_velocity_1.SelectedIndexChanged
        ' The index order (solid, volume, element) matches the DataError messages of grids 1, 2
        ' and 3.
        Select Case ComboBox_velocity_1.SelectedIndex
            Case 0
                DataGridView_velocity_1.Show()
                DataGridView_velocity_2.Hide()
                DataGridView_velocity_3.Hide()

            Case 1
                DataGridView_velocity_1.Hide()
                DataGridView_velocity_2.Show()
                DataGridView_velocity_3.Hide()

            Case 2
                DataGridView_velocity_1.Hide()
                DataGridView_velocity_2.Hide()
                DataGridView_velocity_3.Show()
        End Select

    End Sub

    ''' <summary>
    ''' Same show-one-hide-two switch for the pressure grids. An index outside 0 to 2 changes
    ''' nothing.
    ''' </summary>
    Private Sub ComboBox_pressure_1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
                                        Handles ComboBox_pressure_1.SelectedIndexChanged
        Select Case ComboBox_pressure_1.SelectedIndex
            Case 0
                DataGridView_pressure_1.Show()
                DataGridView_pressure_2.Hide()
                DataGridView_pressure_3.Hide()

            Case 1
                DataGridView_pressure_1.Hide()
                DataGridView_pressure_2.Show()
                DataGridView_pressure_3.Hide()

            Case 2
                DataGridView_pressure_1.Hide()
                DataGridView_pressure_2.Hide()
                DataGridView_pressure_3.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Same switch for the temperature grids, using the same index-to-grid pairing.
    ''' </summary>
    Private Sub ComboBox_temperature_1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
                                        Handles ComboBox_temperature_1.SelectedIndexChanged
        Select Case ComboBox_temperature_1.SelectedIndex
            Case 0
                DataGridView_temperature_1.Show()
                DataGridView_temperature_2.Hide()
                DataGridView_temperature_3.Hide()

            Case 1
                DataGridView_temperature_1.Hide()
                DataGridView_temperature_2.Show()
                DataGridView_temperature_3.Hide()

            Case 2
                DataGridView_temperature_1.Hide()
                DataGridView_temperature_2.Hide()
                DataGridView_temperature_3.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Same switch for the turbulence grids. This index also decides which entity type
    ''' Pick_Button_turbulence_Click asks Femap for, so the grid on show is the one a pick fills.
    ''' </summary>
    Private Sub ComboBox_turbulence_1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
                                        Handles ComboBox_turbulence_1.SelectedIndexChanged
        Select Case ComboBox_turbulence_1.SelectedIndex
            Case 0
                DataGridView_turbulence_1.Show()
                DataGridView_turbulence_2.Hide()
                DataGridView_turbulence_3.Hide()

            Case 1
                DataGridView_turbulence_1.Hide()
                DataGridView_turbulence_2.Show()
                DataGridView_turbulence_3.Hide()

            Case 2
                DataGridView_turbulence_1.Hide()
                DataGridView_turbulence_2.Hide()
                DataGridView_turbulence_3.Show()
        End Select
    End Sub
#End Region

#Region " numeric values only in Data Grid ************************************************************ "
    ''' <summary>
    ''' Shared KeyPress filter attached to the editing control of every grid by the
    ''' EditingControlShowing handlers. Setting Handled to True drops the character before it
    ''' reaches the cell text.
    ''' </summary>
    Private Sub NumericValuesOnly(sender As Object, e As KeyPressEventArgs)
        ' Backspace arrives as character code 8, so it must be let through for the user to delete
        ' digits.
        Const BACKSPACE As Integer = 8
        ' Asc gives the character code; codes 48 to 57 are the digits 0 to 9. Everything else is
        ' dropped, including the minus sign and the decimal point. For example, pressing 1, 2, '.'
        ' and 5 leaves "125", so a typed cell can only hold a non-negative whole number.
        Select Case Asc(e.KeyChar)
            Case 48 To 57, BACKSPACE
                ' Accept this keypress.
            Case Else
                ' Reject this keypress.
                e.Handled = True
        End Select
    End Sub
#End Region

#Region " Velocity Data Grid Handler ************************************************************ "

    ''' <summary>
    ''' Runs when focus tries to leave a velocity grid 1 cell. An empty cell passes here and is left
    ''' to the grid's own commit. Non-numeric text sets the row's error text, shows a box and
    ''' cancels, which keeps the user in the cell until the text is fixed.
    ''' </summary>
    Private Sub DataGridView_velocity_1_CellValidating(ByVal sender As Object, _
   ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_velocity_1.CellValidating

        ' An empty cell is allowed to pass, so the user can leave a new row's cell blank without a
        ' message.
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        ' IsNumeric accepts forms such as decimals and negatives that the keypress filter would
        ' block. This check therefore only catches text that reached the cell without passing
        ' through NumericValuesOnly.
        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_velocity_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Raised when the grid cannot commit or format a cell value against its bound table. Handling
    ''' the event replaces the grid's default error dialog with this fixed message, whatever the
    ''' actual cause was. "Solid" matches grid 1, which the first combo index shows.
    ''' </summary>
    Private Sub DataGridView_velocity_1_DataError( _
ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
Handles DataGridView_velocity_1.DataError
        MsgBox("Solid number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' Clears the row error text set during validation. Because a cancelled validation keeps the
    ''' cell in edit mode, this runs only once the value has been accepted.
    ''' </summary>
    Private Sub DataGridView_velocity_1_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                                    Handles DataGridView_velocity_1.CellEndEdit
        DataGridView_velocity_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' The grid raises this event each time a cell enters edit mode and can hand back the same
    ''' editing control again. Removing before adding keeps one subscription of NumericValuesOnly.
    ''' Without the removal, three edits would leave three subscriptions. RemoveHandler does nothing
    ''' when the handler is not attached yet.
    ''' </summary>
    Private Sub DataGridView_velocity_1_EditingControlShowing(ByVal sender As Object, _
ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_velocity_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub
#End Region

#Region " Velocity Data Grid 2 Handler ************************************************************ "

    ''' <summary>
    ''' Same empty-or-numeric rule as grid 1, applied to velocity grid 2.
    ''' </summary>
    Private Sub DataGridView_velocity_2_CellValidating(ByVal sender As Object, _
                        ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_velocity_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_velocity_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Same replacement for the default error dialog. "Volume" matches grid 2, shown for combo
    ''' index 1.
    ''' </summary>
    Private Sub DataGridView_velocity_2_DataError(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_velocity_2.DataError
        MsgBox("Volume number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' Clears the row error text left by a failed check on grid 2, once editing ends.
    ''' </summary>
    Private Sub DataGridView_velocity_2_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                                Handles DataGridView_velocity_2.CellEndEdit
        Me.DataGridView_velocity_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Remove-then-add keeps a single NumericValuesOnly subscription on grid 2's editing control.
    ''' </summary>
    Private Sub DataGridView_velocity_2_EditingControlShowing(ByVal sender As Object, _
          ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_velocity_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub

#End Region

#Region " Velocity Data Grid 3 Handler ************************************************************ "

    ''' <summary>
    ''' Same empty-or-numeric rule for velocity grid 3.
    ''' </summary>
    Private Sub DataGridView_velocity_3_CellValidating(ByVal sender As Object, _
   ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_velocity_3.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_velocity_3.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' "Element" matches grid 3, shown for combo index 2.
    ''' </summary>
    Private Sub DataGridView_velocity_3_DataError(ByVal sender As Object, _
           ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_velocity_3.DataError
        MsgBox("Element number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_velocity_3_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                        Handles DataGridView_velocity_3.CellEndEdit
        Me.DataGridView_velocity_3.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Remove-then-add keeps grid 3's editing control filtered by NumericValuesOnly only once.
    ''' </summary>
    Private Sub DataGridView_velocity_3_EditingControlShowing(ByVal sender As Object, _
    ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_velocity_3.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub

#End Region

#Region " Pressure Data Grid 1 Handler ************************************************************ "

    ''' <summary>
    ''' Pressure grid 1 uses the same validation as velocity grid 1: an empty cell passes, and
    ''' non-numeric text keeps the user in the cell.
    ''' </summary>
    Private Sub DataGridView_pressure_1_CellValidating(ByVal sender As Object, _
   ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_pressure_1.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_pressure_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Replaces the default error dialog for pressure grid 1. "Solid" follows the same
    ''' index-to-grid pairing.
    ''' </summary>
    Private Sub DataGridView_pressure_1_DataError( _
ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
Handles DataGridView_pressure_1.DataError
        MsgBox("Solid number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_pressure_1_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                                    Handles DataGridView_pressure_1.CellEndEdit
        DataGridView_pressure_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Remove-then-add keeps a single digit filter on pressure grid 1's editing control.
    ''' </summary>
    Private Sub DataGridView_pressure_1_EditingControlShowing(ByVal sender As Object, _
ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_pressure_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub
#End Region

#Region " Pressure Data Grid 2 Handler ************************************************************ "

    ''' <summary>
    ''' Same rule for pressure grid 2.
    ''' </summary>
    Private Sub DataGridView_pressure_2_CellValidating(ByVal sender As Object, _
                        ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_pressure_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_pressure_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' "Volume" matches pressure grid 2.
    ''' </summary>
    Private Sub DataGridView_pressure_2_DataError(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_pressure_2.DataError
        MsgBox("Volume number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_pressure_2_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                                Handles DataGridView_pressure_2.CellEndEdit
        Me.DataGridView_pressure_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_pressure_2_EditingControlShowing(ByVal sender As Object, _
          ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_pressure_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub

#End Region

#Region " Pressure Data Grid 3 Handler ************************************************************ "

    ''' <summary>
    ''' Same rule for pressure grid 3.
    ''' </summary>
    Private Sub DataGridView_pressure_3_CellValidating(ByVal sender As Object, _
   ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_pressure_3.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_pressure_3.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' "Element" matches pressure grid 3.
    ''' </summary>
    Private Sub DataGridView_pressure_3_DataError(ByVal sender As Object, _
           ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_pressure_3.DataError
        MsgBox("Element number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_pressure_3_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                        Handles DataGridView_pressure_3.CellEndEdit
        Me.DataGridView_pressure_3.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_pressure_3_EditingControlShowing(ByVal sender As Object, _
    ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_pressure_3.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub

#End Region

#Region " Temperature Data Grid 1 Handler ************************************************************ "

    ''' <summary>
    ''' Temperature grid 1 follows the same validate, report and clear cycle as the velocity and
    ''' pressure grids.
    ''' </summary>
    Private Sub DataGridView_temperature_1_CellValidating(ByVal sender As Object, _
   ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_temperature_1.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_temperature_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' "Solid" matches temperature grid 1.
    ''' </summary>
    Private Sub DataGridView_temperature_1_DataError( _
ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
Handles DataGridView_temperature_1.DataError
        MsgBox("Solid number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_temperature_1_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                                    Handles DataGridView_temperature_1.CellEndEdit
        DataGridView_temperature_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Remove-then-add keeps a single digit filter on temperature grid 1's editing control.
    ''' </summary>
    Private Sub DataGridView_temperature_1_EditingControlShowing(ByVal sender As Object, _
ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_temperature_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub
#End Region

#Region " Temperature Data Grid 2 Handler ************************************************************ "

    ''' <summary>
    ''' Same rule for temperature grid 2.
    ''' </summary>
    Private Sub DataGridView_temperature_2_CellValidating(ByVal sender As Object, _
                        ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_temperature_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_temperature_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' "Volume" matches temperature grid 2.
    ''' </summary>
    Private Sub DataGridView_temperature_2_DataError(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_temperature_2.DataError
        MsgBox("Volume number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_temperature_2_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                                Handles DataGridView_temperature_2.CellEndEdit
        Me.DataGridView_temperature_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_temperature_2_EditingControlShowing(ByVal sender As Object, _
          ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_temperature_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub

#End Region

#Region " Temperature Data Grid 3 Handler ************************************************************ "

    ''' <summary>
    ''' Same rule for temperature grid 3.
    ''' </summary>
    Private Sub DataGridView_temperature_3_CellValidating(ByVal sender As Object, _
   ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_temperature_3.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_temperature_3.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' "Element" matches temperature grid 3.
    ''' </summary>
    Private Sub DataGridView_temperature_3_DataError(ByVal sender As Object, _
           ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_temperature_3.DataError
        MsgBox("Element number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_temperature_3_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                        Handles DataGridView_temperature_3.CellEndEdit
        Me.DataGridView_temperature_3.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_temperature_3_EditingControlShowing(ByVal sender As Object, _
    ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_temperature_3.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub

#End Region

#Region " Turbulence Data Grid 1 Handler ************************************************************ "

    ''' <summary>
    ''' Turbulence grid 1 is the one Pick_Button_turbulence_Click fills with solid IDs for index 0.
    ''' Cells the user types into afterwards go through the same empty-or-numeric check.
    ''' </summary>
    Private Sub DataGridView_turbulence_1_CellValidating(ByVal sender As Object, _
   ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_turbulence_1.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_turbulence_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' "Solid" matches the solid IDs the Pick button loads into this grid.
    ''' </summary>
    Private Sub DataGridView_turbulence_1_DataError( _
ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
Handles DataGridView_turbulence_1.DataError
        MsgBox("Solid number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' Clears the row error text once an accepted edit on turbulence grid 1 ends.
    ''' </summary>
    Private Sub DataGridView_turbulence_1_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                                    Handles DataGridView_turbulence_1.CellEndEdit
        DataGridView_turbulence_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Remove-then-add keeps the digit filter attached once to turbulence grid 1's editing control.
    ''' </summary>
    Private Sub DataGridView_turbulence_1_EditingControlShowing(ByVal sender As Object, _
ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_turbulence_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub
#End Region

#Region " Turbulence Data Grid 2 Handler ************************************************************ "

    ''' <summary>
    ''' Same check for turbulence grid 2, which the Pick button fills with volume IDs.
    ''' </summary>
    Private Sub DataGridView_turbulence_2_CellValidating(ByVal sender As Object, _
                        ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_turbulence_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_turbulence_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' "Volume" matches the volume IDs loaded here for combo index 1.
    ''' </summary>
    Private Sub DataGridView_turbulence_2_DataError(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_turbulence_2.DataError
        MsgBox("Volume number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_turbulence_2_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                                Handles DataGridView_turbulence_2.CellEndEdit
        Me.DataGridView_turbulence_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Remove-then-add keeps one digit filter on turbulence grid 2's editing control.
    ''' </summary>
    Private Sub DataGridView_turbulence_2_EditingControlShowing(ByVal sender As Object, _
          ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_turbulence_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub

#End Region

#Region " Turbulence Data Grid 3 Handler ************************************************************ "

    ''' <summary>
    ''' Same check for turbulence grid 3, which the Pick button fills with element IDs.
    ''' </summary>
    Private Sub DataGridView_turbulence_3_CellValidating(ByVal sender As Object, _
   ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_turbulence_3.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then
            Me.DataGridView_turbulence_3.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' "Element" matches the element IDs loaded here for combo index 2.
    ''' </summary>
    Private Sub DataGridView_turbulence_3_DataError(ByVal sender As Object, _
           ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_turbulence_3.DataError
        MsgBox("Element number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_turbulence_3_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
                                                                        Handles DataGridView_turbulence_3.CellEndEdit
        Me.DataGridView_turbulence_3.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Remove-then-add keeps one digit filter on turbulence grid 3's editing control.
    ''' </summary>
    Private Sub DataGridView_turbulence_3_EditingControlShowing(ByVal sender As Object, _
    ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_turbulence_3.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf Me.NumericValuesOnly
    End Sub

#End Region

#Region " Velocity Text Box Validation ************************************************************ "

    ''' <summary>
    ''' Runs when focus tries to leave the box. Setting Cancel keeps focus there until the text
    ''' passes both checks. Empty text fails IsNumeric, so the box cannot be left blank.
    ''' </summary>
    Private Sub TextBox_velocity_1_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
                                                        Handles TextBox_velocity_1.Validating
        ' IsNumeric is checked before CDbl, so the range test below only ever sees text that parses
        ' as a number.
        If Not IsNumeric(Me.TextBox_velocity_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            ' Selecting all the text means the user's next keystrokes replace the rejected value
            ' instead of adding to it.
            Me.TextBox_velocity_1.Select(0, Me.TextBox_velocity_1.Text.Length)
            Exit Sub
        End If

        ' Both bounds are inclusive. For example, 9.99E+30 is accepted, while 1E+31 gives CDbl =
        ' 1E+31, which is greater than 9.99E+30 and is rejected. Both sides of Or are always
        ' evaluated, which only costs a second CDbl call.
        If CDbl(Me.TextBox_velocity_1.Text) < -9.99E+30 Or
            CDbl(Me.TextBox_velocity_1.Text) > 9.99E+30 Then
            ' The message repeats the rejected text, so the user can see which value was out of
            ' range.
            MsgBox("Specified value " & Me.TextBox_velocity_1.Text _
                & " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_velocity_1.Select(0, Me.TextBox_velocity_1.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Same two checks as TextBox_velocity_1: the text must be numeric and within -9.99E+30 to
    ''' 9.99E+30, both bounds inclusive.
    ''' </summary>
    Private Sub TextBox_velocity_2_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
                                                            Handles TextBox_velocity_2.Validating
        If Not IsNumeric(Me.TextBox_velocity_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_velocity_2.Select(0, Me.TextBox_velocity_2.Text.Length)
            Exit Sub
        End If

        ' Example: "-1E+31" passes IsNumeric, gives CDbl = -1E+31, which is below -9.99E+30, so it
        ' is rejected. "-9.99E+30" itself is accepted.
        If CDbl(Me.TextBox_velocity_2.Text) < -9.99E+30 Or
            CDbl(Me.TextBox_velocity_2.Text) > 9.99E+30 Then
            MsgBox("Specified value " & Me.TextBox_velocity_2.Text _
                & " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_velocity_2.Select(0, Me.TextBox_velocity_2.Text.Length)
        End If
    End Sub


    ''' <summary>
    ''' Same numeric and range rules for the third velocity box. A blank or out-of-range entry keeps
    ''' focus here.
    ''' </summary>
    Private Sub TextBox_velocity_3_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
                                                                Handles TextBox_velocity_3.Validating
        If Not IsNumeric(Me.TextBox_velocity_3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_velocity_3.Select(0, Me.TextBox_velocity_3.Text.Length)
            Exit Sub
        End If

        ' A value such as 5E+30 is inside the range and passes, so focus can leave the box.
        If CDbl(Me.TextBox_velocity_3.Text) < -9.99E+30 Or
            CDbl(Me.TextBox_velocity_3.Text) > 9.99E+30 Then
            MsgBox("Specified value " & Me.TextBox_velocity_3.Text _
                & " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_velocity_3.Select(0, Me.TextBox_velocity_3.Text.Length)
        End If
    End Sub


#End Region

#Region " Pressure Text Box Validation ************************************************************ "

    ''' <summary>
    ''' Same numeric check and inclusive range for the pressure value box.
    ''' </summary>
    Private Sub TextBox_pressure_1_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
                                                    Handles TextBox_pressure_1.Validating
        If Not IsNumeric(Me.TextBox_pressure_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_pressure_1.Select(0, Me.TextBox_pressure_1.Text.Length)
            Exit Sub
        End If

        ' Example: "2E+31" parses, gives CDbl = 2E+31, which is greater than 9.99E+30, so it is
        ' rejected, the text is selected and focus stays.
        If CDbl(Me.TextBox_pressure_1.Text) < -9.99E+30 Or
            CDbl(Me.TextBox_pressure_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " & Me.TextBox_pressure_1.Text _
                & " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_pressure_1.Select(0, Me.TextBox_pressure_1.Text.Length)
        End If
    End Sub
#End Region

#Region " Temperature Text Box Validation ************************************************************ "

    ''' <summary>
    ''' Same numeric check and range for the temperature value box. Negative values inside the
    ''' range, such as "-40", are accepted.
    ''' </summary>
    Private Sub TextBox_temperature_1_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
                                                Handles TextBox_temperature_1.Validating
        If Not IsNumeric(Me.TextBox_temperature_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_temperature_1.Select(0, Me.TextBox_temperature_1.Text.Length)
            Exit Sub
        End If

        ' Example: "-273.15" parses to -273.15, which is well inside both bounds, so the box can
        ' be left.
        If CDbl(Me.TextBox_temperature_1.Text) < -9.99E+30 Or
            CDbl(Me.TextBox_temperature_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " & Me.TextBox_temperature_1.Text _
                & " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_temperature_1.Select(0, Me.TextBox_temperature_1.Text.Length)
        End If
    End Sub
#End Region

#Region " Turbulence Text Box Validation ************************************************************ "

    ''' <summary>
    ''' Same numeric check and range for the first turbulence value box.
    ''' </summary>
    Private Sub TextBox_turbulence_1_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
                                        Handles TextBox_turbulence_1.Validating
        If Not IsNumeric(Me.TextBox_turbulence_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_turbulence_1.Select(0, Me.TextBox_turbulence_1.Text.Length)
            Exit Sub
        End If

        ' Only text that passed IsNumeric reaches this range check. An out-of-range value shows
        ' the range message and keeps the text selected.
        If CDbl(Me.TextBox_turbulence_1.Text) < -9.99E+30 Or
            CDbl(Me.TextBox_turbulence_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " & Me.TextBox_turbulence_1.Text _
                & " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_turbulence_1.Select(0, Me.TextBox_turbulence_1.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Same numeric check and range for the E-Dissipation box.
    ''' </summary>
    Private Sub TextBox_turbulence_2_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
                                        Handles TextBox_turbulence_2.Validating
        If Not IsNumeric(Me.TextBox_turbulence_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_turbulence_2.Select(0, Me.TextBox_turbulence_2.Text.Length)
            Exit Sub
        End If

        ' Example: "1E+31" gives CDbl = 1E+31, which is greater than 9.99E+30, so it is rejected;
        ' "0.09" passes both checks.
        If CDbl(Me.TextBox_turbulence_2.Text) < -9.99E+30 Or
            CDbl(Me.TextBox_turbulence_2.Text) > 9.99E+30 Then
            MsgBox("Specified value " & Me.TextBox_turbulence_2.Text _
                & " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Me.TextBox_turbulence_2.Select(0, Me.TextBox_turbulence_2.Text.Length)
        End If
    End Sub
#End Region

End Class
