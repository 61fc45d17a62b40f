' Writes element records to the text writer w. The cross-section routine chooses a shape keyword
' from prop.flagI(1) and maps slots of prop.pval to named dimensions. For any other shape code it
' writes raw section properties instead. The two angle routines load each listed element and its
' first three nodes through the shared App.feElem and App.feNode objects. They turn the element's
' material angle into a corrected angle and write one line for each flagged element. The angle
' blocks start with an EDATA GROUP header, and every block ends with a "*" line.
Partial Module MelvarelElement

    Sub cross_section(ByVal prop)

        Select Case (prop.flagI(1))
            Case 1
                w.WriteLine("CROSS-SECTION RECTANGULAR NAME=" & prop.ID & " WIDTH=" & prop.pval(41) & " HEIGHT=" & prop.pval(40))
            Case 2
                w.WriteLine("CROSS-SECTION BOX NAME=" & prop.ID & " WIDTH=" & prop.pval(41) & " HEIGHT=" & prop.pval(40) & " THICK1=" & prop.pval(45) & " THICK2=" & prop.pval(45))
            Case 5
                'CROSS-SECTION PIPE NAME="SE1" DIAMETER=1000
                w.WriteLine("CROSS-SECTION PIPE NAME=" & prop.ID & " DIAMETER=" & prop.pval(40) * 2.0 & " SOLID=YES")
            Case 6
                'CROSS-SECTION PIPE NAME="SE1" DIAMETER=1000 THICKNESS=20
                w.WriteLine("CROSS-SECTION PIPE NAME=" & prop.ID & " DIAMETER=" & prop.pval(40) * 2.0 & " THICKNESS=" & prop.pval(45) & " SOLID=NO")
            Case 9
                ' The I-section record spans two lines, and the trailing comma carries it on to
                ' the indented second line.
                w.WriteLine("CROSS-SECTION I NAME=" & prop.ID & " WIDTH1=" & prop.pval(42) & " HEIGHT=" & prop.pval(40) & " WIDTH2=" & prop.pval(41) & ",")
                w.WriteLine("                THICK1=" & prop.pval(44) & " THICK2=" & prop.pval(45) & " THICK3=" & prop.pval(43) & " STANDARD=YES")
            Case 16
                w.WriteLine("CROSS-SECTION PIPE NAME=" & prop.ID & " DIAMETER=" & prop.pval(40) * 2.0 & " SOLID=YES")
            Case 17
                ' The wall thickness is the outer slot minus the inner slot: pval(40)=50 and
                ' pval(41)=45 give DIAMETER=100 and THICKNESS=5.
                w.WriteLine("CROSS-SECTION PIPE NAME=" & prop.ID & " DIAMETER=" & prop.pval(40) * 2.0 & " THICKNESS=" & (prop.pval(40) - prop.pval(41)) & " SOLID=NO")
            Case 22
                w.WriteLine("CROSS-SECTION BOX NAME=" & prop.ID & " WIDTH=" & prop.pval(41) & " HEIGHT=" & prop.pval(40) & " THICK1=" & prop.pval(42) & " THICK2=" & prop.pval(43))
            Case 23
                w.WriteLine("CROSS-SECTION RECTANGULAR NAME=" & prop.ID & " WIDTH=" & prop.pval(41) & " HEIGHT=" & prop.pval(40))
            Case Else
                ' Shape codes without a case land here and write area and inertia values from
                ' pval(0) to pval(6) over two lines.
                w.WriteLine("CROSS-SECTION PROPERTIES NAME=" & prop.ID & " RINERTIA=" & prop.pval(4) & " SINERTIA=" & prop.pval(2) & " TINERTIA=" & prop.pval(1) & ",")
                w.WriteLine("              AREA=" & prop.pval(0) & " SAREA=" & prop.pval(5) & " TAREA=" & prop.pval(6))
        End Select

        ' The "*" line closes the record, whichever branch ran.
        w.WriteLine("*")

    End Sub

    Sub material_angle_2D(ByVal elem_entID, ByVal numElem, ByVal EG)
        Dim feElem As femap.Elem
        Dim feNode As femap.Node
        Dim i As Integer
        Dim matID As Integer

        feNode = App.feNode
        feElem = App.feElem


        Dim matAng As Double, angfem As Double
        Dim x1 As Double, y1 As Double, z1 As Double, x2 As Double, y2 As Double, z2 As Double, x3 As Double, y3 As Double, z3 As Double

        Dim c As Double
        Dim d As Double
        Dim a1 As Double
        Dim b1 As Double
        Dim c1 As Double
        Dim a2 As Double
        Dim b2 As Double
        Dim c2 As Double

        Dim angle As Double

        ' The group number written is one less than EG.
        w.WriteLine("EDATA GROUP=" & EG - 1)

        For i = 0 To numElem - 1

            ' Get loads the element into the shared feElem object, and every read below depends on
            ' that load.
            feElem.Get(elem_entID(i))

            ' Elements without the material-angle flag write nothing.
            If feElem.MaterialAngleFlag Then

                matAng = feElem.MaterialAngle
                ' The default indexer gives the element's first three node IDs, which feNode.Get
                ' then uses to fetch coordinates.
                matID = feElem(0)
                Dim matID2 As Integer = feElem(1)
                Dim matID3 As Integer = feElem(2)
                Call feNode.Get(matID)
                x1 = feNode.x
                y1 = feNode.y
                z1 = feNode.z
                Call feNode.Get(matID2)
                x2 = feNode.x
                y2 = feNode.y
                z2 = feNode.z
                Call feNode.Get(matID3)
                x3 = feNode.x
                y3 = feNode.y
                z3 = feNode.z

                ' When y2 equals y1 the Atan division would divide by zero, so the first edge is
                ' taken as 90 degrees. For example, matAng 30 with an edge from (0,0,0) to (0,1,1)
                ' gives Atan(1) = 45, so angfem = -15.
                If y2 - y1 = 0 Then
                    angfem = matAng - 90
                Else
                    angfem = matAng - Math.Atan((z2 - z1) / (y2 - y1)) * 180 / Math.PI
                End If

                ' Triangles get a further correction from the angle between edge 1-2 and edge 2-3,
                ' computed with a normalised dot product. Perpendicular edges give Acos(0) = 90,
                ' so 90 is added.
                If feElem.topology = femap.zTopologyType.FTO_TRIA3 Or feElem.topology = femap.zTopologyType.FTO_TRIA6 Then

                    a1 = x2 - x1
                    b1 = y2 - y1
                    c1 = z2 - z1
                    a2 = x3 - x2
                    b2 = y3 - y2
                    c2 = z3 - z2

                    c = Math.Sqrt(a1 * a1 + b1 * b1 + c1 * c1)
                    d = Math.Sqrt(a2 * a2 + b2 * b2 + c2 * c2)

                    ' A zero-length edge would divide by zero here, so the triangle correction is
                    ' skipped in that case.
                    If (c <> 0) And (d <> 0) Then
                        angle = (a1 * a2 + b1 * b2 + c1 * c2) / (c * d)
                        angfem = angfem + 180 - Math.Acos(angle) * 180 / Math.PI
                    End If
                End If

                ' The line holds the element ID and material ID in 12-wide columns, a literal 0.0,
                ' and the angle in scientific form with 12 decimals.
                w.WriteLine("{0,12:d}{1,12:d}{2}{3,20:e12}", feElem.ID, feElem.Matl.ID, "  0.0  ", angfem)


            End If

        Next

        w.WriteLine("*")
    End Sub

    ''' <summary>
    ''' Uses the same angle calculation as material_angle_2D and differs only in the layout of each
    ''' written line.
    ''' </summary>
    Sub material_angle_shell(ByVal elem_entID, ByVal numElem, ByVal EG)
        Dim feElem As femap.Elem
        Dim feNode As femap.Node
        Dim i As Integer
        Dim matID As Integer

        feNode = App.feNode
        feElem = App.feElem


        Dim matAng As Double, angfem As Double
        Dim x1 As Double, y1 As Double, z1 As Double, x2 As Double, y2 As Double, z2 As Double, x3 As Double, y3 As Double, z3 As Double

        Dim c As Double
        Dim d As Double
        Dim a1 As Double
        Dim b1 As Double
        Dim c1 As Double
        Dim a2 As Double
        Dim b2 As Double
        Dim c2 As Double

        Dim angle As Double

        w.WriteLine("EDATA GROUP=" & EG - 1)

        For i = 0 To numElem - 1

            feElem.Get(elem_entID(i))

            If feElem.MaterialAngleFlag Then

                matAng = feElem.MaterialAngle
                matID = feElem(0)
                Dim matID2 As Integer = feElem(1)
                Dim matID3 As Integer = feElem(2)
                Call feNode.Get(matID)
                x1 = feNode.x
                y1 = feNode.y
                z1 = feNode.z
                Call feNode.Get(matID2)
                x2 = feNode.x
                y2 = feNode.y
                z2 = feNode.z
                Call feNode.Get(matID3)
                x3 = feNode.x
                y3 = feNode.y
                z3 = feNode.z

                If y2 - y1 = 0 Then
                    angfem = matAng - 90
                Else
                    angfem = matAng - Math.Atan((z2 - z1) / (y2 - y1)) * 180 / Math.PI
                End If

                If feElem.topology = femap.zTopologyType.FTO_TRIA3 Or feElem.topology = femap.zTopologyType.FTO_TRIA6 Then

                    a1 = x2 - x1
                    b1 = y2 - y1
                    c1 = z2 - z1
                    a2 = x3 - x2
                    b2 = y3 - y2
                    c2 = z3 - z2

                    c = Math.Sqrt(a1 * a1 + b1 * b1 + c1 * c1)
                    d = Math.Sqrt(a2 * a2 + b2 * b2 + c2 * c2)

                    If (c <> 0) And (d <> 0) Then
                        angle = (a1 * a2 + b1 * b2 + c1 * c2) / (c * d)
                        angfem = angfem + 180 - Math.Acos(angle) * 180 / Math.PI
                    End If
                End If

                ' Writes the same ID columns followed by a tab and the angle in the default
                ' scientific precision, without the 0.0 column.
                w.WriteLine("{0,12:d}{1,12:d}" & vbTab & "{2,12:e}", feElem.ID, feElem.Matl.ID, angfem)


            End If

        Next

        ' Closes the EDATA block, even when no element was flagged.
        w.WriteLine("*")
    End Sub


End Module
