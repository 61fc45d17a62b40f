' Writes one glue face-set block for a connection region to the shared output writer, listing each
' solid element face the region covers. The region's contact list is walked entry by entry:
' surface entries expand into the element faces attached to that surface's mesh, and element
' entries give one element and face directly. Each face becomes a line of three 12-wide integers:
' the face number remapped by topology, the element ID, and a prop_topo value picked by the
' property's position in prop_id and the topology. elfaceset numbers the block and is advanced
' afterwards, so regions are handled in sequence.
Imports System.Runtime.InteropServices
Imports femap

Partial Module MelvarelConnections

    ''' <summary>
    ''' Rigid regions write nothing, leave elfaceset unchanged and do not set elfaceset_output; elem
    ''' is used as a scratch element, so its contents are overwritten.
    ''' </summary>
    Public Sub glue_region_output(ByVal connection_region_id, ByVal elem, ByVal prop_topo, ByVal prop_id, ByRef elfaceset, ByRef elfaceset_output)

        Dim crgn As femap.ConnectionRegion = App.feConnectionRegion
        Dim Ret As Integer
        Dim i, j, conn_max As Integer
        Dim list As Object = Nothing
        Dim ID_data, ID_solid, Badj_data, Tadj_data As Object
        Dim rec_type, feset As Object
        Dim face_type, num_solids_per_face As Object
        ID_data = Nothing
        Badj_data = Nothing
        Tadj_data = Nothing
        face_type = Nothing
        Dim Surf As femap.Surface = App.feSurface
        ID_solid = Nothing
        num_solids_per_face = Nothing
        ' Tables turning a one-based face number into the output face code, chosen by topology;
        ' e.g. face 1 of a topology 8 or 12 element gives pent(0) = -3, and face 3 of a topology 6
        ' or 10 element gives facnode(2) = 1.
        Dim facnode() As Integer = {4, 3, 1, 2}
        Dim pent() As Integer = {-3, 3, 2, -1, -2, 1}
        Dim half_pent() As Integer = {-3, 3, 2, -1, -2}

        Ret = 1

        crgn.Get(connection_region_id)

        ' Only non-rigid regions produce a block; the header uses the current set number and the
        ' region title.
        If crgn.IsRigidType = femap.zReturnCode.FE_FAIL Then

            MelvarelOutput.w.WriteLine("ELFACESET NAME=" & elfaceset & " OPTION=ELFACE" _
                          & " DESCRIPTION=" & "'" & crgn.title & "'")
            MelvarelOutput.w.WriteLine("*")
            elfaceset_output = elfaceset

            ' Get connection set values
            crgn.GetContactList(list, ID_data, Badj_data, Tadj_data, face_type)

            ' Loop through all sets
            For i = 0 To list - 1

                ' The entry's type decides how Badj_data(i) is read: 5 as a surface ID, 8 as an
                ' element ID whose face is in Tadj_data(i).
                feset = ID_data(i)

                '************************************************
                ' Mesh surface attached and here elements found *
                '************************************************


                If feset = 5 Then
                    If Surf.Get(Badj_data(i)) = femap.zReturnCode.FE_OK Then
                        ' Yields the count of attached element faces plus parallel arrays of
                        ' element IDs and their face numbers.
                        If Surf.ElementFaces(True, True, True, conn_max, ID_solid, num_solids_per_face) = femap.zReturnCode.FE_OK Then
                            For j = 0 To conn_max - 1
                                elem.Get(ID_solid(j))

                                rec_type = elem.Prop.type

                                ' Property types other than 25 and 26 are reported and skipped;
                                ' topologies outside the three cases write nothing.
                                If rec_type = 25 Or rec_type = 26 Then


                                    Select Case elem.topology
                                        Case 6, 10
                                            MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", facnode(num_solids_per_face(j) - 1), ID_solid(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                        Case 7, 11
                                            MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", half_pent(num_solids_per_face(j) - 1), ID_solid(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                        Case 8, 12 ' hexa
                                            MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", pent(num_solids_per_face(j) - 1), ID_solid(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                    End Select

                                Else
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Only 3-D solid elements can be used in glueing.")
                                End If

                            Next j
                            ' Cleared so the next surface's call fills fresh arrays.
                            ID_solid = Nothing
                            num_solids_per_face = Nothing
                        End If
                    End If
                ElseIf feset = 8 Then
                    ' Only entries whose face_type ends in hex digit 0 are written: 16 gives "10"
                    ' and is kept, 17 gives "11" and is skipped silently.
                    If Right(Hex(face_type(i)), 1) = "0" Then
                        elem.Get(Badj_data(i))

                        rec_type = elem.Prop.type

                        If rec_type = 25 Or rec_type = 26 Then


                            Select Case elem.topology
                                Case 6, 10
                                    MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", facnode(Tadj_data(i) - 1), Badj_data(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                Case 7, 11
                                    MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", half_pent(Tadj_data(i) - 1), Badj_data(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                Case 8, 12 ' hexa
                                    MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", pent(Tadj_data(i) - 1), Badj_data(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                            End Select
                        Else
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Only 3-D solid elements can be used in glueing.")
                        End If
                    End If
                Else
                    ' Any other entry type adds no line.
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Only 3-D solid elements can be used in glueing.")
                End If
            Next i

            ' Closes the block; the increment gives the next written region a new set number.
            MelvarelOutput.w.WriteLine("*")
            elfaceset = elfaceset + 1

            list = Nothing
            ID_data = Nothing
            Badj_data = Nothing
            Tadj_data = Nothing
            face_type = Nothing
        End If

    End Sub
End Module
