Partial Module ZalmeriaBoundaryCondition

    Public Sub leader_follower()
        Dim i, j, k, leader_node_count, follower_node_count As Integer
        Dim lf_data, point_data, node_data As femap.UserData
        Dim pt As femap.Point
        Dim follower_nodes, leader_nodes As Object
        Dim rc, lf_count, leader_rc, follower_rc, next_item As Integer

        lf_data = App.feUserData
        point_data = App.feUserData
        node_data = App.feUserData
        pt = App.fePoint


        leader_nodes = Nothing
        follower_nodes = Nothing
        next_item = 0


        'LEADER-FOLLOWER CONDITIONS
        rc = lf_data.GetTitle("leader_follower_data")
        ' The count is read before rc is checked, so a missing block leaves lf_count at its
        ' default of 0.
        lf_data.ReadLong(lf_count)
        lf_data.ReadLong(next_item)
        lf_data.Truncate(0)

        ' GetTitle returns FE_OK only when the named block is stored; any other value means there
        ' are no definitions, so nothing is written.
        If rc <> femap.zReturnCode.FE_OK Then Exit Sub
        ' A zero or negative count means no records are written, even though the summary block
        ' exists.
        If lf_count <= 0 Then Exit Sub

        For i = 1 To lf_count
            Dim define_type, lf_id, follower_type, slip_bound As Integer
            Dim angle, Factor As Double
            Dim Type As String
            rc = lf_data.GetTitle("leader_follower_data_" + CStr(i))
            ' Per-definition fields come in this fixed order: name, define type, follower type, angle,
            ' factor, slip bound.
            lf_data.ReadLong(lf_id)
            lf_data.ReadLong(define_type)
            lf_data.ReadLong(follower_type)
            lf_data.ReadDouble(angle)
            lf_data.ReadDouble(Factor)
            lf_data.ReadLong(slip_bound)

            ' The follower type gives LFTYPE; codes outside 0-2 fall back to PARALLEL.
            Type = "PARALLEL"
            ' For example, a follower_type of 7 matches no case and keeps PARALLEL.
            Select Case follower_type
                Case 0
                    Type = "PARALLEL"
                Case 1
                    Type = "CLOSEST"
                Case 2
                    Type = "CONE"
            End Select

            ' The define type chooses the source: 0 reads stored node lists, 1 reads point
            ' lists.
            Select Case define_type
                Case 0
                    Dim leader_count, follower_count As Integer
                    Dim leader_ids, follower_ids As Object
                    'read nodes
                    rc = node_data.GetTitle("leader_follower_node_" + CStr(i))
                    leader_ids = Nothing
                    follower_ids = Nothing
                    ' Each id array is preceded by its own count, so the counts must be read in
                    ' this order: leader count, leader array, follower count, follower array.
                    node_data.ReadLong(leader_count)
                    node_data.ReadLongArray(leader_count, leader_ids)
                    node_data.ReadLong(follower_count)
                    node_data.ReadLongArray(follower_count, follower_ids)
                    'check import
                    If leader_count = 0 And follower_count = 0 Then
                        'skip, not imported
                    Else
                        'write
                        BelveNo.w.WriteLine("LFOLLOWER NODE NAME=" & lf_id & " LFTYPE=" & Type _
                                    & " FACTOR=" & Factor & " SLIP-BOUND=" & slip_bound & " ANGLE=" & angle)

                        ' Rows sit between "*" lines, with three right-aligned fields of 12
                        ' characters: pair number, leader id and follower id. For example, leaders
                        ' {101,102} and followers {201,202} give the rows 1 101 201 and 2 102 202.
                        ' The loop reads follower_ids(j) up to leader_count-1, so the follower
                        ' list must be at least that long.
                        BelveNo.w.WriteLine("*")
                        For j = 0 To leader_count - 1
                            BelveNo.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", j + 1, leader_ids(j), follower_ids(j))
                        Next
                        BelveNo.w.WriteLine("*")

                    End If
                    ' Clearing the node data here keeps the next definition's node block from
                    ' being read after leftover data.
                    node_data.Truncate(0)

                Case 1
                    Dim leader_count, follower_count As Integer
                    Dim leader_ids, follower_ids As Object
                    'read points
                    rc = point_data.GetTitle("leader_follower_point_" + CStr(i))
                    leader_ids = Nothing
                    follower_ids = Nothing
                    point_data.ReadLong(leader_count)
                    point_data.ReadLongArray(leader_count, leader_ids)
                    point_data.ReadLong(follower_count)
                    point_data.ReadLongArray(follower_count, follower_ids)
                    'check import
                    If leader_count = 0 And follower_count = 0 Then
                        'skip, not imported
                    Else
                        ' Each leader/follower point pair gets its own LFOLLOWER block, repeating
                        ' the same header.
                        For j = 0 To leader_count - 1
                            leader_rc = pt.Get(leader_ids(j))
                            ' Get returns FE_OK when the point exists; Nodes then fills the array
                            ' with that point's nodes and sets the count.
                            If leader_rc = femap.zReturnCode.FE_OK Then pt.Nodes(leader_node_count, leader_nodes)
                            follower_rc = pt.Get(follower_ids(j))
                            If follower_rc = femap.zReturnCode.FE_OK Then follower_rc = pt.Nodes(follower_node_count, follower_nodes)
                            'write
                            BelveNo.w.WriteLine("LFOLLOWER NODE NAME=" & lf_id & " LFTYPE=" & Type _
                                        & " FACTOR=" & Factor & " SLIP-BOUND=" & slip_bound & " ANGLE=" & angle)

                            BelveNo.w.WriteLine("*")
                            ' Pairing stops at the shorter node list. A leader point with 5 nodes
                            ' against a follower point with 3 gives rows for k=0 to 2, and all of
                            ' them carry the pair number j+1.
                            For k = 0 To Math.Min(leader_node_count, follower_node_count) - 1
                                BelveNo.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", j + 1, leader_nodes(k), follower_nodes(k))
                            Next
                            BelveNo.w.WriteLine("*")
                            ' The arrays and counts are reset after each pair, so a failed Get on
                            ' the next pair leaves both counts at 0. Min then yields no rows, and
                            ' nodes from the previous pair are not reused.
                            leader_nodes = Nothing
                            follower_nodes = Nothing
                            leader_node_count = 0
                            follower_node_count = 0
                        Next
                    End If
                    point_data.Truncate(0)

                ' Define types 2 and 3, and any other code, write nothing.
                Case 2
                    'read surfaces


                Case 3
                    'read volumes


            End Select
            ' Clearing lf_data here readies it for the next definition's title.
            lf_data.Truncate(0)
        Next

    End Sub

End Module
