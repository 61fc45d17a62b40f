' Edits the 2D initial conditions stored in the running FEMAP model's user data: velocity,
' pressure, temperature and turbulence, each tied to surface or element IDs. Form1_Load reads the
' stored records into the `initial` collection and the condition-number combo, and the two stay
' aligned by position. Choosing a number first saves the editors into the entry being left, then
' shows the chosen one. Add, Save and Delete change only the collection. OK then rewrites every
' record and the master count, while Cancel drops all changes.
Imports femap
Imports System.ComponentModel
Imports System.Globalization


Public Class Form1
    ''' <summary>
    ''' Condition objects in combo order. Collection indexes are 1-based, so combo SelectedIndex n
    ''' is item n + 1. Every add, insert or remove here is paired with the same change in
    ''' initial_condition_number.Items to keep that mapping.
    ''' </summary>
    Private initial As New Collection
    ''' <summary>
    ''' Last ID handed out by Add, and the ID given to a newly appended entry. It is read from and
    ''' written to the stored master record, so IDs keep rising across sessions. Only deleting the
    ''' final entry or deleting everything lowers it.
    ''' </summary>
    Private index As Integer = 0
    ''' <summary>
    ''' 1-based collection position of the current combo selection. The selection handler sets it,
    ''' and Save and Delete write into it.
    ''' </summary>
    Private selectedIndex As Integer
    ''' <summary>
    ''' 1-based position of the entry whose values are in the editors. The selection handler saves
    ''' into it before switching. Zero means there is nothing to save, so the next selection change
    ''' writes nothing back.
    ''' </summary>
    Private previousIndex As Integer = 0
    ''' <summary>
    ''' Set by Add and cleared by the next selection change. While it is set, the entry being left
    ''' may not be in the collection yet. The save routines then give it ID index - 1, because Add
    ''' has already moved index on to the new entry.
    ''' </summary>
    Private indexAdded As Boolean = False
    ''' <summary>
    ''' Form-level ID tables, each given one column in Form1_Load. The Pick handlers fill them and
    ''' rebind the grids to them, and Delete clears them. The selection handler binds the grids to
    ''' its own local tables instead.
    ''' </summary>
    Private data_table_velocity_1 As New DataTable
    Private data_table_velocity_2 As New DataTable
    Private data_table_pressure_1 As New DataTable
    Private data_table_pressure_2 As New DataTable
    Private data_table_temperature_1 As New DataTable
    Private data_table_temperature_2 As New DataTable
    Private data_table_turbulence_1 As New DataTable
    Private data_table_turbulence_2 As New DataTable
    ''' <summary>
    ''' Read in Form1_Load from the first string of "zalmeria_solver". "CENTER" enables the
    ''' Element apply-to choice. It starts as "YES".
    ''' </summary>
    Private fcbi As String = "YES"

    ''' <summary>
    ''' Attaches to FEMAP, adjusts the apply-to choices from the solver string, then rebuilds the
    ''' collection from the stored records. Values come back only by their order, so every Read here
    ''' must follow the Write order in OK_Button_Click one for one.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim app As model
        Dim i As Integer
        Dim master_data As UserData
        Dim velocity_data As UserData
        Dim pressure_data As UserData
        Dim temperature_data As UserData
        Dim turbulence_data As UserData
        Dim rc As Integer
        Dim numfields As Integer
        Dim initialType As Integer
        Dim initialID As Integer

        ' US English becomes the default culture for the application's threads. Its decimal
        ' separator is a period, the same one Val accepts when the editors are saved.
        Dim usCulture As New CultureInfo("en-US")
        CultureInfo.DefaultThreadCurrentCulture = usCulture
        CultureInfo.DefaultThreadCurrentUICulture = usCulture


        ' From here on, a runtime error moves on to the next statement instead of stopping the
        ' load.
        On Error Resume Next
        ' GetObject with no path attaches to a FEMAP instance that is already running. If there is
        ' none, Err is set and the form keeps its designer state, with no conditions loaded.
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        With app.feUserData
            ' This return code is replaced below without being checked. The branch that follows
            ' depends only on the string read into fcbi.
            rc = .GetTitle("zalmeria_solver")
            .ReadString(fcbi)

            ' "YES" leaves only the surface choice in all four apply-to combos. Any string other
            ' than "YES" or "CENTER" leaves the combo items as designed.
            If fcbi = "YES" Then
                ComboBox_velocity_1.Items.Remove("Element")
                ComboBox_pressure_1.Items.Remove("Element")
                ComboBox_temperature_1.Items.Remove("Element")
                ComboBox_turbulence_1.Items.Remove("Element")
            ElseIf fcbi = "CENTER" Then
                ComboBox_velocity_1.Items.Add("Element")
                ComboBox_pressure_1.Items.Add("Element")
                ComboBox_temperature_1.Items.Add("Element")
                ComboBox_turbulence_1.Items.Add("Element")
            End If

            ' Each reader is taken from app.feUserData. The GetTitle call before each block of
            ' reads picks which stored title the following Read calls consume.
            master_data = app.feUserData
            velocity_data = app.feUserData
            pressure_data = app.feUserData
            temperature_data = app.feUserData
            turbulence_data = app.feUserData

            ' A column added by name alone holds strings. The IDs therefore sit in the tables as
            ' text, and the save routines turn them back into integers with CInt.
            data_table_velocity_1.Columns.Add("Surface Number")
            data_table_velocity_2.Columns.Add("Element Number")

            data_table_pressure_1.Columns.Add("Surface Number")
            data_table_pressure_2.Columns.Add("Element Number")

            data_table_temperature_1.Columns.Add("Surface Number")
            data_table_temperature_2.Columns.Add("Element Number")

            data_table_turbulence_1.Columns.Add("Surface Number")
            data_table_turbulence_2.Columns.Add("Element Number")

            ' Master layout: record count, then the ID counter, then one ID and type pair per
            ' record. ReadLong(index) writes directly into the field that Add increments.
            rc = master_data.GetTitle("initial_data_2D")
            master_data.ReadLong(numfields)
            master_data.ReadLong(index)

            ' Conditions are loaded only when GetTitle returns FE_OK and the count is positive.
            ' Otherwise the editors stay disabled until Add.
            If rc = zReturnCode.FE_OK And numfields > 0 Then

                ' i is the record's position, not its ID, and the per-type title is keyed by
                ' position. For example, IDs 1 and 4 stored as velocity then pressure are read
                ' from initial_velocity_2D_1 and initial_pressure_2D_2.
                For i = 1 To numfields
                    master_data.ReadLong(initialID)
                    master_data.ReadLong(initialType)
                    ' Type codes 1 to 4 are velocity, pressure, temperature and turbulence. Any
                    ' other code adds nothing to either the collection or the combo, so both stay
                    ' aligned but that record is dropped.
                    Select Case initialType
                        Case 1
                            ' Velocity block: surface count, that many surface IDs, element count,
                            ' that many element IDs, then X, Y and Z, then the apply-to code.
                            rc = velocity_data.GetTitle("initial_velocity_2D_" & i)

                            Dim surface As Object = Nothing
                            Dim element As Object = Nothing
                            Dim surfacecount As Integer
                            Dim elementcount As Integer
                            Dim xvel As Double
                            Dim yvel As Double
                            Dim zvel As Double
                            Dim applyTo As Integer

                            velocity_data.ReadLong(surfacecount)
                            ' ReadLongArray fills the Object variable with surfacecount IDs. The
                            ' constructor receives it as read.
                            velocity_data.ReadLongArray(surfacecount, surface)
                            velocity_data.ReadLong(elementcount)
                            velocity_data.ReadLongArray(elementcount, element)
                            velocity_data.ReadDouble(xvel)
                            velocity_data.ReadDouble(yvel)
                            velocity_data.ReadDouble(zvel)
                            velocity_data.ReadLong(applyTo)

                            ' The entry goes into the collection and its ID into the combo
                            ' together, which keeps record i at position i in both.
                            initial.Add(New initial_velocity(initialID, surface, element, xvel, yvel, zvel, applyTo))
                            initial_condition_number.Items.Add(initialID)

                            ' Only the last record is selected, so the selection handler runs once
                            ' here. previousIndex is still 0, so nothing is saved over it, and
                            ' that record's values fill the editors.
                            If i = numfields Then
                                initial_condition_number.SelectedItem = initialID
                            End If

                        Case 2
                            ' Pressure block: the same two ID lists, one magnitude, then the
                            ' apply-to code.
                            rc = pressure_data.GetTitle("initial_pressure_2D_" & i)

                            Dim surface As Object = Nothing
                            Dim element As Object = Nothing
                            Dim surfacecount As Integer
                            Dim elementcount As Integer
                            Dim magnitude As Double
                            Dim applyTo As Integer

                            pressure_data.ReadLong(surfacecount)
                            pressure_data.ReadLongArray(surfacecount, surface)
                            pressure_data.ReadLong(elementcount)
                            pressure_data.ReadLongArray(elementcount, element)
                            pressure_data.ReadDouble(magnitude)
                            pressure_data.ReadLong(applyTo)

                            initial.Add(New initial_pressure(initialID, surface, element, magnitude, applyTo))
                            initial_condition_number.Items.Add(initialID)

                            If i = numfields Then
                                initial_condition_number.SelectedItem = initialID
                            End If

                        Case 3
                            ' Temperature block, laid out like pressure: two ID lists, one
                            ' magnitude, apply-to.
                            rc = temperature_data.GetTitle("initial_temperature_2D_" & i)

                            Dim surface As Object = Nothing
                            Dim element As Object = Nothing
                            Dim surfacecount As Integer
                            Dim elementcount As Integer
                            Dim magnitude As Double
                            Dim applyTo As Integer

                            temperature_data.ReadLong(surfacecount)
                            temperature_data.ReadLongArray(surfacecount, surface)
                            temperature_data.ReadLong(elementcount)
                            temperature_data.ReadLongArray(elementcount, element)
                            temperature_data.ReadDouble(magnitude)
                            temperature_data.ReadLong(applyTo)

                            initial.Add(New initial_temperature(initialID, surface, element, magnitude, applyTo))
                            initial_condition_number.Items.Add(initialID)

                            If i = numfields Then
                                initial_condition_number.SelectedItem = initialID
                            End If

                        Case 4
                            ' Turbulence block: two ID lists, then kEnergy and eDissipation in
                            ' that order, then apply-to.
                            rc = turbulence_data.GetTitle("initial_turbulence_2D_" & i)

                            Dim surface As Object = Nothing
                            Dim element As Object = Nothing
                            Dim surfacecount As Integer
                            Dim elementcount As Integer
                            Dim kEnergy As Double
                            Dim eDissipation As Double
                            Dim applyTo As Integer

                            turbulence_data.ReadLong(surfacecount)
                            turbulence_data.ReadLongArray(surfacecount, surface)
                            turbulence_data.ReadLong(elementcount)
                            turbulence_data.ReadLongArray(elementcount, element)
                            turbulence_data.ReadDouble(kEnergy)
                            turbulence_data.ReadDouble(eDissipation)
                            turbulence_data.ReadLong(applyTo)

                            initial.Add(New initial_turbulence(initialID, surface, element, kEnergy, eDissipation, applyTo))
                            initial_condition_number.Items.Add(initialID)

                            If i = numfields Then
                                initial_condition_number.SelectedItem = initialID
                            End If
                    End Select
                Next

            Else
                ' With no usable master record, the editing controls stay off until Add turns them
                ' back on.
                initial_condition_number.Enabled = False
                initial_condition_type.Enabled = False
                GroupBox_velocity_1.Enabled = False
                GroupBox_pressure_1.Enabled = False
                GroupBox_temperature_1.Enabled = False
                GroupBox_turbulence_1.Enabled = False
                Delete_Button.Enabled = False
                Save_Button.Enabled = False
                ' Resetting to 0 makes the first Add hand out ID 1, even if the stored counter
                ' read above held another value.
                index = 0
            End If
        End With
    End Sub


    ''' <summary>
    ''' Commits the editors, writes the whole collection back to FEMAP, and closes. Records are
    ''' written by current position, so after deletions the titles renumber from 1 without gaps,
    ''' while the IDs stored with them keep any gaps.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim app As model
        Dim i As Integer
        Dim pressure_data As UserData
        Dim velocity_data As UserData
        Dim temperature_data As UserData
        Dim turbulence_data As UserData
        Dim initialID As Integer
        Dim initialType As Integer
        Dim rc As Integer

        On Error Resume Next
        ' If FEMAP cannot be reached, the user is told, the dialog closes, and nothing is written.
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            MsgBox("The FEMAP model could not be reached; the initial conditions were not saved.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If

        ' Saves the editors into the selected entry first, or edits made since the last selection
        ' change would be lost. index 0 means no entry has been added since the last empty load or
        ' full delete.
        If index <> 0 Then
            ' The type combo, not the stored type, decides which routine runs. If the two differ,
            ' the routine replaces the entry with a blank one of the combo's type before filling
            ' it.
            Select Case initial_condition_type.SelectedIndex
                Case 0
                    initial_velocity_save((initial_condition_number.SelectedIndex + 1))
                Case 1
                    initial_pressure_save((initial_condition_number.SelectedIndex + 1))
                Case 2
                    initial_temperature_save((initial_condition_number.SelectedIndex + 1))
                Case 3
                    initial_turbulence_save((initial_condition_number.SelectedIndex + 1))
            End Select
        End If

        With app.feUserData
            velocity_data = app.feUserData
            pressure_data = app.feUserData
            temperature_data = app.feUserData
            turbulence_data = app.feUserData

            ' Written in the order Form1_Load reads: count, ID counter, then an ID and type pair
            ' per record.
            .WriteLong(initial.Count)
            .WriteLong(index)

            ' Each record writes its ID and type through the With object, then its per-type block
            ' under its own title.
            For i = 1 To initial.Count
                initialID = CType(initial(i), initial).getID()
                initialType = CType(initial(i), initial).getInitialType()
                .WriteLong(initialID)
                .WriteLong(initialType)
                Select Case initialType
                    Case 1
                        ' The arrays are the ones set by the last save or by the load. Each length
                        ' is written ahead of its array so the reader knows how many IDs to take.
                        Dim surface() As Integer = CType(initial(i), initial_velocity).getSurface()
                        Dim element() As Integer = CType(initial(i), initial_velocity).getElement()
                        Dim xvel As Double = CType(initial(i), initial_velocity).getX()
                        Dim yvel As Double = CType(initial(i), initial_velocity).getY()
                        Dim zvel As Double = CType(initial(i), initial_velocity).getZ()
                        Dim applyTo As Integer = CType(initial(i), initial_velocity).getApply_to()
                        velocity_data.WriteLong(surface.Length)
                        velocity_data.WriteLongArray(surface.Length, surface)
                        velocity_data.WriteLong(element.Length)
                        velocity_data.WriteLongArray(element.Length, element)
                        velocity_data.WriteDouble(xvel)
                        velocity_data.WriteDouble(yvel)
                        velocity_data.WriteDouble(zvel)
                        velocity_data.WriteLong(applyTo)
                        ' PutTitle stores the values written so far under a title keyed by
                        ' position i. Truncate(0) then empties the buffer so the next record's
                        ' block starts from nothing.
                        rc = velocity_data.PutTitle("initial_velocity_2D_" & i)
                        velocity_data.Truncate(0)
                    Case 2
                        Dim surface() As Integer = CType(initial(i), initial_pressure).getSurface()
                        Dim element() As Integer = CType(initial(i), initial_pressure).getElement()
                        Dim magnitude As Double = CType(initial(i), initial_pressure).getMagnitude()
                        Dim applyTo As Integer = CType(initial(i), initial_pressure).getApply_to()
                        pressure_data.WriteLong(surface.Length)
                        pressure_data.WriteLongArray(surface.Length, surface)
                        pressure_data.WriteLong(element.Length)
                        pressure_data.WriteLongArray(element.Length, element)
                        pressure_data.WriteDouble(magnitude)
                        pressure_data.WriteLong(applyTo)
                        ' Same put-then-truncate step for pressure, keyed by the same position
                        ' counter.
                        rc = pressure_data.PutTitle("initial_pressure_2D_" & i)
                        pressure_data.Truncate(0)
                    Case 3
                        Dim surface() As Integer = CType(initial(i), initial_temperature).getSurface()
                        Dim element() As Integer = CType(initial(i), initial_temperature).getElement()
                        Dim magnitude As Double = CType(initial(i), initial_temperature).getMagnitude()
                        Dim applyTo As Integer = CType(initial(i), initial_temperature).getApply_to()
                        temperature_data.WriteLong(surface.Length)
                        temperature_data.WriteLongArray(surface.Length, surface)
                        temperature_data.WriteLong(element.Length)
                        temperature_data.WriteLongArray(element.Length, element)
                        temperature_data.WriteDouble(magnitude)
                        temperature_data.WriteLong(applyTo)
                        ' Temperature block stored and the buffer emptied, as for the other types.
                        rc = temperature_data.PutTitle("initial_temperature_2D_" & i)
                        temperature_data.Truncate(0)
                    Case 4
                        Dim surface() As Integer = CType(initial(i), initial_turbulence).getSurface()
                        Dim element() As Integer = CType(initial(i), initial_turbulence).getElement()
                        Dim kEnergy As Double = CType(initial(i), initial_turbulence).getK_energy()
                        Dim eDissipation As Double = CType(initial(i), initial_turbulence).getE_dissipation()
                        Dim applyTo As Integer = CType(initial(i), initial_turbulence).getApply_to()
                        turbulence_data.WriteLong(surface.Length)
                        turbulence_data.WriteLongArray(surface.Length, surface)
                        turbulence_data.WriteLong(element.Length)
                        turbulence_data.WriteLongArray(element.Length, element)
                        turbulence_data.WriteDouble(kEnergy)
                        turbulence_data.WriteDouble(eDissipation)
                        turbulence_data.WriteLong(applyTo)
                        ' Turbulence block stored under its position title. Its two doubles go in
                        ' the order Form1_Load reads them.
                        rc = turbulence_data.PutTitle("initial_turbulence_2D_" & i)
                        turbulence_data.Truncate(0)
                End Select
            Next
            ' The master title is stored after every record block has been written.
            rc = .PutTitle("initial_data_2D")
            Me.Close()
        End With

    End Sub

    ''' <summary>
    ''' Closes without writing anything. All changes held in the collection are discarded.
    ''' </summary>
    Private Sub Cancal_Button_Click(sender As Object, e As EventArgs) Handles Cancal_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts a new entry. It re-enables the editors if a load with no data or a full delete turned
    ''' them off, takes the next ID, and selects it. The entry itself is not created here; a save
    ''' routine appends it the first time it is saved.
    ''' </summary>
    Private Sub Add_Button_Click(sender As Object, e As EventArgs) Handles Add_Button.Click

        ' The four checks enable the same shared controls plus one group box each. After the first
        ' Add from an empty state, all four group boxes are enabled again.
        If GroupBox_velocity_1.Enabled = False Then
            initial_condition_number.Enabled = True
            initial_condition_type.Enabled = True
            GroupBox_velocity_1.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
        End If
        If GroupBox_pressure_1.Enabled = False Then
            initial_condition_number.Enabled = True
            initial_condition_type.Enabled = True
            GroupBox_pressure_1.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
        End If
        If GroupBox_temperature_1.Enabled = False Then
            initial_condition_number.Enabled = True
            initial_condition_type.Enabled = True
            GroupBox_temperature_1.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
        End If
        If GroupBox_turbulence_1.Enabled = False Then
            initial_condition_number.Enabled = True
            initial_condition_type.Enabled = True
            GroupBox_turbulence_1.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
        End If

        ' For example, index 3 becomes 4, and 4 is appended to the combo and selected. indexAdded
        ' must be set before SelectedItem, because the selection handler runs during that
        ' assignment and reads the flag.
        index = index + 1
        indexAdded = True
        initial_condition_number.Items.Add(index)
        initial_condition_number.SelectedItem = index
        Save_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' Commits the editors into the selected position. A new entry that is not yet in the
    ''' collection is appended here with ID index; indexAdded was already cleared by the selection
    ''' change, so the current ID is the right one.
    ''' </summary>
    Private Sub Save_Button_Click(sender As Object, e As EventArgs) Handles Save_Button.Click

        Select Case initial_condition_type.SelectedIndex
            Case 0
                initial_velocity_save(selectedIndex)
            Case 1
                initial_pressure_save(selectedIndex)
            Case 2
                initial_temperature_save(selectedIndex)
            Case 3
                initial_turbulence_save(selectedIndex)
        End Select

    End Sub


    ''' <summary>
    ''' Switches the editors from one entry to another: save the old one, reset the editors, fill
    ''' them from the new one, rebind the grids.
    ''' </summary>
    Private Sub initial_condition_number_SelectedIndexChanged(sender As Object, e As EventArgs) Handles initial_condition_number.SelectedIndexChanged
        ' Removing or clearing combo items can leave no selection, and then nothing is done.
        If initial_condition_number.SelectedIndex < 0 Then Exit Sub
        ' Converts the 0-based combo index to the 1-based collection position.
        selectedIndex = initial_condition_number.SelectedIndex + 1

        ' Saves the entry being left, using the type combo. That combo still shows the old entry's
        ' type, because it is only changed further down. Doing the steps in another order would
        ' write the old editors under the new entry's type.
        If previousIndex > 0 Then
            Select Case initial_condition_type.SelectedIndex
                Case 0
                    initial_velocity_save(previousIndex)
                Case 1
                    initial_pressure_save(previousIndex)
                Case 2
                    initial_temperature_save(previousIndex)
                Case 3
                    initial_turbulence_save(previousIndex)
            End Select
        End If

        ' From now on, the entry at selectedIndex owns the editors.
        previousIndex = selectedIndex

        ' These tables are locals that hide the form-level fields of the same names. The grids end
        ' up bound to them, so each selection starts from fresh, empty tables.
        Dim data_table_velocity_1 As New DataTable
        Dim data_table_velocity_2 As New DataTable
        data_table_velocity_1.Columns.Add("Surface Number")
        data_table_velocity_2.Columns.Add("Element Number")

        Dim data_table_pressure_1 As New DataTable
        Dim data_table_pressure_2 As New DataTable
        data_table_pressure_1.Columns.Add("Surface Number")
        data_table_pressure_2.Columns.Add("Element Number")

        Dim data_table_temperature_1 As New DataTable
        Dim data_table_temperature_2 As New DataTable
        data_table_temperature_1.Columns.Add("Surface Number")
        data_table_temperature_2.Columns.Add("Element Number")

        Dim data_table_turbulence_1 As New DataTable
        Dim data_table_turbulence_2 As New DataTable
        data_table_turbulence_1.Columns.Add("Surface Number")
        data_table_turbulence_2.Columns.Add("Element Number")

        ' Resets every editor set to its defaults, so values from the previous entry cannot carry
        ' over into a type that is hidden now.
        ComboBox_velocity_1.Text = "Surface"
        TextBox_velocity_1.Text = "0.0"
        TextBox_velocity_2.Text = "0.0"
        TextBox_velocity_3.Text = "0.0"

        ComboBox_pressure_1.Text = "Surface"
        TextBox_pressure_1.Text = "0.0"

        ComboBox_temperature_1.Text = "Surface"
        TextBox_temperature_1.Text = "0.0"

        ComboBox_turbulence_1.Text = "Surface"
        TextBox_turbulence_1.Text = "0.0"
        TextBox_turbulence_2.Text = "0.0"

        ' A just-added entry starts blank and keeps whatever type the type combo currently shows.
        ' The entry's type is fixed only when it is first saved.
        If indexAdded = True Then
            Select Case initial_condition_type.SelectedIndex
                Case 0
                    data_table_velocity_1.Clear()
                    data_table_velocity_2.Clear()
                    TextBox_velocity_1.Text = "0.0"
                    TextBox_velocity_2.Text = "0.0"
                    TextBox_velocity_3.Text = "0.0"
                Case 1
                    data_table_pressure_1.Clear()
                    data_table_pressure_2.Clear()
                    TextBox_pressure_1.Text = "0.0"
                Case 2
                    data_table_temperature_1.Clear()
                    data_table_temperature_2.Clear()
                    TextBox_temperature_1.Text = "0.0"
                Case 3
                    data_table_turbulence_1.Clear()
                    data_table_turbulence_2.Clear()
                    TextBox_turbulence_1.Text = "0.0"
                    TextBox_turbulence_2.Text = "0.0"
            End Select

            indexAdded = False
        Else
            ' The stored type code of the selected entry decides which editor set is filled and
            ' which type position is selected.
            Dim initialType As Integer = CType(initial(selectedIndex), initial).getInitialType()

            Select Case initialType
                Case 1
                    ' A list that is Nothing leaves its table empty. Otherwise each ID becomes one
                    ' row, in stored order.
                    If selectedIndex <= initial.Count Then
                        Dim surface_1() As Integer = CType(initial(selectedIndex), initial_velocity).getSurface()
                        If surface_1 IsNot Nothing Then
                            data_table_velocity_1.Clear()
                            For j As Integer = 0 To surface_1.Length - 1
                                data_table_velocity_1.Rows.Add(surface_1(j))
                            Next
                        End If

                        Dim element_1() As Integer = CType(initial(selectedIndex), initial_velocity).getElement()
                        If element_1 IsNot Nothing Then
                            data_table_velocity_2.Clear()
                            For j As Integer = 0 To element_1.Length - 1
                                data_table_velocity_2.Rows.Add(element_1(j))
                            Next
                        End If

                        ' Assigning a Double to Text formats it with the current culture.
                        TextBox_velocity_1.Text = CType(initial(selectedIndex), initial_velocity).getX()
                        TextBox_velocity_2.Text = CType(initial(selectedIndex), initial_velocity).getY()
                        TextBox_velocity_3.Text = CType(initial(selectedIndex), initial_velocity).getZ()

                        ' Apply-to 1 shows "Element" only when the solver string is "CENTER".
                        ' Otherwise the combo keeps "Surface" from the reset above, and a later
                        ' save records that.
                        Select Case CType(initial(selectedIndex), initial_velocity).getApply_to()
                            Case 0
                                ComboBox_velocity_1.Text = "Surface"
                            Case 1
                                If fcbi = "CENTER" Then
                                    ComboBox_velocity_1.Text = "Element"
                                End If
                        End Select

                        ' Setting the type position shows the velocity group box through the type
                        ' handler. It also marks this type for the next save of this entry.
                        initial_condition_type.SelectedIndex = 0

                    End If

                Case 2
                    If selectedIndex <= initial.Count Then
                        Dim surface_2() As Integer = CType(initial(selectedIndex), initial_pressure).getSurface()
                        If surface_2 IsNot Nothing Then
                            data_table_pressure_1.Clear()
                            For j As Integer = 0 To surface_2.Length - 1
                                data_table_pressure_1.Rows.Add(surface_2(j))
                            Next
                        End If

                        Dim element_2() As Integer = CType(initial(selectedIndex), initial_pressure).getElement()
                        If element_2 IsNot Nothing Then
                            data_table_pressure_2.Clear()
                            For j As Integer = 0 To element_2.Length - 1
                                data_table_pressure_2.Rows.Add(element_2(j))
                            Next
                        End If

                        ' Pressure has one value. The rest of this branch follows the velocity
                        ' branch with type position 1.
                        TextBox_pressure_1.Text = CType(initial(selectedIndex), initial_pressure).getMagnitude()

                        Select Case CType(initial(selectedIndex), initial_pressure).getApply_to()
                            Case 0
                                ComboBox_pressure_1.Text = "Surface"
                            Case 1
                                If fcbi = "CENTER" Then
                                    ComboBox_pressure_1.Text = "Element"
                                End If
                        End Select

                        initial_condition_type.SelectedIndex = 1

                    End If

                Case 3
                    If selectedIndex <= initial.Count Then
                        Dim surface_3() As Integer = CType(initial(selectedIndex), initial_temperature).getSurface()
                        If surface_3 IsNot Nothing Then
                            data_table_temperature_1.Clear()
                            For j As Integer = 0 To surface_3.Length - 1
                                data_table_temperature_1.Rows.Add(surface_3(j))
                            Next
                        End If

                        Dim element_3() As Integer = CType(initial(selectedIndex), initial_temperature).getElement()
                        If element_3 IsNot Nothing Then
                            data_table_temperature_2.Clear()
                            For j As Integer = 0 To element_3.Length - 1
                                data_table_temperature_2.Rows.Add(element_3(j))
                            Next
                        End If

                        ' Temperature shows one magnitude and selects type position 2.
                        TextBox_temperature_1.Text = CType(initial(selectedIndex), initial_temperature).getMagnitude()

                        Select Case CType(initial(selectedIndex), initial_temperature).getApply_to()
                            Case 0
                                ComboBox_temperature_1.Text = "Surface"
                            Case 1
                                If fcbi = "CENTER" Then
                                    ComboBox_temperature_1.Text = "Element"
                                End If
                        End Select

                        initial_condition_type.SelectedIndex = 2

                    End If

                Case 4
                    If selectedIndex <= initial.Count Then
                        Dim surface_4() As Integer = CType(initial(selectedIndex), initial_turbulence).getSurface()
                        If surface_4 IsNot Nothing Then
                            data_table_turbulence_1.Clear()
                            For j As Integer = 0 To surface_4.Length - 1
                                data_table_turbulence_1.Rows.Add(surface_4(j))
                            Next
                        End If

                        Dim element_4() As Integer = CType(initial(selectedIndex), initial_turbulence).getElement()
                        If element_4 IsNot Nothing Then
                            data_table_turbulence_2.Clear()
                            For j As Integer = 0 To element_4.Length - 1
                                data_table_turbulence_2.Rows.Add(element_4(j))
                            Next
                        End If

                        ' Turbulence fills two boxes, kEnergy then eDissipation, and selects type
                        ' position 3.
                        TextBox_turbulence_1.Text = CType(initial(selectedIndex), initial_turbulence).getK_energy()
                        TextBox_turbulence_2.Text = CType(initial(selectedIndex), initial_turbulence).getE_dissipation()

                        Select Case CType(initial(selectedIndex), initial_turbulence).getApply_to()
                            Case 0
                                ComboBox_turbulence_1.Text = "Surface"
                            Case 1
                                If fcbi = "CENTER" Then
                                    ComboBox_turbulence_1.Text = "Element"
                                End If
                        End Select

                        initial_condition_type.SelectedIndex = 3

                    End If
            End Select
        End If

        ' Binding new tables makes each grid build its column again, so width, alignment and
        ' header settings are applied after every binding. Columns(0) exists because each table
        ' has one column.
        DataGridView_velocity_1.DataSource = data_table_velocity_1
        DataGridView_velocity_1.RowHeadersWidth = 40
        DataGridView_velocity_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_velocity_1.Columns(0).Width = 145
        DataGridView_velocity_1.Columns(0).DefaultCellStyle.Alignment() = DataGridViewContentAlignment.MiddleCenter
        ' Disallowing nulls turns an emptied cell into a commit error, which the grid reports
        ' through its DataError handler.
        data_table_velocity_1.Columns(0).AllowDBNull = False

        ' Element grid for velocity, set up the same way: 40-pixel row headers and one centred
        ' 145-pixel column.
        DataGridView_velocity_2.DataSource = data_table_velocity_2
        DataGridView_velocity_2.RowHeadersWidth = 40
        DataGridView_velocity_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_velocity_2.Columns(0).Width = 145
        DataGridView_velocity_2.Columns(0).DefaultCellStyle.Alignment() = DataGridViewContentAlignment.MiddleCenter
        data_table_velocity_2.Columns(0).AllowDBNull = False

        ' The pressure, temperature and turbulence grids repeat the same binding and layout for
        ' their own tables.
        DataGridView_pressure_1.DataSource = data_table_pressure_1
        DataGridView_pressure_1.RowHeadersWidth = 40
        DataGridView_pressure_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_pressure_1.Columns(0).Width = 145
        DataGridView_pressure_1.Columns(0).DefaultCellStyle.Alignment() = DataGridViewContentAlignment.MiddleCenter
        data_table_pressure_1.Columns(0).AllowDBNull = False

        DataGridView_pressure_2.DataSource = data_table_pressure_2
        DataGridView_pressure_2.RowHeadersWidth = 40
        DataGridView_pressure_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_pressure_2.Columns(0).Width = 145
        DataGridView_pressure_2.Columns(0).DefaultCellStyle.Alignment() = DataGridViewContentAlignment.MiddleCenter
        data_table_pressure_2.Columns(0).AllowDBNull = False

        DataGridView_temperature_1.DataSource = data_table_temperature_1
        DataGridView_temperature_1.RowHeadersWidth = 40
        DataGridView_temperature_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_temperature_1.Columns(0).Width = 145
        DataGridView_temperature_1.Columns(0).DefaultCellStyle.Alignment() = DataGridViewContentAlignment.MiddleCenter
        data_table_temperature_1.Columns(0).AllowDBNull = False

        DataGridView_temperature_2.DataSource = data_table_temperature_2
        DataGridView_temperature_2.RowHeadersWidth = 40
        DataGridView_temperature_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_temperature_2.Columns(0).Width = 145
        DataGridView_temperature_2.Columns(0).DefaultCellStyle.Alignment() = DataGridViewContentAlignment.MiddleCenter
        data_table_temperature_2.Columns(0).AllowDBNull = False

        DataGridView_turbulence_1.DataSource = data_table_turbulence_1
        DataGridView_turbulence_1.RowHeadersWidth = 40
        DataGridView_turbulence_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_turbulence_1.Columns(0).Width = 145
        DataGridView_turbulence_1.Columns(0).DefaultCellStyle.Alignment() = DataGridViewContentAlignment.MiddleCenter
        data_table_turbulence_1.Columns(0).AllowDBNull = False

        DataGridView_turbulence_2.DataSource = data_table_turbulence_2
        DataGridView_turbulence_2.RowHeadersWidth = 40
        DataGridView_turbulence_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_turbulence_2.Columns(0).Width = 145
        DataGridView_turbulence_2.Columns(0).DefaultCellStyle.Alignment() = DataGridViewContentAlignment.MiddleCenter
        data_table_turbulence_2.Columns(0).AllowDBNull = False

    End Sub

    ''' <summary>
    ''' Shows one editor group for type positions 0 to 3; -1 changes nothing. Positions are 0-based
    ''' and stored codes 1-based: position 0 is type 1 (velocity), position 3 is type 4
    ''' (turbulence).
    ''' </summary>
    Private Sub initial_condition_type_SelectedIndexChanged(sender As Object, e As EventArgs) Handles initial_condition_type.SelectedIndexChanged

        Select Case initial_condition_type.SelectedIndex
            Case 0
                GroupBox_velocity_1.Show()
                GroupBox_pressure_1.Hide()
                GroupBox_temperature_1.Hide()
                GroupBox_turbulence_1.Hide()
            Case 1
                GroupBox_velocity_1.Hide()
                GroupBox_pressure_1.Show()
                GroupBox_temperature_1.Hide()
                GroupBox_turbulence_1.Hide()
            Case 2
                GroupBox_velocity_1.Hide()
                GroupBox_pressure_1.Hide()
                GroupBox_temperature_1.Show()
                GroupBox_turbulence_1.Hide()
            Case 3
                GroupBox_velocity_1.Hide()
                GroupBox_pressure_1.Hide()
                GroupBox_temperature_1.Hide()
                GroupBox_turbulence_1.Show()
        End Select
    End Sub


    ''' <summary>
    ''' Removes the selected entry after the user confirms. The local index is the 0-based combo
    ''' position and hides the field, which is reached here as Me.index.
    ''' </summary>
    Private Sub Delete_Button_Click(sender As Object, e As EventArgs) Handles Delete_Button.Click
        Dim index As Integer = initial_condition_number.SelectedIndex
        Dim msg As String
        Dim style As MsgBoxStyle
        Dim title As String

        msg = "OK to delete selected initial condition?"
        style = MsgBoxStyle.OkCancel
        title = "Confirm Delete"

        ' Saves first, and this happens even if the delete is then cancelled. A new entry not yet
        ' in the collection gets appended, so combo position n and collection item n + 1 name the
        ' same entry when both are removed.
        Select Case initial_condition_type.SelectedIndex
            Case 0
                initial_velocity_save(selectedIndex)
            Case 1
                initial_pressure_save(selectedIndex)
            Case 2
                initial_temperature_save(selectedIndex)
            Case 3
                initial_turbulence_save(selectedIndex)
        End Select

        ' With one entry or none left, everything is emptied and the form returns to its no-data
        ' state. The grids are rebound to the cleared form-level tables.
        If initial_condition_number.Items.Count <= 1 Then
            Dim result = MsgBox(msg, style, title)

            If result = MsgBoxResult.Ok Then
                initial_condition_number.Text = ""
                initial_condition_number.Items.Clear()
                initial_condition_number.Enabled = False
                initial_condition_type.Enabled = False

                data_table_velocity_1.Clear()
                data_table_velocity_2.Clear()
                DataGridView_velocity_1.DataSource = data_table_velocity_1
                DataGridView_velocity_2.DataSource = data_table_velocity_2

                data_table_pressure_1.Clear()
                data_table_pressure_2.Clear()
                DataGridView_pressure_1.DataSource = data_table_pressure_1
                DataGridView_pressure_2.DataSource = data_table_pressure_2

                data_table_temperature_1.Clear()
                data_table_temperature_2.Clear()
                DataGridView_temperature_1.DataSource = data_table_temperature_1
                DataGridView_temperature_2.DataSource = data_table_temperature_2

                data_table_turbulence_1.Clear()
                data_table_turbulence_2.Clear()
                DataGridView_turbulence_1.DataSource = data_table_turbulence_1
                DataGridView_turbulence_2.DataSource = data_table_turbulence_2

                initial.Clear()

                GroupBox_velocity_1.Enabled = False
                GroupBox_pressure_1.Enabled = False
                GroupBox_temperature_1.Enabled = False
                GroupBox_turbulence_1.Enabled = False
                Delete_Button.Enabled = False
                Save_Button.Enabled = False
                ' Me.index 0 makes the next Add start again at ID 1, and previousIndex 0 stops any
                ' save into the emptied collection.
                Me.index = 0
                previousIndex = 0
            End If
        ElseIf index = initial_condition_number.Items.Count - 1 Then
            Dim result = MsgBox(msg, style, title)

            If result = MsgBoxResult.Ok Then
                initial_condition_number.Items.RemoveAt(index)
                previousIndex = 0
                initial_condition_number.SelectedIndex = (index - 1)
                initial.Remove(index + 1)
                ' Lowering the counter lets the next Add reuse the deleted ID. In the example,
                ' index goes from 3 to 2, and the next Add gives 3 again.
                Me.index = Me.index - 1
            End If
        Else
            Dim result = MsgBox(msg, style, title)

            If result = MsgBoxResult.Ok Then
                initial_condition_number.Items.RemoveAt(index)
                initial.Remove(index + 1)
                previousIndex = 0
                initial_condition_number.SelectedIndex = index
            End If
        End If
    End Sub


    '//////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////  Initial Condition Submodules  /////////////////////////
    '//////////////////////////////////////////////////////////////////////////////////
    Private Sub initial_velocity_save(saveIndex As Object)
        ' Copies the velocity editors into collection position saveIndex. It appends a new entry
        ' if needed, replaces an entry of another type, then overwrites the ID lists, components
        ' and apply-to.
        Dim count As Integer

        ' The append covers saveIndex = Count + 1, the single new entry Add can leave unsaved.
        ' Every lookup below needs saveIndex to be inside the collection after this step. The ID
        ' comes from index or index - 1 as described on indexAdded.
        If saveIndex > initial.Count Then
            If indexAdded Then
                initial.Add(New initial_velocity(index - 1, Nothing, Nothing, 0.0, 0.0, 0.0, 0))
            Else
                initial.Add(New initial_velocity(index, Nothing, Nothing, 0.0, 0.0, 0.0, 0))
            End If
        End If

        ' When the stored type differs from the type combo, a blank entry of this type with the
        ' same ID is inserted before position saveIndex and the old entry removed. Switching type
        ' therefore discards the old values. The check also runs right after Add, where the entry
        ' being left may have had its type changed on screen.
            Dim initialID As Integer = CType(initial(saveIndex), initial).getID()
            Dim initialType As Integer = CType(initial(saveIndex), initial).getInitialType()

            If initialType <> 1 Then
                initial.Add(New initial_velocity(initialID, Nothing, Nothing, 0.0, 0.0, 0.0, 0), Before:=saveIndex)
                initial.Remove(saveIndex + 1)
            End If

        Dim comp_surface As Object = Nothing
        Dim surface_variables As New ArrayList
        Dim surface_array() As Integer

        ' The loop stops at RowCount - 2, leaving out the grid's last row, which is the new-entry
        ' row when the grid allows adding rows. Duplicate IDs are dropped and first-occurrence
        ' order is kept: rows 5, 3, 5, 7 give 5, 3, 7.
        For count = 0 To DataGridView_velocity_1.RowCount - 2

            ' Rows are read from the grid, not from a table, so what the grid is currently bound
            ' to is what gets saved.
            comp_surface = DataGridView_velocity_1.Rows(count)
            Dim i As Integer = CInt(comp_surface.cells.item(0).value)

            If Not (surface_variables.Contains(i)) Then
                surface_variables.Add(i)
            End If

        Next

        ' ReDim to Count - 1 gives an empty array when no rows were read, so an empty grid saves a
        ' zero-length list rather than Nothing.
        ReDim surface_array(surface_variables.Count - 1)
        For count = 0 To surface_variables.Count - 1
            surface_array(count) = surface_variables(count)
        Next

        CType(initial(saveIndex), initial_velocity).setSurface(surface_array)

        Dim element_variables As New ArrayList
        Dim element_array() As Integer

        ' Same filtering for the element grid, giving the element list in first-seen order.
        For count = 0 To DataGridView_velocity_2.RowCount - 2

            comp_surface = DataGridView_velocity_2.Rows(count)
            Dim i As Integer = CInt(comp_surface.cells.item(0).value)

            If Not (element_variables.Contains(i)) Then
                element_variables.Add(i)
            End If

        Next

        ReDim element_array(element_variables.Count - 1)
        For count = 0 To element_variables.Count - 1
            element_array(count) = element_variables(count)
        Next

        CType(initial(saveIndex), initial_velocity).setElement(element_array)

        ' Val reads the leading number with '.' as the separator and returns 0 when there is none.
        ' For example, "12.5abc" gives 12.5 and "" gives 0.
        CType(initial(saveIndex), initial_velocity).setX(Val(TextBox_velocity_1.Text))
        CType(initial(saveIndex), initial_velocity).setY(Val(TextBox_velocity_2.Text))
        CType(initial(saveIndex), initial_velocity).setZ(Val(TextBox_velocity_3.Text))

        ' Only combo indexes 0 and 1 are stored. With no selection (-1), the entry keeps its
        ' earlier apply-to value.
        Select Case ComboBox_velocity_1.SelectedIndex
            Case 0
                CType(initial(saveIndex), initial_velocity).setApply_to(0)
            Case 1
                CType(initial(saveIndex), initial_velocity).setApply_to(1)
        End Select

    End Sub

    ''' <summary>
    ''' Pressure counterpart of the velocity routine for type code 2. It stores two ID lists, one
    ''' magnitude from TextBox_pressure_1, and apply-to.
    ''' </summary>
    Private Sub initial_pressure_save(saveIndex As Object)
        Dim count As Integer

        If saveIndex > initial.Count Then
            If indexAdded Then
                initial.Add(New initial_pressure(index - 1, Nothing, Nothing, 0.0, 0))
            Else
                initial.Add(New initial_pressure(index, Nothing, Nothing, 0.0, 0))
            End If
        End If

            Dim initialID As Integer = CType(initial(saveIndex), initial).getID()
            Dim initialType As Integer = CType(initial(saveIndex), initial).getInitialType()

            ' A different stored type is replaced by a blank pressure entry with the same ID, so
            ' values of the old type are not kept.
            If initialType <> 2 Then
                initial.Add(New initial_pressure(initialID, Nothing, Nothing, 0.0, 0), Before:=saveIndex)
                initial.Remove(saveIndex + 1)
            End If

        Dim comp_surface As Object = Nothing
        Dim surface_variables As New ArrayList
        Dim surface_array() As Integer

        ' Surface rows, last row excluded and duplicates dropped, as in the velocity routine.
        For count = 0 To DataGridView_pressure_1.RowCount - 2

            comp_surface = DataGridView_pressure_1.Rows(count)
            Dim i As Integer = CInt(comp_surface.cells.item(0).value)

            If Not (surface_variables.Contains(i)) Then
                surface_variables.Add(i)
            End If

        Next

        ReDim surface_array(surface_variables.Count - 1)
        For count = 0 To surface_variables.Count - 1
            surface_array(count) = surface_variables(count)
        Next

        CType(initial(saveIndex), initial_pressure).setSurface(surface_array)

        Dim element_variables As New ArrayList
        Dim element_array() As Integer

        For count = 0 To DataGridView_pressure_2.RowCount - 2

            comp_surface = DataGridView_pressure_2.Rows(count)
            Dim i As Integer = CInt(comp_surface.cells.item(0).value)

            If Not (element_variables.Contains(i)) Then
                element_variables.Add(i)
            End If

        Next

        ReDim element_array(element_variables.Count - 1)
        For count = 0 To element_variables.Count - 1
            element_array(count) = element_variables(count)
        Next

        CType(initial(saveIndex), initial_pressure).setElement(element_array)

        ' The magnitude goes through Val, so text with no leading number saves as 0.
        CType(initial(saveIndex), initial_pressure).setMagnitude(Val(TextBox_pressure_1.Text))

        Select Case ComboBox_pressure_1.SelectedIndex
            Case 0
                CType(initial(saveIndex), initial_pressure).setApply_to(0)
            Case 1
                CType(initial(saveIndex), initial_pressure).setApply_to(1)
        End Select

    End Sub

    ''' <summary>
    ''' Temperature counterpart for type code 2 of the type combo, stored as type code 3. It has one
    ''' magnitude from TextBox_temperature_1.
    ''' </summary>
    Private Sub initial_temperature_save(saveIndex As Object)
        Dim count As Integer

        If saveIndex > initial.Count Then
            If indexAdded Then
                initial.Add(New initial_temperature(index - 1, Nothing, Nothing, 0.0, 0))
            Else
                initial.Add(New initial_temperature(index, Nothing, Nothing, 0.0, 0))
            End If
        End If

            Dim initialID As Integer = CType(initial(saveIndex), initial).getID()
            Dim initialType As Integer = CType(initial(saveIndex), initial).getInitialType()

            ' Replacement keeps the entry's ID and position, so the combo entry stays valid.
            If initialType <> 3 Then
                initial.Add(New initial_temperature(initialID, Nothing, Nothing, 0.0, 0), Before:=saveIndex)
                initial.Remove(saveIndex + 1)
            End If

        Dim comp_surface As Object = Nothing
        Dim surface_variables As New ArrayList
        Dim surface_array() As Integer

        For count = 0 To DataGridView_temperature_1.RowCount - 2

            comp_surface = DataGridView_temperature_1.Rows(count)
            Dim i As Integer = CInt(comp_surface.cells.item(0).value)

            If Not (surface_variables.Contains(i)) Then
                surface_variables.Add(i)
            End If

        Next

        ' No surface rows give an empty list, which OK writes with count 0.
        ReDim surface_array(surface_variables.Count - 1)
        For count = 0 To surface_variables.Count - 1
            surface_array(count) = surface_variables(count)
        Next

        CType(initial(saveIndex), initial_temperature).setSurface(surface_array)

        Dim element_variables As New ArrayList
        Dim element_array() As Integer

        For count = 0 To DataGridView_temperature_2.RowCount - 2

            comp_surface = DataGridView_temperature_2.Rows(count)
            Dim i As Integer = CInt(comp_surface.cells.item(0).value)

            If Not (element_variables.Contains(i)) Then
                element_variables.Add(i)
            End If

        Next

        ReDim element_array(element_variables.Count - 1)
        For count = 0 To element_variables.Count - 1
            element_array(count) = element_variables(count)
        Next

        CType(initial(saveIndex), initial_temperature).setElement(element_array)
        CType(initial(saveIndex), initial_temperature).setMagnitude(Val(TextBox_temperature_1.Text))

        Select Case ComboBox_temperature_1.SelectedIndex
            Case 0
                CType(initial(saveIndex), initial_temperature).setApply_to(0)
            Case 1
                CType(initial(saveIndex), initial_temperature).setApply_to(1)
        End Select

    End Sub

    ''' <summary>
    ''' Turbulence counterpart for type code 4. It stores kEnergy from TextBox_turbulence_1 and
    ''' eDissipation from TextBox_turbulence_2 after the two ID lists.
    ''' </summary>
    Private Sub initial_turbulence_save(saveIndex As Object)
        Dim count As Integer

        If saveIndex > initial.Count Then
            If indexAdded Then
                initial.Add(New initial_turbulence(index - 1, Nothing, Nothing, 0.0, 0.0, 0))
            Else
                initial.Add(New initial_turbulence(index, Nothing, Nothing, 0.0, 0.0, 0))
            End If
        End If

            Dim initialID As Integer = CType(initial(saveIndex), initial).getID()
            Dim initialType As Integer = CType(initial(saveIndex), initial).getInitialType()

            ' A different stored type is swapped for a blank turbulence entry in the same
            ' position; inserting before and removing the next item leaves Count unchanged.
            If initialType <> 4 Then
                initial.Add(New initial_turbulence(initialID, Nothing, Nothing, 0.0, 0.0, 0), Before:=saveIndex)
                initial.Remove(saveIndex + 1)
            End If

        Dim comp_surface As Object = Nothing
        Dim surface_variables As New ArrayList
        Dim surface_array() As Integer

        For count = 0 To DataGridView_turbulence_1.RowCount - 2

            comp_surface = DataGridView_turbulence_1.Rows(count)
            Dim i As Integer = CInt(comp_surface.cells.item(0).value)

            If Not (surface_variables.Contains(i)) Then
                surface_variables.Add(i)
            End If

        Next

        ReDim surface_array(surface_variables.Count - 1)
        For count = 0 To surface_variables.Count - 1
            surface_array(count) = surface_variables(count)
        Next

        CType(initial(saveIndex), initial_turbulence).setSurface(surface_array)

        Dim element_variables As New ArrayList
        Dim element_array() As Integer

        ' Element rows from the turbulence element grid, collected the same way as the surfaces.
        For count = 0 To DataGridView_turbulence_2.RowCount - 2

            comp_surface = DataGridView_turbulence_2.Rows(count)
            Dim i As Integer = CInt(comp_surface.cells.item(0).value)

            If Not (element_variables.Contains(i)) Then
                element_variables.Add(i)
            End If

        Next

        ReDim element_array(element_variables.Count - 1)
        For count = 0 To element_variables.Count - 1
            element_array(count) = element_variables(count)
        Next

        CType(initial(saveIndex), initial_turbulence).setElement(element_array)
        ' Both values go through Val, so each is 0 when its box holds no leading number.
        CType(initial(saveIndex), initial_turbulence).setK_energy(Val(TextBox_turbulence_1.Text))
        CType(initial(saveIndex), initial_turbulence).setE_dissipation(Val(TextBox_turbulence_2.Text))

        Select Case ComboBox_turbulence_1.SelectedIndex
            Case 0
                CType(initial(saveIndex), initial_turbulence).setApply_to(0)
            Case 1
                CType(initial(saveIndex), initial_turbulence).setApply_to(1)
        End Select

    End Sub


    '/////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////// PICK BUTTON //////////////////////////////////
    '/////////////////////////////////////////////////////////////////////////////////////
    Private Sub Pick_Button_velocity_Click(sender As Object, e As EventArgs) Handles Pick_Button_velocity.Click
        ' Lets the user pick surfaces or elements in FEMAP, depending on the velocity apply-to
        ' combo. The picked IDs replace the matching form-level table.
        Dim app As model
        Dim set_surface As femap.Set
        Dim set_element As femap.Set
        Dim rc As Integer

        On Error Resume Next
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        ' The dialog is hidden while FEMAP's selection prompt is open, and shown again at the end
        ' whichever branch ran. A failed attach returns before hiding.
        Me.Hide()

        Select Case ComboBox_velocity_1.SelectedIndex
            Case 0
                set_surface = app.feSet
                ' The prompt text is shown in FEMAP's selection dialog, and the return code tells
                ' OK, cancel or no entities apart.
                rc = set_surface.Select(zDataType.FT_SURFACE, True, "Please select surface to apply boundary conditions to")
                ' A cancelled pick leaves the grid as it was.
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                ' FE_NOT_EXIST is reported with the no-entities message, and the table is still
                ' cleared below.
                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                ' The table is emptied before filling, so a pick replaces the earlier IDs rather
                ' than adding to them.
                data_table_velocity_1.Clear()
                ' The loop runs while Next returns a nonzero result and adds CurrentID as one row
                ' on each pass.
                While (set_surface.Next())
                    data_table_velocity_1.Rows.Add(set_surface.CurrentID)
                End While

                ' Rebinding points the grid at the form-level table, which replaces the local
                ' table bound by the selection handler. The save routines read whatever the grid
                ' shows.
                DataGridView_velocity_1.DataSource = data_table_velocity_1

            Case 1
                set_element = app.feSet
                ' Element pick for velocity. Its results go to table 2 and grid 2, the grid shown
                ' for apply-to index 1.
                rc = set_element.Select(zDataType.FT_ELEM, True, "Please select element to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If

                data_table_velocity_2.Clear()
                While (set_element.Next())
                    data_table_velocity_2.Rows.Add(set_element.CurrentID)
                End While

                DataGridView_velocity_2.DataSource = data_table_velocity_2

        End Select

        Me.Show()

    End Sub

    Private Sub Pick_Button_pressure_Click(sender As Object, e As EventArgs) Handles Pick_Button_pressure.Click
        ' Pressure pick: surfaces go to table and grid 1, elements to table and grid 2, chosen by
        ' the pressure apply-to combo.
        Dim app As model
        Dim set_surface As femap.Set
        Dim set_element As femap.Set
        Dim rc As Integer

        On Error Resume Next
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        ' Hidden for the pick and shown again after the Select block.
        Me.Hide()

        Select Case ComboBox_pressure_1.SelectedIndex
            Case 0
                set_surface = app.feSet
                rc = set_surface.Select(zDataType.FT_SURFACE, True, "Please select surface to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If
                ' Old rows are dropped even when no entities exist, so that result leaves the grid
                ' empty.
                data_table_pressure_1.Clear()

                While (set_surface.Next())
                    data_table_pressure_1.Rows.Add(set_surface.CurrentID)
                End While

                DataGridView_pressure_1.DataSource = data_table_pressure_1

            Case 1
                set_element = app.feSet
                ' Element selection for pressure. This branch runs only when the combo offers
                ' "Element", which needs the "CENTER" solver string.
                rc = set_element.Select(zDataType.FT_ELEM, True, "Please select element to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If
                data_table_pressure_2.Clear()

                While (set_element.Next())
                    data_table_pressure_2.Rows.Add(set_element.CurrentID)
                End While

                DataGridView_pressure_2.DataSource = data_table_pressure_2

        End Select

        Me.Show()

    End Sub

    Private Sub Pick_Button_temperature_Click(sender As Object, e As EventArgs) Handles Pick_Button_temperature.Click
        ' Temperature pick, with the same table and grid pairing as pressure, driven by the
        ' temperature apply-to combo.
        Dim app As model
        Dim set_surface As femap.Set
        Dim set_element As femap.Set
        Dim rc As Integer

        On Error Resume Next
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        Me.Hide()

        Select Case ComboBox_temperature_1.SelectedIndex
            Case 0
                set_surface = app.feSet
                rc = set_surface.Select(zDataType.FT_SURFACE, True, "Please select surface to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If
                ' The table is refilled from the set in the set's iteration order.
                data_table_temperature_1.Clear()

                While (set_surface.Next())
                    data_table_temperature_1.Rows.Add(set_surface.CurrentID)
                End While

                DataGridView_temperature_1.DataSource = data_table_temperature_1

            Case 1
                set_element = app.feSet
                rc = set_element.Select(zDataType.FT_ELEM, True, "Please select element to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If
                data_table_temperature_2.Clear()

                While (set_element.Next())
                    data_table_temperature_2.Rows.Add(set_element.CurrentID)
                End While

                ' Binding the form-level element table lets the temperature element grid show the
                ' new IDs.
                DataGridView_temperature_2.DataSource = data_table_temperature_2

        End Select

        Me.Show()

    End Sub

    Private Sub Pick_Button_turbulence_Click(sender As Object, e As EventArgs) Handles Pick_Button_turbulence.Click
        ' Turbulence pick. The picked IDs become the lists the turbulence save routine writes.
        Dim app As model
        Dim set_surface As femap.Set
        Dim set_element As femap.Set
        Dim rc As Integer

        On Error Resume Next
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        Me.Hide()

        ' A combo with no selection (-1) matches neither case, so the form is just hidden and
        ' shown again.
        Select Case ComboBox_turbulence_1.SelectedIndex
            Case 0
                set_surface = app.feSet
                rc = set_surface.Select(zDataType.FT_SURFACE, True, "Please select surface to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If
                data_table_turbulence_1.Clear()

                While (set_surface.Next())
                    data_table_turbulence_1.Rows.Add(set_surface.CurrentID)
                End While

                DataGridView_turbulence_1.DataSource = data_table_turbulence_1

            Case 1
                set_element = app.feSet
                rc = set_element.Select(zDataType.FT_ELEM, True, "Please select element to apply boundary conditions to")
                If rc = zReturnCode.FE_CANCEL Then Exit Select

                If rc = zReturnCode.FE_NOT_EXIST Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If
                ' Element rows for turbulence are replaced in the same way as the surface rows.
                data_table_turbulence_2.Clear()

                While (set_element.Next())
                    data_table_turbulence_2.Rows.Add(set_element.CurrentID)
                End While

                DataGridView_turbulence_2.DataSource = data_table_turbulence_2

        End Select

        Me.Show()

    End Sub


    '/////////////////////////////////////////////////////////////////////////////////////
    '//////////////////////////////////// COMBO BOXES ////////////////////////////////////
    '/////////////////////////////////////////////////////////////////////////////////////
    Private Sub ComboBox_velocity_1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_velocity_1.SelectedIndexChanged

        ' Index 0 shows the surface grid and 1 the element grid. The save routines still read both
        ' grids, whichever one is visible.
        Select Case ComboBox_velocity_1.SelectedIndex
            Case 0
                DataGridView_velocity_1.Show()
                DataGridView_velocity_2.Hide()
            Case 1
                DataGridView_velocity_1.Hide()
                DataGridView_velocity_2.Show()
        End Select

    End Sub

    Private Sub ComboBox_pressure_1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_pressure_1.SelectedIndexChanged

        ' Same switch for pressure. The hidden grid keeps its rows.
        Select Case ComboBox_pressure_1.SelectedIndex
            Case 0
                DataGridView_pressure_1.Show()
                DataGridView_pressure_2.Hide()
            Case 1
                DataGridView_pressure_1.Hide()
                DataGridView_pressure_2.Show()
        End Select

    End Sub

    Private Sub ComboBox_temperature_1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_temperature_1.SelectedIndexChanged
        ' Same switch for temperature, driven by its apply-to combo.
        Select Case ComboBox_temperature_1.SelectedIndex
            Case 0
                DataGridView_temperature_1.Show()
                DataGridView_temperature_2.Hide()
            Case 1
                DataGridView_temperature_1.Hide()
                DataGridView_temperature_2.Show()
        End Select

    End Sub

    Private Sub ComboBox_turbulence_1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_turbulence_1.SelectedIndexChanged
        ' Same switch for turbulence. Setting the combo text in the selection handler can also
        ' trigger it.
        Select Case ComboBox_turbulence_1.SelectedIndex
            Case 0
                DataGridView_turbulence_1.Show()
                DataGridView_turbulence_2.Hide()
            Case 1
                DataGridView_turbulence_1.Hide()
                DataGridView_turbulence_2.Show()
        End Select

    End Sub

    ''' <summary>
    ''' KeyPress filter for the grid editing controls. It lets through Backspace (code 8) and the
    ''' digits 0 to 9 (48 to 57) and suppresses every other key, so '-', '.' and spaces cannot be
    ''' typed. CellValidating still checks the committed text.
    ''' </summary>
    Private Sub NumericValuesOnly(sender As Object, e As KeyPressEventArgs)
        Dim i As Integer

        i = Asc(e.KeyChar)
        If i <> 8 Then           'Accept Backspace 
            If i < 48 OrElse i > 57 Then   ' Allow Only Numbers (0-9) 
                e.Handled = True  'Cancel Keypress unless numeric 
            End If
        End If
    End Sub

    ''////////////////////////////////////////////////////////////////////////////
    ''///////////////////////////// DATAGRIDVIEW /////////////////////////////////
    ''////////////////////////////////////////////////////////////////////////////
    Private Sub DataGridView_velocity_1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_velocity_1.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        Dim isNumber As Boolean = IsNumeric(e.FormattedValue)

        If Not isNumber Then
            DataGridView_velocity_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Every data error from this grid is reported with the empty-value message, whatever its
    ''' cause.
    ''' </summary>
    Private Sub DataGridView_velocity_1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_velocity_1.DataError
        MsgBox("Surface number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' Clears the row mark left by a rejected value once editing ends.
    ''' </summary>
    Private Sub DataGridView_velocity_1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_velocity_1.CellEndEdit
        DataGridView_velocity_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Removing before adding keeps exactly one subscription, since the grid can hand back the same
    ''' editing control for later edits.
    ''' </summary>
    Private Sub DataGridView_velocity_1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_velocity_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Element grid for velocity, checked the same way as the surface grid.
    ''' </summary>
    Private Sub DataGridView_velocity_2_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_velocity_2.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        Dim isNumber As Boolean = IsNumeric(e.FormattedValue)

        If Not isNumber Then
            DataGridView_velocity_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The message names element numbers because this grid holds element IDs.
    ''' </summary>
    Private Sub DataGridView_velocity_2_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_velocity_2.DataError
        MsgBox("Element number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_velocity_2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_velocity_2.CellEndEdit
        DataGridView_velocity_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Attaches the digit filter to each editing control this grid shows.
    ''' </summary>
    Private Sub DataGridView_velocity_2_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_velocity_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Pressure surface grid: same numeric check before a value is committed.
    ''' </summary>
    Private Sub DataGridView_pressure_1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_pressure_1.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        Dim isNumber As Boolean = IsNumeric(e.FormattedValue)

        If Not isNumber Then
            DataGridView_pressure_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_pressure_1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_pressure_1.DataError
        MsgBox("Surface number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_pressure_1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_pressure_1.CellEndEdit
        DataGridView_pressure_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Digit filter for the pressure surface grid, kept to a single subscription.
    ''' </summary>
    Private Sub DataGridView_pressure_1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_pressure_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Pressure element grid validation. IsNumeric also accepts decimal or signed text that is
    ''' pasted in.
    ''' </summary>
    Private Sub DataGridView_pressure_2_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_pressure_2.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        Dim isNumber As Boolean = IsNumeric(e.FormattedValue)

        If Not isNumber Then
            DataGridView_pressure_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_pressure_2_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_pressure_2.DataError
        MsgBox("Element number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_pressure_2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_pressure_2.CellEndEdit
        DataGridView_pressure_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_pressure_2_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_pressure_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Temperature surface grid: empty text passes here and non-numeric text is refused.
    ''' </summary>
    Private Sub DataGridView_temperature_1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_temperature_1.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        Dim isNumber As Boolean = IsNumeric(e.FormattedValue)

        If Not isNumber Then
            DataGridView_temperature_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_temperature_1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_temperature_1.DataError
        MsgBox("Surface number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_temperature_1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_temperature_1.CellEndEdit
        DataGridView_temperature_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Digit filter for the temperature surface grid.
    ''' </summary>
    Private Sub DataGridView_temperature_1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_temperature_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Temperature element grid validation, as for the other grids.
    ''' </summary>
    Private Sub DataGridView_temperature_2_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_temperature_2.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        Dim isNumber As Boolean = IsNumeric(e.FormattedValue)

        If Not isNumber Then
            DataGridView_temperature_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_temperature_2_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_temperature_2.DataError
        MsgBox("Element number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_temperature_2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_temperature_2.CellEndEdit
        DataGridView_temperature_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_temperature_2_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_temperature_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Turbulence surface grid: same rule, with the error shown on the row until the edit ends.
    ''' </summary>
    Private Sub DataGridView_turbulence_1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_turbulence_1.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        Dim isNumber As Boolean = IsNumeric(e.FormattedValue)

        If Not isNumber Then
            DataGridView_turbulence_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_turbulence_1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_turbulence_1.DataError
        MsgBox("Surface number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_turbulence_1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_turbulence_1.CellEndEdit
        DataGridView_turbulence_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Digit filter for the turbulence surface grid.
    ''' </summary>
    Private Sub DataGridView_turbulence_1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_turbulence_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Turbulence element grid validation; CellEndEdit below clears its row mark.
    ''' </summary>
    Private Sub DataGridView_turbulence_2_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_turbulence_2.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            Exit Sub
        End If

        Dim isNumber As Boolean = IsNumeric(e.FormattedValue)

        If Not isNumber Then
            DataGridView_turbulence_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_turbulence_2_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_turbulence_2.DataError
        MsgBox("Element number must not be empty", MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_turbulence_2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_turbulence_2.CellEndEdit
        DataGridView_turbulence_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Digit filter for the turbulence element grid, the last of the eight grids.
    ''' </summary>
    Private Sub DataGridView_turbulence_2_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_turbulence_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    '//////////////////////////////////////////////////////////////////////
    '//    TEXTBOX LIMITS FOR X, Y, Z Velocity, Pressure, Temperature    //
    '//                    AND Turbulence Variables                      //
    '//////////////////////////////////////////////////////////////////////
    Private Sub TextBox_velocity_2_Validating(sender As Object, e As CancelEventArgs) Handles TextBox_velocity_2.Validating
        ' Non-numeric text keeps focus in the box and selects its text for retyping. Numeric text
        ' must lie within ±9.99E+30; for example, 1E31 passes IsNumeric but is rejected, while
        ' -9.99E+30 itself is accepted.
        If Not IsNumeric(TextBox_velocity_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_velocity_2.Select(0, TextBox_velocity_2.Text.Length)
        ElseIf CDbl(TextBox_velocity_2.Text) < -9.99E+30 Or CDbl(TextBox_velocity_2.Text) > 9.99E+30 Then
            ' The message repeats the rejected text as typed. Cancelling keeps focus until the
            ' value is changed.
            MsgBox("Specified value " & TextBox_velocity_2.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_velocity_2.Select(0, TextBox_velocity_2.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Same check for the Z component in TextBox_velocity_3.
    ''' </summary>
    Private Sub TextBox_velocity_3_Validating(sender As Object, e As CancelEventArgs) Handles TextBox_velocity_3.Validating
        If Not IsNumeric(TextBox_velocity_3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_velocity_3.Select(0, TextBox_velocity_3.Text.Length)
        ElseIf CDbl(TextBox_velocity_3.Text) < -9.99E+30 Or CDbl(TextBox_velocity_3.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_velocity_3.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_velocity_3.Select(0, TextBox_velocity_3.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' Same check for the pressure magnitude, which the save routine then reads with Val.
    ''' </summary>
    Private Sub TextBox_pressure_1_Validating(sender As Object, e As CancelEventArgs) Handles TextBox_pressure_1.Validating
        If Not IsNumeric(TextBox_pressure_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_pressure_1.Select(0, TextBox_pressure_1.Text.Length)
        ElseIf CDbl(TextBox_pressure_1.Text) < -9.99E+30 Or CDbl(TextBox_pressure_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_pressure_1.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_pressure_1.Select(0, TextBox_pressure_1.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' Same check for the temperature magnitude.
    ''' </summary>
    Private Sub TextBox_temperature_1_Validating(sender As Object, e As CancelEventArgs) Handles TextBox_temperature_1.Validating
        If Not IsNumeric(TextBox_temperature_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_temperature_1.Select(0, TextBox_temperature_1.Text.Length)
        ElseIf CDbl(TextBox_temperature_1.Text) < -9.99E+30 Or CDbl(TextBox_temperature_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_temperature_1.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_temperature_1.Select(0, TextBox_temperature_1.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' Same check for kEnergy in TextBox_turbulence_1.
    ''' </summary>
    Private Sub TextBox_turbulence_1_Validating(sender As Object, e As CancelEventArgs) Handles TextBox_turbulence_1.Validating
        If Not IsNumeric(TextBox_turbulence_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_turbulence_1.Select(0, TextBox_turbulence_1.Text.Length)
        ElseIf CDbl(TextBox_turbulence_1.Text) < -9.99E+30 Or CDbl(TextBox_turbulence_1.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_turbulence_1.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_turbulence_1.Select(0, TextBox_turbulence_1.Text.Length)
        End If
    End Sub
    ''' <summary>
    ''' Same check for eDissipation in TextBox_turbulence_2, the last of the text-box limits.
    ''' </summary>
    Private Sub TextBox_turbulence_2_Validating(sender As Object, e As CancelEventArgs) Handles TextBox_turbulence_2.Validating
        If Not IsNumeric(TextBox_turbulence_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_turbulence_2.Select(0, TextBox_turbulence_2.Text.Length)
        ElseIf CDbl(TextBox_turbulence_2.Text) < -9.99E+30 Or CDbl(TextBox_turbulence_2.Text) > 9.99E+30 Then
            MsgBox("Specified value " & TextBox_turbulence_2.Text & " is not within allowable range ( -9.99E+30 to 9.99E+30 )", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            TextBox_turbulence_2.Select(0, TextBox_turbulence_2.Text.Length)
        End If
    End Sub

End Class
