' Fills the 2D special boundary-condition editor when the form loads, reading everything from the
' femap model that is already running. It first reads flow-assumption strings that switch the FSI
' and inlet-turbulence groups on or off, then the boundary cell numbers for the wall and
' moving-wall cell combo boxes. Next it reads a header title holding the record count, the form's
' index value and one ID/type pair per record. For each pair it reads that record's own title in a
' fixed field order, builds the matching bc object, appends it to special_bc and adds its ID to
' bc_id. Last, every time-type femap function is offered in the function combo boxes as ID..title.
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once as the form loads. After the On Error Resume Next below, a statement that raises
    ''' an error is skipped and the method carries on, so the attach to femap is the only step whose
    ''' failure is tested explicitly.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Handle on the running femap model; every UserData and Function object used below is
        ' obtained from it.
        Dim app As femap.model
        ' Each UserData variable serves one title: user_data the flow assumptions and later the
        ' header list, user_data_2 the FSI flag, user_data_7 the cell table, and user_data_3 to _6
        ' and _8 to _11 one record family each. Reading the header pairs and jumping between
        ' record titles therefore happen on different variables.
        Dim user_data As femap.UserData
        Dim user_data_2 As femap.UserData
        Dim user_data_3 As femap.UserData
        Dim user_data_4 As femap.UserData
        Dim user_data_5 As femap.UserData
        Dim user_data_6 As femap.UserData
        Dim user_data_7 As femap.UserData
        Dim user_data_8 As femap.UserData
        Dim user_data_9 As femap.UserData
        Dim user_data_10 As femap.UserData
        Dim user_data_11 As femap.UserData

        Dim i As Integer
        Dim rc As Integer
        ' Count read from the boundary cell table; it bounds the loop that reads one cell number
        ' per numbered title.
        Dim num_cells As Integer
        Dim cell_temp As Integer
        Dim ID_bc As Integer
        ' Number of stored special boundary conditions. It both gates the loading branch and
        ' bounds the loop, so a count of zero sends the form to its all-disabled state.
        Dim num_of_bc As Integer
        ' Kind code read for each record and matched against cases 1 to 8 below; any other value
        ' consumes its ID/type pair but creates no object.
        Dim type_bc As Integer
        ' These length values are read just before each ReadLongArray. Every record family reuses
        ' the same counters, and each one is overwritten by the read that comes right before its
        ' array.
        Dim num_pressure_function As Integer
        Dim num_eq_function As Integer
        'variables for wall bc from femap
        Dim num_nodes_bc_wall As Integer
        Dim face_bc_wall As Integer
        Dim edge_bc_wall As Integer
        ' Array outputs are declared as Object because ReadLongArray hands the values back through
        ' an Object argument; each is reset to Nothing before a record is read.
        Dim arrayNodes_bc_wall As Object = Nothing
        Dim arrayEls2_bc_wall As Object = Nothing
        Dim arrayEls1_bc_wall As Object = Nothing
        Dim thickness_bc_wall As Double
        Dim newRef_bc_wall As Integer
        Dim n_bc_wall As Double
        Dim ht_coeff_top_bc_wall As Double
        Dim temp_top_bc_wall As Double
        Dim ht_coeff_bot_bc_wall As Double
        Dim temp_bot_bc_wall As Double
        Dim flux_bc_wall As Double
        Dim direction_bc_wall As Integer
        ' Shared by all record families as the length of the second array, read immediately before
        ' it.
        Dim num_velocity_function As Integer
        ' Shared by the wall, FSI and moving-wall records, each of which reads it right after its
        ' type string.
        Dim factor_velocity As Double
        Dim bc_type_bc_wall As String
        Dim heat_type_bc_wall As String
        Dim porous_switch_bc_wall As Integer
        'variables for fsi bc from femap
        Dim num_nodes_bc_fsi As Integer
        Dim edge_bc_fsi As Integer
        Dim arrayNodes_bc_fsi As Object = Nothing
        Dim arrayEls2_bc_fsi As Object = Nothing
        Dim arrayEls1_bc_fsi As Object = Nothing
        Dim thickness_bc_fsi As Double
        Dim newRef_bc_fsi As Integer
        Dim n_bc_fsi As Double
        Dim ht_coeff_top_bc_fsi As Double
        Dim temp_top_bc_fsi As Double
        Dim ht_coeff_bot_bc_fsi As Double
        Dim temp_bot_bc_fsi As Double
        Dim flux_bc_fsi As Double
        Dim direction_bc_fsi As Integer
        Dim fsi_boundary_bc_fsi As Integer
        Dim bc_type_bc_fsi As String
        Dim heat_type_bc_fsi As String
        Dim porous_switch_bc_fsi As Integer
        'variables for boundary pressure bc from femap 
        Dim num_nodes_bc_boundary_pressure As Integer
        Dim face_bc_boundary_pressure As Integer
        Dim arrayNodes_bc_boundary_pressure As Object = Nothing
        Dim arrayEls2_bc_boundary_pressure As Object = Nothing
        Dim arrayEls1_bc_boundary_pressure As Object = Nothing
        Dim pressure_bc_boundary_pressure As Double
        Dim entrance_bc_boundary_pressure As Integer
        Dim direction_bc_boundary_pressure As Integer
        'variables for fixed pressure bc from femap
        Dim num_nodes_bc_fixed_pressure As Integer
        Dim arrayNodes_bc_fixed_pressure As Object = Nothing
        Dim arrayEls2_bc_fixed_pressure As Object = Nothing
        Dim arrayEls1_bc_fixed_pressure As Object = Nothing
        Dim arrayPressure_bc_fixed_pressure As Object = Nothing
        Dim thickness_bc_fixed_pressure As Double
        Dim newRef_bc_fixed_pressure As Integer
        Dim direction_bc_fixed_pressure As Integer
        'variables for inlet velocity bc from femap 
        Dim num_nodes_bc_inlet_velocity As Integer
        Dim arrayNodes_bc_inlet_velocity As Object = Nothing
        Dim arrayEls2_bc_inlet_velocity As Object = Nothing
        Dim arrayEls1_bc_inlet_velocity As Object = Nothing
        Dim arrayVelocity_bc_inlet_velocity As Object = Nothing
        Dim vel_x_bc_inlet_velocity As String
        Dim vel_y_bc_inlet_velocity As String
        Dim vel_z_bc_inlet_velocity As String
        Dim newRef_bc_inlet_velocity As Integer
        Dim direction_bc_inlet_velocity As Integer
        'variables for inlet turbulence bc from femap
        Dim num_nodes_bc_inlet_turbulence As Integer
        Dim arrayNodes_bc_inlet_turbulence As Object = Nothing
        Dim arrayEls2_bc_inlet_turbulence As Object = Nothing
        Dim arrayEls1_bc_inlet_turbulence As Object = Nothing
        Dim arrayTurb_bc_inlet_turbulence As Object = Nothing
        Dim specify_bc_inlet_turbulence As String
        Dim newRef_bc_inlet_turbulence As Integer
        Dim direction_bc_inlet_turbulence As Integer
        Dim per_bc_inlet_turbulence As String
        Dim amp_coeff_bc_inlet_turbulence As Double
        Dim loc_bc_inlet_turbulence As Double
        Dim add_factor_bc_inlet_turbulence As Double
        Dim mult_bc_inlet_turbulence As String
        'variables for gap bc from femap 
        Dim num_nodes_bc_gap As Integer
        Dim arrayNodes_bc_gap As Object = Nothing
        Dim arrayEls2_bc_gap As Object = Nothing
        Dim arrayEls1_bc_gap As Object = Nothing
        Dim newRef_bc_gap As Integer
        Dim style_bc_gap As String
        Dim table_bc_gap As Integer
        Dim gap_bc_gap As Double
        Dim tolerance_bc_gap As Double
        Dim status_bc_gap As String
        Dim direction_bc_gap As Integer
        'variables for moving wall bc from femap 
        Dim num_nodes_bc_moving_wall As Integer
        Dim face_bc_moving_wall As Integer
        Dim edge_bc_moving_wall As Integer
        Dim arrayNodes_bc_moving_wall As Object = Nothing
        Dim arrayEls2_bc_moving_wall As Object = Nothing
        Dim arrayEls1_bc_moving_wall As Object = Nothing
        Dim thickness_bc_moving_wall As Double
        Dim newRef_bc_moving_wall As Integer
        Dim direction_bc_moving_wall As Integer
        Dim relative_v_bc_moving_wall As Integer
        Dim fsi_switch_bc_moving_wall As Integer
        Dim porous_switch_bc_moving_wall As Integer
        Dim n_bc_moving_wall As Double
        Dim ht_coeff_top_bc_moving_wall As Double
        Dim temp_top_bc_moving_wall As Double
        Dim ht_coeff_bot_bc_moving_wall As Double
        Dim temp_bot_bc_moving_wall As Double
        Dim flux_bc_moving_wall As Double
        Dim num_moving_v_bc_moving_wall As Integer
        Dim m_v_x_bc_moving_wall As Double
        Dim m_v_y_bc_moving_wall As Double
        Dim bc_type_bc_moving_wall As String
        Dim heat_type_bc_moving_wall As String

        ' Makes en-US the default culture for the application's threads that have no culture set
        ' explicitly, so numbers are formatted and parsed with en-US conventions, such as a period
        ' as decimal separator, whatever the machine's regional settings.
        Dim culture As CultureInfo = New CultureInfo("en-US")
        System.Globalization.CultureInfo.DefaultThreadCurrentCulture = culture
        System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = culture

        ' From here on, a statement that raises a runtime error is skipped and execution resumes
        ' at the next one. This is why each record sets its array and string defaults before
        ' reading: a read that stores nothing leaves the value set beforehand.
        On Error Resume Next

        ' GetObject with an empty path attaches to an already running femap.model instance instead
        ' of starting a new one; when none is available, Err is set.
        app = GetObject(, "femap.model")

        ' Exiting here leaves every list, table and group on the form as the designer created it.
        If Err.Number <> 0 Then Exit Sub 'femap was not open or model was not opened.

        ' The FSI title holds one string that decides whether the FSI group can be edited. The
        ' flow-assumption title is read as three strings in stored order: flow dimension,
        ' compressible, turbulent.
        user_data_2 = app.feUserData
        rc = user_data_2.GetTitle("zalmeria_fsi")
        user_data_2.ReadString(fsi_interaction)
        user_data = app.feUserData
        rc = user_data.GetTitle("zalmeria_flow_assumption")
        user_data.ReadString(flow_dimension)
        user_data.ReadString(compressible)
        user_data.ReadString(turbulent)

        ' Only the exact string NO disables the group; any other value enables it. Both this
        ' setting and the turbulence one can be overridden further down, where an empty record
        ' list disables every group.
        If fsi_interaction = "NO" Then
            GroupBox_fsi_1.Enabled = False
        Else
            GroupBox_fsi_1.Enabled = True
        End If

        ' Same rule for the turbulence flag: the inlet-turbulence group can be edited unless the
        ' stored value is exactly NO.
        If turbulent = "NO" Then
            Me.GroupBox_inlet_turbulence_1.Enabled = False
        Else
            GroupBox_inlet_turbulence_1.Enabled = True
        End If

        ' The cell table title holds only the count. Each cell number lives in its own title whose
        ' name ends in the 1-based position, so with a count of 2 the code reads
        ' boundary_cell_table_1 and then boundary_cell_table_2.
        user_data_7 = app.feUserData
        rc = user_data_7.GetTitle("boundary_cell_table")
        user_data_7.ReadLong(num_cells)

        ComboBox_wall_3a.Items.Add(0) 'Wall Boundary condition should be applied for submodel
        ' The moving-wall cell list gets the same leading 0 and the same cell numbers, keeping
        ' both lists aligned by index: with cells 5 and 9 stored, each list holds 0, 5, 9.
        ComboBox_moving_wall_9.Items.Add(0)

        ' A count of 0 or less skips the loop, leaving just the 0 entry in both lists.
        For i = 1 To num_cells 'look into the data base
            user_data_7.GetTitle("boundary_cell_table_" & i)
            user_data_7.ReadLong(cell_temp)
            ComboBox_wall_3a.Items.Add(cell_temp)
            ComboBox_moving_wall_9.Items.Add(cell_temp)
        Next i

        ' New UserData objects for the header title and for each record family. The loop below
        ' advances user_data through the ID/type pairs while each family variable switches to its
        ' own record title, so the header read position is moved only by the pair reads.
        user_data = app.feUserData
        user_data_3 = app.feUserData
        user_data_4 = app.feUserData
        user_data_5 = app.feUserData
        user_data_6 = app.feUserData
        user_data_8 = app.feUserData
        user_data_9 = app.feUserData
        user_data_10 = app.feUserData
        user_data_11 = app.feUserData

        'Adding column names for datagridview: wall
        data_table_wall_1.Columns.Add("Curve Number")
        ' Wall, FSI, boundary pressure, gap and moving wall each get a one-column curve table and
        ' a two-column table pairing element and edge.
        data_table_wall_2.Columns.Add("Element")
        data_table_wall_2.Columns.Add("Edge")

        'Adding column names for datagridview: fsi
        data_table_fsi_1.Columns.Add("Curve Number")
        data_table_fsi_2.Columns.Add("Element")
        data_table_fsi_2.Columns.Add("Edge")

        'Adding column names for datagridview: boundary pressure
        data_table_boundary_pressure_1.Columns.Add("Curve Number")
        data_table_boundary_pressure_2.Columns.Add("Element")
        data_table_boundary_pressure_2.Columns.Add("Edge")

        'Adding column names for datagridview: fixed pressure
        data_table_fixed_pressure_1.Columns.Add("Point Number")
        ' Fixed pressure, inlet velocity and inlet turbulence instead use four one-column tables,
        ' one each for point, curve, surface and node numbers.
        data_table_fixed_pressure_2.Columns.Add("Curve Number")
        data_table_fixed_pressure_3.Columns.Add("Surface Number")
        data_table_fixed_pressure_4.Columns.Add("Node Number")

        'Adding column names for datagridview: inlet velocity
        data_table_inlet_velocity_1.Columns.Add("Point Number")
        data_table_inlet_velocity_2.Columns.Add("Curve Number")
        data_table_inlet_velocity_3.Columns.Add("Surface Number")
        data_table_inlet_velocity_4.Columns.Add("Node Number")

        'Adding column names for datagridview: inlet turbulence
        data_table_inlet_turbulence_1.Columns.Add("Point Number")
        data_table_inlet_turbulence_2.Columns.Add("Curve Number")
        data_table_inlet_turbulence_3.Columns.Add("Surface Number")
        data_table_inlet_turbulence_4.Columns.Add("Node Number")

        'Adding column names for datagridview: gap
        data_table_gap_1.Columns.Add("Curve Number")
        data_table_gap_2.Columns.Add("Element")
        data_table_gap_2.Columns.Add("Edge")

        'Adding column names for datagridview: moving wall
        data_table_moving_wall_1.Columns.Add("Curve Number")
        data_table_moving_wall_2.Columns.Add("Element")
        data_table_moving_wall_2.Columns.Add("Edge")


        ' The header title stores the record count, then the index value, then one ID and type
        ' pair for each record. The pairs are read inside the loop below, so user_data must not
        ' read anything else between these two reads and the loop. The rc tested below is the
        ' result of this lookup.
        rc = user_data.GetTitle("special_bc_2D")
        user_data.ReadLong(num_of_bc)
        ' index is a form-level value restored from the header; it is set back to 0 when no
        ' records are loaded.
        user_data.ReadLong(index)


        ' Records are loaded only when the title lookup returned FE_OK and the count is positive.
        ' Otherwise every editing control is disabled.
        If rc = femap.zReturnCode.FE_OK And num_of_bc > 0 Then
            ' i is the 1-based position in the header, not the record ID. A record's data sits
            ' under a title ending in i, so a third entry with ID 17 and type 1 is read from
            ' bc_wall_2D_3.
            For i = 1 To num_of_bc
                ' The pair is read before branching, so the header stays in step even when the
                ' type matches no case.
                user_data.ReadLong(ID_bc)
                user_data.ReadLong(type_bc)
                ' There is no Case Else: an unknown type adds nothing to special_bc or bc_id. If
                ' it is the last entry, this loop selects no ID.
                Select Case type_bc
                    Case 1 'Wall
                        ' The return code of this lookup is stored in rc but not tested inside the
                        ' loop; the reads below run either way.
                        rc = user_data_3.GetTitle("bc_wall_2D_" & i)

                        ' Arrays are cleared and the two strings given defaults before reading. A
                        ' record therefore never takes on the previous wall record's arrays, and
                        ' the strings stay CONVENTIONAL and HEAT-FLUX if their reads store
                        ' nothing.
                        arrayNodes_bc_wall = Nothing
                        arrayEls2_bc_wall = Nothing
                        arrayEls1_bc_wall = Nothing
                        bc_type_bc_wall = "CONVENTIONAL"
                        heat_type_bc_wall = "HEAT-FLUX"
                        ' Wall layout: three counted arrays, each length read just before its
                        ' array, then porous switch, type string, velocity factor, reference,
                        ' thickness, n, the top and bottom coefficient and temperature pairs, heat
                        ' type, flux, direction, face and edge. Values are consumed one after
                        ' another, so reordering any read shifts every later value into the wrong
                        ' field.
                        user_data_3.ReadLong(num_nodes_bc_wall)
                        user_data_3.ReadLongArray(num_nodes_bc_wall, arrayNodes_bc_wall)
                        user_data_3.ReadLong(num_velocity_function)
                        user_data_3.ReadLongArray(num_velocity_function, arrayEls2_bc_wall)
                        user_data_3.ReadLong(num_pressure_function)
                        user_data_3.ReadLongArray(num_pressure_function, arrayEls1_bc_wall)
                        user_data_3.ReadLong(porous_switch_bc_wall)
                        user_data_3.ReadString(bc_type_bc_wall)
                        user_data_3.ReadDouble(factor_velocity)
                        user_data_3.ReadLong(newRef_bc_wall)
                        user_data_3.ReadDouble(thickness_bc_wall)
                        user_data_3.ReadDouble(n_bc_wall)
                        user_data_3.ReadDouble(ht_coeff_top_bc_wall)
                        user_data_3.ReadDouble(temp_top_bc_wall)
                        user_data_3.ReadDouble(ht_coeff_bot_bc_wall)
                        user_data_3.ReadDouble(temp_bot_bc_wall)
                        user_data_3.ReadString(heat_type_bc_wall)
                        user_data_3.ReadDouble(flux_bc_wall)
                        user_data_3.ReadLong(direction_bc_wall)
                        user_data_3.ReadLong(face_bc_wall)
                        user_data_3.ReadLong(edge_bc_wall)

                        ' The constructor takes the fields in read order without the three count
                        ' values.
                        Dim new_bc_wall As New bc_wall(ID_bc,
                                                         arrayNodes_bc_wall,
                                                         arrayEls2_bc_wall,
                                                         arrayEls1_bc_wall,
                                                         porous_switch_bc_wall,
                                                         bc_type_bc_wall,
                                                         factor_velocity,
                                                         newRef_bc_wall,
                                                         thickness_bc_wall,
                                                         n_bc_wall,
                                                         ht_coeff_top_bc_wall,
                                                         temp_top_bc_wall,
                                                         ht_coeff_bot_bc_wall,
                                                         temp_bot_bc_wall,
                                                         heat_type_bc_wall,
                                                         flux_bc_wall,
                                                         direction_bc_wall,
                                                         face_bc_wall,
                                                         edge_bc_wall)

                        ' Loaded objects go into special_bc and their IDs into bc_id in the same
                        ' sequence, so entry k of bc_id matches entry k of special_bc as long as
                        ' every type matched a case.
                        special_bc.Add(new_bc_wall)
                        bc_id.Items.Add(ID_bc)

                        ' Only the last header entry triggers a selection: with num_of_bc = 3, the
                        ' ID of the third record ends up selected.
                        If i = num_of_bc Then
                            bc_id.SelectedItem = ID_bc
                        End If
                    Case 2 'FSI
                        ' FSI records come from their own title family, bc_fsi_2D_i, with the same
                        ' reset of arrays and string defaults as wall records.
                        rc = user_data_4.GetTitle("bc_fsi_2D_" & i)
                        arrayNodes_bc_fsi = Nothing
                        arrayEls2_bc_fsi = Nothing
                        arrayEls1_bc_fsi = Nothing
                        bc_type_bc_fsi = "CONVENTIONAL"
                        heat_type_bc_fsi = "HEAT-FLUX"
                        user_data_4.ReadLong(num_nodes_bc_fsi)
                        user_data_4.ReadLongArray(num_nodes_bc_fsi, arrayNodes_bc_fsi)
                        user_data_4.ReadLong(num_velocity_function)
                        user_data_4.ReadLongArray(num_velocity_function, arrayEls2_bc_fsi)
                        user_data_4.ReadLong(num_pressure_function)
                        user_data_4.ReadLongArray(num_pressure_function, arrayEls1_bc_fsi)
                        user_data_4.ReadLong(porous_switch_bc_fsi)
                        ' FSI records carry an extra value, the FSI boundary, between the porous switch and
                        ' the type string. They end with direction and edge, with no face value as
                        ' the wall layout has.
                        user_data_4.ReadLong(fsi_boundary_bc_fsi)
                        user_data_4.ReadString(bc_type_bc_fsi)
                        user_data_4.ReadDouble(factor_velocity)
                        user_data_4.ReadLong(newRef_bc_fsi)
                        user_data_4.ReadDouble(thickness_bc_fsi)
                        user_data_4.ReadDouble(n_bc_fsi)
                        user_data_4.ReadDouble(ht_coeff_top_bc_fsi)
                        user_data_4.ReadDouble(temp_top_bc_fsi)
                        user_data_4.ReadDouble(ht_coeff_bot_bc_fsi)
                        user_data_4.ReadDouble(temp_bot_bc_fsi)
                        user_data_4.ReadString(heat_type_bc_fsi)
                        user_data_4.ReadDouble(flux_bc_fsi)
                        user_data_4.ReadLong(direction_bc_fsi)
                        user_data_4.ReadLong(edge_bc_fsi)

                        ' Arguments follow the read order, so the FSI boundary value sits between
                        ' the porous switch and the type string here as well.
                        Dim new_bc_fsi As New bc_fsi(ID_bc,
                                                             arrayNodes_bc_fsi,
                                                             arrayEls2_bc_fsi,
                                                             arrayEls1_bc_fsi,
                                                             porous_switch_bc_fsi,
                                                             fsi_boundary_bc_fsi,
                                                             bc_type_bc_fsi,
                                                             factor_velocity,
                                                             newRef_bc_fsi,
                                                             thickness_bc_fsi,
                                                             n_bc_fsi,
                                                             ht_coeff_top_bc_fsi,
                                                             temp_top_bc_fsi,
                                                             ht_coeff_bot_bc_fsi,
                                                             temp_bot_bc_fsi,
                                                             heat_type_bc_fsi,
                                                             flux_bc_fsi,
                                                             direction_bc_fsi,
                                                             edge_bc_fsi)

                        special_bc.Add(new_bc_fsi)
                        bc_id.Items.Add(ID_bc)

                        If i = num_of_bc Then
                            bc_id.SelectedItem = ID_bc
                        End If
                    Case 3 'boundary pressure
                        ' Boundary pressure records hold no strings, so only the arrays need
                        ' clearing. After the three arrays come the pressure value, entrance flag,
                        ' direction and face.
                        rc = user_data_5.GetTitle("bc_boundary_pressure_2D_" & i)

                        arrayNodes_bc_boundary_pressure = Nothing
                        arrayEls2_bc_boundary_pressure = Nothing
                        arrayEls1_bc_boundary_pressure = Nothing
                        user_data_5.ReadLong(num_nodes_bc_boundary_pressure)
                        user_data_5.ReadLongArray(num_nodes_bc_boundary_pressure, arrayNodes_bc_boundary_pressure)
                        user_data_5.ReadLong(num_velocity_function)
                        user_data_5.ReadLongArray(num_velocity_function, arrayEls2_bc_boundary_pressure)
                        user_data_5.ReadLong(num_pressure_function)
                        user_data_5.ReadLongArray(num_pressure_function, arrayEls1_bc_boundary_pressure)
                        user_data_5.ReadDouble(pressure_bc_boundary_pressure)
                        user_data_5.ReadLong(entrance_bc_boundary_pressure)
                        user_data_5.ReadLong(direction_bc_boundary_pressure)
                        user_data_5.ReadLong(face_bc_boundary_pressure)

                        Dim new_bc_boundary_pressure As New bc_boundary_pressure(ID_bc,
                                                             arrayNodes_bc_boundary_pressure,
                                                             arrayEls2_bc_boundary_pressure,
                                                             arrayEls1_bc_boundary_pressure,
                                                             pressure_bc_boundary_pressure,
                                                             entrance_bc_boundary_pressure,
                                                             direction_bc_boundary_pressure,
                                                             face_bc_boundary_pressure)

                        special_bc.Add(new_bc_boundary_pressure)
                        bc_id.Items.Add(ID_bc)

                        If i = num_of_bc Then
                            bc_id.SelectedItem = ID_bc
                        End If
                    Case 4 'Fixed pressure
                        ' Fixed pressure adds a fourth counted array, sized by num_eq_function,
                        ' then thickness, reference and direction. The extra array is cleared
                        ' along with the others.
                        rc = user_data_6.GetTitle("bc_fixed_pressure_2D_" & i)

                        arrayNodes_bc_fixed_pressure = Nothing
                        arrayEls2_bc_fixed_pressure = Nothing
                        arrayEls1_bc_fixed_pressure = Nothing
                        arrayPressure_bc_fixed_pressure = Nothing
                        user_data_6.ReadLong(num_nodes_bc_fixed_pressure)
                        user_data_6.ReadLongArray(num_nodes_bc_fixed_pressure, arrayNodes_bc_fixed_pressure)
                        user_data_6.ReadLong(num_velocity_function)
                        user_data_6.ReadLongArray(num_velocity_function, arrayEls2_bc_fixed_pressure)
                        user_data_6.ReadLong(num_pressure_function)
                        user_data_6.ReadLongArray(num_pressure_function, arrayEls1_bc_fixed_pressure)
                        user_data_6.ReadLong(num_eq_function)
                        user_data_6.ReadLongArray(num_eq_function, arrayPressure_bc_fixed_pressure)
                        user_data_6.ReadDouble(thickness_bc_fixed_pressure)
                        user_data_6.ReadLong(newRef_bc_fixed_pressure)
                        user_data_6.ReadLong(direction_bc_fixed_pressure)

                        Dim new_bc_fixed_pressure As New bc_fixed_pressure(ID_bc,
                                                                             arrayNodes_bc_fixed_pressure,
                                                                             arrayEls2_bc_fixed_pressure,
                                                                             arrayEls1_bc_fixed_pressure,
                                                                             arrayPressure_bc_fixed_pressure,
                                                                             thickness_bc_fixed_pressure,
                                                                             newRef_bc_fixed_pressure,
                                                                             direction_bc_fixed_pressure)

                        special_bc.Add(new_bc_fixed_pressure)
                        bc_id.Items.Add(ID_bc)

                        If i = num_of_bc Then
                            bc_id.SelectedItem = ID_bc
                        End If
                    Case 5 'inlet velocity
                        ' Inlet velocity has the same four arrays as fixed pressure, then three
                        ' component strings that default to Free, then reference and direction.
                        rc = user_data_8.GetTitle("bc_inlet_velocity_2D_" & i)
                        arrayNodes_bc_inlet_velocity = Nothing
                        arrayEls2_bc_inlet_velocity = Nothing
                        arrayEls1_bc_inlet_velocity = Nothing
                        arrayVelocity_bc_inlet_velocity = Nothing
                        vel_x_bc_inlet_velocity = "Free"
                        vel_y_bc_inlet_velocity = "Free"
                        vel_z_bc_inlet_velocity = "Free"
                        user_data_8.ReadLong(num_nodes_bc_inlet_velocity)
                        user_data_8.ReadLongArray(num_nodes_bc_inlet_velocity, arrayNodes_bc_inlet_velocity)
                        user_data_8.ReadLong(num_velocity_function)
                        user_data_8.ReadLongArray(num_velocity_function, arrayEls2_bc_inlet_velocity)
                        user_data_8.ReadLong(num_pressure_function)
                        user_data_8.ReadLongArray(num_pressure_function, arrayEls1_bc_inlet_velocity)
                        user_data_8.ReadLong(num_eq_function)
                        user_data_8.ReadLongArray(num_eq_function, arrayVelocity_bc_inlet_velocity)
                        user_data_8.ReadString(vel_x_bc_inlet_velocity)
                        user_data_8.ReadString(vel_y_bc_inlet_velocity)
                        user_data_8.ReadString(vel_z_bc_inlet_velocity)
                        ' A component other than Free is first added as an item and then selected,
                        ' because SelectedItem can only pick an entry already in the list. For
                        ' Free, the text is shown instead. These boxes end up showing the last
                        ' inlet-velocity record loaded, and each non-Free value adds one more
                        ' item.
                        If vel_x_bc_inlet_velocity <> "Free" Then
                            ComboBox_inlet_velocity_3.Items.Add(vel_x_bc_inlet_velocity)
                            ComboBox_inlet_velocity_3.SelectedItem = vel_x_bc_inlet_velocity
                        Else
                            ComboBox_inlet_velocity_3.Text = "Free"
                        End If
                        If vel_y_bc_inlet_velocity <> "Free" Then
                            ComboBox_inlet_velocity_4.Items.Add(vel_y_bc_inlet_velocity)
                            ComboBox_inlet_velocity_4.SelectedItem = vel_y_bc_inlet_velocity
                        Else
                            ComboBox_inlet_velocity_4.Text = "Free"
                        End If
                        If vel_z_bc_inlet_velocity <> "Free" Then
                            ComboBox_inlet_velocity_5.Items.Add(vel_z_bc_inlet_velocity)
                            ComboBox_inlet_velocity_5.SelectedItem = vel_z_bc_inlet_velocity
                        Else
                            ComboBox_inlet_velocity_5.Text = "Free"
                        End If
                        ' Reference and direction are stored after the three component strings, so
                        ' these reads must stay below them even though the combo boxes are updated
                        ' in between.
                        user_data_8.ReadLong(newRef_bc_inlet_velocity)
                        user_data_8.ReadLong(direction_bc_inlet_velocity)

                        Dim new_bc_inlet_velocity As New bc_inlet_velocity(ID_bc,
                                                                             arrayNodes_bc_inlet_velocity,
                                                                             arrayEls2_bc_inlet_velocity,
                                                                             arrayEls1_bc_inlet_velocity,
                                                                             arrayVelocity_bc_inlet_velocity,
                                                                             vel_x_bc_inlet_velocity,
                                                                             vel_y_bc_inlet_velocity,
                                                                             vel_z_bc_inlet_velocity,
                                                                             newRef_bc_inlet_velocity,
                                                                             direction_bc_inlet_velocity)
                        special_bc.Add(new_bc_inlet_velocity)

                        bc_id.Items.Add(ID_bc)

                        If i = num_of_bc Then
                            bc_id.SelectedItem = ID_bc
                        End If

                    Case 6 'inlet_turbulence
                        ' Inlet turbulence: four counted arrays, then the specify string (default
                        ' INPUT), reference, direction, two strings that default to Free, and
                        ' finally three doubles.
                        rc = user_data_9.GetTitle("bc_inlet_turbulence_2D_" & i)
                        arrayNodes_bc_inlet_turbulence = Nothing
                        arrayEls2_bc_inlet_turbulence = Nothing
                        arrayEls1_bc_inlet_turbulence = Nothing
                        arrayTurb_bc_inlet_turbulence = Nothing
                        specify_bc_inlet_turbulence = "INPUT"
                        per_bc_inlet_turbulence = "Free"
                        mult_bc_inlet_turbulence = "Free"
                        user_data_9.ReadLong(num_nodes_bc_inlet_turbulence)
                        user_data_9.ReadLongArray(num_nodes_bc_inlet_turbulence, arrayNodes_bc_inlet_turbulence)
                        user_data_9.ReadLong(num_velocity_function)
                        user_data_9.ReadLongArray(num_velocity_function, arrayEls2_bc_inlet_turbulence)
                        user_data_9.ReadLong(num_pressure_function)
                        user_data_9.ReadLongArray(num_pressure_function, arrayEls1_bc_inlet_turbulence)
                        user_data_9.ReadLong(num_eq_function)
                        user_data_9.ReadLongArray(num_eq_function, arrayTurb_bc_inlet_turbulence)
                        user_data_9.ReadString(specify_bc_inlet_turbulence)
                        user_data_9.ReadLong(newRef_bc_inlet_turbulence)
                        user_data_9.ReadLong(direction_bc_inlet_turbulence)
                        user_data_9.ReadString(per_bc_inlet_turbulence)
                        user_data_9.ReadString(mult_bc_inlet_turbulence)
                        ' Same display rule as the velocity components: a stored value other than
                        ' Free is added to the list and selected, otherwise the box is asked to
                        ' select Free.
                        If per_bc_inlet_turbulence <> "Free" Then
                            ComboBox_inlet_turbulence_4.Items.Add(per_bc_inlet_turbulence)
                            ComboBox_inlet_turbulence_4.SelectedItem = per_bc_inlet_turbulence
                        Else
                            ComboBox_inlet_turbulence_4.SelectedItem = "Free"
                        End If
                        If mult_bc_inlet_turbulence <> "Free" Then
                            ComboBox_inlet_turbulence_5.Items.Add(mult_bc_inlet_turbulence)
                            ComboBox_inlet_turbulence_5.SelectedItem = mult_bc_inlet_turbulence
                        Else
                            ComboBox_inlet_turbulence_5.SelectedItem = "Free"
                        End If
                        ' The three doubles are read in the order amplitude coefficient, additive
                        ' factor, location, and the constructor takes them in that same order.
                        user_data_9.ReadDouble(amp_coeff_bc_inlet_turbulence)
                        user_data_9.ReadDouble(add_factor_bc_inlet_turbulence)
                        user_data_9.ReadDouble(loc_bc_inlet_turbulence)

                        Dim new_bc_inlet_turbulence As New bc_inlet_turbulence(ID_bc,
                                                                             arrayNodes_bc_inlet_turbulence,
                                                                             arrayEls2_bc_inlet_turbulence,
                                                                             arrayEls1_bc_inlet_turbulence,
                                                                             arrayTurb_bc_inlet_turbulence,
                                                                             specify_bc_inlet_turbulence,
                                                                             newRef_bc_inlet_turbulence,
                                                                             direction_bc_inlet_turbulence,
                                                                             per_bc_inlet_turbulence,
                                                                             mult_bc_inlet_turbulence,
                                                                             amp_coeff_bc_inlet_turbulence,
                                                                             add_factor_bc_inlet_turbulence,
                                                                             loc_bc_inlet_turbulence)
                        special_bc.Add(new_bc_inlet_turbulence)
                        bc_id.Items.Add(ID_bc)

                        If i = num_of_bc Then
                            bc_id.SelectedItem = ID_bc
                        End If

                    Case 7 'gap
                        ' Gap records default style to TIME and status to CLOSED. After the three
                        ' arrays come reference, style, table, gap, tolerance, status and
                        ' direction.
                        rc = user_data_10.GetTitle("bc_gap_2D_" & i)
                        arrayNodes_bc_gap = Nothing
                        arrayEls2_bc_gap = Nothing
                        arrayEls1_bc_gap = Nothing
                        style_bc_gap = "TIME"
                        status_bc_gap = "CLOSED"
                        user_data_10.ReadLong(num_nodes_bc_gap)
                        user_data_10.ReadLongArray(num_nodes_bc_gap, arrayNodes_bc_gap)
                        user_data_10.ReadLong(num_velocity_function)
                        user_data_10.ReadLongArray(num_velocity_function, arrayEls2_bc_gap)
                        user_data_10.ReadLong(num_pressure_function)
                        user_data_10.ReadLongArray(num_pressure_function, arrayEls1_bc_gap)
                        user_data_10.ReadLong(newRef_bc_gap)
                        user_data_10.ReadString(style_bc_gap)
                        user_data_10.ReadLong(table_bc_gap)
                        user_data_10.ReadDouble(gap_bc_gap)
                        user_data_10.ReadDouble(tolerance_bc_gap)
                        user_data_10.ReadString(status_bc_gap)
                        user_data_10.ReadLong(direction_bc_gap)

                        Dim new_bc_gap As New bc_gap(ID_bc,
                                                             arrayNodes_bc_gap,
                                                             arrayEls2_bc_gap,
                                                             arrayEls1_bc_gap,
                                                             newRef_bc_gap,
                                                             style_bc_gap,
                                                             table_bc_gap,
                                                             gap_bc_gap,
                                                             tolerance_bc_gap,
                                                             status_bc_gap,
                                                             direction_bc_gap)
                        special_bc.Add(new_bc_gap)
                        bc_id.Items.Add(ID_bc)

                        If i = num_of_bc Then
                            bc_id.SelectedItem = ID_bc
                        End If

                    Case 8 'moving wall
                        ' Moving wall extends the wall layout with motion fields. After the arrays
                        ' it reads porous switch, FSI switch, relative-velocity flag, direction
                        ' and two velocity components before the wall-style block, and it ends
                        ' with a moving-velocity count, face and edge.
                        rc = user_data_11.GetTitle("bc_moving_wall_2D_" & i)

                        arrayNodes_bc_moving_wall = Nothing
                        arrayEls2_bc_moving_wall = Nothing
                        arrayEls1_bc_moving_wall = Nothing
                        bc_type_bc_moving_wall = "CONVENTIONAL"
                        heat_type_bc_moving_wall = "HEAT-FLUX"
                        user_data_11.ReadLong(num_nodes_bc_moving_wall)
                        user_data_11.ReadLongArray(num_nodes_bc_moving_wall, arrayNodes_bc_moving_wall)
                        user_data_11.ReadLong(num_velocity_function)
                        user_data_11.ReadLongArray(num_velocity_function, arrayEls2_bc_moving_wall)
                        user_data_11.ReadLong(num_pressure_function)
                        user_data_11.ReadLongArray(num_pressure_function, arrayEls1_bc_moving_wall)
                        user_data_11.ReadLong(porous_switch_bc_moving_wall)
                        user_data_11.ReadLong(fsi_switch_bc_moving_wall)
                        user_data_11.ReadLong(relative_v_bc_moving_wall)
                        user_data_11.ReadLong(direction_bc_moving_wall)
                        user_data_11.ReadDouble(m_v_x_bc_moving_wall)
                        user_data_11.ReadDouble(m_v_y_bc_moving_wall)
                        user_data_11.ReadString(bc_type_bc_moving_wall)
                        user_data_11.ReadDouble(factor_velocity)
                        user_data_11.ReadLong(newRef_bc_moving_wall)
                        user_data_11.ReadDouble(thickness_bc_moving_wall)
                        user_data_11.ReadDouble(n_bc_moving_wall)
                        user_data_11.ReadDouble(ht_coeff_top_bc_moving_wall)
                        user_data_11.ReadDouble(temp_top_bc_moving_wall)
                        user_data_11.ReadDouble(ht_coeff_bot_bc_moving_wall)
                        user_data_11.ReadDouble(temp_bot_bc_moving_wall)
                        user_data_11.ReadString(heat_type_bc_moving_wall)
                        user_data_11.ReadDouble(flux_bc_moving_wall)
                        user_data_11.ReadLong(num_moving_v_bc_moving_wall)
                        user_data_11.ReadLong(face_bc_moving_wall)
                        user_data_11.ReadLong(edge_bc_moving_wall)

                        ' Arguments follow the read order exactly, with the count values left out.
                        Dim new_bc_moving_wall As New bc_moving_wall(ID_bc,
                                                             arrayNodes_bc_moving_wall,
                                                             arrayEls2_bc_moving_wall,
                                                             arrayEls1_bc_moving_wall,
                                                             porous_switch_bc_moving_wall,
                                                             fsi_switch_bc_moving_wall,
                                                             relative_v_bc_moving_wall,
                                                             direction_bc_moving_wall,
                                                             m_v_x_bc_moving_wall,
                                                             m_v_y_bc_moving_wall,
                                                             bc_type_bc_moving_wall,
                                                             factor_velocity,
                                                             newRef_bc_moving_wall,
                                                             thickness_bc_moving_wall,
                                                             n_bc_moving_wall,
                                                             ht_coeff_top_bc_moving_wall,
                                                             temp_top_bc_moving_wall,
                                                             ht_coeff_bot_bc_moving_wall,
                                                             temp_bot_bc_moving_wall,
                                                             heat_type_bc_moving_wall,
                                                             flux_bc_moving_wall,
                                                             num_moving_v_bc_moving_wall,
                                                             face_bc_moving_wall,
                                                             edge_bc_moving_wall)

                        special_bc.Add(new_bc_moving_wall)
                        bc_id.Items.Add(ID_bc)

                        If i = num_of_bc Then
                            bc_id.SelectedItem = ID_bc
                        End If

                End Select
            Next i

        Else
            ' Disabling here overrides the FSI and turbulence enablement set earlier, so with no
            ' records every editing group and button is off whatever the flow assumptions say.
            bc_id.Enabled = False
            bc_type.Enabled = False
            GroupBox_wall_1.Enabled = False
            GroupBox_fsi_1.Enabled = False
            GroupBox_boundary_pressure_1.Enabled = False
            GroupBox_fixed_pressure_1.Enabled = False
            GroupBox_inlet_velocity_1.Enabled = False
            GroupBox_inlet_turbulence_1.Enabled = False
            GroupBox_gap_1.Enabled = False
            GroupBox_moving_wall_1.Enabled = False
            Delete_Button.Enabled = False
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
            ' index returns to 0 whenever nothing is loaded, even if the header read returned
            ' another value.
            index = 0
        End If

        Dim function_2 As femap.Function

        ' feFunction supplies an object that walks the model's functions; the loop below runs for
        ' as long as Next reports another function.
        function_2 = app.feFunction

        ' Each function combo box starts with 0 ahead of the function entries, so 0 is always its
        ' first choice. ComboBox_gap_3 gets no 0 and lists functions only.
        ComboBox_wall_4.Items.Add(0)
        ComboBox_wall_6.Items.Add(0)
        ComboBox_fsi_3.Items.Add(0)
        ComboBox_fsi_5.Items.Add(0)
        ComboBox_boundary_pressure_3.Items.Add(0)
        ComboBox_fixed_pressure_2.Items.Add(0)
        ComboBox_inlet_velocity_2.Items.Add(0)
        ComboBox_inlet_turbulence_3.Items.Add(0)
        ComboBox_moving_wall_2.Items.Add(0)
        ComboBox_moving_wall_3.Items.Add(0)
        ComboBox_moving_wall_4.Items.Add(0)
        ComboBox_moving_wall_6.Items.Add(0)
        ComboBox_moving_wall_8.Items.Add(0)

        While function_2.Next
            ' Only time functions are listed; other function types are passed over. An entry is
            ' the ID and title joined by two dots, so function 4 titled Ramp appears as 4..Ramp in
            ' all fourteen boxes.
            Select Case function_2.type
                Case femap.zFunctionType.FTB_TIME
                    ComboBox_wall_4.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_wall_6.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_fsi_3.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_fsi_5.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_boundary_pressure_3.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_fixed_pressure_2.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_inlet_velocity_2.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_inlet_turbulence_3.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_moving_wall_2.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_moving_wall_3.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_moving_wall_4.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_moving_wall_6.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_moving_wall_8.Items.Add(function_2.ID & ".." & function_2.title)
                    ComboBox_gap_3.Items.Add(function_2.ID & ".." & function_2.title)
            End Select
        End While

    End Sub



End Class
