' Translates bolt data stored in the running FEMAP model's user data into text written through
' MelvarelOutput.w. Each routine attaches to the model with GetObject and selects a header record
' by title. It reads a count from that header, then walks records whose titles carry a 1-based
' suffix (bolt_1, bolt_2, …), reading fields in a fixed order that must match how they were
' stored. melvarel_bolt_settings only fills the module's arrays. The other three routines write
' BOLT-OPTIONS, BOLT-TABLE and BOLT-PLANE blocks, each closed by a "*" line, so MelvarelOutput.w
' must already be open when they run.
Imports femap

''' <summary>
''' Holds per-bolt data read from the model's user data. The five arrays run in parallel: index i-1
''' holds bolt i. melvarel_bolt_settings resizes all of them together.
''' </summary>
Module MelvarelBoltSettings

    Public bolt_apply_to() As Integer
    Public bolt_id() As Integer
    Public bolt_plane() As Integer
    Public bolt_load_mag() As Double
    Public bolt_tolerance() As Double

    ''' <summary>
    ''' Reads the bolt count from the "bolt" record, then reads one record per bolt into the
    ''' parallel arrays. With num = 0, each array is ReDim'd to upper bound -1, which makes it
    ''' empty, and the loop body never runs. With num = 3, the arrays get upper bound 2 and bolt 3
    ''' lands at index 2.
    ''' </summary>
    Public Sub melvarel_bolt_settings()

        Dim femap As femap.model
        femap = GetObject(, "femap.model")
        Dim user As femap.UserData
        user = femap.feUserData
        Dim i As Integer

        Dim title As Integer
        title = user.GetTitle("bolt")

        Dim num As Integer
        ' The count is the only field read from the header record, and it must be read before the
        ' ReDims because it sets the size of all five arrays.
        user.ReadLong(num)
        user.Truncate(0)
        ReDim bolt_id(num - 1)
        ReDim bolt_load_mag(num - 1)
        ReDim bolt_apply_to(num - 1)
        ReDim bolt_plane(num - 1)
        ReDim bolt_tolerance(num - 1)

        For i = 1 To num
            title = user.GetTitle("bolt_" & i)

            Dim p_plane As String
            p_plane = ""
            Dim p_id As Integer
            Dim p_load_mag As Double
            Dim boltplane As Integer
            Dim tol As Double

            ' Field order within a bolt record is id, load magnitude, apply-to text, plane,
            ' tolerance. Reading them in any other order shifts every later field.
            user.ReadLong(p_id)
            user.ReadDouble(p_load_mag)
            user.ReadString(p_plane)
            user.ReadLong(boltplane)
            user.ReadDouble(tol)


            bolt_id(i - 1) = p_id
            bolt_load_mag(i - 1) = p_load_mag

            ' The apply-to value is stored as text and converted with Val, which takes the leading
            ' numeric part. So "12" gives 12, and text with no leading digits gives 0.
            bolt_apply_to(i - 1) = Val(p_plane)
            bolt_plane(i - 1) = boltplane
            bolt_tolerance(i - 1) = tol
            user.Truncate(0)

        Next

    End Sub

    ''' <summary>
    ''' Reads the single "bolt_option" record and writes it as a three-line BOLT-OPTIONS command.
    ''' The first two lines end with a comma, and the next line is indented to continue the same
    ''' command. The initial values are what get written for any field that a read leaves unchanged.
    ''' </summary>
    Public Sub melvarel_bolt_options()

        Dim femap As femap.model
        femap = GetObject(, "femap.model")
        Dim user As femap.UserData
        user = femap.feUserData

        Dim boltopt As Integer
        boltopt = user.GetTitle("bolt_option")
        Dim opt_tables As Boolean = False
        Dim opt_type As Integer = 0
        Dim opt_steps As Integer = 1
        Dim opt_time As Double = 0.0
        Dim opt_toler As Double = 0.01
        Dim opt_damping As Double = 0.0
        Dim opt_factor1 As Double = 0.000001
        Dim opt_factor2 As Double = 1000000.0
        Dim opt_factor3 As Double = 0.0
        user.ReadBool(opt_tables)
        user.ReadLong(opt_type)
        user.ReadLong(opt_steps)
        user.ReadDouble(opt_time)
        user.ReadDouble(opt_toler)
        user.ReadDouble(opt_damping)
        user.ReadDouble(opt_factor1)
        user.ReadDouble(opt_factor2)
        user.ReadDouble(opt_factor3)

        Dim op_type As String = "FORCE"
        ' Only code 0 gives FORCE; every other code, for example 1 or 2, gives LENGTH.
        If (opt_type = 0) Then
            op_type = "FORCE"
        Else
            op_type = "LENGTH"
        End If

        Dim optb As String
        optb = "NO"
        ' The stored Boolean is written as the literal YES or NO.
        If (opt_tables <> True) Then
            optb = "NO"
        Else
            optb = "YES"
        End If

        ' Numbers are joined with &, so they appear in their default string form. With a period as
        ' decimal separator, 0.01 prints as 0.01, 1000000.0 prints as 1000000, and 0.000001 prints
        ' as 1E-06.
        MelvarelOutput.w.WriteLine("BOLT-OPTIONS" & " TYPE=" & op_type & " TABLES=" & optb & " STEPS=" & opt_steps & _
                                " TIME=" & opt_time & ",")
        MelvarelOutput.w.WriteLine("             TOLERANCE=" & opt_toler & " DAMPING=" & opt_damping & " FACTOR1=" & opt_factor1 & ",")
        MelvarelOutput.w.WriteLine("             FACTOR2=" & opt_factor2 & " FACTOR3=" & opt_factor3)

        MelvarelOutput.w.WriteLine("*")

        user.Truncate(0)

    End Sub

    ''' <summary>
    ''' Writes one BOLT-TABLE block for each "bolt_table_i" record, for i from 1 up to the count in
    ''' the "bolt_table" header, then reports how many were translated. Each record holds a name, a
    ''' type code, a time and a row count n. These are followed by three arrays of n values, read in
    ''' the order time, direction, factor.
    ''' </summary>
    Public Sub melvarel_bolt_tables()

        Dim femap As femap.model
        Dim tabletitle As Integer
        Dim i, j As Integer
        femap = GetObject(, "femap.model")
        Dim user As femap.UserData
        user = femap.feUserData
        tabletitle = user.GetTitle("bolt_table")

        Dim numtables As Integer
        user.ReadLong(numtables)
        user.Truncate(0)

        For i = 1 To numtables
            tabletitle = user.GetTitle("bolt_table_" & i)

            Dim tablename As Integer
            Dim reqdummy As Integer
            reqdummy = 0
            Dim table_time As Double
            table_time = 0.0

            user.ReadLong(tablename)
            user.ReadLong(reqdummy)
            user.ReadDouble(table_time)

            Dim time, factor As Object
            Dim direction As Object
            Dim num As Integer
            time = Nothing
            direction = Nothing
            factor = Nothing

            user.ReadLong(num)
            user.ReadLongArray(num, time)
            user.ReadLongArray(num, direction)
            user.ReadDoubleArray(num, factor)

            Dim tabletype As String = "FORCE"
            ' Type code 0 gives FORCE and anything else gives LENGTH, the same rule as in
            ' melvarel_bolt_options.
            If (reqdummy = 0) Then
                tabletype = "FORCE"
            Else
                tabletype = "LENGTH"
            End If


            MelvarelOutput.w.WriteLine("BOLT-TABLE NAME=" & tablename & " TYPE=" & tabletype & " TIME=" & table_time)
            ' With num = 0, no rows are written and the block is just its header line and "*".
            For j = 0 To (num - 1)
                ' Each row right-aligns the two integer columns in 12 characters each. The factor
                ' is written in scientific notation with 12 decimals in a 21-character field,
                ' followed by the fixed text 'YES'. For example, a factor of 0.5 becomes
                ' 5.000000000000e+001.
                MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,21:e12} 'YES' ", time(j), direction(j), factor(j))
            Next

            MelvarelOutput.w.WriteLine("*")
            user.Truncate(0)
        Next
        ' The message is skipped when there are no tables.
        If numtables > 0 Then
            femap.feAppMessage(zMessageColor.FCM_NORMAL, numtables & " Bolt Loading Sequence Table(s) Translated.")
        End If
    End Sub

    ''' <summary>
    ''' Writes one BOLT-PLANE block for each "bolt_plane_i" record. Every record carries all fields:
    ''' two point IDs, two node IDs, a coordinate, a factor and a normal. Each option uses only some
    ''' of them. The axis-plane options write the coordinate, the node options write nd1 and nd2
    ''' directly, and the point options first look up the nodes attached to the given geometry
    ''' points.
    ''' </summary>
    Public Sub melvarel_bolt_planes()

        Dim femap As femap.model
        Dim rc As Integer
        Dim i As Integer
        Dim node1 As Object = Nothing
        Dim node2 As Object = Nothing
        Dim numelems As Integer
        femap = GetObject(, "femap.model")
        Dim user As femap.UserData
        user = femap.feUserData
        ' A single Point object is reused for every lookup, so each Get replaces the point loaded
        ' before it.
        Dim pt As femap.Point = femap.fePoint
        rc = user.GetTitle("bolt_plane")

        Dim numplanes As Integer
        user.ReadLong(numplanes)
        user.Truncate(0)

        For i = 1 To numplanes
            rc = user.GetTitle("bolt_plane_" & i)

            Dim planename, ptid, nd1, ndpt, nd2 As Integer
            planename = 0
            Dim option_method As String
            option_method = "XPLANE"
            Dim coord, fact As Double
            coord = 0.0
            fact = 0.5

            Dim nx, ny, nz As Double
            nx = 1.0
            ny = 0.0
            nz = 0.0

            ' Read order is name, method text, two point IDs, two node IDs, coordinate, factor,
            ' nx, ny, nz. The second point ID (ndpt) supplies the second point for "Two Points".
            user.ReadLong(planename)
            user.ReadString(option_method)
            user.ReadLong(ptid)
            user.ReadLong(ndpt)
            user.ReadLong(nd1)
            user.ReadLong(nd2)
            user.ReadDouble(coord)
            user.ReadDouble(fact)
            user.ReadDouble(nx)
            user.ReadDouble(ny)
            user.ReadDouble(nz)

            ' The match is on the exact stored text, case included. A method text that matches no
            ' case writes nothing but the closing "*".
            Select Case option_method
                Case "X-Plane"

                    MelvarelOutput.w.WriteLine("BOLT-PLANE NAME=" & planename & " OPTION=XPLANE COORDINATE=" & coord & ",")
                    MelvarelOutput.w.WriteLine("           FACTOR=" & fact & " NX=" & nx & " NY=" & ny & _
                                            " NZ=" & nz)
                Case "Y-Plane"

                    MelvarelOutput.w.WriteLine("BOLT-PLANE NAME=" & planename & " OPTION=YPLANE COORDINATE=" & coord & ",")
                    MelvarelOutput.w.WriteLine("           FACTOR=" & fact & " NX=" & nx & " NY=" & ny & _
                                            " NZ=" & nz)
                Case "Z-Plane"

                    MelvarelOutput.w.WriteLine("BOLT-PLANE NAME=" & planename & " OPTION=ZPLANE COORDINATE=" & coord & ",")
                    MelvarelOutput.w.WriteLine("           FACTOR=" & fact & " NX=" & nx & " NY=" & ny & _
                                            " NZ=" & nz)
                Case "Two Points"
                    ' The two points are resolved one at a time: node1 must be taken from the
                    ' first point before pt.Get(ndpt) reloads pt. Only the first attached node
                    ' (index 0) of each point is written. Any failed step posts an error message
                    ' and skips the BOLT-PLANE lines, but the "*" is still written.
                    rc = pt.Get(ptid)
                    If (rc <> zReturnCode.FE_OK) Then
                        femap.feAppMessage(zMessageColor.FCM_ERROR, "The Specified Point " & ptid & " Does Not Exist.")
                    Else

                        rc = pt.Nodes(numelems, node1)
                        If (rc <> zReturnCode.FE_OK) Then
                            femap.feAppMessage(zMessageColor.FCM_ERROR, "No Nodes Were Attached To the Point " & ptid & ".")
                        Else
                            rc = pt.Get(ndpt)
                            If (rc <> zReturnCode.FE_OK) Then
                                femap.feAppMessage(zMessageColor.FCM_ERROR, "The Specified Point " & ndpt & " Does Not Exist.")
                            Else
                                rc = pt.Nodes(numelems, node2)
                                If (rc <> zReturnCode.FE_OK) Then
                                    femap.feAppMessage(zMessageColor.FCM_ERROR, "No Nodes Were Attached To the Point " & ndpt & ".")
                                Else
                                    MelvarelOutput.w.WriteLine("BOLT-PLANE NAME=" & planename & " OPTION=TWONODE" & " NODE1=" & node1(0) & " NODE2=" & node2(0) & ",")
                                    MelvarelOutput.w.WriteLine("           COORDINATE=" & coord & " FACTOR=" & fact & " NX=" & nx & " NY=" & ny & _
                                " NZ=" & nz)
                                    node1 = Nothing
                                    node2 = Nothing

                                End If
                            End If
                        End If

                    End If

                Case "One Point, Auto Normal"
                    rc = pt.Get(ptid)
                    If (rc <> zReturnCode.FE_OK) Then
                        femap.feAppMessage(zMessageColor.FCM_ERROR, "The Specified Point " & ptid & " Does Not Exist.")
                    Else
                        rc = pt.Nodes(numelems, node1)
                        If (rc <> zReturnCode.FE_OK) Then
                            femap.feAppMessage(zMessageColor.FCM_ERROR, "No Nodes Were Attached To the Point " & ptid & ".")
                        Else
                            MelvarelOutput.w.WriteLine("BOLT-PLANE NAME=" & planename & " OPTION=NODEAUTO" & " NODE1=" & node1(0) & ",")
                            MelvarelOutput.w.WriteLine("           COORDINATE=" & coord & " FACTOR=" & fact & " NX=" & nx & " NY=" & ny & _
                        " NZ=" & nz)
                            node1 = Nothing
                        End If
                    End If
                Case "One Point, Normal"
                    rc = pt.Get(ptid)
                    If (rc <> zReturnCode.FE_OK) Then
                        femap.feAppMessage(zMessageColor.FCM_ERROR, "The Specified Point " & ptid & " Does Not Exist.")
                    Else
                        rc = pt.Nodes(numelems, node1)
                        If (rc <> zReturnCode.FE_OK) Then
                            femap.feAppMessage(zMessageColor.FCM_ERROR, "No Nodes Were Attached To the Point " & ptid & ".")
                        Else
                            MelvarelOutput.w.WriteLine("BOLT-PLANE NAME=" & planename & " OPTION=NODENORMAL" & " NODE1=" & node1(0) & ",")
                            MelvarelOutput.w.WriteLine("           COORDINATE=" & coord & " FACTOR=" & fact & " NX=" & nx & " NY=" & ny & _
                        " NZ=" & nz)
                            node1 = Nothing
                        End If
                    End If
                Case "Two Nodes"

                    ' Here the node IDs come straight from the record, without any lookup.
                    MelvarelOutput.w.WriteLine("BOLT-PLANE NAME=" & planename & " OPTION=TWONODE NODE1=" & nd1 & " node2=" & nd2 & ",")
                    MelvarelOutput.w.WriteLine("           COORDINATE=" & coord & " FACTOR=" & fact & " NX=" & nx & " NY=" & ny & _
                                " NZ=" & nz)
                Case "One Node, Auto Normal"

                    MelvarelOutput.w.WriteLine("BOLT-PLANE NAME=" & planename & " OPTION=NODEAUTO NODE1=" & nd1 & ",")
                    MelvarelOutput.w.WriteLine("           COORDINATE=" & coord & " FACTOR=" & fact & " NX=" & nx & " NY=" & ny & _
                                " NZ=" & nz)

                Case "One Node, Normal"

                    MelvarelOutput.w.WriteLine("BOLT-PLANE NAME=" & planename & " OPTION=NODENORMAL NODE1=" & nd1 & ",")
                    MelvarelOutput.w.WriteLine("           COORDINATE=" & coord & " FACTOR=" & fact & " NX=" & nx & " NY=" & ny & _
                                " NZ=" & nz)
            End Select

            MelvarelOutput.w.WriteLine("*")
            user.Truncate(0)

        Next
        ' The count reported is the number of records read, including any that produced only an
        ' error message.
        If numplanes > 0 Then
            femap.feAppMessage(zMessageColor.FCM_NORMAL, numplanes & " 3D-Bolt Plane(s) Translated.")
        End If
    End Sub

End Module
