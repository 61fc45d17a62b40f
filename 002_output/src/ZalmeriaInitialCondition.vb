''' <summary>
''' Translates the initial conditions stored in the Femap model's user data into text written
''' through w: value blocks, node sets or element sets, and a closing table that links the two. The
''' 2D and 3D drivers read an index record, then one record per condition. Each condition's geometry
''' and element IDs go to the matching nodeset or elementset writer, chosen by fcbi ("YES" gives
''' node sets, "CENTER" gives element sets), and then its values are written. The caller's nodeset
''' and elementset counters are passed by reference and advanced once per set written. Every Femap
''' object used here comes from the shared App reference.
''' </summary>
Module ZalmeriaInitialCondition

    ''' <summary>
    ''' Set once, when the module is first touched. GetObject with an empty path attaches to an
    ''' already running Femap session instead of starting one. Every sub here takes its UserData,
    ''' Elem, Surface and Solid objects from this reference, so a Femap session must be open before
    ''' any of them is called.
    ''' </summary>
    Private App As femap.model = GetObject(, "femap.model")
    ''' <summary>
    ''' Reads the "initial_data_2D" index, then for each listed condition its own record
    ''' "initial_&lt;type&gt;_2D_&lt;i&gt;". Each condition with at least one surface or element
    ''' gets a set (node or element, per fcbi), an INITIAL-CONDITION block and a remembered
    ''' (condition, set) pair, and the SET-INITCONDITION table is written at the end. elementset and
    ''' nodeset are ByRef so the caller gets back the next free number: nodeset 10 with two
    ''' translated conditions in "YES" mode returns as 12.
    ''' </summary>
    Public Sub ZalmeriaInitialCondition2D(w, prop_topo, prop_id, fcbi, ByRef elementset, ByRef nodeset)

        Dim initial_cond_data As femap.UserData = App.feUserData
        Dim rc As Integer
        Dim title As Integer = 0
        Dim i As Integer
        Dim initial_cond_no As Integer
        Dim cond_no As Integer

        ' These lists are parallel per type. Entry k of a type's condition list pairs with entry k
        ' of that type's nodeset list in "YES" mode, or of its elementset list in "CENTER" mode.
        ' The other set list stays empty for the whole call.
        Dim initial_velocity_list As New ArrayList
        Dim initial_velocity_nodeset_list As New ArrayList
        Dim initial_velocity_elementset_list As New ArrayList
        Dim initial_pressure_list As New ArrayList
        Dim initial_pressure_nodeset_list As New ArrayList
        Dim initial_pressure_elementset_list As New ArrayList
        Dim initial_temperature_list As New ArrayList
        Dim initial_temperature_nodeset_list As New ArrayList
        Dim initial_temperature_elementset_list As New ArrayList
        Dim initial_turbulence_list As New ArrayList
        Dim initial_turbulence_nodeset_list As New ArrayList
        Dim initial_turbulence_elementset_list As New ArrayList

        ' There is one UserData buffer per condition type. Each is filled by GetTitle and emptied
        ' with Truncate(0) once its record has been read, so the next condition of the same type
        ' starts from an empty buffer.
        Dim pressure As femap.UserData = App.feUserData
        Dim turbulence As femap.UserData = App.feUserData
        Dim temperature As femap.UserData = App.feUserData
        Dim velocity As femap.UserData = App.feUserData
        Dim fdtype As Integer


        ' The index record holds the condition count, one further long, then a (condition number,
        ' type) pair per condition. ReadLong reads in sequence, so these reads must keep this
        ' order.
        rc = initial_cond_data.GetTitle("initial_data_2D")
        initial_cond_data.ReadLong(initial_cond_no) ' total number of initial conditions
        ' title is read only to step past that value, so the next ReadLong lands on the first
        ' condition number.
        initial_cond_data.ReadLong(title)
        ' VB evaluates the For upper bound once, so decrementing initial_cond_no inside the loop
        ' does not shorten it. The decrements only lower the count reported after the loop.
        For i = 1 To initial_cond_no
            initial_cond_data.ReadLong(cond_no) ' initial condition number
            initial_cond_data.ReadLong(fdtype) ' initial condition type
            ' fdtype picks the branch: 1 velocity, 2 pressure, 3 temperature, 4 turbulence. Any
            ' other value reads no per-type record and writes nothing for that condition.
            If fdtype = 1 Then ' initial velocity
                ' The record title uses i, the condition's position in the index, not cond_no. The
                ' per-type record must therefore be stored under that position, e.g. the third
                ' listed condition reads "initial_velocity_2D_3" whatever its number is.
                rc = velocity.GetTitle("initial_velocity_2D_" & i)
                Dim surface_no, element_no, apply_to As Integer
                Dim surface = Nothing
                Dim element = Nothing
                Dim u, v, w_vel As Double

                ' Field order in the record is surface count, surface IDs, element count, element
                ' IDs, the doubles, then apply_to. Each count is read before its array because
                ' ReadLongArray needs the length.
                velocity.ReadLong(surface_no)
                velocity.ReadLongArray(surface_no, surface)
                velocity.ReadLong(element_no)
                velocity.ReadLongArray(element_no, element)
                velocity.ReadDouble(u)
                velocity.ReadDouble(v)
                velocity.ReadDouble(w_vel)
                velocity.ReadLong(apply_to)

                ' A condition with no surfaces and no elements writes neither a set nor a value
                ' block. It is reported as an error and dropped from the translated count, e.g.
                ' three conditions with one empty end in "2 Initial Condition(s) Translated."
                If (surface_no <> 0) Or (element_no <> 0) Then
                    ' Node sets are built from the surfaces only. The element IDs are used
                    ' only in "CENTER" mode.
                    If fcbi = "YES" Then
                        ' The set is written before the value block and is named after the current
                        ' nodeset value. The increment after it reserves the following number for
                        ' the next set from any condition type.
                        Call output_2D_nodeset(w, nodeset, surface_no, surface)
                        initial_velocity_list.Add(cond_no)
                        initial_velocity_nodeset_list.Add(nodeset)
                        nodeset = nodeset + 1
                    ElseIf fcbi = "CENTER" Then
                        ' The current elementset value names the element set. The counter is
                        ' advanced here, not in the writer, because the writer receives it by
                        ' value.
                        Call output_2D_elementset(w, prop_topo, prop_id, elementset, surface_no, surface, element_no, element)
                        initial_velocity_list.Add(cond_no)
                        initial_velocity_elementset_list.Add(elementset)
                        elementset = elementset + 1
                    End If
                    ' This block is written in every mode. If fcbi is neither "YES" nor "CENTER",
                    ' no set is written and no table row will refer to this name.
                    w.writeline("INITIAL-CONDITION NAME=" & cond_no)
                    w.writeline(" 'Y-VELOCITY'  " & v)
                    w.writeline(" 'Z-VELOCITY'  " & w_vel)
                    w.WriteLine("*")
                Else
                    initial_cond_no = initial_cond_no - 1
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for initial boundary condition " & cond_no)
                End If
                velocity.Truncate(0)
            ElseIf fdtype = 2 Then ' initial pressure
                rc = pressure.GetTitle("initial_pressure_2D_" & i)
                Dim surface_no, apply_to, element_no As Integer
                Dim surface = Nothing
                Dim element = Nothing
                Dim pre As Double

                ' The pressure record carries a single double, pre, between the element IDs and
                ' apply_to. It otherwise follows the same layout as the velocity record.
                pressure.ReadLong(surface_no)
                pressure.ReadLongArray(surface_no, surface)
                pressure.ReadLong(element_no)
                pressure.ReadLongArray(element_no, element)
                pressure.ReadDouble(pre)
                pressure.ReadLong(apply_to)

                ' The same rule as for velocity applies: the condition needs at least one surface
                ' or element, otherwise it is reported and uncounted.
                If (surface_no <> 0) Or (element_no <> 0) Then
                    If fcbi = "YES" Then
                        Call output_2D_nodeset(w, nodeset, surface_no, surface)
                        initial_pressure_list.Add(cond_no)
                        initial_pressure_nodeset_list.Add(nodeset)
                        nodeset = nodeset + 1
                    ElseIf fcbi = "CENTER" Then
                        Call output_2D_elementset(w, prop_topo, prop_id, elementset, surface_no, surface, element_no, element)
                        initial_pressure_list.Add(cond_no)
                        initial_pressure_elementset_list.Add(elementset)
                        elementset = elementset + 1

                    End If
                    w.writeline("INITIAL-CONDITION NAME=" & cond_no)
                    w.writeline(" 'PRESSURE'  " & pre)
                    w.WriteLine("*")
                Else
                    initial_cond_no = initial_cond_no - 1
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for initial boundary condition " & cond_no)
                End If
                pressure.Truncate(0)
            ElseIf fdtype = 3 Then ' initial temperature
                rc = temperature.GetTitle("initial_temperature_2D_" & i)
                Dim surface_no, apply_to, element_no As Integer
                Dim surface = Nothing
                Dim element = Nothing
                Dim temper As Double

                ' The temperature record has the same layout as pressure, with one double, temper,
                ' before apply_to.
                temperature.ReadLong(surface_no)
                temperature.ReadLongArray(surface_no, surface)
                temperature.ReadLong(element_no)
                temperature.ReadLongArray(element_no, element)
                temperature.ReadDouble(temper)
                temperature.ReadLong(apply_to)


                If (surface_no <> 0) Or (element_no <> 0) Then
                    If fcbi = "YES" Then
                        Call output_2D_nodeset(w, nodeset, surface_no, surface)
                        initial_temperature_list.Add(cond_no)
                        initial_temperature_nodeset_list.Add(nodeset)
                        nodeset = nodeset + 1
                    ElseIf fcbi = "CENTER" Then
                        Call output_2D_elementset(w, prop_topo, prop_id, elementset, surface_no, surface, element_no, element)
                        initial_temperature_list.Add(cond_no)
                        initial_temperature_elementset_list.Add(elementset)
                        elementset = elementset + 1

                    End If
                    w.writeline("INITIAL-CONDITION NAME=" & cond_no)
                    w.writeline(" 'TEMPERATURE'  " & temper)
                    w.WriteLine("*")
                Else
                    initial_cond_no = initial_cond_no - 1
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for initial boundary condition " & cond_no)
                End If
                temperature.Truncate(0)
            ElseIf fdtype = 4 Then ' initial turbulence
                rc = turbulence.GetTitle("initial_turbulence_2D_" & i)
                Dim surface_no, element_no, apply_to As Integer
                Dim surface = Nothing
                Dim element = Nothing
                Dim k_energy, e_dissipation As Double

                ' The turbulence record holds two doubles, read in the order kinetic energy then
                ' dissipation, so they must have been stored in that order.
                turbulence.ReadLong(surface_no)
                turbulence.ReadLongArray(surface_no, surface)
                turbulence.ReadLong(element_no)
                turbulence.ReadLongArray(element_no, element)
                turbulence.ReadDouble(k_energy)
                turbulence.ReadDouble(e_dissipation)
                turbulence.ReadLong(apply_to)

                If (surface_no <> 0) Or (element_no <> 0) Then
                    If fcbi = "YES" Then
                        Call output_2D_nodeset(w, nodeset, surface_no, surface)
                        initial_turbulence_list.Add(cond_no)
                        initial_turbulence_nodeset_list.Add(nodeset)
                        nodeset = nodeset + 1
                    ElseIf fcbi = "CENTER" Then
                        Call output_2D_elementset(w, prop_topo, prop_id, elementset, surface_no, surface, element_no, element)
                        initial_turbulence_list.Add(cond_no)
                        initial_turbulence_elementset_list.Add(elementset)
                        elementset = elementset + 1

                    End If
                    ' Both turbulence values go into one block under the same condition name and
                    ' are closed by a single "*".
                    w.writeline("INITIAL-CONDITION NAME=" & cond_no)
                    w.writeline(" 'K-ENERGY'  " & k_energy)
                    w.writeline(" 'E-DISSIPATION'  " & e_dissipation)
                    w.WriteLine("*")
                Else
                    initial_cond_no = initial_cond_no - 1
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for initial boundary condition " & cond_no)
                End If
                turbulence.Truncate(0)

            End If
        Next i

        ' Only conditions that had entities are counted. If none remain, no message is shown and
        ' no table is written.
        If initial_cond_no > 0 Then App.feAppMessage(femap.zMessageColor.FCM_NORMAL, initial_cond_no & " Initial Condition(s) Translated.")

        ' The table is written only for the two known modes. Rows are grouped by type, not by
        ' input order: all velocity rows, then pressure, temperature and turbulence. For example,
        ' pressure condition 5 given nodeset 10 and velocity condition 7 given nodeset 11 produce
        ' "11 '7'" before "10 '5'".
        If fcbi = "YES" And initial_cond_no > 0 Then
            w.writeline("SET-INITCONDITION NODE-SET")
            ' If every condition had an unknown type, all lists are empty and only the header and
            ' the closing "*" are written.
            If initial_velocity_list.Count <> 0 Or initial_pressure_list.Count <> 0 Or _
                initial_temperature_list.Count <> 0 Or initial_turbulence_list.Count <> 0 Then
                For i = 0 To initial_velocity_list.Count - 1
                    ' Each row is the set number, a space, then the condition number in single
                    ' quotes. The condition number matches the NAME of the INITIAL-CONDITION block
                    ' written earlier.
                    w.writeline(initial_velocity_nodeset_list.Item(i) & " " & "'" & initial_velocity_list.Item(i) & "'")
                Next i
                For i = 0 To initial_pressure_list.Count - 1
                    w.writeline(initial_pressure_nodeset_list.Item(i) & " " & "'" & initial_pressure_list.Item(i) & "'")
                Next i

                For i = 0 To initial_temperature_list.Count - 1
                    w.writeline(initial_temperature_nodeset_list.Item(i) & " " & "'" & initial_temperature_list.Item(i) & "'")
                Next i
                For i = 0 To initial_turbulence_list.Count - 1
                    w.writeline(initial_turbulence_nodeset_list.Item(i) & " " & "'" & initial_turbulence_list.Item(i) & "'")
                Next i

            End If


            w.WriteLine("*")
        ElseIf fcbi = "CENTER" And initial_cond_no > 0 Then
            ' "CENTER" mode builds the same table from the element-set lists. The condition lists
            ' are shared with "YES" mode because only one mode fills them per call.
            w.writeline("SET-INITCONDITION ELEMENTS")
            If initial_velocity_list.Count <> 0 Or initial_pressure_list.Count <> 0 Or _
                initial_temperature_list.Count <> 0 Or initial_turbulence_list.Count <> 0 Then
                For i = 0 To initial_velocity_list.Count - 1
                    ' In "CENTER" mode, index i of a type's elementset list pairs with index i of
                    ' its condition list, because both were added together.
                    w.writeline(initial_velocity_elementset_list.Item(i) & " " & "'" & initial_velocity_list.Item(i) & "'")
                Next i
                For i = 0 To initial_pressure_list.Count - 1
                    w.writeline(initial_pressure_elementset_list.Item(i) & " " & "'" & initial_pressure_list.Item(i) & "'")
                Next i

                For i = 0 To initial_temperature_list.Count - 1
                    w.writeline(initial_temperature_elementset_list.Item(i) & " " & "'" & initial_temperature_list.Item(i) & "'")
                Next i
                For i = 0 To initial_turbulence_list.Count - 1
                    w.writeline(initial_turbulence_elementset_list.Item(i) & " " & "'" & initial_turbulence_list.Item(i) & "'")
                Next i
            End If

            w.WriteLine("*")
        End If


    End Sub
    ''' <summary>
    ''' Writes one element set named by elementset. It lists the elements meshed on each listed
    ''' surface, then each directly listed element, as "ID number" lines between "*" markers. number
    ''' is read from prop_topo: the row is the element's property position in prop_id, the column
    ''' its topology code. So every element's property ID must be present in prop_id.
    ''' </summary>
    Public Sub output_2D_elementset(w, prop_topo, prop_id, elementset, surface_no, surface, element_no, element)
        Dim status As Integer
        Dim number As Integer

        Dim elem As femap.Elem = App.feElem
        Dim elem_ids
        Dim elem_no As Integer
        Dim i, j As Integer
        Dim surf As femap.Surface = App.feSurface

        elem_ids = Nothing
        ' The header and its "*" are written even if no surface or element later yields a line,
        ' which leaves an empty set.
        w.writeline("ELEMENTSET NAME=" & elementset)
        w.WriteLine("*")
        'output surface items
        For i = 0 To surface_no - 1

            ' A surface that cannot be loaded is skipped without a message.
            status = surf.Get(surface(i))
            If status = femap.zReturnCode.FE_OK Then
                ' Elements fills elem_no and elem_ids with the elements attached to the loaded
                ' surface. A failure here leaves that surface out without a message.
                status = surf.Elements(elem_no, elem_ids)
                If status = femap.zReturnCode.FE_OK Then
                    For j = 0 To elem_no - 1
                        elem.Get(elem_ids(j))
                        ' The Get status is not checked on this path. The lookup uses whatever the
                        ' Elem object holds after the call.
                        number = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)
                        w.WriteLine(elem_ids(j) & " " & number)
                    Next j
                End If
                elem_ids = Nothing ' free the array
            End If
        Next i
        'output element items
        For i = 0 To element_no - 1

            ' Here Get returns FE_FAIL for a missing element. That element is reported and left out
            ' of the set, and the set continues.
            status = elem.Get(element(i))
            If status = femap.zReturnCode.FE_FAIL Then
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Element " & element(i) & " does not exist in definition of initial condition.")
            Else
                ' Any status other than FE_FAIL is treated as a loaded element.
                number = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)
                w.writeline(element(i) & " " & number)
            End If
        Next i
        w.WriteLine("*")

    End Sub
    ''' <summary>
    ''' Writes one node set named by nodeset, with one node ID per line for each listed surface
    ''' between the header and the closing "*". Surfaces that fail to load, or whose node query
    ''' fails, add nothing. A node shared by two listed surfaces is written once for each surface.
    ''' </summary>
    Public Sub output_2D_nodeset(w, nodeset, surface_no, surface)
        Dim status As Integer
        Dim count As Integer
        Dim surf As femap.Surface = App.feSurface
        Dim nodes = Nothing
        Dim i, j As Integer
        w.writeline("NODESET NAME=" & nodeset & " OPTION=NODE")
        w.WriteLine("*")
        For i = 0 To surface_no - 1

            status = surf.Get(surface(i))
            If status = femap.zReturnCode.FE_OK Then
                ' Nodes fills count and nodes for the surface loaded by the preceding Get.
                status = surf.Nodes(True, True, count, nodes)
                If status = femap.zReturnCode.FE_OK Then
                    For j = 0 To count - 1
                        w.writeline(nodes(j))
                    Next
                End If
                nodes = Nothing ' free the array
            End If
        Next i
        w.WriteLine("*")
    End Sub

    ''' <summary>
    ''' This is the 3D counterpart of the 2D driver. Each condition references solids, volumes and
    ''' elements, the records are named "_3D_", and velocity writes all three components. It shares
    ''' the same ByRef counter handling, grouped table and uncounted empty conditions.
    ''' </summary>
    Public Sub ZalmeriaInitialCondition3D(w, prop_topo, prop_id, fcbi, ByRef elementset, ByRef nodeset)

        Dim initial_cond_data As femap.UserData = App.feUserData
        Dim rc As Integer
        Dim title As Integer = 0
        Dim i As Integer
        Dim initial_cond_no As Integer
        Dim cond_no As Integer

        Dim initial_velocity_list As New ArrayList
        Dim initial_velocity_nodeset_list As New ArrayList
        Dim initial_velocity_elementset_list As New ArrayList
        Dim initial_pressure_list As New ArrayList
        Dim initial_pressure_nodeset_list As New ArrayList
        Dim initial_pressure_elementset_list As New ArrayList
        Dim initial_temperature_list As New ArrayList
        Dim initial_temperature_nodeset_list As New ArrayList
        Dim initial_temperature_elementset_list As New ArrayList
        Dim initial_turbulence_list As New ArrayList
        Dim initial_turbulence_nodeset_list As New ArrayList
        Dim initial_turbulence_elementset_list As New ArrayList


        Dim pressure As femap.UserData = App.feUserData
        Dim turbulence As femap.UserData = App.feUserData
        Dim temperature As femap.UserData = App.feUserData
        Dim velocity As femap.UserData = App.feUserData
        Dim fdtype As Integer


        ' The 3D index is read from its own title, so 2D and 3D conditions are counted and
        ' translated separately.
        rc = initial_cond_data.GetTitle("initial_data_3D")
        initial_cond_data.ReadLong(initial_cond_no) ' total number of initial conditions
        initial_cond_data.ReadLong(title)
        For i = 1 To initial_cond_no
            initial_cond_data.ReadLong(cond_no) ' initial condition number
            initial_cond_data.ReadLong(fdtype) ' initial condition type
            If fdtype = 1 Then ' initial velocity
                rc = velocity.GetTitle("initial_velocity_3D_" & i)
                ' The 3D record order is solid count, solid IDs, volume count, volume IDs, element
                ' count, element IDs, the doubles, then apply_to.
                Dim solid_no, volume_no, element_no, apply_to As Integer
                Dim solid = Nothing
                Dim volume = Nothing
                Dim element = Nothing
                Dim u, v, w_vel As Double

                velocity.ReadLong(solid_no)
                velocity.ReadLongArray(solid_no, solid)
                velocity.ReadLong(volume_no)
                velocity.ReadLongArray(volume_no, volume)
                velocity.ReadLong(element_no)
                velocity.ReadLongArray(element_no, element)
                velocity.ReadDouble(u)
                velocity.ReadDouble(v)
                velocity.ReadDouble(w_vel)
                velocity.ReadLong(apply_to)

                ' A condition qualifies if any one of its three lists is non-empty. Only the
                ' solids and volumes feed a node set, while the element IDs are used only in
                ' "CENTER" mode.
                If (solid_no <> 0) Or (volume_no <> 0) Or (element_no <> 0) Then
                    If fcbi = "YES" Then
                        ' Solids and volumes go into one node set for the condition, so a single
                        ' set number is recorded.
                        Call output_3D_nodeset(w, nodeset, solid_no, solid, volume_no, volume)
                        initial_velocity_list.Add(cond_no)
                        initial_velocity_nodeset_list.Add(nodeset)
                        nodeset = nodeset + 1
                    ElseIf fcbi = "CENTER" Then
                        Call output_3D_elementset(w, prop_topo, prop_id, elementset, solid_no, solid, volume_no, volume, element_no, element)
                        initial_velocity_list.Add(cond_no)
                        initial_velocity_elementset_list.Add(elementset)
                        elementset = elementset + 1

                    End If
                    w.writeline("INITIAL-CONDITION NAME=" & cond_no)

                    ' The 3D velocity block has three component lines, in X, Y, Z order, under one
                    ' name.
                    w.writeline(" 'X-VELOCITY'  " & u)
                    w.writeline(" 'Y-VELOCITY'  " & v)
                    w.writeline(" 'Z-VELOCITY'  " & w_vel)
                    w.WriteLine("*")
                Else
                    initial_cond_no = initial_cond_no - 1
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for initial boundary condition " & cond_no)
                End If
                velocity.Truncate(0)
            ElseIf fdtype = 2 Then ' initial pressure
                rc = pressure.GetTitle("initial_pressure_3D_" & i)
                Dim solid_no, apply_to As Integer
                Dim volume_no, element_no As Integer
                Dim solid = Nothing
                Dim volume = Nothing
                Dim element = Nothing
                Dim pre As Double

                ' The pressure record follows the 3D layout with one double, pre, before apply_to.
                pressure.ReadLong(solid_no)
                pressure.ReadLongArray(solid_no, solid)
                pressure.ReadLong(volume_no)
                pressure.ReadLongArray(volume_no, volume)
                pressure.ReadLong(element_no)
                pressure.ReadLongArray(element_no, element)
                pressure.ReadDouble(pre)
                pressure.ReadLong(apply_to)

                If (solid_no <> 0) Or (volume_no <> 0) Or (element_no <> 0) Then
                    If fcbi = "YES" Then
                        Call output_3D_nodeset(w, nodeset, solid_no, solid, volume_no, volume)
                        initial_pressure_list.Add(cond_no)
                        initial_pressure_nodeset_list.Add(nodeset)
                        nodeset = nodeset + 1
                    ElseIf fcbi = "CENTER" Then
                        Call output_3D_elementset(w, prop_topo, prop_id, elementset, solid_no, solid, volume_no, volume, element_no, element)
                        initial_pressure_list.Add(cond_no)
                        initial_pressure_elementset_list.Add(elementset)
                        elementset = elementset + 1

                    End If
                    w.writeline("INITIAL-CONDITION NAME=" & cond_no)
                    w.writeline(" 'PRESSURE'  " & pre)
                    w.WriteLine("*")
                Else
                    initial_cond_no = initial_cond_no - 1
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for initial boundary condition " & cond_no)
                End If
                pressure.Truncate(0)
            ElseIf fdtype = 3 Then ' initial temperature
                rc = temperature.GetTitle("initial_temperature_3D_" & i)
                Dim solid_no, apply_to As Integer
                Dim volume_no, element_no As Integer
                Dim solid = Nothing
                Dim volume = Nothing
                Dim element = Nothing
                Dim temper As Double

                ' The temperature record follows the 3D layout with one double, temper, before
                ' apply_to.
                temperature.ReadLong(solid_no)
                temperature.ReadLongArray(solid_no, solid)
                temperature.ReadLong(volume_no)
                temperature.ReadLongArray(volume_no, volume)
                temperature.ReadLong(element_no)
                temperature.ReadLongArray(element_no, element)
                temperature.ReadDouble(temper)
                temperature.ReadLong(apply_to)

                If (solid_no <> 0) Or (volume_no <> 0) Or (element_no <> 0) Then
                    If fcbi = "YES" Then
                        Call output_3D_nodeset(w, nodeset, solid_no, solid, volume_no, volume)
                        initial_temperature_list.Add(cond_no)
                        initial_temperature_nodeset_list.Add(nodeset)
                        nodeset = nodeset + 1
                    ElseIf fcbi = "CENTER" Then
                        Call output_3D_elementset(w, prop_topo, prop_id, elementset, solid_no, solid, volume_no, volume, element_no, element)
                        initial_temperature_list.Add(cond_no)
                        initial_temperature_elementset_list.Add(elementset)
                        elementset = elementset + 1

                    End If
                    w.writeline("INITIAL-CONDITION NAME=" & cond_no)
                    w.writeline(" 'TEMPERATURE'  " & temper)
                    w.WriteLine("*")
                Else
                    initial_cond_no = initial_cond_no - 1
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for initial boundary condition " & cond_no)
                End If
                temperature.Truncate(0)
            ElseIf fdtype = 4 Then ' initial turbulence
                rc = turbulence.GetTitle("initial_turbulence_3D_" & i)
                Dim solid_no, volume_no, element_no, apply_to As Integer
                Dim solid = Nothing
                Dim volume = Nothing
                Dim element = Nothing
                Dim k_energy, e_dissipation As Double

                ' The turbulence record holds two doubles, kinetic energy then dissipation, after
                ' the three ID lists.
                turbulence.ReadLong(solid_no)
                turbulence.ReadLongArray(solid_no, solid)
                turbulence.ReadLong(volume_no)
                turbulence.ReadLongArray(volume_no, volume)
                turbulence.ReadLong(element_no)
                turbulence.ReadLongArray(element_no, element)
                turbulence.ReadDouble(k_energy)
                turbulence.ReadDouble(e_dissipation)
                turbulence.ReadLong(apply_to)

                If (solid_no <> 0) Or (volume_no <> 0) Or (element_no <> 0) Then
                    If fcbi = "YES" Then
                        Call output_3D_nodeset(w, nodeset, solid_no, solid, volume_no, volume)
                        initial_turbulence_list.Add(cond_no)
                        initial_turbulence_nodeset_list.Add(nodeset)
                        nodeset = nodeset + 1
                    ElseIf fcbi = "CENTER" Then
                        Call output_3D_elementset(w, prop_topo, prop_id, elementset, solid_no, solid, volume_no, volume, element_no, element)
                        initial_turbulence_list.Add(cond_no)
                        initial_turbulence_elementset_list.Add(elementset)
                        elementset = elementset + 1

                    End If
                    w.writeline("INITIAL-CONDITION NAME=" & cond_no)
                    w.writeline(" 'K-ENERGY'  " & k_energy)
                    w.writeline(" 'E-DISSIPATION'  " & e_dissipation)
                    w.WriteLine("*")
                Else
                    initial_cond_no = initial_cond_no - 1
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for initial boundary condition " & cond_no)
                End If
                turbulence.Truncate(0)

            End If
        Next i

        ' As in 2D, the message counts only conditions with at least one solid, volume or element.
        If initial_cond_no > 0 Then App.feAppMessage(femap.zMessageColor.FCM_NORMAL, initial_cond_no & " Initial Condition(s) Translated.")

        ' The same table layout as in 2D: rows grouped by type, each pairing a set number with a
        ' quoted condition number.
        If fcbi = "YES" And initial_cond_no > 0 Then
            w.writeline("SET-INITCONDITION NODE-SET")
            If initial_velocity_list.Count <> 0 Or initial_pressure_list.Count <> 0 Or _
                initial_temperature_list.Count <> 0 Or initial_turbulence_list.Count <> 0 Then
                For i = 0 To initial_velocity_list.Count - 1
                    w.writeline(initial_velocity_nodeset_list.Item(i) & " " & "'" & initial_velocity_list.Item(i) & "'")
                Next i
                For i = 0 To initial_pressure_list.Count - 1
                    w.writeline(initial_pressure_nodeset_list.Item(i) & " " & "'" & initial_pressure_list.Item(i) & "'")
                Next i

                For i = 0 To initial_temperature_list.Count - 1
                    w.writeline(initial_temperature_nodeset_list.Item(i) & " " & "'" & initial_temperature_list.Item(i) & "'")
                Next i
                For i = 0 To initial_turbulence_list.Count - 1
                    w.writeline(initial_turbulence_nodeset_list.Item(i) & " " & "'" & initial_turbulence_list.Item(i) & "'")
                Next i

            End If


            w.WriteLine("*")
        ElseIf fcbi = "CENTER" And initial_cond_no > 0 Then
            ' The element-set variant of the table, written only in "CENTER" mode.
            w.writeline("SET-INITCONDITION ELEMENTS")
            If initial_velocity_list.Count <> 0 Or initial_pressure_list.Count <> 0 Or _
                initial_temperature_list.Count <> 0 Or initial_turbulence_list.Count <> 0 Then
                For i = 0 To initial_velocity_list.Count - 1
                    w.writeline(initial_velocity_elementset_list.Item(i) & " " & "'" & initial_velocity_list.Item(i) & "'")
                Next i
                For i = 0 To initial_pressure_list.Count - 1
                    w.writeline(initial_pressure_elementset_list.Item(i) & " " & "'" & initial_pressure_list.Item(i) & "'")
                Next i

                For i = 0 To initial_temperature_list.Count - 1
                    w.writeline(initial_temperature_elementset_list.Item(i) & " " & "'" & initial_temperature_list.Item(i) & "'")
                Next i
                For i = 0 To initial_turbulence_list.Count - 1
                    w.writeline(initial_turbulence_elementset_list.Item(i) & " " & "'" & initial_turbulence_list.Item(i) & "'")
                Next i
            End If

            w.WriteLine("*")
        End If

    End Sub
    ''' <summary>
    ''' Writes one element set from the elements of each listed solid, each listed volume and each
    ''' directly listed element, in that order. Only TETRA4, WEDGE6 and BRICK8 elements are written;
    ''' other topologies are passed over silently. The prop_topo lookup still runs for them first,
    ''' so their property must also be in prop_id.
    ''' </summary>
    Public Sub output_3D_elementset(w, prop_topo, prop_id, elementset, solid_no, solid, volume_no, volume, element_no, element)
        Dim status As Integer
        Dim number As Integer

        Dim elem As femap.Elem = App.feElem
        Dim elem_ids
        Dim elem_no As Integer
        ' One Solid object serves both the solid IDs and the volume IDs. Each Get loads the next
        ' ID into it and replaces the previous one.
        Dim solid_vol As femap.Solid = App.feSolid
        Dim i, j As Integer


        elem_ids = Nothing
        w.writeline("ELEMENTSET NAME=" & elementset)
        w.WriteLine("*")
        'output solid items
        For i = 0 To solid_no - 1

            ' Solids that fail to load are skipped without a message.
            status = solid_vol.Get(solid(i))
            If status = femap.zReturnCode.FE_OK Then
                status = solid_vol.Elements(elem_no, elem_ids)
                If status = femap.zReturnCode.FE_OK Then
                    For j = 0 To elem_no - 1
                        elem.Get(elem_ids(j))
                        number = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)
                        ' The three Case arms write the same line. The Select only acts as a
                        ' filter that drops every other topology.
                        Select Case elem.topology
                            Case femap.zTopologyType.FTO_TETRA4
                                w.WriteLine(elem_ids(j) & " " & number)
                            Case femap.zTopologyType.FTO_WEDGE6
                                w.WriteLine(elem_ids(j) & " " & number)
                            Case femap.zTopologyType.FTO_BRICK8
                                w.WriteLine(elem_ids(j) & " " & number)
                        End Select

                    Next j
                End If
                elem_ids = Nothing ' free the array
            End If
        Next i
        'output  volume items
        For i = 0 To volume_no - 1

            ' Volume IDs are loaded through the same Solid object. A volume that fails to load or
            ' to return elements is skipped without a message.
            status = solid_vol.Get(volume(i))
            If status = femap.zReturnCode.FE_OK Then
                status = solid_vol.Elements(elem_no, elem_ids)
                If status = femap.zReturnCode.FE_OK Then
                    For j = 0 To elem_no - 1
                        elem.Get(elem_ids(j))
                        number = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)
                        Select Case elem.topology
                            Case femap.zTopologyType.FTO_TETRA4
                                w.WriteLine(elem_ids(j) & " " & number)
                            Case femap.zTopologyType.FTO_WEDGE6
                                w.WriteLine(elem_ids(j) & " " & number)
                            Case femap.zTopologyType.FTO_BRICK8
                                w.WriteLine(elem_ids(j) & " " & number)
                        End Select
                    Next j
                End If
                elem_ids = Nothing ' free the array
            End If
        Next i


        'output element items
        For i = 0 To element_no - 1

            status = elem.Get(element(i))
            ' Only FE_FAIL is reported. Any other status is taken as a loaded element.
            If status = femap.zReturnCode.FE_FAIL Then
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Element " & element(i) & " does not exist in definition of initial condition.")
            Else
                number = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)
                ' A directly listed element with another topology is dropped without a message,
                ' unlike a missing element, which is reported.
                Select Case elem.topology
                    Case femap.zTopologyType.FTO_TETRA4
                        w.writeline(element(i) & " " & number)
                    Case femap.zTopologyType.FTO_WEDGE6
                        w.writeline(element(i) & " " & number)
                    Case femap.zTopologyType.FTO_BRICK8
                        w.writeline(element(i) & " " & number)
                End Select
            End If
        Next i
        w.WriteLine("*")

    End Sub
    ''' <summary>
    ''' Writes one node set named by nodeset, with the nodes of each listed solid followed by those
    ''' of each listed volume. No check removes duplicates, so shared nodes repeat. Element IDs are
    ''' never passed here.
    ''' </summary>
    Public Sub output_3D_nodeset(w, nodeset, solid_no, solid, volume_no, volume)
        Dim status As Integer
        Dim count As Integer
        Dim solid_vol As femap.Solid = App.feSolid
        Dim nodes = Nothing
        Dim i, j As Integer

        w.writeline("NODESET NAME=" & nodeset & " OPTION=NODE")
        w.WriteLine("*")
        For i = 0 To solid_no - 1

            ' A solid that fails to load or to return nodes contributes nothing and raises no
            ' message.
            status = solid_vol.Get(solid(i))
            If status = femap.zReturnCode.FE_OK Then
                status = solid_vol.Nodes(True, True, count, nodes)
                If status = femap.zReturnCode.FE_OK Then
                    For j = 0 To count - 1
                        w.writeline(nodes(j))
                    Next
                End If
                nodes = Nothing ' free the array
            End If
        Next i

        For i = 0 To volume_no - 1

            ' Volume IDs are loaded through the same Solid object as the solids, so each Get
            ' replaces the previously loaded entity.
            status = solid_vol.Get(volume(i))
            If status = femap.zReturnCode.FE_OK Then
                status = solid_vol.Nodes(True, True, count, nodes)
                If status = femap.zReturnCode.FE_OK Then
                    For j = 0 To count - 1
                        w.writeline(nodes(j))
                    Next
                End If
                nodes = Nothing ' free the array
            End If
        Next i

        ' The closing "*" ends the set even when no node line was written.
        w.WriteLine("*")
    End Sub


End Module
