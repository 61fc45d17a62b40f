' Converts the three-dimensional special boundary conditions stored in the model's user data into
' solver input text written through w. A master record gives a count and, for each condition, an
' ID and a type code. The code selects a per-condition record whose entity lists and parameters
' are read in a fixed sequence, expanded into an element-face set or a node set, and followed by a
' condition or load header. Set numbers, applied-load row numbers and the referenced load-function
' numbers live in ByRef arguments shared with the caller, and they grow as output is written.
' Pressure, fixed-pressure, velocity and turbulence loads are also gathered into parallel lists
' and written last as one applied-load table.
Partial Module ZalmeriaBoundaryCondition
    ''' <summary>
    ''' w must expose WriteLine. prop_id is searched with IndexOf to find the row of prop_topo for
    ''' an element's property, and the element's topology value selects the column. bc_faceset,
    ''' bc_nodeset and apply_bc are running numbers: each set or applied-load row written here takes
    ''' the current value and then advances it, so on return they hold the next free number for
    ''' whatever writes after this method. load_func_array receives the load-function numbers this
    ''' method refers to, through late-bound Add calls.
    ''' </summary>
    Sub ZalmeriaBoundary3D(ByVal w As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByRef bc_faceset As Object, ByRef bc_nodeset As Object, ByRef apply_bc As Object, ByRef load_func_array As Object)

        'User Data for Boundary Condition Definitions
        Dim fem As femap.UserData = App.feUserData
        ' There is one UserData object per condition type. Inside the loop each is pointed at a
        ' stored record with GetTitle and truncated after reading, so the same object is reused
        ' when several conditions share a type.
        Dim wall3D As femap.UserData = App.feUserData
        Dim fsi3D As femap.UserData = App.feUserData
        Dim boundarypressure3D As femap.UserData = App.feUserData
        Dim fixedpressure3D As femap.UserData = App.feUserData
        Dim inletvelocity3D As femap.UserData = App.feUserData
        Dim inletturbulence3D As femap.UserData = App.feUserData
        Dim gap3D As femap.UserData = App.feUserData
        Dim movingwall3D As femap.UserData = App.feUserData

        'Initialize for boundary pressure boundary condition
        Dim bc_traction_name As New ArrayList
        ' The four traction lists are filled together in the boundary-pressure branch, one entry
        ' each per condition that had entities. Index i of each list therefore describes the same
        ' condition when the applied-load table is written at the end.
        Dim bc_traction_faceset As New ArrayList
        Dim bc_traction_load As New ArrayList
        Dim bc_traction_load_mat As New ArrayList

        'Initialize for fixed pressure boundary condition
        Dim bc_fixedpressure_name As New ArrayList
        ' These are parallel lists for fixed-pressure conditions, added to in step so that entry i
        ' of each belongs to one condition. They feed the NODAL-PRESSURE rows of the applied-load
        ' table.
        Dim bc_fixedpressure_nodeset As New ArrayList
        Dim bc_fixedpressure_load_mat As New ArrayList

        'Initialize for inlet velocity boundary condition
        Dim bc_inlet_velocity_name As New ArrayList
        ' These are parallel lists for inlet-velocity conditions. The node set number and the
        ' one-based function number stored at the same index are written together as one VELOCITY
        ' row.
        Dim bc_inlet_velocity_nodeset As New ArrayList
        Dim bc_inlet_velocity_load_data As New ArrayList
        ' Velocity components are kept as strings and written verbatim after VX=, VY= and VZ=, so
        ' the text stored in the record reaches the output unchanged.
        Dim vxNo, vyNo, vzNo As String 'Velocity direction variables

        'Initialize for inlet turbulence boundary condition
        Dim bc_turb_name As New ArrayList
        ' These are parallel lists for inlet-turbulence conditions. They are filled only when the
        ' condition produced a node set, and they are read back by index for the TURBULENCE rows.
        Dim bc_turb_nodeset As New ArrayList
        Dim bc_turb_load_mat As New ArrayList

        'Gap boundary condition variables
        Dim gapstatus, gaptype As String


        'FEMAP Entity Objects
        Dim feNode As femap.Node = App.feNode
        ' These entity objects are shared by all branches that use them. Each Get call reloads the
        ' object with the requested entity, so a property read afterwards belongs to the entity
        ' most recently loaded.
        Dim feElem As femap.Elem = App.feElem
        Dim fePoint As femap.Point = App.fePoint
        Dim feCurve As femap.Curve = App.feCurve
        Dim feSurface As femap.Surface = App.feSurface

        'Element Variables--------------------------------------------------------------------------
        Dim eids As Object = Nothing
        ' These are output arrays for Surface.ElementFaces: eids receives element IDs, and faceids
        ' receives the matching face numbers at the same index. faceNo gives how many pairs came
        ' back. Both arrays are set back to Nothing after each surface, so the next call fills
        ' fresh arrays.
        Dim faceids As Object = Nothing
        Dim faceNo As Integer
        Dim propID_num As Integer

        'Node Variables
        Dim NoID As Object = Nothing
        ' NoID_num and NoID receive the count and the ID array returned by the Nodes calls on
        ' points, curves and surfaces. NoID is cleared after each entity in the same way as eids.
        Dim NoID_num As Integer

        'Element Face Numbering
        Dim r() As Integer = {4, 3, 1, 2}
        ' Same lookup for wedge faces 1 to 5: face 1 gives -3, face 2 gives 3, face 3 gives 2,
        ' face 4 gives -1 and face 5 gives -2.
        Dim s() As Integer = {-3, 3, 2, -1, -2}
        ' Brick faces 1 to 6 use the wedge codes for the first five faces and add face 6, which
        ' gives 1.
        Dim q() As Integer = {-3, 3, 2, -1, -2, 1}

        'Initialize and Declare Variables-------------------------------------
        Dim rc As Integer
        ' bccount starts as the stored number of conditions. It drops by one for each condition
        ' skipped for having no entities, so its final value is what the summary message reports.
        Dim bccount, bcID, bcType As Integer

        'Variables for Special Solver Boundary Conditions------------------------
        Dim dx, dy, dz, x0, y0, z0 As Double


        '----------------------------------------------------------------------------------
        'Boundary Conditions
        '----------------------------------------------------------------------------------

        Dim nError As Integer
        ' This is the starting value before the master record's second stored long is read into
        ' it.
        nError = 0

        'Read Boundary Condition Data from Database
        rc = fem.GetTitle("special_bc_3D")

        ' The master record is read sequentially: first the condition count, then one more long,
        ' then an ID and type pair per condition. Each Read call consumes the next stored value,
        ' so the order of these reads must match the layout of the record.
        fem.ReadLong(bccount)
        ' Reading this value moves past the second long, so the loop's first ReadLong lands on the
        ' first condition ID.
        fem.ReadLong(nError)
        ' The end value of a For loop is evaluated once, when the loop starts. Decrementing
        ' bccount inside the body therefore does not shorten the loop, and each index from 1 to
        ' the original count is visited.
        For i = 1 To bccount

            'Read Boundary Condition Data
            fem.ReadLong(bcID)
            ' The type code picks the branch below. The per-condition record title is built from
            ' the loop index i, not from bcID, so the i-th pair in the master record and the
            ' record titled with suffix i must describe the same condition.
            fem.ReadLong(bcType)

            ' Judged by the record titles, codes 1 to 8 select wall, fluid-structure, boundary
            ' pressure, fixed pressure, inlet velocity, inlet turbulence, gap and moving wall.
            ' Codes 1, 2, 3, 7 and 8 produce element-face sets; codes 4, 5 and 6 produce node
            ' sets.
            Select Case bcType
                ' A wall condition reads surfaces and explicitly listed element faces, writes them
                ' as an ELFACESET, then writes a WALL header that refers to that set.
                Case 1
                    'Get Title for each Boundary Condition and Read BC data
                    rc = wall3D.GetTitle("bc_wall_3D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim facelist As Object = Nothing
                    ' These lists are declared inside the Case with an initializer, so they are
                    ' reset to Nothing each time the branch runs. No list carries over from an
                    ' earlier condition.
                    Dim elemlist As Object = Nothing
                    Dim nodelist As Object = Nothing


                    'Variables
                    Dim elem_type As String = "CONVENTIONAL"
                    Dim elem_load As String = "HEAT-FLUX"
                    Dim bccurvno As Integer
                    Dim bccurvmatno As Integer
                    Dim bccurvmatval As Double
                    Dim bcTHERMval As Double
                    Dim bccurvTHERMno As Integer
                    Dim bcZeroVelocityID, bcSlipID, bcSlipBoundID As Integer

                    ' Each entity list is stored as a count followed by that many IDs. In this
                    ' branch nodelist is later used as a list of face numbers, paired by position
                    ' with elemlist.
                    Dim bcnodecount, bcelemcount, bcfacecount As Integer

                    'Read Boundary Condition Entity IDs
                    wall3D.ReadLong(bcfacecount)
                    ' ReadLongArray fills facelist with bcfacecount values, so the count read just
                    ' before must be the one that prefixes this array in the record.
                    wall3D.ReadLongArray(bcfacecount, facelist)
                    wall3D.ReadLong(bcelemcount)
                    wall3D.ReadLongArray(bcelemcount, elemlist)
                    wall3D.ReadLong(bcnodecount)
                    wall3D.ReadLongArray(bcnodecount, nodelist)

                    'Read Boundary Condition Load Data
                    wall3D.ReadLong(bcSlipID)
                    ' The wall parameters must be read in exactly this sequence, which differs
                    ' from the FSI and moving-wall records. Moving or dropping any read shifts
                    ' every field after it.
                    wall3D.ReadString(elem_type)
                    wall3D.ReadDouble(bcTHERMval)
                    wall3D.ReadLong(bccurvTHERMno)
                    wall3D.ReadDouble(dx)
                    wall3D.ReadDouble(dy)
                    wall3D.ReadDouble(dz)
                    wall3D.ReadDouble(x0)
                    wall3D.ReadDouble(y0)
                    wall3D.ReadDouble(z0)
                    wall3D.ReadString(elem_load)
                    wall3D.ReadDouble(bccurvmatval)
                    wall3D.ReadLong(bccurvno)
                    wall3D.ReadLong(bccurvmatno)
                    wall3D.ReadLong(bcZeroVelocityID)
                    wall3D.ReadLong(bcSlipBoundID)

                    'add load function to array
                    If bccurvTHERMno <> 0 Then
                        ' A nonzero thermal curve number is recorded in load_func_array as stored,
                        ' then raised by one, so the header writes the one-based form: a stored 3
                        ' is recorded as 3 and written as NCURVT=4. Zero is neither recorded nor
                        ' changed, so NCURVT=0 is written.
                        load_func_array.Add(bccurvTHERMno)
                        bccurvTHERMno = bccurvTHERMno + 1
                    End If

                    ' The thermal-load curve written as NCURT gets the same treatment. Both
                    ' additions happen before the entity check, so these numbers are recorded even
                    ' when the condition is then skipped for having no faces or elements.
                    If bccurvno <> 0 Then
                        load_func_array.Add(bccurvno)
                        bccurvno = bccurvno + 1
                    End If

                    'Write Out Boundary Condition
                    If bcfacecount <> 0 Or bcelemcount <> 0 Then
                        ' A face set is written only when surfaces or explicit element faces were
                        ' given. Its name is the current bc_faceset, which the header's set
                        ' reference reuses before the counter advances.
                        w.WriteLine("ELFACESET NAME= " & bc_faceset & " OPTION=ELFACE")
                        w.WriteLine("*")

                        'BC Element Faces
                        For elemfacecnt = 0 To bcfacecount - 1
                            ' A surface that cannot be loaded is passed over without a message,
                            ' unlike missing elements and nodes below.
                            rc = feSurface.Get(facelist(elemfacecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                ' The call returns the element faces lying on the loaded surface
                                ' as faceNo pairs of element ID and face number.
                                rc = feSurface.ElementFaces(False, 1, 0, faceNo, eids, faceids)
                                If rc = femap.zReturnCode.FE_OK Then
                                    For elemcnt = 0 To faceNo - 1
                                        feElem.Get(eids(elemcnt))
                                        ' The row comes from the position of the element's
                                        ' property in prop_id, and the column from the element's
                                        ' topology value. Every property used by these elements
                                        ' must appear in prop_id for the lookup to find a row.
                                        propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                                        Select Case feElem.topology
                                            Case Is = femap.zTopologyType.FTO_TETRA4
                                                ' Each face line holds the mapped face code, the
                                                ' element ID and the looked-up property value. For
                                                ' example, tetrahedron 57 with face 2 on the surface
                                                ' and a lookup value of 3 is written as 3 57 3.
                                                w.WriteLine("" & r(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Is = femap.zTopologyType.FTO_WEDGE6
                                                w.WriteLine("" & s(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Is = femap.zTopologyType.FTO_BRICK8
                                                w.WriteLine("" & q(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Else
                                                ' Shapes other than four-node tetrahedra, six-node
                                                ' wedges and eight-node bricks are left out of the
                                                ' set. The jump lands on the label just before Next,
                                                ' so the loop simply moves to the next element.
                                                GoTo end_of_elem_case_wall3D
                                        End Select
end_of_elem_case_wall3D:
                                    Next elemcnt
                                End If
                                ' These are cleared here so the next surface's ElementFaces call
                                ' receives empty variables.
                                eids = Nothing
                                faceids = Nothing
                            End If
                        Next elemfacecnt


                        'BC Elements
                        For elemlistcnt = 0 To bcelemcount - 1
                            ' For explicitly listed element faces, elemlist gives the element and
                            ' the entry at the same position in nodelist gives its face number.
                            ' nodelist therefore needs at least bcelemcount entries.
                            rc = feElem.Get(elemlist(elemlistcnt))
                            ' Only a return of FE_FAIL is treated as missing. The element is then
                            ' left out of the set and a warning is issued.
                            If rc = femap.zReturnCode.FE_FAIL Then
                                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Element " & elemlist(elemlistcnt) & " does not exist in definition of wall boundary condition " & bcID & ".")
                                GoTo end_of_elemlist_cnt_wall3D
                            End If

                            ' This is the same property lookup as for surface faces, applied to
                            ' the element just loaded.
                            propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                            Select Case feElem.topology
                                Case Is = femap.zTopologyType.FTO_TETRA4
                                    ' Example: elemlist entry 120 paired with nodelist entry 4, on
                                    ' a brick with lookup value 2, is written as -1 120 2, since
                                    ' q(3) is -1.
                                    w.WriteLine("" & r(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Is = femap.zTopologyType.FTO_WEDGE6
                                    w.WriteLine("" & s(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Is = femap.zTopologyType.FTO_BRICK8
                                    w.WriteLine("" & q(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Else
                                    GoTo end_of_elemlist_cnt_wall3D
                            End Select
end_of_elemlist_cnt_wall3D:
                        Next elemlistcnt

                        'End the Boundary Element Face Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("BOUNDARY-CONDITION WALL NAME=" & bcID + 10000 & " GTYPE=ELFACESET" & " SLIPC=" & bcSlipID & ",")
                        ' The header continues over several lines, each ending in a comma except
                        ' the last. The values are those read from the wall record, with curve
                        ' numbers already raised by one where they were nonzero.
                        w.writeline("                   VTYPE=" & elem_type & " VT=" & bcTHERMval & " NCURVT=" & bccurvTHERMno & ",")
                        w.writeline("                   DX=" & dx & " DY=" & dy & " DZ=" & dz & ",")
                        w.writeline("                   X0=" & x0 & " Y0=" & y0 & " Z0=" & z0 & ",")
                        w.writeline("                   THERMAL=" & elem_load & " TVALUE=" & bccurvmatval & " NCURT=" & bccurvno & ",")
                        w.writeline("                   ALE-FACE=" & bcZeroVelocityID & " SLIP-BOUND=" & bcSlipBoundID)
                        w.writeline("*")
                        ' The condition refers to the face set by the same number used in the
                        ' ELFACESET line above, followed by 0.
                        w.WriteLine("" & bc_faceset & " 0")
                        w.writeline("*")

                        'Increment Boundary Condition Face Set Counter
                        bc_faceset = bc_faceset + 1
                    Else
                        ' A condition with no faces or elements writes nothing and is dropped from
                        ' the translated count. An error message names it by bcID.
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    ' The record held by this object is truncated to zero length before the loop
                    ' moves on.
                    wall3D.Truncate(0)
                    facelist = Nothing

                ' A fluid-structure condition is processed like a wall, but its header adds
                ' FSBOUNDARY and has no ALE-FACE or SLIP-BOUND line.
                Case 2
                    'Warning for fluid-structure interaction
                    If ZalmeriaAnalysisSettings.fsi_interaction = "NO" Then
                        ' MsgBox is modal and waits for the user. The warning does not stop
                        ' processing: after it is dismissed and logged, the condition is still
                        ' read and written.
                        MsgBox("FSI analysis is not currently active, please turn it on in Analysis Settings", vbInformation, "Warning")
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "FSI analysis is not currently active, please turn it on in Analysis Settings")
                    End If

                    'Get Title for each Boundary Condition and Read BC data
                    rc = fsi3D.GetTitle("bc_fsi_3D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim facelist As Object = Nothing
                    ' As in the wall branch, these lists are fresh each time this branch executes.
                    Dim elemlist As Object = Nothing
                    Dim nodelist As Object = Nothing

                    'Variables
                    Dim elem_type As String = "CONVENTIONAL"
                    Dim elem_load As String = "HEAT-FLUX"
                    Dim bccurvno As Integer
                    Dim bccurvmatno As Integer
                    Dim bccurvmatval As Double
                    Dim bcTHERMval As Double
                    Dim bccurvTHERMno As Integer
                    Dim bcSlipID As Integer
                    Dim bcZeroVelocityID As Integer

                    Dim bcnodecount, bcelemcount, bcfacecount As Integer

                    'Read Boundary Condition Entity IDs
                    fsi3D.ReadLong(bcfacecount)
                    fsi3D.ReadLongArray(bcfacecount, facelist)
                    fsi3D.ReadLong(bcelemcount)
                    fsi3D.ReadLongArray(bcelemcount, elemlist)
                    fsi3D.ReadLong(bcnodecount)
                    fsi3D.ReadLongArray(bcnodecount, nodelist)

                    'Read Boundary Condition Load Data
                    fsi3D.ReadLong(bcSlipID)
                    ' The FSI record stores its second ID directly after the slip value, earlier
                    ' than the wall record does, and it ends after the two curve numbers. The
                    ' reads mirror that layout.
                    fsi3D.ReadLong(bcZeroVelocityID)
                    fsi3D.ReadString(elem_type)
                    fsi3D.ReadDouble(bcTHERMval)
                    fsi3D.ReadLong(bccurvTHERMno)
                    fsi3D.ReadDouble(dx)
                    fsi3D.ReadDouble(dy)
                    fsi3D.ReadDouble(dz)
                    fsi3D.ReadDouble(x0)
                    fsi3D.ReadDouble(y0)
                    fsi3D.ReadDouble(z0)
                    fsi3D.ReadString(elem_load)
                    fsi3D.ReadDouble(bccurvmatval)
                    fsi3D.ReadLong(bccurvno)
                    fsi3D.ReadLong(bccurvmatno)

                    'add load function to array
                    If bccurvTHERMno <> 0 Then
                        ' Curve numbers are handled as for walls: nonzero values are recorded as
                        ' stored and written one higher, and this happens before the entity check.
                        load_func_array.Add(bccurvTHERMno)
                        bccurvTHERMno = bccurvTHERMno + 1
                    End If
                    If bccurvno <> 0 Then
                        load_func_array.Add(bccurvno)
                        bccurvno = bccurvno + 1
                    End If

                    'Write Out Boundary Condition
                    If bcfacecount <> 0 Or bcelemcount <> 0 Then
                        ' Face set writing repeats the wall logic: surface faces first, then
                        ' explicitly listed element faces paired with nodelist face numbers.
                        w.WriteLine("ELFACESET NAME= " & bc_faceset & " OPTION=ELFACE")
                        w.WriteLine("*")


                        'BC Element Faces
                        For elemfacecnt = 0 To bcfacecount - 1
                            rc = feSurface.Get(facelist(elemfacecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                rc = feSurface.ElementFaces(False, 1, 0, faceNo, eids, faceids)
                                If rc = femap.zReturnCode.FE_OK Then
                                    For elemcnt = 0 To faceNo - 1
                                        feElem.Get(eids(elemcnt))
                                        propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                                        Select Case feElem.topology
                                            Case Is = femap.zTopologyType.FTO_TETRA4
                                                w.WriteLine("" & r(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            ' The wedge and brick codes come from s and q, indexed
                                            ' by face number minus one, as in every face-set
                                            ' branch.
                                            Case Is = femap.zTopologyType.FTO_WEDGE6
                                                w.WriteLine("" & s(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Is = femap.zTopologyType.FTO_BRICK8
                                                w.WriteLine("" & q(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Else
                                                GoTo end_of_elem_case_wall3D2
                                        End Select
end_of_elem_case_wall3D2:
                                    Next elemcnt
                                End If
                                eids = Nothing
                                faceids = Nothing
                            End If
                        Next elemfacecnt

                        'BC Elements
                        For elemlistcnt = 0 To bcelemcount - 1

                            rc = feElem.Get(elemlist(elemlistcnt))
                            ' As in the wall branch, a missing element is reported with this
                            ' condition's ID and left out of the set.
                            If rc = femap.zReturnCode.FE_FAIL Then
                                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Element " & elemlist(elemlistcnt) & " does not exist in definition of FSI boundary condition " & bcID & ".")
                                GoTo end_of_elemlist_cnt_wall3D2
                            End If

                            propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                            Select Case feElem.topology
                                Case Is = femap.zTopologyType.FTO_TETRA4
                                    w.WriteLine("" & r(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Is = femap.zTopologyType.FTO_WEDGE6
                                    w.WriteLine("" & s(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Is = femap.zTopologyType.FTO_BRICK8
                                    w.WriteLine("" & q(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Else
                                    GoTo end_of_elemlist_cnt_wall3D2
                            End Select
end_of_elemlist_cnt_wall3D2:
                        Next elemlistcnt

                        'End the Boundary Element Face Set

                        w.WriteLine("*")
                        'Write Boundary Condition Header
                        w.writeline("BOUNDARY-CONDITION FLUID-STRUCTURE NAME=" & bcID + 10000 & " GTYPE=ELFACESET" & " SLIPC=" & bcSlipID & " FSBOUNDARY=" & bcZeroVelocityID & ",")
                        ' These are the FSI header continuation lines. The last one ends without a
                        ' comma because no ALE-FACE or SLIP-BOUND fields follow.
                        w.writeline("                   VTYPE=" & elem_type & " VT=" & bcTHERMval & " NCURVT=" & bccurvTHERMno & ",")
                        w.writeline("                   DX=" & dx & " DY=" & dy & " DZ=" & dz & ",")
                        w.writeline("                   X0=" & x0 & " Y0=" & y0 & " Z0=" & z0 & ",")
                        w.writeline("                   THERMAL=" & elem_load & " TVALUE=" & bccurvmatval & " NCURT=" & bccurvno)
                        w.writeline("*")
                        ' The set reference uses bc_faceset before it is incremented, matching the
                        ' ELFACESET NAME written above.
                        w.WriteLine("" & bc_faceset & " 0")
                        w.writeline("*")

                        'Increment Boundary Condition Face Set Counter
                        bc_faceset = bc_faceset + 1
                    Else
                        ' An empty FSI condition is dropped from the count just like an empty
                        ' wall.
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If


                    fsi3D.Truncate(0)
                    facelist = Nothing

                ' A boundary pressure condition writes a face set and a NORMAL-TRACTION load. It
                ' also stores the condition for the applied-load table written at the end.
                Case 3
                    'Get Title for each Boundary Condition and Read BC data
                    rc = boundarypressure3D.GetTitle("bc_boundary_pressure_3D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim facelist As Object = Nothing
                    Dim elemlist As Object = Nothing
                    Dim nodelist As Object = Nothing

                    'Variables
                    Dim magnitude As Double
                    Dim bcpresfuncno As Integer
                    ' under_int is not used in the load definition. It is written unchanged as the
                    ' last column of this condition's applied-load row.
                    Dim under_int As Integer
                    Dim bcpresID As Integer


                    Dim bcnodecount, bcelemcount, bcfacecount As Integer

                    'Read Boundary Condition Entity IDs
                    boundarypressure3D.ReadLong(bcfacecount)
                    boundarypressure3D.ReadLongArray(bcfacecount, facelist)
                    boundarypressure3D.ReadLong(bcelemcount)
                    boundarypressure3D.ReadLongArray(bcelemcount, elemlist)
                    boundarypressure3D.ReadLong(bcnodecount)
                    boundarypressure3D.ReadLongArray(bcnodecount, nodelist)

                    'Read Boundary Condition Load Data
                    boundarypressure3D.ReadDouble(magnitude)
                    ' The pressure parameters follow the three entity lists in this order:
                    ' magnitude, under_int, function number, then one more long.
                    boundarypressure3D.ReadLong(under_int)
                    boundarypressure3D.ReadLong(bcpresfuncno)
                    boundarypressure3D.ReadLong(bcpresID)

                    'Write Out Boundary Condition
                    If bcfacecount <> 0 Or bcelemcount <> 0 Then
                        w.WriteLine("ELFACESET NAME= " & bc_faceset & " OPTION=ELFACE")
                        w.WriteLine("*")

                        'BC Element Faces

                        For elemfacecnt = 0 To bcfacecount - 1
                            rc = feSurface.Get(facelist(elemfacecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                rc = feSurface.ElementFaces(False, 1, 0, faceNo, eids, faceids)
                                If rc = femap.zReturnCode.FE_OK Then
                                    For elemcnt = 0 To faceNo - 1
                                        feElem.Get(eids(elemcnt))
                                        propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                                        Select Case feElem.topology
                                            Case Is = femap.zTopologyType.FTO_TETRA4
                                                ' Surface faces are written exactly as in the wall
                                                ' branch: mapped face code, element ID, lookup
                                                ' value.
                                                w.WriteLine("" & r(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Is = femap.zTopologyType.FTO_WEDGE6
                                                w.WriteLine("" & s(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Is = femap.zTopologyType.FTO_BRICK8
                                                w.WriteLine("" & q(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Else
                                                GoTo end_of_elem_case
                                        End Select
end_of_elem_case:
                                    Next elemcnt
                                End If
                                eids = Nothing
                                faceids = Nothing
                            End If
                        Next elemfacecnt


                        'BC Elements
                        For elemlistcnt = 0 To bcelemcount - 1
                            rc = feElem.Get(elemlist(elemlistcnt))
                            If rc = femap.zReturnCode.FE_FAIL Then
                                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Element " & elemlist(elemlistcnt) & " does not exist in definition of boundary pressure boundary condition " & bcID & ".")
                                GoTo end_of_elemlist_cnt
                            End If

                            propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                            Select Case feElem.topology
                                Case Is = femap.zTopologyType.FTO_TETRA4
                                    ' Explicit element faces take their face numbers from nodelist
                                    ' by position, as in the other face-set branches.
                                    w.writeline("" & r(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Is = femap.zTopologyType.FTO_WEDGE6
                                    w.writeline("" & s(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)

                                Case Is = femap.zTopologyType.FTO_BRICK8
                                    w.writeline("" & q(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Else
                                    GoTo end_of_elemlist_cnt
                            End Select
end_of_elemlist_cnt:
                        Next elemlistcnt

                        'End the Boundary Element Face Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("LOAD NORMAL-TRACTION NAME=" & bcID + 10000 & " MAGNITUDE=" & magnitude)
                        ' The load definition carries only the name and magnitude. The face set
                        ' and function that apply it are written later, in the applied-load table.
                        w.WriteLine("*")

                        'Store Pressure Boundary Conditon for Applied Boundary Conditons
                        bc_traction_name.Add(bcID + 10000)
                        ' The set number is stored before bc_faceset is incremented below, so the
                        ' applied row refers to the set just written.
                        bc_traction_faceset.Add(bc_faceset)
                        bc_traction_load.Add(under_int)
                        ' The stored load column is one higher than the function number read: a
                        ' stored 2 becomes 3.
                        bc_traction_load_mat.Add(bcpresfuncno + 1)
                        ' The raw function number is recorded whether or not it is zero, unlike
                        ' the wall curves, which are recorded only when nonzero. It is recorded
                        ' only when the condition produced a face set.
                        load_func_array.Add(bcpresfuncno)

                        'Increment Boundary Condition Face Set Counter
                        bc_faceset = bc_faceset + 1
                    Else
                        ' An empty pressure condition adds nothing to the traction lists, so it
                        ' gets no applied-load row.
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If


                    boundarypressure3D.Truncate(0)
                    facelist = Nothing

                ' A fixed pressure condition builds a node set from points, curves, surfaces and
                ' explicit nodes. It then writes a NODAL-PRESSURE load and stores the condition
                ' for the applied-load table.
                Case 4
                    'Get Title for each Boundary Condition and Read BC data
                    rc = fixedpressure3D.GetTitle("bc_fixed_pressure_3D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim pointlist As Object = Nothing
                    Dim curvelist As Object = Nothing
                    Dim facelist As Object = Nothing
                    Dim nodelist As Object = Nothing


                    'Variables
                    Dim magnitude As Double
                    Dim bcpresfuncno As Integer
                    Dim bcpresID As Integer

                    ' Four entity lists are read, each stored as a count followed by IDs, in the
                    ' order points, curves, surfaces, nodes.
                    Dim bcpointcount, bccurvecount, bcnodecount, bcfacecount As Integer

                    'Read Boundary Condition Entity IDs
                    fixedpressure3D.ReadLong(bcpointcount)
                    fixedpressure3D.ReadLongArray(bcpointcount, pointlist)
                    fixedpressure3D.ReadLong(bccurvecount)
                    fixedpressure3D.ReadLongArray(bccurvecount, curvelist)
                    fixedpressure3D.ReadLong(bcfacecount)
                    fixedpressure3D.ReadLongArray(bcfacecount, facelist)
                    fixedpressure3D.ReadLong(bcnodecount)
                    fixedpressure3D.ReadLongArray(bcnodecount, nodelist)


                    'Read Boundary Condition Load Data
                    fixedpressure3D.ReadDouble(magnitude)
                    fixedpressure3D.ReadLong(bcpresfuncno)
                    fixedpressure3D.ReadLong(bcpresID)

                    'Write Out Boundary Condition
                    If bcpointcount <> 0 Or bccurvecount <> 0 Or bcfacecount <> 0 Or bcnodecount <> 0 Then
                        ' A node set is written when any of the four lists is non-empty, and it is
                        ' named with the current bc_nodeset.
                        w.WriteLine("NODESET NAME=" & bc_nodeset & " OPTION=NODE")
                        w.WriteLine("*")

                        'BC Nodes
                        For nodecnt = 0 To bcpointcount - 1
                            ' A point that cannot be loaded is skipped silently.
                            rc = fePoint.Get(pointlist(nodecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                ' The call returns the nodes attached to the point, and each ID is
                                ' written on its own line.
                                rc = fePoint.Nodes(NoID_num, NoID)
                                If rc = femap.zReturnCode.FE_OK Then
                                    For nodeidcnt = 0 To NoID_num - 1
                                        w.writeline(NoID(nodeidcnt))
                                    Next nodeidcnt
                                End If
                                ' NoID is cleared so the next Nodes call gets an empty variable.
                                NoID = Nothing
                            End If
                        Next nodecnt


                        'BC Nodes in a Curve
                        For nodecnt = 0 To bccurvecount - 1
                            ' Curves and surfaces are expanded to their nodes with the same two
                            ' True flags. No duplicate check is made, so a node reached through
                            ' more than one entity is written once for each.
                            rc = feCurve.Get(curvelist(nodecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                'Call API to create nodelist from elements/curves/surfaces IDLIST
                                rc = feCurve.Nodes(True, True, NoID_num, NoID)
                                'Write to Script File
                                If rc = femap.zReturnCode.FE_OK Then
                                    For nodeidcnt = 0 To NoID_num - 1
                                        w.writeline(NoID(nodeidcnt))
                                    Next nodeidcnt
                                End If
                                NoID = Nothing
                            End If
                        Next nodecnt

                        'BC Nodes in a surface
                        For nodecnt = 0 To bcfacecount - 1
                            ' Surface nodes follow the curve nodes in the set.
                            rc = feSurface.Get(facelist(nodecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                'Call API to create nodelist from elements/curves/surfaces IDLIST
                                rc = feSurface.Nodes(True, True, NoID_num, NoID)
                                'Write to Script File
                                If rc = femap.zReturnCode.FE_OK Then
                                    For nodeidcnt = 0 To NoID_num - 1
                                        w.writeline(NoID(nodeidcnt))
                                    Next nodeidcnt
                                End If
                                NoID = Nothing
                            End If
                        Next nodecnt

                        ' Explicit nodes come last. A node whose Get returns FE_FAIL is reported
                        ' and left out; for any other return the ID is written.
                        For nodecnt = 0 To bcnodecount - 1
                            rc = feNode.Get(nodelist(nodecnt))
                            If rc = femap.zReturnCode.FE_FAIL Then
                                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Node " & nodelist(nodecnt) & " does not exist in definition of fixed pressure boundary condition " & bcID & ".")
                            Else
                                w.writeline(nodelist(nodecnt))
                            End If
                        Next nodecnt
                        'End the Boundary Node Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("LOAD NODAL-PRESSURE NAME=" & bcID + 10000 & " MAGNITUDE=" & magnitude)
                        w.WriteLine("*")

                        'Store Fixed Pressure Boundary Condition for Applied Boundary Condition
                        bc_fixedpressure_name.Add(bcID + 10000)
                        ' The set number is stored before bc_nodeset advances, so the
                        ' NODAL-PRESSURE row points at this set.
                        bc_fixedpressure_nodeset.Add(bc_nodeset)
                        ' As with traction, the stored load column is the function number plus
                        ' one.
                        bc_fixedpressure_load_mat.Add(bcpresfuncno + 1)
                        ' The raw function number is recorded even when it is zero.
                        load_func_array.Add(bcpresfuncno)

                        'Increment Boundary Condition Node Set Counter
                        bc_nodeset = bc_nodeset + 1

                    Else
                        ' An empty fixed-pressure condition adds nothing to the parallel lists.
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If


                    fixedpressure3D.Truncate(0)

                ' An inlet velocity condition builds a node set from the same four entity lists,
                ' then writes a VELOCITY load whose components come straight from the record.
                Case 5
                    'Get Title for each Boundary Condition and Read BC data
                    rc = inletvelocity3D.GetTitle("bc_inlet_velocity_3D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim pointlist As Object = Nothing
                    Dim curvelist As Object = Nothing
                    Dim facelist As Object = Nothing
                    Dim nodelist As Object = Nothing

                    ' These are starting values until the three ReadString calls below assign the
                    ' stored component text.
                    vxNo = "Free"
                    vyNo = "Free"
                    vzNo = "Free"

                    'Variables
                    Dim bcvelID As Integer
                    Dim bcvelfuncno As Integer

                    Dim bcpointcount, bccurvecount, bcnodecount, bcfacecount As Integer

                    'Read Boundary Condition Entity IDs
                    inletvelocity3D.ReadLong(bcpointcount)
                    inletvelocity3D.ReadLongArray(bcpointcount, pointlist)
                    inletvelocity3D.ReadLong(bccurvecount)
                    inletvelocity3D.ReadLongArray(bccurvecount, curvelist)
                    inletvelocity3D.ReadLong(bcfacecount)
                    inletvelocity3D.ReadLongArray(bcfacecount, facelist)
                    inletvelocity3D.ReadLong(bcnodecount)
                    inletvelocity3D.ReadLongArray(bcnodecount, nodelist)

                    'Read Boundary Condition Load Data
                    inletvelocity3D.ReadString(vxNo)
                    inletvelocity3D.ReadString(vyNo)
                    inletvelocity3D.ReadString(vzNo)
                    ' The function number follows the three component strings. It is used only in
                    ' the applied-load row and in load_func_array.
                    inletvelocity3D.ReadLong(bcvelfuncno)
                    inletvelocity3D.ReadLong(bcvelID)

                    'Write Out Boundary Condition
                    If bcpointcount <> 0 Or bccurvecount <> 0 Or bcfacecount <> 0 Or bcnodecount <> 0 Then
                        ' Node set writing here matches the fixed-pressure branch: points, curves,
                        ' surfaces, then explicit nodes.
                        w.WriteLine("NODESET NAME=" & bc_nodeset & " OPTION=NODE")
                        w.WriteLine("*")

                        'BC Nodes
                        For nodecnt = 0 To bcpointcount - 1
                            rc = fePoint.Get(pointlist(nodecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                rc = fePoint.Nodes(NoID_num, NoID)
                                If rc = femap.zReturnCode.FE_OK Then
                                    For nodeidcnt = 0 To NoID_num - 1
                                        w.writeline(NoID(nodeidcnt))
                                    Next nodeidcnt
                                End If
                                NoID = Nothing
                            End If
                        Next nodecnt


                        'BC Nodes in a Curve
                        For nodecnt = 0 To bccurvecount - 1
                            rc = feCurve.Get(curvelist(nodecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                'Call API to create nodelist from elements/curves/surfaces IDLIST
                                rc = feCurve.Nodes(True, True, NoID_num, NoID)
                                'Write to Script File
                                If rc = femap.zReturnCode.FE_OK Then
                                    For nodeidcnt = 0 To NoID_num - 1
                                        w.writeline(NoID(nodeidcnt))
                                    Next nodeidcnt
                                End If
                                NoID = Nothing
                            End If
                        Next nodecnt

                        'BC Nodes in a surface
                        For nodecnt = 0 To bcfacecount - 1
                            rc = feSurface.Get(facelist(nodecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                'Call API to create nodelist from elements/curves/surfaces IDLIST
                                rc = feSurface.Nodes(True, True, NoID_num, NoID)
                                'Write to Script File
                                If rc = femap.zReturnCode.FE_OK Then
                                    For nodeidcnt = 0 To NoID_num - 1
                                        w.writeline(NoID(nodeidcnt))
                                    Next nodeidcnt
                                End If
                                NoID = Nothing
                            End If
                        Next nodecnt

                        ' As before, a missing explicit node is reported and left out of the set.
                        For nodecnt = 0 To bcnodecount - 1
                            rc = feNode.Get(nodelist(nodecnt))
                            If rc = femap.zReturnCode.FE_FAIL Then
                                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Node " & nodelist(nodecnt) & " does not exist in definition of inlet velocity boundary condition " & bcID & ".")
                            Else
                                w.writeline(nodelist(nodecnt))
                            End If
                        Next nodecnt
                        'End the Boundary Node Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("LOAD VELOCITY NAME=" & bcID + 10000 & " VX=" & vxNo & " VY=" & vyNo & " VZ=" & vzNo)
                        w.WriteLine("*")

                        'Store Velocity Boundary Condition to an Array
                        bc_inlet_velocity_name.Add(bcID + 10000)
                        ' The set number is stored before the counter advances, so the VELOCITY
                        ' row refers to this set.
                        bc_inlet_velocity_nodeset.Add(bc_nodeset)
                        ' The stored load column is one higher than the function number: a stored
                        ' 0 becomes 1.
                        bc_inlet_velocity_load_data.Add(bcvelfuncno + 1)
                        load_func_array.Add(bcvelfuncno)

                        'Increment Boundary Condition Node Set Counter
                        bc_nodeset = bc_nodeset + 1
                    Else
                        ' An empty velocity condition is dropped from the count and gets no
                        ' applied-load row.
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    inletvelocity3D.Truncate(0)


                ' An inlet turbulence condition builds a node set in the same way, then writes a
                ' two-line TURBULENCE load and stores an applied-load entry.
                Case 6
                    'Warning for turbulence model
                    If ZalmeriaAnalysisSettings.turbulent = "NO" Then
                        ' As with the FSI check, the warning is informational and processing
                        ' continues.
                        MsgBox("Turbulent flow model is not currently active, please turn it on in Analysis Settings", vbInformation, "Warning")
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Turbulent flow model is not currently active, please turn it on in Analysis Settings")
                    End If

                    'Get Title for each Boundary Condition and Read BC data
                    rc = inletturbulence3D.GetTitle("bc_inlet_turbulence_3D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim pointlist As Object = Nothing
                    Dim curvelist As Object = Nothing
                    Dim facelist As Object = Nothing
                    Dim nodelist As Object = Nothing

                    'Variables
                    Dim bcturbID As Integer
                    Dim bcturbfuncno As Integer
                    Dim bcpointcount, bccurvecount, bcnodecount, bcfacecount As Integer
                    ' These values stand until the record's strings are read.
                    Dim DefType As String = "INPUT"
                    Dim KE_T As String = "Free"
                    Dim Eps_T As String = "Free"
                    Dim bcvelocitycomp As Double
                    Dim bcscale As Double
                    Dim bcIntensity As Double

                    'Read Boundary Condition Entity IDs
                    inletturbulence3D.ReadLong(bcpointcount)
                    inletturbulence3D.ReadLongArray(bcpointcount, pointlist)
                    inletturbulence3D.ReadLong(bccurvecount)
                    inletturbulence3D.ReadLongArray(bccurvecount, curvelist)
                    inletturbulence3D.ReadLong(bcfacecount)
                    inletturbulence3D.ReadLongArray(bcfacecount, facelist)
                    inletturbulence3D.ReadLong(bcnodecount)
                    inletturbulence3D.ReadLongArray(bcnodecount, nodelist)

                    'Read Boundary Condition Load Data
                    inletturbulence3D.ReadString(DefType)
                    ' The function number is stored directly after the definition type string and
                    ' before the turbulence ID.
                    inletturbulence3D.ReadLong(bcturbfuncno)
                    inletturbulence3D.ReadLong(bcturbID)
                    ' KE_T and Eps_T are written as text after K-ENERGY= and E-DISSIPATION=.
                    inletturbulence3D.ReadString(KE_T)
                    inletturbulence3D.ReadString(Eps_T)
                    inletturbulence3D.ReadDouble(bcIntensity)
                    inletturbulence3D.ReadDouble(bcvelocitycomp)
                    inletturbulence3D.ReadDouble(bcscale)


                    'Write Out Boundary Condition
                    If bcpointcount <> 0 Or bccurvecount <> 0 Or bcfacecount <> 0 Or bcnodecount <> 0 Then
                        ' The node set is named with the current bc_nodeset, which is stored below
                        ' before it advances.
                        w.WriteLine("NODESET NAME=" & bc_nodeset & " OPTION=NODE")
                        w.WriteLine("*")

                        'BC Nodes
                        For nodecnt = 0 To bcpointcount - 1
                            rc = fePoint.Get(pointlist(nodecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                rc = fePoint.Nodes(NoID_num, NoID)
                                If rc = femap.zReturnCode.FE_OK Then
                                    For nodeidcnt = 0 To NoID_num - 1
                                        w.writeline(NoID(nodeidcnt))
                                    Next nodeidcnt
                                End If
                                NoID = Nothing
                            End If
                        Next nodecnt


                        'BC Nodes in a Curve
                        For nodecnt = 0 To bccurvecount - 1
                            rc = feCurve.Get(curvelist(nodecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                'Call API to create nodelist from elements/curves/surfaces IDLIST
                                rc = feCurve.Nodes(True, True, NoID_num, NoID)
                                'Write to Script File
                                If rc = femap.zReturnCode.FE_OK Then
                                    For nodeidcnt = 0 To NoID_num - 1
                                        w.writeline(NoID(nodeidcnt))
                                    Next nodeidcnt
                                End If
                                NoID = Nothing
                            End If
                        Next nodecnt

                        'BC Nodes in a surface
                        For nodecnt = 0 To bcfacecount - 1
                            rc = feSurface.Get(facelist(nodecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                'Call API to create nodelist from elements/curves/surfaces IDLIST
                                rc = feSurface.Nodes(True, True, NoID_num, NoID)
                                'Write to Script File
                                If rc = femap.zReturnCode.FE_OK Then
                                    For nodeidcnt = 0 To NoID_num - 1
                                        w.writeline(NoID(nodeidcnt))
                                    Next nodeidcnt
                                End If
                                NoID = Nothing
                            End If
                        Next nodecnt

                        For nodecnt = 0 To bcnodecount - 1
                            rc = feNode.Get(nodelist(nodecnt))
                            If rc = femap.zReturnCode.FE_FAIL Then
                                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Node " & nodelist(nodecnt) & " does not exist in definition of inlet turbulence boundary condition " & bcID & ".")
                            Else
                                w.writeline(nodelist(nodecnt))
                            End If
                        Next nodecnt
                        'End the Boundary Node Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("LOAD TURBULENCE NAME=" & bcID + 10000 & " K-ENERGY=" & KE_T & " E-DISSIPATION=" & Eps_T & " LOAD=" & DefType & ",")
                        ' The second load line carries the three doubles read last from the
                        ' record, in the order intensity, velocity, length scale.
                        w.writeline("                INTENSITY=" & bcIntensity & " VELOCITY=" & bcvelocitycomp & " LSCALE=" & bcscale)
                        w.WriteLine("*")

                        'Store Turbulence Boundary Condition to an Array
                        bc_turb_name.Add(bcID + 10000)
                        bc_turb_nodeset.Add(bc_nodeset)
                        ' The stored load column is one higher than the function number, as for
                        ' the other stored loads.
                        bc_turb_load_mat.Add(bcturbfuncno + 1)
                        load_func_array.Add(bcturbfuncno)

                        'Increment Boundary Condition Node Set Counter
                        bc_nodeset = bc_nodeset + 1
                    Else
                        ' An empty turbulence condition adds nothing to the turbulence lists.
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    inletturbulence3D.Truncate(0)

                ' A gap condition writes a face set and a GAP condition whose NCUR value is never
                ' zero.
                Case 7
                    'Get Title for each Boundary Condition and Read BC data
                    rc = gap3D.GetTitle("bc_gap_3D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim facelist As Object = Nothing
                    Dim elemlist As Object = Nothing
                    Dim nodelist As Object = Nothing

                    ' These values stand until the stored gap type and status strings are read.
                    gaptype = "TIME"
                    gapstatus = "CLOSED"

                    'Variables
                    Dim bcgapfuncno As Integer
                    ' bcgapcount is read as a curve number and is what the header writes as NCUR.
                    Dim bcgapcount, bcgapSLID As Integer
                    Dim gap_status_open, gap_status_closed As Double

                    Dim bcnodecount, bcelemcount, bcfacecount As Integer

                    'Read Boundary Condition Entity IDs
                    gap3D.ReadLong(bcfacecount)
                    gap3D.ReadLongArray(bcfacecount, facelist)
                    gap3D.ReadLong(bcelemcount)
                    gap3D.ReadLongArray(bcelemcount, elemlist)
                    gap3D.ReadLong(bcnodecount)
                    gap3D.ReadLongArray(bcnodecount, nodelist)

                    'Read Boundary Condition Load Data
                    gap3D.ReadLong(bcgapSLID)
                    gap3D.ReadString(gaptype)
                    gap3D.ReadLong(bcgapcount)
                    gap3D.ReadDouble(gap_status_closed)
                    gap3D.ReadDouble(gap_status_open)
                    gap3D.ReadString(gapstatus)
                    gap3D.ReadLong(bcgapfuncno)

                    'Gap Load
                    If bcgapcount <> 0 Then
                        'Function array for Gap curve
                        load_func_array.Add(bcgapcount)
                        ' A nonzero stored curve is recorded and written one higher: a stored 5 is
                        ' recorded as 5 and written as NCUR=6.
                        bcgapcount = bcgapcount + 1
                    Else
                        ' A stored zero is written as NCUR=1, and nothing is added to
                        ' load_func_array.
                        bcgapcount = 1
                    End If

                    'Write Out Boundary Condition
                    If bcfacecount <> 0 Or bcelemcount <> 0 Then
                        ' Face set writing here matches the wall branch.
                        w.WriteLine("ELFACESET NAME= " & bc_faceset & " OPTION=ELFACE")
                        w.WriteLine("*")

                        'BC Element Faces
                        For elemfacecnt = 0 To bcfacecount - 1
                            rc = feSurface.Get(facelist(elemfacecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                rc = feSurface.ElementFaces(False, 1, 0, faceNo, eids, faceids)
                                If rc = femap.zReturnCode.FE_OK Then
                                    For elemcnt = 0 To faceNo - 1
                                        feElem.Get(eids(elemcnt))
                                        propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                                        Select Case feElem.topology
                                            Case Is = femap.zTopologyType.FTO_TETRA4
                                                w.WriteLine("" & r(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Is = femap.zTopologyType.FTO_WEDGE6
                                                w.WriteLine("" & s(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Is = femap.zTopologyType.FTO_BRICK8
                                                w.WriteLine("" & q(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Else
                                                GoTo end_of_elem_count
                                        End Select
end_of_elem_count:
                                    Next elemcnt
                                End If
                                eids = Nothing
                                faceids = Nothing
                            End If
                        Next elemfacecnt


                        'BC Elements
                        For elemlistcnt = 0 To bcelemcount - 1
                            rc = feElem.Get(elemlist(elemlistcnt))
                            If rc = femap.zReturnCode.FE_FAIL Then
                                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Element " & elemlist(elemlistcnt) & " does not exist in definition of gap boundary condition " & bcID & ".")
                                GoTo end_of_elemlist_cnt_act
                            End If

                            propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                            Select Case feElem.topology
                                Case Is = femap.zTopologyType.FTO_TETRA4
                                    w.WriteLine("" & r(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Is = femap.zTopologyType.FTO_WEDGE6
                                    w.WriteLine("" & s(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Is = femap.zTopologyType.FTO_BRICK8
                                    w.WriteLine("" & q(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Else
                                    GoTo end_of_elemlist_cnt_act
                            End Select
end_of_elemlist_cnt_act:
                        Next elemlistcnt

                        'End the Boundary Element Face Set
                        w.WriteLine("*")
                        'Write Boundary Condition Header
                        w.writeline("BOUNDARY-CONDITION GAP NAME=" & bcID + 10000 & " GTYPE=ELFACESET" & " GAPTYPE=" & gaptype & ",")
                        w.writeline("                   STATUS=" & gapstatus & " OPENVALUE=" & gap_status_closed & " CLOSEVALUE=" & gap_status_open & ",")
                        ' NCUR is the adjusted curve number from above.
                        w.writeline("                   SLIPC=" & bcgapSLID & " NCUR=" & bcgapcount)
                        w.writeline("*")
                        ' The gap condition refers to its face set by number alone on this line.
                        w.WriteLine(bc_faceset)
                        w.writeline("*")

                        'Increment Boundary Condition Face Set Counter
                        bc_faceset = bc_faceset + 1
                    Else
                        ' An empty gap condition is dropped from the count.
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    gap3D.Truncate(0)
                    facelist = Nothing

                ' A moving wall writes the same face set as a wall. Its header adds three motion
                ' curves and start and stop values.
                Case 8
                    'Get Title for each Boundary Condition and Read BC data
                    rc = movingwall3D.GetTitle("bc_moving_wall_3D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim facelist As Object = Nothing
                    Dim elemlist As Object = Nothing
                    Dim nodelist As Object = Nothing


                    'Variables
                    Dim elem_type As String = "CONVENTIONAL"
                    Dim elem_load As String = "HEAT-FLUX"
                    Dim bccurvno As Integer
                    Dim bccurvmatval As Double
                    ' The three motion values are curve numbers read as longs, and they are
                    ' adjusted like the thermal curves.
                    Dim bcMovingx, bcMovingy, bcMovingz As Integer
                    Dim bcMovingstart, bcMovingend As Double
                    Dim bcMovingID As Integer
                    Dim bcTHERMval1 As Double
                    Dim bccurvTHERMno1 As Integer
                    Dim bcZeroVelocityID1, bcSlipID1, bcSlipBoundID1 As Integer

                    Dim bcnodecount, bcelemcount, bcfacecount As Integer

                    'Read Boundary Condition Entity IDs
                    movingwall3D.ReadLong(bcfacecount)
                    movingwall3D.ReadLongArray(bcfacecount, facelist)
                    movingwall3D.ReadLong(bcelemcount)
                    movingwall3D.ReadLongArray(bcelemcount, elemlist)
                    movingwall3D.ReadLong(bcnodecount)
                    movingwall3D.ReadLongArray(bcnodecount, nodelist)

                    'Read Boundary Condition Load Data
                    movingwall3D.ReadLong(bcSlipID1)
                    ' The moving-wall record places the motion curves and times directly after the
                    ' slip value, ahead of the thermal fields, so these reads must keep this
                    ' order.
                    movingwall3D.ReadLong(bcMovingx)
                    movingwall3D.ReadLong(bcMovingy)
                    movingwall3D.ReadLong(bcMovingz)
                    movingwall3D.ReadDouble(bcMovingstart)
                    movingwall3D.ReadDouble(bcMovingend)
                    movingwall3D.ReadString(elem_type)
                    movingwall3D.ReadDouble(bcTHERMval1)
                    movingwall3D.ReadLong(bccurvTHERMno1)
                    movingwall3D.ReadDouble(dx)
                    movingwall3D.ReadDouble(dy)
                    movingwall3D.ReadDouble(dz)
                    movingwall3D.ReadDouble(x0)
                    movingwall3D.ReadDouble(y0)
                    movingwall3D.ReadDouble(z0)
                    movingwall3D.ReadString(elem_load)
                    movingwall3D.ReadDouble(bccurvmatval)
                    movingwall3D.ReadLong(bccurvno)
                    movingwall3D.ReadLong(bcMovingID)
                    movingwall3D.ReadLong(bcZeroVelocityID1)
                    movingwall3D.ReadLong(bcSlipBoundID1)

                    'add load function to array
                    If bcMovingx <> 0 Then
                        ' Each nonzero motion curve is recorded and written one higher, and a zero
                        ' stays 0. For stored curves 0, 4 and 0 the header reads NCURX=0 NCURY=5
                        ' NCURZ=0.
                        load_func_array.Add(bcMovingx)
                        bcMovingx = bcMovingx + 1
                    End If
                    If bcMovingy <> 0 Then
                        load_func_array.Add(bcMovingy)
                        bcMovingy = bcMovingy + 1
                    End If
                    If bcMovingz <> 0 Then
                        load_func_array.Add(bcMovingz)
                        bcMovingz = bcMovingz + 1
                    End If
                    ' The two thermal curves follow the same rule. All five are recorded before
                    ' the entity check.
                    If bccurvTHERMno1 <> 0 Then
                        load_func_array.Add(bccurvTHERMno1)
                        bccurvTHERMno1 = bccurvTHERMno1 + 1
                    End If

                    If bccurvno <> 0 Then
                        load_func_array.Add(bccurvno)
                        bccurvno = bccurvno + 1
                    End If


                    ' The face set is written when surfaces or explicit element faces exist, as
                    ' for a plain wall.
                    If bcfacecount <> 0 Or bcelemcount <> 0 Then
                        w.WriteLine("ELFACESET NAME= " & bc_faceset & " OPTION=ELFACE")
                        w.WriteLine("*")

                        'BC Element Faces
                        For elemfacecnt = 0 To bcfacecount - 1
                            rc = feSurface.Get(facelist(elemfacecnt))
                            If rc = femap.zReturnCode.FE_OK Then
                                rc = feSurface.ElementFaces(False, 1, 0, faceNo, eids, faceids)
                                If rc = femap.zReturnCode.FE_OK Then
                                    For elemcnt = 0 To faceNo - 1
                                        feElem.Get(eids(elemcnt))
                                        propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                                        Select Case feElem.topology
                                            Case Is = femap.zTopologyType.FTO_TETRA4
                                                w.WriteLine("" & r(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Is = femap.zTopologyType.FTO_WEDGE6
                                                w.WriteLine("" & s(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Is = femap.zTopologyType.FTO_BRICK8
                                                w.WriteLine("" & q(faceids(elemcnt) - 1) & " " & eids(elemcnt) & " " & propID_num)
                                            Case Else
                                                GoTo end_of_elem_case_wall3D3
                                        End Select
end_of_elem_case_wall3D3:
                                    Next elemcnt
                                End If
                                eids = Nothing
                                faceids = Nothing
                            End If
                        Next elemfacecnt


                        'BC Elements
                        For elemlistcnt = 0 To bcelemcount - 1
                            rc = feElem.Get(elemlist(elemlistcnt))
                            If rc = femap.zReturnCode.FE_FAIL Then
                                ' A missing element is reported with this condition's ID and left
                                ' out of the set.
                                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Element " & elemlist(elemlistcnt) & " does not exist in definition of moving wall boundary condition " & bcID & ".")
                                GoTo end_of_elemlist_cnt_wall3D3
                            End If

                            propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)

                            Select Case feElem.topology
                                Case Is = femap.zTopologyType.FTO_TETRA4
                                    w.WriteLine("" & r(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Is = femap.zTopologyType.FTO_WEDGE6
                                    w.WriteLine("" & s(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Is = femap.zTopologyType.FTO_BRICK8
                                    w.WriteLine("" & q(nodelist(elemlistcnt) - 1) & " " & elemlist(elemlistcnt) & " " & propID_num)
                                Case Else
                                    GoTo end_of_elemlist_cnt_wall3D3
                            End Select
end_of_elemlist_cnt_wall3D3:
                        Next elemlistcnt

                        'End the Boundary Element Face Set
                        w.WriteLine("*")
                        'Write Boundary Condition Header
                        w.writeline("BOUNDARY-CONDITION WALL NAME=" & bcID + 10000 & " GTYPE=ELFACESET" & " SLIPC=" & bcSlipID1 & ",")
                        ' This header line switches on motion and gives the three adjusted motion
                        ' curve numbers.
                        w.writeline("                   MOVING=YES NCURX=" & bcMovingx & " NCURY=" & bcMovingy & " NCURZ=" & bcMovingz & ",")
                        ' The start and stop values are written exactly as read.
                        w.writeline("                   START=" & bcMovingstart & " STOP=" & bcMovingend & ",")
                        w.writeline("                   VTYPE=" & elem_type & " VT=" & bcTHERMval1 & " NCURVT=" & bccurvTHERMno1 & ",")
                        w.writeline("                   DX=" & dx & " DY=" & dy & " DZ=" & dz & ",")
                        w.writeline("                   X0=" & x0 & " Y0=" & y0 & " Z0=" & z0 & ",")
                        w.writeline("                   THERMAL=" & elem_load & " TVALUE=" & bccurvmatval & " NCURT=" & bccurvno & ",")
                        w.writeline("                   ALE-FACE=" & bcZeroVelocityID1 & " SLIP-BOUND=" & bcSlipBoundID1)
                        w.writeline("*")
                        ' The set reference reuses bc_faceset before the increment below.
                        w.WriteLine("" & bc_faceset & " 0")
                        w.writeline("*")

                        'Increment Boundary Condition Face Set Counter
                        bc_faceset = bc_faceset + 1
                    Else
                        ' An empty moving wall is dropped from the count.
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    movingwall3D.Truncate(0)
                    facelist = Nothing

                ' An unknown type code jumps to the label without reading any record or changing
                ' bccount.
                Case Else
                    GoTo end_of_read_bc1


            End Select

end_of_read_bc1:

        Next i

        ' The summary is shown only when at least one condition is still counted.
        If bccount > 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "" & bccount & " Boundary Condition(s) Translated.")
        End If


        '----------------------------------------------------------------------------------------------------
        'Write Special Solver Boundary Conditions to File
        '----------------------------------------------------------------------------------------------------

        If bc_traction_name.Count <> 0 Or bc_fixedpressure_name.Count <> 0 Or bc_inlet_velocity_name.Count <> 0 Or bc_turb_name.Count <> 0 Then

            'Apply Body Load to all nodes
            w.WriteLine("APPLY-LOAD BODY=0")

            'Boundary Pressure Boundary Condition Load Type (Name, face_set_ID)
            For i = 0 To bc_traction_name.Count - 1
                ' The table follows APPLY-LOAD BODY=0 and is written only if one of the four lists
                ' is non-empty. Each row starts with apply_bc. Example: apply_bc 7 and a traction
                ' with bcID 5, face set 3, function 2 and under_int 0 gives 7 'NORMAL-TRACTION'
                ' 10005 'ELEMENT-FACE' 3 0 3 0.0 0.
                w.WriteLine(apply_bc & " 'NORMAL-TRACTION' " & bc_traction_name(i) & " 'ELEMENT-FACE' " & bc_traction_faceset(i) & " 0 " & bc_traction_load_mat(i) & " 0.0 " & bc_traction_load(i))
                ' Rows are numbered consecutively across all four kinds, in the order traction,
                ' fixed pressure, velocity, turbulence. With apply_bc 1, two tractions and one
                ' velocity take rows 1, 2 and 3, and apply_bc returns to the caller as 4.
                apply_bc = apply_bc + 1
            Next i

            'Fixed Pressure Boundary Condition Load Type
            For i = 0 To bc_fixedpressure_name.Count - 1
                ' A nodal-pressure row names the node set and the one-based function column, with
                ' no trailing columns.
                w.writeline(apply_bc & " 'NODAL-PRESSURE' " & bc_fixedpressure_name(i) & " 'NODE' " & bc_fixedpressure_nodeset(i) & " 0 " & bc_fixedpressure_load_mat(i))
                apply_bc = apply_bc + 1
            Next i

            'Velocity Boundary Condition Load Type
            For i = 0 To bc_inlet_velocity_name.Count - 1
                ' A velocity row has the same layout as a nodal-pressure row, drawn from the
                ' velocity lists.
                w.writeline(apply_bc & " 'VELOCITY' " & bc_inlet_velocity_name(i) & " 'NODE' " & bc_inlet_velocity_nodeset(i) & " 0 " & bc_inlet_velocity_load_data(i))
                apply_bc = apply_bc + 1
            Next i

            'Turbulence Boundary Condition Load Type
            For i = 0 To bc_turb_name.Count - 1
                ' A turbulence row has the same layout, drawn from the turbulence lists. The table
                ' is then closed by the asterisk line below.
                w.writeline(apply_bc & " 'TURBULENCE' " & bc_turb_name(i) & " 'NODE' " & bc_turb_nodeset(i) & " 0 " & bc_turb_load_mat(i))
                apply_bc = apply_bc + 1
            Next i

            'End All Applied Boundary Condtion Section
            w.WriteLine("*")

        End If

    End Sub

End Module
