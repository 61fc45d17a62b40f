' Writes the active constraint set and every constraint equation of the FEMAP model as text blocks
' to the writer w. When the active set is a combination, each member set's nodal constraints are
' written as their own BOUNDARIES block. Otherwise the set is expanded and its nodes are read
' through fnode. Each node line holds its ID and six FREE/FIXED flags. The active set's ID goes
' back through constrain_set_id, and each equation becomes a CONSTRAINT-G block with one line per
' term.
Imports femap

Module MelvarelConstraints

    Sub constraints(ByRef constrain_set_id)

        Dim fbc As BCSet
        Dim fcomb As BCSet
        Dim fnode As BCNode
        Dim feqn As BCEqn
        Dim fmp As Node
        Dim ref As Integer
        Dim ivec As Integer
        Dim i As Integer
        Dim dofName(1) As String
        Dim comb_array() As Integer
        Dim nodeID As Integer
        Dim dof As Object = Nothing
        Dim vnode, vdof, vcoefficient
        Dim eqndofName() As String

        fbc = App.feBCSet
        ' fcomb is a second set object, so calling Get on member sets leaves fbc's position in the
        ' outer While loop untouched.
        fcomb = App.feBCSet
        fnode = App.feBCNode

        fmp = App.feNode

        ' Each vdof entry indexes this array, so it must be 0 or 1; for example, {1,1,1,0,0,0}
        ' prints FIXED three times, then FREE three times.
        dofName(0) = " 'FREE' "
        dofName(1) = " 'FIXED' "


        While fbc.Next()  'Search for the active constraint set


            If fbc.ID = fbc.Active Then

                If fbc.IsCombination Then

                    constrain_set_id = fbc.ID
                    ' ivec receives the number of member sets and comb_array their IDs.
                    ref = fbc.GetCombination(ivec, comb_array)

                    For i = 0 To ivec - 1

                        fcomb.Get(comb_array(i))
                        ' Limits NextBC to this member set's nodal constraints.
                        ref = fcomb.ResetNextBC(zDataType.FT_BCO, False, False)
                        'output each constraint BC in combination
                        w.WriteLine("BOUNDARIES")
                        w.WriteLine("*")
                        While fcomb.NextBC(fnode)

                            nodeID = fnode.ID
                            dof = fnode.vdof
                            ' Node ID is right-aligned in 12 characters and each flag in 10.
                            w.WriteLine("{0,12:d}{1,10}{2,10}{3,10}{4,10}{5,10}{6,10}", nodeID, dofName(dof(0)),
                                        dofName(dof(1)),
                                        dofName(dof(2)), dofName(dof(3)), dofName(dof(4)), dofName(dof(5)))
                        End While
                        w.WriteLine("*")
                        dof = Nothing
                    Next i

                Else
                    'Expand the constraint set and output each node
                    constrain_set_id = fbc.ID
                    ' The set is expanded before its nodes are walked and compressed again after
                    ' writing.
                    fbc.Expand()

                    w.WriteLine("BOUNDARIES")
                    w.WriteLine("*")
                    While fnode.Next()

                        nodeID = fnode.ID
                        dof = fnode.vdof
                        w.WriteLine("{0,12:d}{1,10}{2,10}{3,10}{4,10}{5,10}{6,10}", nodeID, dofName(dof(0)),
                                    dofName(dof(1)),
                                    dofName(dof(2)), dofName(dof(3)), dofName(dof(4)), dofName(dof(5)))
                    End While
                    w.WriteLine("*")
                    ref = fbc.Compress()
                    dof = Nothing
                End If
            End If

        End While


        'Constraint equations
        feqn = App.feBCEqn


        vnode = Nothing
        vdof = Nothing
        vcoefficient = Nothing
        ' vdof values are 1-based, so vdof 4 maps to index 3, 'X-ROTATION'.
        eqndofName = {"'X-TRANSLATION'", "'Y-TRANSLATION'", "'Z-TRANSLATION'", "'X-ROTATION'", "'Y-ROTATION'",
                      "'Z-ROTATION'"}

        While feqn.Next()
            'Get data from constraint
            w.WriteLine("CONSTRAINT-G NAME=" & feqn.ID)
            w.WriteLine("*")
            vnode = feqn.vnode
            vdof = feqn.vdof
            vcoefficient = feqn.vcoefficient

            For i = 0 To feqn.Count - 1
                ' The coefficient is written in scientific notation with 12 decimals, 24
                ' characters wide.
                w.WriteLine("{0,12:d}{1,20}{2,24:e12}", vnode(i), eqndofName(vdof(i) - 1), vcoefficient(i))
            Next
            w.WriteLine("*")
            vnode = Nothing
            vdof = Nothing
            vcoefficient = Nothing
        End While

    End Sub

End Module
