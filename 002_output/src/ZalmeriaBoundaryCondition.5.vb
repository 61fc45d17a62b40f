Partial Module ZalmeriaBoundaryCondition

    Public Sub leader_follower()
        Dim i, j, k, bar_ends, follower_ends As Integer
        Dim ufo, pc, e, fc, np As femap.UserData
        Dim pt As femap.Point
        Dim end1, end2 As Object
        Dim rc, pe, leader_rc, follower_rc, next_item As Integer

        ufo = App.feUserData
        pc = App.feUserData
        e = App.feUserData
        fc = App.feUserData
        np = App.feUserData
        pt = App.fePoint


        end2 = Nothing
        end1 = Nothing
        next_item = 0


        'LEADER-FOLLOWER CONDITIONS
        rc = ufo.GetTitle("leader_follower_data")
        ' Fields must be read in stored order: the definition count, then the next free id.
        ufo.ReadLong(pe)
        ufo.ReadLong(next_item)
        ufo.Truncate(0)

        ' GetTitle returns -1 only when the named block is stored; any other value means there are
        ' no definitions, so nothing is written.
        If rc <> -1 Then Exit Sub
        If pe <= 0 Then Exit Sub

        For i = 1 To pe
            Dim nf, nl, id, bs As Integer
            Dim angle, Factor As Double
            Dim Type As String
            rc = ufo.GetTitle("leader_follower_data_" + CStr(i))
            ' Per-definition fields come in this fixed order: name, type code, id, angle, factor,
            ' slip bound.
            ufo.ReadLong(nl)
            ufo.ReadLong(nf)
            ufo.ReadLong(id)
            ufo.ReadDouble(angle)
            ufo.ReadDouble(Factor)
            ufo.ReadLong(bs)

            ' The follower type (id) gives LFTYPE; codes outside 0-2 fall back to PARALLEL.
            Type = "PARALLEL"
            Select Case id
                Case 0
                    Type = "PARALLEL"
                Case 1
                    Type = "CLOSEST"
                Case 2
                    Type = "CONE"
            End Select

            ' The define type chooses the source: 0 reads stored node lists, 1 reads point
            ' lists.
            Select Case nf
                Case 0
                    Dim ls, fs As Integer
                    Dim nlines, flines As Object
                    'read nodes
                    rc = np.GetTitle("leader_follower_node_" + CStr(i))
                    nlines = Nothing
                    flines = Nothing
                    np.ReadLong(ls)
                    np.ReadLongArray(ls, nlines)
                    np.ReadLong(fs)
                    np.ReadLongArray(fs, flines)
                    'check import
                    If ls = 0 And fs = 0 Then
                        'skip, not imported
                    Else
                        'write
                        BelveNo.w.WriteLine("LFOLLOWER NODE NAME=" & nl & " LFTYPE=" & Type _
                                    & " FACTOR=" & Factor & " SLIP-BOUND=" & bs & " ANGLE=" & angle)

                        BelveNo.w.WriteLine("*")
                        For j = 0 To ls - 1
                            ' Pairs are numbered from 1, and each field is right-aligned in 12
                            ' columns, e.g. pair 1 with nodes 105 and 230 gives "           1
                            ' 105         230".
                            BelveNo.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", j + 1, nlines(j), flines(j))
                        Next
                        BelveNo.w.WriteLine("*")

                    End If
                    np.Truncate(0)

                Case 1
                    Dim ls, fs As Integer
                    Dim nlines, flines As Object
                    'read points
                    rc = pc.GetTitle("leader_follower_point_" + CStr(i))
                    nlines = Nothing
                    flines = Nothing
                    pc.ReadLong(ls)
                    pc.ReadLongArray(ls, nlines)
                    pc.ReadLong(fs)
                    pc.ReadLongArray(fs, flines)
                    'check import
                    If ls = 0 And fs = 0 Then
                        'skip, not imported
                    Else
                        ' Each point pair gets its own header and "*" block.
                        For j = 0 To ls - 1
                            leader_rc = pt.Get(nlines(j))
                            ' Get returns -1 when the point exists; Nodes then fills the array
                            ' with that point's nodes and sets the count.
                            If leader_rc = -1 Then pt.Nodes(bar_ends, end2)
                            follower_rc = pt.Get(flines(j))
                            If follower_rc = -1 Then follower_rc = pt.Nodes(follower_ends, end1)
                            'write
                            BelveNo.w.WriteLine("LFOLLOWER NODE NAME=" & nl & " LFTYPE=" & Type _
                                        & " FACTOR=" & Factor & " SLIP-BOUND=" & bs & " ANGLE=" & angle)

                            BelveNo.w.WriteLine("*")
                            For k = 0 To Math.Min(bar_ends, follower_ends) - 1
                                BelveNo.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", j + 1, end2(k), end1(k))
                            Next
                            BelveNo.w.WriteLine("*")
                            ' Cleared so the next pair's nodes are fetched into fresh arrays.
                            end2 = Nothing
                            end1 = Nothing
                            bar_ends = 0
                            follower_ends = 0
                        Next
                    End If
                    pc.Truncate(0)

                Case 2
                    'read surfaces


                Case 3
                    'read volumes


            End Select
            ' Empties the definition buffer before the next index is read.
            ufo.Truncate(0)
        Next

    End Sub

End Module
