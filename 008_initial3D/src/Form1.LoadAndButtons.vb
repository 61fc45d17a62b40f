' Loads and stores the 3D initial conditions of the running FEMAP model through FEMAP user-data
' titles, and handles the form's OK, Cancel, Add and Save buttons. On load, the header title
' "initial_data_3D" gives a record count, a stored index and one (classId, type) pair per record.
' Each pair leads to a per-type title, suffixed with the record's position, that holds solid,
' volume and element ID arrays and the condition's values; these become objects in the initial
' collection. OK first saves the panel being edited, then writes the collection back in the same
' layout, with per-type titles first and the header last.
Imports femap
Imports Microsoft.Win32
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the form opens. It attaches to FEMAP and adjusts the location combo boxes from the
    ''' solver setting. It then gives each of the twelve ID tables its column and rebuilds the
    ''' initial collection and the number list from the stored titles. With no stored records it
    ''' disables the editing controls, so Add must be pressed before anything can be edited.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim app As femap.model
        Dim rc As Integer
        Dim master_data, turbulence_data, pressure_data, temperature_data, velocity_data, solver_data As femap.UserData

        ' Makes en-US the default thread culture and UI culture. Default-culture number formatting
        ' and parsing then follows en-US rules, such as a dot decimal separator.
        Dim culture As CultureInfo = New CultureInfo("en-US")
        CultureInfo.DefaultThreadCurrentCulture = culture
        CultureInfo.DefaultThreadCurrentUICulture = culture

        ' From here on a failing statement is skipped and execution continues. Err.Number is
        ' checked only right after GetObject, so a missing FEMAP session ends loading with the
        ' form unfilled.
        On Error Resume Next
        app = GetObject(, "femap.model")
        If Err.Number Then Exit Sub

        solver_data = app.feUserData
        ' Reads the string stored under the "zalmeria_solver" title into fcbi; the next step
        ' chooses the combo contents from it.
        rc = solver_data.GetTitle("zalmeria_solver")
        solver_data.ReadString(fcbi)

        ' "YES" removes the "Element" choice from the four location combos and "CENTER" adds it.
        ' Any other value leaves the lists as built in the designer.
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


        ' Each record type gets its own UserData object. Opening a per-type title then moves only
        ' that object's read position, and solver_data and master_data stay where they are.
        master_data = app.feUserData
        velocity_data = app.feUserData
        pressure_data = app.feUserData
        temperature_data = app.feUserData
        turbulence_data = app.feUserData

        ' For every quantity, table 1 holds solid IDs, table 2 volume IDs and table 3 element IDs,
        ' with one column each.
        data_table_velocity_1.Columns.Add("Solid Number")
        data_table_velocity_2.Columns.Add("Volume Number")
        data_table_velocity_3.Columns.Add("Element Number")

        data_table_pressure_1.Columns.Add("Solid Number")
        data_table_pressure_2.Columns.Add("Volume Number")
        data_table_pressure_3.Columns.Add("Element Number")

        data_table_temperature_1.Columns.Add("Solid Number")
        data_table_temperature_2.Columns.Add("Volume Number")
        data_table_temperature_3.Columns.Add("Element Number")

        data_table_turbulence_1.Columns.Add("Solid Number")
        data_table_turbulence_2.Columns.Add("Volume Number")
        data_table_turbulence_3.Columns.Add("Element Number")

        ' Header layout: the record count, then the stored index, then one (classId, type) pair
        ' per record. Reads are sequential, so this order must match what OK_Button_Click writes.
        rc = master_data.GetTitle("initial_data_3D")
        Dim rec_count As Integer
        master_data.ReadLong(rec_count)
        Dim initial_type As Integer

        ' Restores the index field from the header; Add_Button_Click numbers new entries from this
        ' value.
        master_data.ReadLong(index)
        ' Entries load only when the header title exists and holds
        ' at least one record.
        If rc = femap.zReturnCode.FE_OK And rec_count > 0 Then
            ' i is the record's position, not its classId. For example, if the second record is a
            ' pressure record, it is read from "initial_pressure_3D_2" whatever its classId is.
            For i = 1 To rec_count
                Dim classId As Integer
                Dim SolidId As Integer()
                Dim VolumeId As Integer()
                Dim ElementId As Integer()
                Dim ApplyTo As Integer
                Dim Nelement As Integer
                Dim X, Y, Z As Double
                master_data.ReadLong(classId)
                master_data.ReadLong(initial_type)
                If initial_type = 1 Then
                    rc = velocity_data.GetTitle("initial_velocity_3D_" & i)
                    ' A Dim without an initializer inside a loop keeps its value across iterations
                    ' in VB. The arrays are therefore reset before each record is read.
                    SolidId = Nothing
                    VolumeId = Nothing
                    ElementId = Nothing
                    ' Each ID array is stored as a count followed by that many longs, in solid,
                    ' volume, element order. Nelement is reused for all three counts.
                    velocity_data.ReadLong(Nelement)
                    velocity_data.ReadLongArray(Nelement, SolidId)
                    velocity_data.ReadLong(Nelement)
                    velocity_data.ReadLongArray(Nelement, VolumeId)
                    velocity_data.ReadLong(Nelement)
                    velocity_data.ReadLongArray(Nelement, ElementId)
                    velocity_data.ReadDouble(X)
                    velocity_data.ReadDouble(Y)
                    velocity_data.ReadDouble(Z)
                    ' ApplyTo is the last value of a velocity record, after X, Y and Z.
                    velocity_data.ReadLong(ApplyTo)
                    initial.Add(New initial_velocity(classId, SolidId, VolumeId, ElementId, X, Y, Z, ApplyTo))
                    initial_condition_number.Items.Add(classId)
                    ' Selects the last record's classId so the form opens on it. If the last
                    ' record's type is outside 1 to 4, nothing is added and nothing is selected.
                    If i = rec_count Then
                        initial_condition_number.SelectedItem = classId
                    End If
                ElseIf initial_type = 2 Then
                    rc = pressure_data.GetTitle("initial_pressure_3D_" & i)
                    Dim Magnitude As Double
                    Dim SolidId_p As Integer()
                    Dim VolumeId_p As Integer()
                    Dim ElementId_p As Integer()
                    Dim ApplyTo_p As Integer
                    Dim Nelement_p As Integer
                    SolidId_p = Nothing
                    VolumeId_p = Nothing
                    ElementId_p = Nothing
                    pressure_data.ReadLong(Nelement_p)
                    pressure_data.ReadLongArray(Nelement_p, SolidId_p)
                    pressure_data.ReadLong(Nelement_p)
                    pressure_data.ReadLongArray(Nelement_p, VolumeId_p)
                    pressure_data.ReadLong(Nelement_p)
                    pressure_data.ReadLongArray(Nelement_p, ElementId_p)
                    ' A pressure record holds one magnitude between the element IDs and ApplyTo.
                    pressure_data.ReadDouble(Magnitude)
                    pressure_data.ReadLong(ApplyTo_p)
                    initial.Add(New initial_pressure(classId, SolidId_p, VolumeId_p, ElementId_p, Magnitude, ApplyTo_p))
                    initial_condition_number.Items.Add(classId)
                    If i = rec_count Then
                        initial_condition_number.SelectedItem = classId
                    End If
                ElseIf initial_type = 3 Then
                    rc = temperature_data.GetTitle("initial_temperature_3D_" & i)
                    Dim Magnitude_t As Double
                    Dim SolidId_t As Integer()
                    Dim VolumeId_t As Integer()
                    Dim ElementId_t As Integer()
                    Dim ApplyTo_t As Integer
                    Dim Nelement_t As Integer
                    SolidId_t = Nothing
                    VolumeId_t = Nothing
                    ElementId_t = Nothing
                    temperature_data.ReadLong(Nelement_t)
                    temperature_data.ReadLongArray(Nelement_t, SolidId_t)
                    temperature_data.ReadLong(Nelement_t)
                    temperature_data.ReadLongArray(Nelement_t, VolumeId_t)
                    temperature_data.ReadLong(Nelement_t)
                    temperature_data.ReadLongArray(Nelement_t, ElementId_t)
                    ' A temperature record has the same shape as a pressure record: three ID
                    ' arrays, one magnitude, then ApplyTo.
                    temperature_data.ReadDouble(Magnitude_t)
                    temperature_data.ReadLong(ApplyTo_t)
                    initial.Add(New initial_temperature(classId, SolidId_t, VolumeId_t, ElementId_t, Magnitude_t, ApplyTo_t))
                    initial_condition_number.Items.Add(classId)
                    If i = rec_count Then
                        initial_condition_number.SelectedItem = classId
                    End If
                ElseIf initial_type = 4 Then
                    rc = turbulence_data.GetTitle("initial_turbulence_3D_" & i)
                    Dim E_dissipation, K_energy As Double
                    Dim SolidId_th As Integer()
                    Dim VolumeId_th As Integer()
                    Dim ElementId_th As Integer()
                    Dim ApplyTo_th As Integer
                    Dim Nelement_th As Integer
                    SolidId_th = Nothing
                    VolumeId_th = Nothing
                    ElementId_th = Nothing
                    turbulence_data.ReadLong(Nelement_th)
                    turbulence_data.ReadLongArray(Nelement_th, SolidId_th)
                    turbulence_data.ReadLong(Nelement_th)
                    turbulence_data.ReadLongArray(Nelement_th, VolumeId_th)
                    turbulence_data.ReadLong(Nelement_th)
                    turbulence_data.ReadLongArray(Nelement_th, ElementId_th)
                    ' K is stored before E. This matches the write order in OK_Button_Click and
                    ' the argument order passed to the initial_turbulence constructor.
                    turbulence_data.ReadDouble(K_energy)
                    turbulence_data.ReadDouble(E_dissipation)
                    turbulence_data.ReadLong(ApplyTo_th)
                    initial.Add(New initial_turbulence(classId, SolidId_th, VolumeId_th, ElementId_th, K_energy, E_dissipation, ApplyTo_th))
                    initial_condition_number.Items.Add(classId)
                    If i = rec_count Then
                        initial_condition_number.SelectedItem = classId
                    End If
                End If

            Next
        Else
            ' No stored records. The controls stay disabled until Add_Button_Click enables them,
            ' and index is set to 0 so OK skips saving the panel.
            initial_condition_number.Enabled = False
            initial_condition_type.Enabled = False

            GroupBox_velocity_1.Enabled = False
            GroupBox_pressure_1.Enabled = False
            GroupBox_temperature_1.Enabled = False
            GroupBox_turbulence_1.Enabled = False

            Delete_Button.Enabled = False
            Save_Button.Enabled = False
            index = 0
        End If


    End Sub

    ''' <summary>
    ''' Writes the whole initial collection back to FEMAP and closes the form. Per-type records are
    ''' titled one by one inside the loop, and the header is titled after it.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Dim app As femap.model

        Dim turbulence_data, pressure_data, temperature_data, velocity_data, master_data As UserData

        Dim rc As Integer

        ' Attach to an active FEMAP session.
        app = GetObject(, "femap.model")
        ' Without a FEMAP session the form closes and nothing is saved, not even the panel being
        ' edited.
        If Err.Number Then
            MsgBox("No active FEMAP model was found. The changes were not saved.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If

        ' Saves the panel on screen into the collection first, so the entry still being edited is
        ' written too. The type combo's index 0 to 3 selects velocity, pressure, temperature or
        ' turbulence. The number combo's zero-based index becomes a one-based position.
        If index <> 0 Then
            Select Case initial_condition_type.SelectedIndex
                Case 0
                    initial_velocity_save(initial_condition_number.SelectedIndex + 1)
                Case 1
                    initial_pressure_save(initial_condition_number.SelectedIndex + 1)
                Case 2
                    initial_temperature_save(initial_condition_number.SelectedIndex + 1)
                Case 3
                    initial_turbulence_save(initial_condition_number.SelectedIndex + 1)
            End Select
        End If


        master_data = app.feUserData

        velocity_data = app.feUserData
        pressure_data = app.feUserData
        temperature_data = app.feUserData
        turbulence_data = app.feUserData

        Dim rec_count As Integer
        Dim classId As Integer
        Dim initial_type As Integer
        ' The loop reads initial from position 1 to Count, so the collection is indexed from 1.
        rec_count = initial.Count
        ' The header values are buffered in master_data. They are titled only after the loop, so
        ' each record's (classId, type) pair lands behind them in order.
        master_data.WriteLong((rec_count))
        master_data.WriteLong((index))

        ' Example: a velocity record with classId 1, then a temperature record with classId 3. The
        ' master buffer gets 2, index, 1, 1, 3, 3, and the titles "initial_velocity_3D_1" and
        ' "initial_temperature_3D_2" are written.
        For i = 1 To rec_count
            classId = CType(initial(i), initial).getID()
            initial_type = CType(initial(i), initial).getInitialType()

            master_data.WriteLong(classId)
            master_data.WriteLong(initial_type)

            If initial_type = 1 Then
                Dim SolidId, VolumeId, ElementId As Integer()
                Dim X, Y, Z As Double
                Dim ApplyTo As Integer
                SolidId = CType(initial(i), initial_velocity).getSolid()
                VolumeId = CType(initial(i), initial_velocity).getVolume()
                ElementId = CType(initial(i), initial_velocity).getElement()
                X = CType(initial(i), initial_velocity).getX()
                Y = CType(initial(i), initial_velocity).getY()
                Z = CType(initial(i), initial_velocity).getZ()
                ApplyTo = CType(initial(i), initial_velocity).getApply_to

                ' Mirrors what Form1_Load reads: length then array for solid, volume and element
                ' IDs, then X, Y, Z, then ApplyTo.
                velocity_data.WriteLong(SolidId.Length)
                velocity_data.WriteLongArray(SolidId.Length, SolidId)
                velocity_data.WriteLong(VolumeId.Length)
                velocity_data.WriteLongArray(VolumeId.Length, VolumeId)
                velocity_data.WriteLong(ElementId.Length)
                velocity_data.WriteLongArray(ElementId.Length, ElementId)
                velocity_data.WriteDouble(X)
                velocity_data.WriteDouble(Y)
                velocity_data.WriteDouble(Z)
                velocity_data.WriteLong(ApplyTo)
                ' After the buffer is stored under the numbered title, Truncate(0) empties it. The
                ' next velocity record then starts from an empty buffer instead of following this
                ' one.
                rc = velocity_data.PutTitle("initial_velocity_3D_" & i)
                velocity_data.Truncate(0)
            ElseIf initial_type = 2 Then
                Dim SolidId, VolumeId, ElementId As Integer()
                Dim Magnitude As Double
                Dim ApplyTo As Integer
                SolidId = CType(initial(i), initial_pressure).getSolid()
                VolumeId = CType(initial(i), initial_pressure).getVolume()
                ElementId = CType(initial(i), initial_pressure).getElement()
                Magnitude = CType(initial(i), initial_pressure).getMagnitude()
                ApplyTo = CType(initial(i), initial_pressure).getApply_to
                pressure_data.WriteLong(SolidId.Length)
                pressure_data.WriteLongArray(SolidId.Length, SolidId)
                pressure_data.WriteLong(VolumeId.Length)
                pressure_data.WriteLongArray(VolumeId.Length, VolumeId)
                pressure_data.WriteLong(ElementId.Length)
                pressure_data.WriteLongArray(ElementId.Length, ElementId)
                ' For pressure, the magnitude is followed by ApplyTo, in the order the loader
                ' reads them.
                pressure_data.WriteDouble(Magnitude)
                pressure_data.WriteLong(ApplyTo)
                rc = pressure_data.PutTitle("initial_pressure_3D_" & i)
                pressure_data.Truncate(0)
            ElseIf initial_type = 3 Then
                Dim SolidId, VolumeId, ElementId As Integer()
                Dim Magnitude As Double
                Dim ApplyTo As Integer
                SolidId = CType(initial(i), initial_temperature).getSolid()
                VolumeId = CType(initial(i), initial_temperature).getVolume()
                ElementId = CType(initial(i), initial_temperature).getElement()
                Magnitude = CType(initial(i), initial_temperature).getMagnitude()
                ApplyTo = CType(initial(i), initial_temperature).getApply_to
                temperature_data.WriteLong(SolidId.Length)
                temperature_data.WriteLongArray(SolidId.Length, SolidId)
                temperature_data.WriteLong(VolumeId.Length)
                temperature_data.WriteLongArray(VolumeId.Length, VolumeId)
                temperature_data.WriteLong(ElementId.Length)
                temperature_data.WriteLongArray(ElementId.Length, ElementId)
                ' Temperature records use the same layout as pressure: magnitude, then ApplyTo.
                temperature_data.WriteDouble(Magnitude)
                temperature_data.WriteLong(ApplyTo)
                rc = temperature_data.PutTitle("initial_temperature_3D_" & i)
                temperature_data.Truncate(0)
            ElseIf initial_type = 4 Then
                Dim SolidId, VolumeId, ElementId As Integer()
                Dim E_dissipation, K_energy As Double
                Dim ApplyTo As Integer
                SolidId = CType(initial(i), initial_turbulence).getSolid()
                VolumeId = CType(initial(i), initial_turbulence).getVolume()
                ElementId = CType(initial(i), initial_turbulence).getElement()
                K_energy = CType(initial(i), initial_turbulence).getK_energy()
                E_dissipation = CType(initial(i), initial_turbulence).getE_dissipation()
                ApplyTo = CType(initial(i), initial_turbulence).getApply_to

                turbulence_data.WriteLong(SolidId.Length)
                turbulence_data.WriteLongArray(SolidId.Length, SolidId)
                turbulence_data.WriteLong(VolumeId.Length)
                turbulence_data.WriteLongArray(VolumeId.Length, VolumeId)
                turbulence_data.WriteLong(ElementId.Length)
                turbulence_data.WriteLongArray(ElementId.Length, ElementId)
                ' K is written before E, which is the order Form1_Load reads them back.
                turbulence_data.WriteDouble(K_energy)
                turbulence_data.WriteDouble(E_dissipation)
                turbulence_data.WriteLong(ApplyTo)
                rc = turbulence_data.PutTitle("initial_turbulence_3D_" & i)
                turbulence_data.Truncate(0)
            End If
        Next

        ' The header is stored only once, after the loop has appended every (classId, type) pair
        ' behind the count and index.
        rc = master_data.PutTitle("initial_data_3D")


        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without saving the panel or writing any title to FEMAP.
    ''' </summary>
    Private Sub Cancal_Button_Click(sender As Object, e As EventArgs) Handles Cancal_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of the four checks enables one disabled quantity group, together with the shared number
    ''' and type combos and the Delete and Save buttons. Enabling happens only when a group is
    ''' disabled, as it is after loading with no records.
    ''' </summary>
    Private Sub Add_Button_Click(sender As Object, e As EventArgs) Handles Add_Button.Click
        If Not GroupBox_velocity_1.Enabled Then
            initial_condition_number.Enabled = True
            initial_condition_type.Enabled = True
            GroupBox_velocity_1.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
        End If

        If Not GroupBox_pressure_1.Enabled Then
            initial_condition_number.Enabled = True
            initial_condition_type.Enabled = True
            GroupBox_pressure_1.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
        End If

        If Not GroupBox_temperature_1.Enabled Then
            initial_condition_number.Enabled = True
            initial_condition_type.Enabled = True
            GroupBox_temperature_1.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
        End If

        If Not GroupBox_turbulence_1.Enabled Then
            initial_condition_number.Enabled = True
            initial_condition_type.Enabled = True
            GroupBox_turbulence_1.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
        End If


        ' New entries are numbered one above index. With a stored index of 3, the new entry gets
        ' number 4, is added to the number combo and is selected.
        index += 1
        indexAdded = True
        initial_condition_number.Items.Add(index)
        initial_condition_number.SelectedItem = index
        Save_Button.Enabled = True


    End Sub

    ''' <summary>
    ''' Stores the panel into the collection by type, as OK does. The position used is the
    ''' selectedIndex field, not the number combo's index plus one.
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

End Class
