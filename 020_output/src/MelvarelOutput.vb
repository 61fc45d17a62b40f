' Translates the open Femap model into a MELVAREL command input file. Every block goes through one
' module-level StreamWriter in a fixed order: header and mode-dependent commands, coordinate
' systems, nodes, skew systems, materials and bolts, element groups, time functions, constraints,
' loads, DOF systems, initial conditions, contact and glue definitions, then a closing summary.
' Routines in other modules are called at fixed points in this sequence, so any output they emit
' lands between the blocks written here. Tables built early are carried forward and read by later
' stages, so the order of the steps matters: node and element arrays, ElementProps with
' ElementPropID, active_nodes and active_masters.
Imports femap

Module MelvarelOutput

    ''' <summary>
    ''' Output stream opened on path_name\model_name.in; w wraps it, and closing w at the end also
    ''' closes this stream.
    ''' </summary>
    Public fs As System.IO.FileStream
    ''' <summary>
    ''' Writer used by every WriteLine in the routine; being Public at module level, it stays
    ''' reachable outside this method between opening and closing, and each call replaces it.
    ''' </summary>
    Public w As System.IO.StreamWriter

    ''' <summary>
    ''' This writes the whole MELVAREL input file for the open model to path_name\model_name.in.
    ''' interactive_mode False means batch. A non-zero model_type turns on the 2D plane check, and
    ''' only model_type 0 and 1 write node coordinates.
    ''' </summary>
    Sub melvarel_output(path_name, model_name, heading, model_type, interactive_mode, t0)
        ' echo is assigned True and never changed, so the model is always locked here and the
        ' version, echo and model-file comment lines are always written; feAppUnlock at the end
        ' runs without that test.
        Dim echo As String = True
        If echo Then
            App.feAppLock()
        End If

        'set element separation character to ,
        Dim curCulture = Globalization.CultureInfo.CurrentCulture
        ' curCulture above is captured before the default is switched, because later code tests
        ' its Name for "de-DE" to choose the German data-table pane name and the German group-row
        ' label.
        Dim newCulture = New Globalization.CultureInfo("en-US")
        ' Only the default culture and UI culture for threads are set to en-US here.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = newCulture
        Globalization.CultureInfo.DefaultThreadCurrentUICulture = newCulture

        Try
            ' FileMode.Create replaces any existing file of that name. If opening fails, the error
            ' goes to both the Femap message pane and a modal box, and the routine returns before
            ' anything is written.
            fs = New System.IO.FileStream((path_name & "\" & model_name & ".in"), System.IO.FileMode.Create)
        Catch ex As System.Exception
            App.feAppMessage(zMessageColor.FCM_ERROR, "Cannot create '" & model_name & ".in" & "'" & " file under " & "'" & path_name & "'")
            MsgBox("Cannot create '" & model_name & ".in" & "'" & " file under " & "'" & path_name & "'", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End Try

        'Write write to data file
        Try
            ' If the writer cannot be built, the stream opened above is closed before returning,
            ' so the file handle is not left open.
            w = New System.IO.StreamWriter(fs)
        Catch ex As System.Exception
            App.feAppMessage(zMessageColor.FCM_ERROR, "Cannot write to '" & model_name & ".in" & "'" & " file under " & "'" & path_name & "'")
            MsgBox("Cannot write to '" & model_name & ".in" & "'" & " file under " & "'" & path_name & "'", MsgBoxStyle.Critical, "Error")
            fs.Close()
            Exit Sub
        End Try

        App.feAppMessage(zMessageColor.FCM_NORMAL, "==========================================")
        App.feAppMessage(zMessageColor.FCM_NORMAL, "Starting FEMAP to MELVAREL Model Translation")
        App.feAppMessage(zMessageColor.FCM_NORMAL, "==========================================")
        App.feAppMessage(zMessageColor.FCM_NORMAL, "Creating MELVAREL command input file ... Please wait ...")

        w.WriteLine("*")
        ' feAppVersion is divided by 100 for display; for example, a value of 1122 is written as
        ' 11.22.
        If echo Then w.WriteLine("* FEMAP VERSION " & App.feAppVersion / 100)
        If echo Then w.WriteLine("* TRANSOR for FEMAP VERSION 9.5")
        w.WriteLine("*")

        ' Both branches write the same batch commands. In interactive mode each one is prefixed
        ' with "*", which turns it into a comment line, while the INTERACTIVE section is identical
        ' in both modes.
        If (interactive_mode = False) Then
            w.WriteLine("****ADD:BATCH")
            ' When the output goes to the My Documents folder and the model name is "Untitled",
            ' the log file is given its full path; otherwise only the bare file name is written.
            ' The same test is repeated for the data file near the end.
            If path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments And model_name = "Untitled" Then
                w.WriteLine("FILEECHO OPTION=FILE FILE=" & "'" & path_name & "\" & model_name & ".ilg" & "'")
                w.WriteLine("FILELOG OPTION=FILE FILE=" & "'" & path_name & "\" & model_name & ".ilg" & "'")

            Else
                w.WriteLine("FILEECHO OPTION=FILE FILE=" & "'" & model_name & ".ilg" & "'")
                w.WriteLine("FILELOG OPTION=FILE FILE=" & "'" & model_name & ".ilg" & "'")
            End If
            w.WriteLine("PLSYSTEM NULL")
            w.WriteLine("FILESESSION NO")
            w.WriteLine("CONTROL SESSIONSTORAGE=NO AUTOZONE=NO")
            w.WriteLine("****END:BATCH")

            w.WriteLine("****ADD:INTERACTIVE")
            w.WriteLine("FILEECHO OPTION=NONE")
            w.WriteLine("****END:INTERACTIVE")
        Else
            w.WriteLine("****ADD:BATCH")
            If path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments And model_name = "Untitled" Then
                w.WriteLine("*FILEECHO OPTION=FILE FILE=" & "'" & path_name & "\" & model_name & ".ilg" & "'")
                w.WriteLine("*FILELOG OPTION=FILE FILE=" & "'" & path_name & "\" & model_name & ".ilg" & "'")

            Else
                w.WriteLine("*FILEECHO OPTION=FILE FILE=" & "'" & model_name & ".ilg" & "'")
                w.WriteLine("*FILELOG OPTION=FILE FILE=" & "'" & model_name & ".ilg" & "'")
            End If
            w.WriteLine("*PLSYSTEM NULL")
            w.WriteLine("*FILESESSION NO")
            w.WriteLine("*CONTROL SESSIONSTORAGE=NO AUTOZONE=NO")
            w.WriteLine("****END:BATCH")

            w.WriteLine("****ADD:INTERACTIVE")
            w.WriteLine("FILEECHO OPTION=NONE")
            w.WriteLine("****END:INTERACTIVE")

        End If


        ' Written in both modes, outside any ADD section.
        w.WriteLine("CONTROL AUTOMREB=NO")


        w.WriteLine("*")
        If echo Then w.WriteLine("* MELVAREL-IN VERSION 9.5 INPUT FILE")
        w.WriteLine("*")
        w.WriteLine("FEPROGRAM PROGRAM=MELVAREL")


        w.WriteLine("*")
        ' The heading is placed between single quotes exactly as passed in.
        w.WriteLine("HEADING '" & heading & "'")
        w.WriteLine("*")

        'Performing Control Data translation
        MelvarelControlData.control_data()

        ' CSys is an iterator over the model's coordinate systems. The loop below walks it once,
        ' and the skew-system step later calls Reset before walking it again.
        Dim CSys As CSys = App.feCSys
        Dim s_type As String = ""
        Dim s_origin, s_matrix As Object
        s_origin = Nothing
        s_matrix = Nothing
        Dim i_CSysCount As Integer = 0
        ' MELVAREL systems 1 and 2 are written here by hand. The count message below adds 2 for them
        ' on top of the systems the loop returns.
        w.WriteLine("SYSTEM NAME=1 TYPE=CYLINDRICAL MODE=1 XORIGIN=0 YORIGIN=0 ZORIGIN=0,")
        w.WriteLine("              AX=1.0 AY=0.0 AZ=0.0 BX=0.0 BY=1.0 BZ=0.0")
        w.WriteLine("*")
        w.WriteLine("SYSTEM NAME=2 TYPE=SPHERICAL MODE=1 XORIGIN=0 YORIGIN=0 ZORIGIN=0,")
        w.WriteLine("              AX=1.0 AY=0.0 AZ=0.0 BX=0.0 BY=1.0 BZ=0.0")
        w.WriteLine("*")
        ' The loop ends when Next returns 0.
        Do While CSys.Next <> 0
            ' s_type is a String: the numeric type is stored as text, matched against 0, 1 and 2
            ' by Select Case, and then overwritten with the MELVAREL type name.
            s_type = CSys.type
            s_origin = CSys.origin
            s_matrix = CSys.matrix
            ' origin is read as X, Y, Z and matrix as nine values in groups of three. Cartesian
            ' and spherical systems write the first two groups (indices 0-5) as the A and B
            ' vectors. Cylindrical systems write the third group (6-8) as A and the first group
            ' (0-2) as B.
            Select Case s_type
                Case 0
                    s_type = "CARTESIAN"
                    w.WriteLine("SYSTEM NAME=" & CSys.ID & " TYPE=" & s_type & " MODE=1" & " XORIGIN=" & s_origin(0) & " YORIGIN=" & s_origin(1) & " ZORIGIN=" & s_origin(2) & ",")
                    w.WriteLine("              AX=" & s_matrix(0) & " AY=" & s_matrix(1) & " AZ=" & s_matrix(2) & ",")
                    w.WriteLine("              BX=" & s_matrix(3) & " BY=" & s_matrix(4) & " BZ=" & s_matrix(5))
                    w.WriteLine("*")
                Case 1
                    s_type = "CYLINDRICAL"
                    w.WriteLine("SYSTEM NAME=" & CSys.ID & " TYPE=" & s_type & " MODE=1" & " XORIGIN=" & s_origin(0) & " YORIGIN=" & s_origin(1) & " ZORIGIN=" & s_origin(2) & ",")
                    w.WriteLine("              AX=" & s_matrix(6) & " AY=" & s_matrix(7) & " AZ=" & s_matrix(8) & ",")
                    w.WriteLine("              BX=" & s_matrix(0) & " BY=" & s_matrix(1) & " BZ=" & s_matrix(2))
                    w.WriteLine("*")
                Case 2
                    s_type = "SPHERICAL"
                    w.WriteLine("SYSTEM NAME=" & CSys.ID & " TYPE=" & s_type & " MODE=1" & " XORIGIN=" & s_origin(0) & " YORIGIN=" & s_origin(1) & " ZORIGIN=" & s_origin(2) & ",")
                    w.WriteLine("              AX=" & s_matrix(0) & " AY=" & s_matrix(1) & " AZ=" & s_matrix(2) & ",")
                    w.WriteLine("              BX=" & s_matrix(3) & " BY=" & s_matrix(4) & " BZ=" & s_matrix(5))
                    w.WriteLine("*")

            End Select
            ' The counter rises for every system the loop visits, including types other than 0, 1
            ' and 2, which write nothing.
            i_CSysCount += 1
        Loop
        s_origin = Nothing
        s_matrix = Nothing
        ' The +2 counts MELVAREL systems 1 and 2, which were written by hand.
        App.feAppMessage(zMessageColor.FCM_NORMAL, CStr(i_CSysCount + 2) & " Coordinate System(s) Translated.")

        'Declare variables
        Dim t_node_start As Double = Timer

        Dim Node As Node = App.feNode
        ' These receive the parallel arrays from Node.GetAllArray: one entry per node in each,
        ' except p_node_disp_array, which holds three coordinates per node.
        Dim p_node_array, p_node_disp_array, node_layer, node_color, node_type, node_defcsys, node_outcsys, node_permbc As Object
        p_node_array = Nothing
        p_node_disp_array = Nothing
        node_layer = Nothing
        node_color = Nothing
        node_type = Nothing
        node_defcsys = Nothing
        node_outcsys = Nothing
        node_permbc = Nothing

        Dim np As Integer
        Dim return_value As Integer
        ' active_nodes gathers IDs of nodes whose output system is non-zero, for the DOF-SYSTEM
        ' block near the end. active_dof_list is read after the load step to take nodes back out
        ' of that block.
        Dim active_nodes As New ArrayList
        Dim active_dof_list As New ArrayList
        ' Finds the active BC set and expands it. Until the node loop finishes, every exit must
        ' call bcset.Compress, which is why the 2D plane exits below do so before returning.
        Dim bcset As BCSet = App.feBCSet
        Do While bcset.Next
            If bcset.ID = bcset.Active Then
                bcset.Expand()
                Exit Do
            End If
        Loop
        'Processing Node
        return_value = Node.GetAllArray(0, np, p_node_array, p_node_disp_array, node_layer, node_color, node_type, node_defcsys, node_outcsys, node_permbc)
        ' Set ID 0 asks GetAllArray for all nodes, and np receives the count. A failure is only
        ' reported; the routine then carries on with whatever count and arrays came back.
        If return_value = zReturnCode.FE_FAIL Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "Unable to retrieve nodal data from the model.")
        End If
        ' For any model_type other than 0, only the first element is checked, and its face 1
        ' normal decides the plane. If its property is plane strain or axisymmetric and the normal
        ' has a Y or Z component, translation stops. For example, a normal of (0, 0, 1) means the
        ' XY plane and ends the run; only a normal along X passes.
        If model_type <> 0 Then
            Dim Elem = App.feElem
            Dim normal As Object = Nothing
            Elem.First()
            Elem.GetFaceNormal(1, normal)
            If Elem.Prop.type = zElementType.FET_L_PLANE_STRAIN Or Elem.Prop.type = zElementType.FET_P_PLANE_STRAIN Or Elem.Prop.type = zElementType.FET_L_AXISYM Or Elem.Prop.type = zElementType.FET_P_AXISYM Then
                If normal(0) <> 0 Then

                End If
                If normal(1) <> 0 Then
                    MsgBox("2D model is in XZ plane which is not supported", MsgBoxStyle.Critical, "Error")
                    App.feAppMessage(zMessageColor.FCM_ERROR, "2D model is in XZ plane which is not supported")
                    ' Before returning, pending text is flushed and the BC set is compressed
                    ' again; the writer itself stays open.
                    w.Flush()
                    bcset.Compress()
                    Exit Sub
                End If
                If normal(2) <> 0 Then
                    MsgBox("2D model is in XY plane which is not supported", MsgBoxStyle.Critical, "Error")
                    App.feAppMessage(zMessageColor.FCM_ERROR, "2D model is in XY plane which is not supported")
                    w.Flush()
                    bcset.Compress()
                    Exit Sub
                End If
            End If
            normal = Nothing
        End If
        ' Ten progress thresholds, one for each tenth of np, rounded to Integer when stored; for
        ' np = 50 they are 5, 10, ..., 50.
        Dim i_PercentageIndex(9) As Integer
        Dim i_PercentageCount As Integer

        For i_PercentageCount = 0 To 9
            i_PercentageIndex(i_PercentageCount) = np / 10 * (i_PercentageCount + 1)
        Next i_PercentageCount

        ' The status bar range is 0 to np, matching the node index passed to feAppStatusUpdate.
        App.feAppStatusShow(True, np)
        Dim node_c As Integer = 0
        ' All coordinates are written in the global system (SYSTEM=0), as returned by GetAllArray.
        w.WriteLine("COORDINATES NODE SYSTEM=0")

        For i_NodeIndex As Integer = 0 To np - 1

            ' Only model_type 0 and 1 write a coordinate row. For types 2 and 3 nothing is
            ' written, but each node is still scanned for output systems and progress.
            Select Case model_type
                Case 0
                    ' The ID is right-aligned in 12 columns, then X, Y and Z each take 21 columns
                    ' in scientific notation with 12 decimals. Node i's coordinates sit at 3i,
                    ' 3i+1 and 3i+2; for example, i = 2 uses indices 6, 7 and 8.
                    w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", p_node_array(i_NodeIndex), p_node_disp_array(0 + i_NodeIndex * 3), p_node_disp_array(1 + i_NodeIndex * 3), p_node_disp_array(2 + i_NodeIndex * 3))
                Case 1
                    w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", p_node_array(i_NodeIndex), p_node_disp_array(0 + i_NodeIndex * 3), p_node_disp_array(1 + i_NodeIndex * 3), p_node_disp_array(2 + i_NodeIndex * 3))
                Case 2
                Case 3

            End Select


            ' A node whose output system is above 0 is remembered for the DOF-SYSTEM block.
            If node_outcsys(i_NodeIndex) > 0 Then active_nodes.Add(p_node_array(i_NodeIndex))
            ' Array.IndexOf needs an exact threshold match, so the status bar moves at most ten
            ' times.
            If Array.IndexOf(i_PercentageIndex, i_NodeIndex) >= 0 Then
                App.feAppStatusUpdate(i_NodeIndex)
            End If
            node_c += 1

            ' A progress message is posted every 1000 nodes: at 1000, 2000, and so on.
            If node_c Mod 1000 = 0 Then
                App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Node " & node_c & " ...")
            End If

        Next i_NodeIndex

        'Clear Arrays
        node_layer = Nothing
        ' p_node_array, p_node_disp_array and node_outcsys are kept, because bolt node placement
        ' and the DOF-SYSTEM lines below still read them.
        node_color = Nothing
        node_type = Nothing
        node_defcsys = Nothing
        ' Pairs with the Expand call above.
        bcset.Compress()

        'Write end of node block
        w.WriteLine("*")
        App.feAppMessage(zMessageColor.FCM_NORMAL, CStr(np) & " Node(s) Translated.")
        'Finish processing node
        'Hide status bar
        App.feAppStatusShow(False, 0)

        'Start timing
        Dim t_rbe_begin As Double = Timer
        ' Skew systems 1 and 2 are always written so they match MELVAREL systems 1 and 2 defined
        ' above.
        w.WriteLine("SKEWSYSTEMS CYLINDRICAL")
        w.WriteLine("1 0 0 0 0 0 1 'A'")
        w.WriteLine("*")


        'Write SKEWSYSTEMS block
        w.WriteLine("SKEWSYSTEMS SPHERICAL")
        w.WriteLine("2 0 0 0")
        w.WriteLine("*")
        ' Model systems are written as skew systems only if some node uses a non-zero output
        ' system. Each system gets its own SKEWSYSTEMS header, and types other than 0, 1 and 2 are
        ' skipped.
        If active_nodes.Count <> 0 Then
            ' Reset is needed because the coordinate-system loop above already walked CSys to its
            ' end.
            CSys.Reset()
            Do While CSys.Next
                s_type = CSys.type
                s_origin = CSys.origin
                s_matrix = CSys.matrix
                Select Case s_type
                    Case 0
                        w.WriteLine("SKEWSYSTEMS VECTORS")
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12},", CSys.ID, s_matrix(0), s_matrix(1), s_matrix(2))
                        ' An empty string in the {0,12:d} slot yields 12 blanks, because a string
                        ' ignores the d format. This keeps continuation lines aligned under the
                        ' values.
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", "", s_matrix(3), s_matrix(4), s_matrix(5))
                    Case 1
                        w.WriteLine("SKEWSYSTEMS CYLINDRICAL")
                        ' Cylindrical entries give the origin, then the axis (matrix 6-8), then
                        ' the 'A' code on its own line; spherical entries give only the origin and
                        ' axis.
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12},", CSys.ID, s_origin(0), s_origin(1), s_origin(2))
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12},", "", s_matrix(6), s_matrix(7), s_matrix(8))
                        w.WriteLine("{0,12:d}{1,21:s}", "", " 'A'")
                    Case 2
                        s_type = "SPHERICAL"
                        w.WriteLine("SKEWSYSTEMS SPHERICAL")
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12},", CSys.ID, s_origin(0), s_origin(1), s_origin(2))
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", "", s_matrix(6), s_matrix(7), s_matrix(8))
                End Select
            Loop
            ' One closing marker covers all skew entries written in the loop.
            w.WriteLine("*")
        End If

        Dim t_body As Double = Timer

        ' model_type is passed on to the materials step, after nodes and skew systems are written.
        MelvarelMaterials.materials(model_type)

        Dim t_mat_end As Double = Timer

        '(2) Translate Bolts
        MelvarelBoltSettings.melvarel_bolt_options()
        MelvarelBoltSettings.melvarel_bolt_planes()

        Dim t_elem_begin As Double = Timer

        Dim e As Elem = App.feElem
        Dim s As [Set] = App.feSet
        Dim p As Prop = App.feProp
        Dim m As Matl = App.feMatl
        ' elemID is the running MELVAREL element-group number, starting at 1. Bolt groups below
        ' take numbers from it, and it is passed to each element writer.
        Dim elemID As Integer = 1
        ' element_c counts elements across bolt rows, property groups and rigid elements; it
        ' drives progress updates and the final message.
        Dim element_c As Integer = 0
        ' temp_num, solidGID, group_count and element_ksi start at 1 and are handed to later
        ' stages: the solid writer, loads, initial conditions, fsi and region output.
        Dim temp_num As Integer = 1
        Dim solidGID As Integer = 1
        Dim group_count As Integer = 1
        Dim element_ksi As Integer = 1
        Dim ECount As Integer = 0
        Dim p_element_array, p_element_prop_array, p_element_type_array, p_element_stress_array, p_element_layer_array As Object
        Dim p_element_color_array, p_element_formulation_array, p_element_angles, p_element_offset_array, p_element_pgamma As Object
        Dim p_element_orientset_array, p_element_orientinc_array, p_element_plotid, p_element_connecttype_array, p_element_connectseg_array As Object

        p_element_array = Nothing
        p_element_prop_array = Nothing
        p_element_type_array = Nothing
        p_element_stress_array = Nothing
        p_element_layer_array = Nothing
        p_element_color_array = Nothing
        p_element_formulation_array = Nothing
        p_element_angles = Nothing
        p_element_offset_array = Nothing
        p_element_pgamma = Nothing
        p_element_orientset_array = Nothing
        p_element_orientinc_array = Nothing
        p_element_plotid = Nothing
        p_element_connecttype_array = Nothing
        p_element_connectseg_array = Nothing

        Dim bolt_node_id As Integer
        ' Extra bolt orientation nodes take IDs starting one above the last node returned. For
        ' example, if the last node is 500, the first bolt node is 501. With no nodes the counter
        ' starts at 0.
        If np = 0 Then
            bolt_node_id = 0
        Else
            bolt_node_id = p_node_array(np - 1) + 1
        End If
        Dim gap_group As Integer = 1

        Dim num_prop As Integer

        num_prop = p.CountSet()
        ' One row per property with 18 integer columns; column 0 holds the group number assigned
        ' to the property. With no properties the upper bound is -1, so the array is empty.
        Dim ElementProps(num_prop - 1, 17) As Integer
        Dim ElementPropID As New ArrayList
        ' ElementPropID lists property IDs in the order p.Next visits them, so a property's index
        ' in it is its row in ElementProps.
        While p.Next()
            ElementPropID.Add(p.ID)
        End While
        ' Reset so that later property loops start again from the first property.
        p.Reset()

        Dim e_Elements As Integer = 0
        ' Reads every element (set 0) into parallel arrays used by the bolt block.
        ' p_element_plotid holds 20 node slots per element, so element k's first two nodes sit at
        ' 20k and 20k+1; for example, k = 3 uses 60 and 61.
        return_value = e.GetAllArray(0, e_Elements, p_element_array, p_element_prop_array, p_element_type_array, p_element_stress_array, p_element_layer_array, p_element_color_array, p_element_formulation_array, p_element_angles, p_element_offset_array, p_element_pgamma, p_element_orientset_array, p_element_orientinc_array, p_element_plotid, p_element_connecttype_array, p_element_connectseg_array)
        Dim ConnectionRegion As ConnectionRegion = App.feConnectionRegion
        ' active_masters collects the ID of every connection region and later becomes the target
        ' arrays for contact region output. active_element_masters collects elements used as
        ' master faces and is passed to the membrane, plate and solid writers.
        Dim active_masters As New ArrayList
        Dim contactNodeCount, contactNodeTypes, contactMasterElemIDs, contactMasterFaceIDs, contactMasterNodeFlags As Object
        contactNodeCount = Nothing
        contactNodeTypes = Nothing
        contactMasterElemIDs = Nothing
        contactMasterFaceIDs = Nothing
        contactMasterNodeFlags = Nothing
        Dim active_element_masters As New ArrayList

        ' Every region ID is recorded, but only rigid connection regions produce a RIGIDLINK-NODE
        ' block. Its lines tie each master node to the region's reference node with DEFAULT.
        While ConnectionRegion.Next()
            active_masters.Add(ConnectionRegion.ID)
            If ConnectionRegion.type = zConnectionRegionType.FRT_CONNECTION And ConnectionRegion.IsRigidType() Then
                ConnectionRegion.GetContactList(contactNodeCount, contactNodeTypes, contactMasterElemIDs, contactMasterFaceIDs, contactMasterNodeFlags)
                Dim master_surface As Surface = App.feSurface
                Dim master_elems As Object = Nothing
                Dim master_faces As Object = Nothing
                Dim master_nodes As Object = Nothing
                Dim master_ref As Integer
                master_ref = ConnectionRegion.refNode
                Dim master_faces_count As Integer
                Dim master_nodes_count As Integer
                w.WriteLine("RIGIDLINK-NODE NAME=" & master_ref)
                For list_index As Integer = 0 To contactNodeCount - 1
                    ' Curve and point entries write nothing here. Surface entries contribute all
                    ' their element faces and nodes; element entries contribute one face.
                    Select Case contactNodeTypes(list_index)
                        Case 4 'Curve
                        Case 5 'Surface
                            If master_surface.Get(contactMasterElemIDs(list_index)) = zReturnCode.FE_OK Then
                                ' Elements on the surface's faces are added to
                                ' active_element_masters; then all of the surface's nodes are
                                ' written against the reference node.
                                If master_surface.ElementFaces(True, True, True, master_faces_count, master_elems, master_faces) = zReturnCode.FE_OK Then
                                    For face_index As Integer = 0 To master_faces_count - 1
                                        active_element_masters.Add(master_elems(face_index))
                                    Next face_index
                                    master_elems = Nothing
                                    master_faces = Nothing
                                End If
                            End If

                            If master_surface.Nodes(True, True, master_nodes_count, master_nodes) = zReturnCode.FE_OK Then

                                For node_index As Integer = 0 To master_nodes_count - 1
                                    w.WriteLine("{0,12:d}{1,12:d}{2,12:s}", master_nodes(node_index), master_ref, "DEFAULT")
                                Next node_index
                                master_nodes = Nothing
                            End If
                        Case 7 'Point
                        Case 8 'Element
                            ' A node flag of 0 marks the element as a master element, but its face
                            ' nodes are written whatever the flag.
                            If contactMasterNodeFlags(list_index) = 0 Then active_element_masters.Add(contactMasterElemIDs(list_index))
                            e.Get(contactMasterElemIDs(list_index))
                            If e.GetFaceNodes(contactMasterFaceIDs(list_index), master_nodes) = zReturnCode.FE_OK Then
                                'Write out the active master Nodes between the specified face
                                For node_index As Integer = 0 To 7
                                    ' GetFaceNodes fills eight slots, and unused slots hold 0 and
                                    ' are skipped; for example, a four-node face writes four
                                    ' lines.
                                    If master_nodes(node_index) > 0 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:s}", master_nodes(node_index), master_ref, "DEFAULT")
                                    End If
                                Next node_index
                                master_nodes = Nothing
                            End If

                    End Select
                Next list_index
            End If
            ' Cleared after each region so the next GetContactList call starts from empty
            ' variants.
            contactNodeCount = Nothing
            contactNodeTypes = Nothing
            contactMasterElemIDs = Nothing
            contactMasterFaceIDs = Nothing
            contactMasterNodeFlags = Nothing
        End While


        'Bolt Load Element
        Dim LoadBolt = App.feLoadBolt

        ' BoltElemIDList records every element pulled into a bolt and is passed to the bar and
        ' beam writers.
        Dim BoltElemIDList As New ArrayList
        Dim node_count As Integer
        Dim element_output() As String
        Dim data_row As Integer
        Dim data_col As Integer
        ' For each bolt load, the connection region with the same ID is read; only regions with
        ' BoltType 1 are written.
        While LoadBolt.Next

            'Get Contact Connection
            ConnectionRegion.Get(LoadBolt.ID)

            If ConnectionRegion.BoltType = 1 Then
                'Get contact node list
                ConnectionRegion.GetContactList(contactNodeCount, contactNodeTypes, contactMasterElemIDs, contactMasterFaceIDs, contactMasterNodeFlags)

                'Curve/Element
                s.clear()
                ' Opens a coordinate block for the extra orientation nodes created in this bolt's
                ' loop.
                w.WriteLine("COORDINATES NODE SYSTEM=0")
                For list_index As Integer = 0 To contactNodeCount - 1

                    Select Case contactNodeTypes(list_index)
                        Case 4
                            Dim Curve = App.feCurve
                            Dim EnodeCount As Integer
                            Dim enodeIDs As Object = Nothing
                            If Curve.Get(contactMasterElemIDs(list_index)) = zReturnCode.FE_OK Then
                                If Curve.Elements(EnodeCount, enodeIDs) = zReturnCode.FE_OK Then
                                    For element_index As Integer = 0 To EnodeCount - 1
                                        e.Get(enodeIDs(element_index))
                                        BoltElemIDList.Add(enodeIDs(element_index))
                                        ' An element without an orientation node gets a new node
                                        ' at its first node plus its orientation vector; for
                                        ' example, a first node at (0, 0, 0) with orient (0, 1, 0)
                                        ' gives a node at (0, 1, 0). The new ID is stored in
                                        ' p_element_orientinc_array at the element's index, and
                                        ' the bolt ENODES rows below read it from there.
                                        If e.orientID = 0 Then
                                            p_element_orientinc_array(Array.IndexOf(p_element_array, enodeIDs(element_index))) = bolt_node_id
                                            Dim node_i As Integer
                                            node_i = Array.IndexOf(p_node_array, e.Nodes(0))
                                            w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", bolt_node_id, p_node_disp_array(0 + node_i * 3) + e.orient(0), p_node_disp_array(1 + node_i * 3) + e.orient(1), p_node_disp_array(2 + node_i * 3) + e.orient(2))
                                            bolt_node_id += 1
                                        End If
                                    Next element_index
                                    ' All elements of the curve go into set s, which feeds the
                                    ' data table below.
                                    s.AddArray(EnodeCount, enodeIDs)
                                End If

                            End If

                        Case 8
                            ' Element entries with flag 0 follow the same steps as curve elements,
                            ' one element at a time.
                            If contactMasterNodeFlags(list_index) = 0 Then
                                e.Get(contactMasterElemIDs(list_index))
                                BoltElemIDList.Add(contactMasterElemIDs(list_index))
                                If e.orientID = 0 Then
                                    p_element_orientinc_array(Array.IndexOf(p_element_array, contactMasterElemIDs(list_index))) = bolt_node_id
                                    Dim node_i As Integer
                                    node_i = Array.IndexOf(p_node_array, e.Nodes(0))
                                    w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", bolt_node_id, p_node_disp_array(0 + node_i * 3) + e.orient(0), p_node_disp_array(1 + node_i * 3) + e.orient(1), p_node_disp_array(2 + node_i * 3) + e.orient(2))
                                    bolt_node_id += 1
                                End If

                                s.Add(contactMasterElemIDs(list_index))
                            End If
                    End Select

                Next list_index
                ' The pane title and the group-row label follow the culture captured at the start:
                ' German names when it was de-DE, English otherwise.
                Dim data_name As String = "Data Table"
                If curCulture.Name = "de-DE" Then
                    data_name = "Datentabelle"
                End If
                ' Opens the data table pane so it can be filled and copied.
                App.feAppManagePanes(data_name, 1)
                Dim data_table As femap.DataTable = App.feDataTable
                data_table.Lock(False)
                data_table.VisibleColsOnly = True
                data_table.VisibleRowsOnly = True
                ' Loads the elements of set s and groups them on column 1. The parsing below
                ' treats rows that start with the property label as group headers and all other
                ' rows as element rows.
                data_table.AddEntityData(True, zDataType.FT_ELEM, 0, s.ID)
                data_table.AddGroup(1, False, True)

                For data_col = 2 To 11
                    data_table.SetColumnVisible(1, False)
                Next data_col

                ' The table is copied to the clipboard and the text is split on LF into rows; the
                ' loop below starts at row 1, so row 0 is never read.
                data_table.Copy(True)
                element_output = Split(My.Computer.Clipboard.GetText, Chr(10))
                ' Before version 1122 the last split row is also dropped. For example, 12 rows
                ' (UBound 11) give node_count 10 instead of 11.
                If App.feAppVersion() < 1122 Then
                    node_count = UBound(element_output) - 1
                Else
                    node_count = UBound(element_output)
                End If
                Dim data_value As String
                For data_row = 1 To node_count

                    data_value = "Prop ID:"
                    If curCulture.Name = "de-DE" Then
                        data_value = "Eigenschafts-ID:"
                    End If
                    ' A header row starts a new bolt beam group. Val reads the property ID from
                    ' the text after the label (8 characters removed in English, 17 in German).
                    ' MATERIAL and SECTION come from that property, the bolt number from the
                    ' region and BOLT-LOAD from the bolt preload.
                    If element_output(data_row).StartsWith(data_value) Then
                        If curCulture.Name = "de-DE" Then
                            If p.Get(Val(element_output(data_row).Remove(0, 17))) = zReturnCode.FE_OK Then
                                w.WriteLine("*")
                                w.WriteLine("EGROUP BEAM NAME=" & elemID & " MATERIAL=" & p.matlID & " SECTION=" & p.ID & " OPTION=BOLT BOLT-NUMBER=" & ConnectionRegion.ID & " BOLT-LOAD=" & LoadBolt.preload & " TMC-MATERIAL=" & p.matlID & ",")
                                w.WriteLine("       DESCRIPT='" & p.title & "'")
                                w.WriteLine("*")
                                w.WriteLine("ENODES GROUP=" & elemID)
                                ' Each property's row in ElementProps records the MELVAREL group
                                ' number given to it in column 0. Later stages look up the group
                                ' by property ID through ElementPropID.IndexOf, so both lists must
                                ' keep the same order.
                                ElementProps(ElementPropID.IndexOf(p.ID), 0) = elemID
                                elemID += 1
                            End If

                        Else
                            If p.Get(Val(element_output(data_row).Remove(0, 8))) = zReturnCode.FE_OK Then
                                w.WriteLine("*")
                                w.WriteLine("EGROUP BEAM NAME=" & elemID & " MATERIAL=" & p.matlID & " SECTION=" & p.ID & " OPTION=BOLT BOLT-NUMBER=" & ConnectionRegion.ID & " BOLT-LOAD=" & LoadBolt.preload & " TMC-MATERIAL=" & p.matlID & ",")
                                w.WriteLine("       DESCRIPT='" & p.title & "'")
                                w.WriteLine("*")
                                w.WriteLine("ENODES GROUP=" & elemID)
                                ElementProps(ElementPropID.IndexOf(p.ID), 0) = elemID
                                elemID += 1
                            End If

                        End If
                    Else
                        ' Any other non-empty row starts with an element ID. It writes the element
                        ' ID, its orientation node (possibly a bolt node created above) and its
                        ' first two nodes.
                        If element_output(data_row) <> "" Then
                            e.Get(Val(element_output(data_row)))
                            Dim element_i As Integer
                            element_i = Array.IndexOf(p_element_array, e.ID)
                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", p_element_array(element_i), p_element_orientinc_array(element_i), p_element_plotid(0 + element_i * 20), p_element_plotid(1 + element_i * 20))
                            element_c += 1
                            If Array.IndexOf(i_PercentageIndex, element_c) >= 0 Then
                                App.feAppStatusUpdate(element_c)
                            End If

                            If element_c Mod 1000 = 0 Then
                                App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & element_c & " ...")
                            End If

                        End If
                    End If

                Next data_row
                ' After each bolt the group block is closed, the set and table are emptied, the
                ' pane is hidden and the clipboard is cleared, so the next bolt starts with
                ' nothing left over.
                w.WriteLine("*")
                s.clear()
                data_table.clear()
                App.feAppManagePanes(data_name, 0)
                My.Computer.Clipboard.Clear()
                contactNodeCount = Nothing
                contactNodeTypes = Nothing
                contactMasterElemIDs = Nothing
                contactMasterFaceIDs = Nothing
                contactMasterNodeFlags = Nothing
            End If
        End While



        'Process other Types
        p.Reset()
        ' Thresholds are recomputed for elements, e.g. e_Elements = 200 gives 20, 40, ..., 200,
        ' while element_c keeps the count reached by the bolt rows.
        For i_PercentageCount = 0 To 9
            i_PercentageIndex(i_PercentageCount) = e_Elements / 10 * (i_PercentageCount + 1)
        Next i_PercentageCount

        'Start processing element
        App.feAppStatusShow(True, e_Elements)

        ' Properties are handled one at a time. Set s gets a by-property rule and the arrays are
        ' read afresh from it, so the arrays passed to the writers hold only that property's
        ' elements.
        While p.Next
            ECount = 0 'Reset element count to 0 for a new elty count
            p_element_array = Nothing
            p_element_prop_array = Nothing
            p_element_type_array = Nothing
            p_element_stress_array = Nothing
            p_element_layer_array = Nothing
            p_element_color_array = Nothing
            p_element_formulation_array = Nothing
            p_element_angles = Nothing
            p_element_offset_array = Nothing
            p_element_pgamma = Nothing
            p_element_orientset_array = Nothing
            p_element_orientinc_array = Nothing
            p_element_plotid = Nothing
            p_element_connecttype_array = Nothing
            p_element_connectseg_array = Nothing
            s.clear()
            ' Rigid properties get no rule; rigid elements are written by the type-29 pass after
            ' this loop.
            If p.type <> zElementType.FET_L_RIGID Then s.AddRule(p.ID, zGroupDefinitionType.FGD_ELEM_BYPROP)
            return_value = e.GetAllArray(s.ID, ECount, p_element_array, p_element_prop_array, p_element_type_array, p_element_stress_array, p_element_layer_array, p_element_color_array, p_element_formulation_array, p_element_angles, p_element_offset_array, p_element_pgamma, p_element_orientset_array, p_element_orientinc_array, p_element_plotid, p_element_connecttype_array, p_element_connectseg_array)
            ' A property with no elements is skipped, because ECount was reset to 0 before the
            ' read.
            If ECount <> 0 Then
                ' Supported types go to their ELEM writers, together with the shared
                ' ElementProps/ElementPropID table and the running counters. Each unsupported type
                ' posts an error, flushes what was written so far and leaves the routine, so no
                ' later block is written. Plot, rigid, plot-plate and contact types write nothing
                ' here.
                Select Case p.type

                    Case zElementType.FET_L_ROD
                        ELEM01_Rod(p, ECount, p_element_array, p_element_plotid, i_PercentageIndex, ElementProps, ElementPropID, element_c, elemID)
                    Case zElementType.FET_L_BAR
                        ELEM02_Bar(p, ECount, p_element_array, p_element_orientinc_array, p_element_angles, p_element_pgamma, p_element_plotid, BoltElemIDList, i_PercentageIndex, ElementProps, ElementPropID, element_c, elemID)
                    Case zElementType.FET_L_TUBE
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Tube element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_LINK
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Link element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_BEAM
                        ELEM05_Beam(p, ECount, p_element_array, p_element_orientinc_array, p_element_angles, p_element_pgamma, p_element_plotid, BoltElemIDList, i_PercentageIndex, ElementProps, ElementPropID, element_c, elemID)
                    Case zElementType.FET_L_SPRING
                        ELEM06_CBUSH(p, ECount, p_element_array, p_element_plotid, p_element_angles, i_PercentageIndex, ElementProps, ElementPropID, element_c, elemID)
                    Case zElementType.FET_L_DOF_SPRING
                        ELEM07_DOF_Spring(p, ECount, p_node_array, p_element_array, p_element_plotid, node_permbc, i_PercentageIndex, ElementProps, ElementPropID, element_c, elemID)
                    Case zElementType.FET_L_CURVED_BEAM
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Curved beam element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_GAP
                        ELEM09_Gap(p, ECount, p_element_array, p_element_plotid, i_PercentageIndex, ElementProps, ElementPropID, element_c, gap_group, elemID)
                    Case zElementType.FET_L_PLOT

                    Case zElementType.FET_L_SHEAR, zElementType.FET_P_SHEAR
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Shear panel element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_MEMBRANE, zElementType.FET_P_MEMBRANE
                        ELEM13_Membrane(p, ECount, p_element_array, p_element_plotid, p_element_stress_array, active_element_masters, i_PercentageIndex, ElementProps, ElementPropID, element_c, elemID)
                    Case zElementType.FET_L_BENDING, zElementType.FET_P_BENDING
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Bending only element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_PLATE, zElementType.FET_P_PLATE
                        ELEM17_Plate(p, ECount, p_element_array, p_element_plotid, p_element_stress_array, active_element_masters, i_PercentageIndex, ElementProps, ElementPropID, element_c, elemID)
                    Case zElementType.FET_L_PLANE_STRAIN, zElementType.FET_P_PLANE_STRAIN, zElementType.FET_L_AXISYM, zElementType.FET_P_AXISYM
                        ' Plane strain and axisymmetric types share one writer, which also
                        ' receives the total element count.
                        ELEM19_PlaneStrain(p, ECount, p_element_array, p_element_plotid, p_element_stress_array, i_PercentageIndex, ElementProps, ElementPropID, e_Elements, element_c, elemID)
                    Case zElementType.FET_L_LAMINATE_PLATE, zElementType.FET_P_LAMINATE_PLATE
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Laminate element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_SOLID, zElementType.FET_P_SOLID
                        ELEM25_Solid(p, ECount, p_element_array, p_element_plotid, p_element_stress_array, active_element_masters, i_PercentageIndex, ElementProps, ElementPropID, solidGID, element_c, elemID)
                    Case zElementType.FET_L_MASS
                        ' The mass and mass-matrix writers receive neither the group table nor
                        ' elemID, only the progress counters.
                        ELEM27_Mass(p, ECount, p_element_plotid, i_PercentageIndex, element_c)
                    Case zElementType.FET_L_MASS_MATRIX
                        ELEM28_MassMatrix(p, ECount, p_element_plotid, i_PercentageIndex, element_c)
                    Case zElementType.FET_L_RIGID
                    Case zElementType.FET_L_GENERAL_MATRIX
                        App.feAppMessage(zMessageColor.FCM_ERROR, "StiffnessMatrix element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_CURVED_TUBE
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Curved tube element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_PLOT_PLATE
                    Case zElementType.FET_L_SLIDE_LINE
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Slide line element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_CONTACT
                    Case zElementType.FET_L_AXISYM_SHELL, zElementType.FET_P_AXISYM_SHELL
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Axisymmetric shell element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_P_BEAM
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Parabolic beam element is not supported.")
                        w.Flush()
                        Exit Sub
                    Case zElementType.FET_L_WELD
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Weld/Fastener element is not supported.")
                        w.Flush()
                        Exit Sub

                End Select
            End If
        End While

        'un-processed code for type 29 (rigid connector)
        p_node_disp_array = Nothing
        ' These arrays are cleared before the rigid pass refills them.
        p_element_array = Nothing
        p_element_prop_array = Nothing
        p_element_type_array = Nothing
        p_element_stress_array = Nothing
        p_element_layer_array = Nothing
        p_element_color_array = Nothing
        p_element_formulation_array = Nothing
        p_element_angles = Nothing
        p_element_offset_array = Nothing
        p_element_pgamma = Nothing
        p_element_orientset_array = Nothing
        p_element_orientinc_array = Nothing
        p_element_plotid = Nothing
        p_element_connecttype_array = Nothing
        p_element_connectseg_array = Nothing
        s.clear()
        ' Selects every element of type 29, whatever its property.
        s.AddRule(29, zGroupDefinitionType.FGD_ELEM_BYTYPE)
        If s.Count() > 0 Then
            e.GetAllArray(s.ID, ECount, p_element_array, p_element_prop_array, p_element_type_array, p_element_stress_array, p_element_layer_array, p_element_color_array, p_element_formulation_array, p_element_angles, p_element_offset_array, p_element_pgamma, p_element_orientset_array, p_element_orientinc_array, p_element_plotid, p_element_connecttype_array, p_element_connectseg_array)
            Dim nodesInElem As Object
            Dim nodesInElemCount As Integer
            Dim node_faces As Object
            Dim node_weights As Object
            Dim connectDofs As Object
            Dim node_output_flags As String
            Dim node_output_flags_str As String
            Dim node_output_flags_str_2 As String
            nodesInElem = Nothing
            node_faces = Nothing
            node_weights = Nothing
            connectDofs = Nothing
            For list_index As Integer = 0 To ECount - 1
                e.Get(p_element_array(list_index))
                ' Non-interpolating rigid elements become RIGIDLINK-NODE blocks named by the
                ' element ID; interpolating ones become RBE3 entries.
                If e.RigidInterpolate = False Then
                    e.GetNodeList(0, nodesInElemCount, nodesInElem, node_faces, node_weights, connectDofs)
                    node_output_flags = ""
                    For node_offset As Integer = 1 To 6
                        ' DOFSI lists the DOF numbers whose release flag is 1; for example, flags
                        ' 1,1,1,0,0,0 give "123".
                        If e.vrelease(node_offset - 1) = 1 Then node_output_flags &= node_offset
                    Next node_offset
                    w.WriteLine("RIGIDLINK-NODE NAME=" & p_element_array(list_index) & " DOFSI=" & node_output_flags)
                    For node_index As Integer = 0 To nodesInElemCount - 1
                        ' Each node from GetNodeList is tied to e(0) using the rigidlink_disp
                        ' option, and one "*" closes each block.
                        w.WriteLine("{0,12:d}{1,12:d}{2,12:s}", nodesInElem(node_index), e(0), rigidlink_disp)
                    Next node_index
                    w.WriteLine("*")
                    nodesInElem = Nothing
                    node_faces = Nothing
                    node_weights = Nothing
                    connectDofs = Nothing
                Else
                    node_output_flags_str = ""
                    node_output_flags_str_2 = ""
                    e.GetNodeList(0, nodesInElemCount, nodesInElem, node_faces, node_weights, connectDofs)
                    For node_off As Integer = 1 To 6
                        ' Slave DOFs are built the same way, from flags above 0.
                        If e.vrelease(node_off - 1) > 0 Then node_output_flags_str += node_off.ToString()
                    Next
                    ' The slave is e(0), and the nodes returned by GetNodeList follow as master
                    ' nodes.
                    w.WriteLine("RBE3 NAME=" & p_element_array(list_index) & " SLAVETYPE=NODE SLAVENAME=" & e(0) & " SLAVEDOF=" & node_output_flags_str & " MASTERTYPE=NODE")
                    For node_index As Integer = 0 To nodesInElemCount - 1
                        For Dof_col As Integer = 1 To 6
                            ' connectDofs holds six flags per node, so node k uses entries 6k to
                            ' 6k+5; for example, k = 2 uses 12 to 17. Each flag above 0 adds its
                            ' DOF number to the string.
                            If connectDofs(6 * node_index + Dof_col - 1) > 0 Then node_output_flags_str_2 += Dof_col.ToString()
                        Next
                        ' Each row holds the node, " 0", that node's DOF string and its weight in
                        ' 24 columns of scientific notation. The DOF string is reset after every
                        ' row.
                        w.WriteLine("{0,12:d}{1,12:d}{2,12:s}{3,24:e12}", nodesInElem(node_index), " 0", node_output_flags_str_2, node_weights(node_index))
                        node_output_flags_str_2 = ""
                    Next node_index
                    nodesInElem = Nothing
                    node_faces = Nothing
                    node_weights = Nothing
                    connectDofs = Nothing
                End If
                element_c += 1
                If Array.IndexOf(i_PercentageIndex, element_c) >= 0 Then
                    App.feAppStatusUpdate(element_c)
                End If
                If element_c Mod 1000 = 0 Then
                    App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & element_c & " ...")
                End If
            Next list_index

        End If
        ' element_c now includes bolt rows, property groups and rigid elements.
        App.feAppMessage(zMessageColor.FCM_NORMAL, CStr(element_c) & " Element(s) Translated.")
        App.feAppStatusShow(False, 0)
        'Temp End element time
        Dim t_dat_start_perf As Double = Timer

        '(1) Translate bolt (preload) curve definitions
        MelvarelBoltSettings.melvarel_bolt_tables()

        Dim func As [Function] = App.feFunction
        Dim tab_x, tab_y As Object
        Dim table_count As Integer
        ' Only time-type functions are written; each table row is X then Y, 21 columns each, in
        ' scientific notation.
        Do While func.Next
            ' Cleared before each function so GetFunctionList fills fresh arrays.
            tab_x = Nothing : tab_y = Nothing
            Select Case func.type

                Case zFunctionType.FTB_NONE
                ' no output in this case

                Case zFunctionType.FTB_TIME
                    func.GetFunctionList(table_count, tab_x, tab_y)
                    ' The MELVAREL time function name is the Femap ID plus 1, e.g. Femap 1 becomes
                    ' TIMEFUNCTION 2. The DELETE below uses the same offset and must keep in step
                    ' with it.
                    w.WriteLine("TIMEFUNCTION NAME" & "=" & (CStr(func.ID + 1)))
                    w.WriteLine("CLEAR")
                    For row_r As Integer = 0 To table_count - 1
                        w.WriteLine("{0,21:e12}{1,21:e12}", tab_x(row_r), tab_y(row_r))
                    Next row_r
                    w.WriteLine("*")
            End Select
        Loop
        Dim t_constraint_begin As Double = Timer

        'translate Constraints
        Dim j As Integer
        ' j starts at 0. A positive value after the call is reported here and repeated as the
        ' constraint set ID in the summary.
        constraints(j)
        If j > 0 Then
            App.feAppMessage(zMessageColor.FCM_NORMAL, "Constraint Set " & j & " Translated.")
        End If

        'Temp End constraint time
        Dim t_constraint_end As Double = Timer
        Dim t_load_begin As Double = Timer

        'translate load sets
        Dim active_time As New ArrayList
        Dim c1 As Integer
        ' active_time and active_dof_list are read after this call: active_time decides which time
        ' functions are deleted again, and active_dof_list removes nodes from the DOF-SYSTEM
        ' block. c1 is reported the same way as j.
        loads(model_type, ElementProps, ElementPropID, temp_num, solidGID, group_count, element_ksi, active_time, c1, active_dof_list)
        If c1 > 0 Then
            App.feAppMessage(zMessageColor.FCM_NORMAL, "Load Set " & c1 & " Translated.")
        End If

        Dim dofsi_begin As Double = Timer

        ' Nodes listed in active_dof_list are taken out of active_nodes, so they get no DOF-SYSTEM
        ' line; Remove drops only the first match.
        For dof_index As Integer = 0 To active_dof_list.Count - 1
            active_nodes.Remove(active_dof_list(dof_index))
        Next
        ' The header and closing marker are written even when no node remains.
        w.WriteLine("DOF-SYSTEM NODES")
        For dof_index As Integer = 0 To active_nodes.Count - 1
            ' Each line pairs a node with its output system, found through the node's index in
            ' p_node_array; for example, a node at index 4 takes node_outcsys(4).
            w.WriteLine("{0,12:d}{1,12:d}", active_nodes(dof_index), node_outcsys(Array.IndexOf(p_node_array, active_nodes(dof_index))))
        Next dof_index
        w.WriteLine("*")

        p_node_array = Nothing
        node_outcsys = Nothing
        ' Display names indexed by function type, used only in the warning below.
        Dim TF_TypeList() As String = {"0..Dimensionless", "1..vs. Time", "2..vs. Temperature", "3..vs. Frequency", "4..vs. Stress", "5..Function vs. Temperature", "6..Structural Damping vs. Frequency", "7..Critical Damping vs. Frequency", "8..Q Damping vs. Frequency", "9..vs. Strain Rate", "10..Function vs. Strain Rate", "11..vs. Curve Length", "12..vs.Curve Parameter", "13..Stress vs. Strain", "14..Stress vs. Plastic Strain", "15..Function vs Value", "16..Function vs. Critical Damping", "17..vs. Angle of Incidence", "18..vs. Direction of Incidence", "19..vs. Temp (TABLEM1 Linear, Linear)", "20..vs. Temp (TABLEM1 Log, Linear)", "21..vs. Temp (TABLEM1 Linear, Log)", "22..vs. Temp (TABLEM1 Log, Log)"}
        ' Reset because the time-function loop above already walked func to its end.
        func.Reset()
        While func.Next()
            ' Time functions that no load used are deleted again in MELVAREL. A function that loads
            ' used but that is not a time function is only warned about, because it was never
            ' written.
            If Not active_time.Contains(func.ID) And func.type = zFunctionType.FTB_TIME Then
                w.WriteLine("DELETE TIMEFUNCTION FIRST=" & (CStr(func.ID + 1)) & " LAST=" & (CStr(func.ID + 1)))
                w.WriteLine("*")
            ElseIf active_time.Contains(func.ID) And func.type <> zFunctionType.FTB_TIME Then
                App.feAppMessage(zMessageColor.FCM_WARNING, "Type of function " & CStr(func.ID) & " is '" & TF_TypeList(func.type) & "' which is not supported in time function output.")
            End If
        End While
        Dim t_initial_condition_begin As Double = Timer

        ' temp_num, which started at 1, is passed to the initial-condition step.
        Call initial_conditions(temp_num)

        'temp end initial conditions
        Dim t_initial_condition_end As Double = Timer

        Dim t_bc As Double = Timer

        ' The same group table and counters given to the load step are passed on here.
        fsi(ElementProps, ElementPropID, group_count, element_ksi)

        Dim t_tc As Double = Timer

        Dim t_cond_begin As Double = Timer()
        '---------------------------------------------------------------------------------------------------------------------------
        ' OUTPUT CONNECTION
        '---------------------------------------------------------------------------------------------------------------------------
        Dim cp As Femap.ConnectionProp = App.feConnectionProp
        Dim c As Femap.Connection = App.feConnection
        Dim contact_damping As String = "NO"
        Dim contact_normal_damping, contact_tangential_damping As Double
        contact_normal_damping = 0.0
        contact_tangential_damping = 0.0

        ' analysis 0 uses the statics damping values and 1 the implicit ones; any other value
        ' keeps "NO" and zero damping.
        Select Case analysis
            Case 0
                contact_damping = damping_stabilization_statics
                contact_normal_damping = normal_damping_statics
                contact_tangential_damping = tangential_damping_statics
            Case 1
                contact_damping = damping_stabilization_implicit
                contact_normal_damping = normal_damping_implicit
                contact_tangential_damping = tangential_damping_implicit
        End Select

        ' The contact control block is written once, and only when the model has at least one
        ' connection region, connection property or connector.
        If ConnectionRegion.CountSet > 0 Or cp.CountSet > 0 Or c.CountSet > 0 Then
            w.WriteLine("CONTACT-CONTROL DISPLACEMENT=" & contact_disp & " NSUPPRESS=" & nsuppress & " DAMPING=" & contact_damping & " DAMP-NORMAL=" & contact_normal_damping & ",")
            w.WriteLine("                DAMP-TANGENTIAL=" & contact_tangential_damping & " TENSION-CONSISTENT=" & tension_consistent)
            w.WriteLine("*")
        End If
        Dim m_materh As Object = Nothing

        ' The first pass over connectors writes contact properties: analysis 2 chooses contact_701
        ' and any other value contact_601. A property shared by several connectors is written once
        ' per connector.
        While c.Next
            cp.Get(c.propID)

            If cp.type = zConnectionPropType.FCPT_CONTACT Then
                m_materh = cp.pmat
                Select Case analysis
                    Case 2
                        contact_701(cp, m_materh)
                    Case Else
                        contact_601(cp, m_materh)
                End Select
                m_materh = Nothing
            End If
        End While

        Dim contact_TargetNodeIDs() As Integer
        Dim contact_TargetNodeCount() As Integer
        ' Both arrays are built from the region IDs in active_masters and hold the same values.
        contact_TargetNodeIDs = DirectCast(active_masters.ToArray(GetType(Integer)), Integer())
        contact_TargetNodeCount = DirectCast(active_masters.ToArray(GetType(Integer)), Integer())

        Dim R1, R2 As Integer
        ' Reset because the first pass walked c to its end.
        c.Reset()
        While c.Next()
            cp.Get(c.propID)
            App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Connector " & c.ID & " ...")
            If cp.type = zConnectionPropType.FCPT_CONTACT Then
                w.WriteLine("SET CGROUP NAME=" & CStr(c.propID))
                w.WriteLine("*")
                ' When both sides name the same region it is written once. Otherwise target c(0)
                ' and contactor c(1) are written separately, before the pair line.
                If c(0) = c(1) Then
                    connection_region_output(c(0), e, ElementProps, ElementPropID, element_ksi, contact_TargetNodeIDs, contact_TargetNodeCount)
                Else
                    connection_region_output(c(0), e, ElementProps, ElementPropID, element_ksi, contact_TargetNodeIDs, contact_TargetNodeCount)
                    connection_region_output(c(1), e, ElementProps, ElementPropID, element_ksi, contact_TargetNodeIDs, contact_TargetNodeCount)
                End If


                w.WriteLine("CONTACTPAIR NAME=" & CStr(c.ID) & " TARGET=" & CStr(c(0)) & " CONTACTOR=" & CStr(c(1)))
                w.WriteLine("*")
            Else
                ' Non-contact properties are treated as glue: cp(203) gives the extension, and a
                ' value of 0 becomes 0.01.
                Dim max_gap As Double
                max_gap = cp(203)
                If max_gap = 0 Then
                    max_gap = 0.01
                End If

                'process connection region 1
                glue_region_output(c(0), e, ElementProps, ElementPropID, element_ksi, R1)
                'process connection region 2
                glue_region_output(c(1), e, ElementProps, ElementPropID, element_ksi, R2)
                ' R1 and R2 are read after glue_region_output has run for the two sides; the first
                ' side is written as MASTER and the second as SLAVE.
                w.WriteLine("GLUEMESH NAME=" & CStr(c.propID) & " EXTENSION=" & CStr(max_gap))
                w.WriteLine(" 'ELEMENT-FACE' " & CStr(R1) & " 0 'MASTER' ")
                w.WriteLine(" 'ELEMENT-FACE' " & CStr(R2) & " 0 'SLAVE' ")
                w.WriteLine("*")
            End If
        End While

        Dim t_cond_end As Double = Timer()

        ' Mesh conversion commands are written only when mesh_convert is exactly "YES".
        If mesh_convert = "YES" Then
            w.WriteLine("REBUILD-MODEL")
            w.WriteLine("MESH-CONVERT ELEMENT-TYPE=" & mesh_convert_type & " SKEW=" & mesh_convert_skew & " LOAD-INIT=" & mesh_convert_load & " NCOINCIDE=" & mesh_convert_ncoincide)
            w.WriteLine("*")
        End If

        Call melvarel_input_req()

        ' A non-empty input_file is pulled in with a READ command after the input requests.
        If input_file <> "" Then
            w.WriteLine("READ FILE='" & input_file & "'")
            w.WriteLine("*")
        End If

        w.WriteLine("****PLEASE DO NOT DELETE THE NEXT LINE")
        w.WriteLine("TEST TEST86=6")
        w.WriteLine("*")
        ' In batch mode the plotting commands are commented out and MELVAREL plus QUIT stay active.
        ' In interactive mode the plotting commands are active and QUIT is commented out. Both
        ' modes keep the MELVAREL data-file command.
        If interactive_mode = False Then
            w.WriteLine("****ADD:INTERACTIVE")
            w.WriteLine("*REBUILD-MODEL")
            w.WriteLine("*FRAME UPPER=HEADING")
            w.WriteLine("*BOUNDEPICTION BCODE=ALL")
            w.WriteLine("*MESHPLOT")
            w.WriteLine("*LOADPLOT")
            w.WriteLine("*CONTROL UNDO=5 AUTOMREBUILD=YES")
            w.WriteLine("****END:INTERACTIVE")
            w.WriteLine("****ADD:BATCH")
            ' The same My Documents/"Untitled" rule as for the log file chooses between the full
            ' path and the bare name of the data file.
            If path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments And model_name = "Untitled" Then
                w.WriteLine("MELVAREL FILE=" & "'" & path_name & "\" & model_name & ".dat" & "'" & " OVERWRITE=YES")
            Else
                w.WriteLine("MELVAREL FILE=" & "'" & model_name & ".dat" & "'" & " OVERWRITE=YES")
            End If
            w.WriteLine("QUIT IMMEDIATE=YES")
            w.WriteLine("****END:BATCH")
        Else
            w.WriteLine("****ADD:INTERACTIVE")
            w.WriteLine("REBUILD-MODEL")
            w.WriteLine("FRAME UPPER=HEADING")
            w.WriteLine("BOUNDEPICTION BCODE=ALL")
            w.WriteLine("MESHPLOT")
            w.WriteLine("LOADPLOT")
            w.WriteLine("CONTROL UNDO=5 AUTOMREBUILD=YES")
            w.WriteLine("****END:INTERACTIVE")
            w.WriteLine("****ADD:BATCH")
            If path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments And model_name = "Untitled" Then
                w.WriteLine("MELVAREL FILE=" & "'" & path_name & "\" & model_name & ".dat" & "'" & " OVERWRITE=YES")
            Else
                w.WriteLine("MELVAREL FILE=" & "'" & model_name & ".dat" & "'" & " OVERWRITE=YES")
            End If
            w.WriteLine("*QUIT IMMEDIATE=YES")
            w.WriteLine("****END:BATCH")
        End If
        w.WriteLine("*")
        ' Skip a line
        w.WriteLine("****ADD:SUMMARY")

        Dim filename As String
        Dim file_id As Long
        filename = ""
        ' The file name is looked up through the ID of the current model.
        App.feAppGetModel(file_id)
        App.feAppGetModelName(file_id, filename)
        If echo Then w.WriteLine("* FEMAP MODEL FILE: " & filename)

        Dim notes_str As String
        notes_str = ""
        ' Only an FE_OK result writes the notes section.
        return_value = App.feNotesGet(1, notes_str)

        ' Each note line becomes a "* " comment line, so note text stays inert in the
        ' input file.
        If return_value = zReturnCode.FE_OK Then
            w.WriteLine("* FEMAP MODEL NOTES: ")
            Dim note_lines() As String
            ' Notes are split on CRLF first. A piece that still holds a bare CR is split on CR,
            ' and only a piece without CR is split on a bare LF; for example, "a" & CR & "b"
            ' writes "* a" and "* b".
            note_lines = Split(notes_str, vbCrLf)
            For note_row = 0 To UBound(note_lines)
                Dim sub_note_lines() As String
                If note_lines(note_row).Contains(Chr(13)) Then
                    sub_note_lines = Split(note_lines(note_row), Chr(13))
                    For sub_note_row = 0 To UBound(sub_note_lines)
                        w.WriteLine("* " & sub_note_lines(sub_note_row))
                    Next sub_note_row
                ElseIf note_lines(note_row).Contains(Chr(10)) Then
                    sub_note_lines = Split(note_lines(note_row), Chr(10))
                    For sub_note_row = 0 To UBound(sub_note_lines)
                        w.WriteLine("* " & sub_note_lines(sub_note_row))
                    Next sub_note_row
                Else
                    w.WriteLine("* " & note_lines(note_row))
                End If
            Next note_row
        End If

        ' c1 and j are the values reported after the load and constraint steps, 0 if those steps
        ' left them unchanged.
        w.WriteLine("* Load Set ID       = " & c1)
        w.WriteLine("* Constraint Set ID = " & j)
        w.WriteLine("****END:SUMMARY")

        ' Close Output File
        w.Close()
        ' Closing w above also closed fs; the Femap lock taken at the start is released last.
        App.feAppMessage(zMessageColor.FCM_NORMAL, "MELVAREL-IN file is successfully completed.")
        App.feAppUnlock()
    End Sub
End Module
