' Resolves the load vector in load_mesh into components along axes of the node's outCSys, loaded
' by csys.Get before its nine-entry matrix is read as three rows. Skew_Rectangular dots the load
' with each row. Skew_Cylindrical takes i as row three crossed with the node's offset from the
' csys origin, and j as i crossed with row three, then returns the (j, i, row three) components;
' for row three (0,0,1) and offset (1,0,0), i is (0,1,0) and j is (1,0,0). When the offset is near
' zero or parallel to row three, fixed fallback vectors replace it. Skew_Spherical returns the
' load unchanged for a node at the origin.
Partial Module MelvarelLoads

    Sub Skew_Rectangular(ByVal nd As Object, ByVal csys As Object, ByVal load_mesh As Object, _
            ByRef fx As Object, ByRef fy As Object, ByRef fz As Object)

        Dim xform As Object
        xform = Nothing

        Dim ii1 As Double
        Dim ii2 As Double
        Dim ii3 As Double
        Dim ji1 As Double
        Dim ji2 As Double
        Dim ji3 As Double
        Dim ki1 As Double
        Dim ki2 As Double
        Dim ki3 As Double


        csys.Get(nd.outCSys)
        xform = csys.matrix

        ii1 = xform(0)
        ii2 = xform(1)
        ii3 = xform(2)
        ji1 = xform(3)
        ji2 = xform(4)
        ji3 = xform(5)
        ki1 = xform(6)
        ki2 = xform(7)
        ki3 = xform(8)

        fx = ii1 * load_mesh.x + ii2 * load_mesh.y + ii3 * load_mesh.z
        fy = ji1 * load_mesh.x + ji2 * load_mesh.y + ji3 * load_mesh.z
        fz = ki1 * load_mesh.x + ki2 * load_mesh.y + ki3 * load_mesh.z


    End Sub

    Sub Skew_Cylindrical(ByVal nd As Object, ByVal csys As Object, ByVal load_mesh As Object, _
           ByRef fx As Object, ByRef fy As Object, ByRef fz As Object)

        Dim dx, dy, dz As Double
        Dim mag, mag1, mag2 As Double
        Dim xform As Object
        xform = Nothing

        Dim ii1, ii2, ii3, ji1, ji2, ji3, ki1, ki2, ki3 As Double

        csys.Get(nd.outCSys)

        xform = csys.matrix

        dx = nd.x - csys.x
        dy = nd.y - csys.y
        dz = nd.z - csys.z

        mag = Math.Sqrt(dx * dx + dy * dy + dz * dz)

        'take radial vector for K

        ki1 = xform(6)
        ki2 = xform(7)
        ki3 = xform(8)

        If mag < 1.0E-9 Then

            dx = -ki3
            dy = 0.0
            dz = ki1

            mag = Math.Sqrt(dx * dx + dy * dy + dz * dz)

            If mag < 1.0E-9 Then

                dx = 0.0
                dy = ki3
                dz = -ki2

            End If

        End If

        'calculate vector on theta plane
        ii1 = ki2 * dz - ki3 * dy
        ii2 = ki3 * dx - ki1 * dz
        ii3 = ki1 * dy - ki2 * dx

        mag1 = Math.Sqrt(ii1 * ii1 + ii2 * ii2 + ii3 * ii3)

        If mag1 < 1.0E-9 Then

            dx = -ki3
            dy = 0.0
            dz = ki1

            'recalculate vector on theta plane

            ii1 = ki2 * dz - ki3 * dy
            ii2 = ki3 * dx - ki1 * dz
            ii3 = ki1 * dy - ki2 * dx

            mag1 = Math.Sqrt(ii1 * ii1 + ii2 * ii2 + ii3 * ii3)

            If mag1 < 1.0E-9 Then

                dx = 0.0
                dy = ki3
                dz = -ki2

                'recalculate vector on theta plane

                ii1 = ki2 * dz - ki3 * dy
                ii2 = ki3 * dx - ki1 * dz
                ii3 = ki1 * dy - ki2 * dx

                mag1 = Math.Sqrt(ii1 * ii1 + ii2 * ii2 + ii3 * ii3)

            End If

        End If

        ii1 /= mag1
        ii2 /= mag1
        ii3 /= mag1

        'get j by taking cross product of rcsys-k  and i 

        ji1 = ii2 * ki3 - ii3 * ki2
        ji2 = ii3 * ki1 - ii1 * ki3
        ji3 = ii1 * ki2 - ii2 * ki1

        mag2 = Math.Sqrt(ji1 * ji1 + ji2 * ji2 + ji3 * ji3)

        ji1 /= mag2
        ji2 /= mag2
        ji3 /= mag2


        fx = ji1 * load_mesh.x + ji2 * load_mesh.y + ji3 * load_mesh.z
        fy = ii1 * load_mesh.x + ii2 * load_mesh.y + ii3 * load_mesh.z
        fz = ki1 * load_mesh.x + ki2 * load_mesh.y + ki3 * load_mesh.z

    End Sub

    Sub Skew_Spherical(ByVal nd As Object, ByVal csys As Object, ByVal load_mesh As Object, _
           ByRef fx As Object, ByRef fy As Object, ByRef fz As Object)

        Dim dx, dy, dz As Double
        Dim mag, mag1, mag2, mag3 As Double
        Dim xform As Object
        xform = Nothing

        Dim ITR, ITH, ITF, ii1, ii2, ii3, ji1, ji2, ji3 As Double

        csys.Get(nd.outCSys)

        xform = csys.matrix

        dx = nd.x - csys.x
        dy = nd.y - csys.y
        dz = nd.z - csys.z

        mag = Math.Sqrt(dx * dx + dy * dy + dz * dz)

        ITR = xform(6)
        ITH = xform(7)
        ITF = xform(8)

        If mag < 1.0E-9 Then

            fx = load_mesh.x
            fy = load_mesh.y
            fz = load_mesh.z

            Exit Sub

        End If

        'calculate vector on theta plane
        ii1 = ITH * dz - ITF * dy
        ii2 = ITF * dx - ITR * dz
        ii3 = ITR * dy - ITH * dx

        mag1 = Math.Sqrt(ii1 * ii1 + ii2 * ii2 + ii3 * ii3)

        If mag1 < 1.0E-9 Then

            ii1 = xform(3)   'set with rcsys-i
            ii2 = xform(4)
            ii3 = xform(5)

            mag1 = Math.Sqrt(ii1 * ii1 + ii2 * ii2 + ii3 * ii3)

        End If

        ITR = ii1
        ITH = ii2
        ITF = ii3

        'recalculate vector on theta plane

        ii1 = ITH * dz - ITF * dy
        ii2 = ITF * dx - ITR * dz
        ii3 = ITR * dy - ITH * dx

        mag1 = Math.Sqrt(ii1 * ii1 + ii2 * ii2 + ii3 * ii3)

        'normalize i
        ii1 /= mag1
        ii2 /= mag1
        ii3 /= mag1

        'get j by taking cross product of rcsys-k  and i 
        'and then normalize to form j

        ji1 = ii2 * ITF - ii3 * ITH
        ji2 = ii3 * ITR - ii1 * ITF
        ji3 = ii1 * ITH - ii2 * ITR

        mag2 = Math.Sqrt(ji1 * ji1 + ji2 * ji2 + ji3 * ji3)

        ji1 /= mag2
        ji2 /= mag2
        ji3 /= mag2

        mag3 = Math.Sqrt(ITR * ITR + ITH * ITH + ITF * ITF)

        ITR /= mag3
        ITH /= mag3
        ITF /= mag3

        fx = ji1 * load_mesh.x + ji2 * load_mesh.y + ji3 * load_mesh.z
        fy = ii1 * load_mesh.x + ii2 * load_mesh.y + ii3 * load_mesh.z
        fz = ITR * load_mesh.x + ITH * load_mesh.y + ITF * load_mesh.z

    End Sub

End Module
