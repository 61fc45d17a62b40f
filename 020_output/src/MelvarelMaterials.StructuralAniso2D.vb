' Writes one material record for a 2D anisotropic structural material to the shared writer w,
' converting a 2D elastic matrix (G11, G12, G22, G33) into the moduli, Poisson ratio and shear
' moduli of an orthotropic card. Constant values come from mat_mval, and mat_tval at the same
' index holds a function reference, with zero meaning constant. When no entry uses a function, a
' single MATERIAL ORTHOTROPIC card is written. Otherwise every referenced function is validated
' with function_check1, then pairwise with function_check2, before a THERMO-ORTHOTROPIC header and
' one table row per function point are written. Any failed check exits before output, so a
' rejected material leaves nothing in the file.
Partial Module MelvarelMaterials


    Public Sub mat_s_aniso_2D(mat, mat_ival, mat_mval, mat_tval)
        Dim alpha1, alpha2, alpha3, G11, G12, G13, G22, G23, G33, den, Ex, Ey, Ez As Double
        ' func_mod is one shared function object, and each Get replaces its current function, so
        ' its ID, type and list must be read right after the matching Get and before the next one.
        Dim func_mod = App.feFunction
        Dim Gxy, Gxz, Gyz As Double
        Dim v12, v13, v23 As Double
        Dim RefTemp As Double
        Dim ya, yid, ymat, xid, xmat, Gxyid, Gxymat, Gxzid, Gxzmat As Object
        Dim ALP1id, ALP1mat, ALP2id, ALP2mat As Object
        Dim i, num1, iYoung, jYoung, iGxy, jGxy, iAlp1, iAlp2 As Integer
        Dim func_error As Boolean

        ' Everything starts at zero, so an entry with no function keeps its constant value, and an
        ' unused table array stays Nothing.
        Ex = 0.0
        Ey = 0.0
        Ez = 0.0
        Gxy = 0.0
        Gxz = 0.0
        Gyz = 0.0
        v12 = 0.0
        v13 = 0.0
        v23 = 0.0
        alpha1 = 0.0
        alpha2 = 0.0
        alpha3 = 0.0
        den = 0.0
        RefTemp = 0
        num1 = 0
        ya = Nothing
        yid = Nothing
        ymat = Nothing
        xid = Nothing
        xmat = Nothing
        Gxyid = Nothing
        Gxymat = Nothing
        Gxzid = Nothing
        Gxzmat = Nothing
        ALP1id = Nothing
        ALP1mat = Nothing
        ALP2id = Nothing
        ALP2mat = Nothing
        iYoung = 0
        jYoung = 0
        iGxy = 0
        jGxy = 0
        iAlp1 = 0
        iAlp2 = 0
        func_error = False

        ' Indices 30 to 35 hold the upper triangle of the 3x3 elastic matrix, 36 and 39 the two
        ' expansion coefficients, 49 the density and 51 the reference temperature. G13 and G23 are
        ' read but never enter the output.
        G11 = mat_mval(30)
        G12 = mat_mval(31)
        G13 = mat_mval(32)
        G22 = mat_mval(33)
        G23 = mat_mval(34)
        G33 = mat_mval(35)
        ' Both moduli share the determinant G11*G22-G12^2. For example, G11=10, G12=2, G22=5 gives
        ' 46, so Ex=46/5=9.2, Ey=46/10=4.6 and v12=2/10=0.2. A zero divisor leaves that value at
        ' 0.
        If G22 <> 0 Then Ex = ((G11 * G22) - (G12 * G12)) / G22
        If G11 <> 0 Then Ey = ((G11 * G22) - (G12 * G12)) / G11
        ' The 2D data is spread onto the 3D card: the third direction copies Ey, all three shear
        ' moduli take G33, and the out-of-plane Poisson ratios and alpha3 are zero.
        Ez = Ey
        Gxy = G33
        Gyz = Gxy
        Gxz = Gxy
        If G11 <> 0 Then v12 = G12 / G11
        v23 = 0.0
        v13 = 0.0
        alpha1 = mat_mval(36)
        alpha2 = mat_mval(39)
        alpha3 = 0.0
        den = mat_mval(49)
        RefTemp = mat_mval(51)

        ' Only the six entries that feed the output are tested. If none of them refers to a
        ' function, the constant card is written and the sub returns.
        If (mat_tval(30) = 0 And mat_tval(31) = 0 And _
            mat_tval(33) = 0 And mat_tval(35) = 0 And _
            mat_tval(36) = 0 And mat_tval(39) = 0) Then

            ' Values are joined by plain string concatenation, and the lines ending in ","
            ' continue the card onto the next line.
            w.WriteLine("* " & mat.title)
            w.WriteLine("MATERIAL ORTHOTROPIC NAME=" & mat.ID & " EA=" & Ex & " EB=" & Ey & " EC=" & Ez & ",")
            w.WriteLine("         NUAB=" & v12 & " NUAC=" & v13 & " NUBC=" & v23 & ",")
            w.WriteLine("         GAB=" & Gxy & " GAC=" & Gxz & " GBC=" & Gyz & ",")
            w.WriteLine("         DENSITY=" & den & " ALPHA1=" & alpha1 & " ALPHA2=" & alpha2 _
                & " ALPHA3=" & alpha3 & ",")
            w.WriteLine("         MDESCRIP='" & mat.title & "'")
            w.WriteLine("*")
            Exit Sub
        End If

        ' Each present function fills its own count and pair of arrays, and later rows are read
        ' from them by index.
        If mat_tval(30) <> 0 Then     ' G11

            func_mod.Get(mat_tval(30))
            func_mod.GetFunctionList(iYoung, yid, ymat)
            ' num1 and ya are overwritten by every present function, so the last one in the order
            ' G11, G12, G22, G33, alpha1, alpha2 sets the loop's row count and the first column
            ' written in each row.
            num1 = iYoung
            ya = yid
            function_check1(mat.ID, func_mod.ID, func_mod.type, iYoung, _
            "Elastic Matrix G11", func_error)
            ' function_check1 sets func_error to reject the material, and nothing is written for it.
            If func_error = True Then Exit Sub
        End If

        If mat_tval(31) <> 0 Then     ' G12

            func_mod.Get(mat_tval(31))
            func_mod.GetFunctionList(jYoung, xid, xmat)
            num1 = jYoung
            ya = xid
            function_check1(mat.ID, func_mod.ID, func_mod.type, jYoung, _
            "Elastic Matrix G12", func_error)
            If func_error = True Then Exit Sub
        End If

        If mat_tval(33) <> 0 Then     ' G22

            func_mod.Get(mat_tval(33))
            func_mod.GetFunctionList(iGxy, Gxyid, Gxymat)
            num1 = iGxy
            ya = Gxyid
            function_check1(mat.ID, func_mod.ID, func_mod.type, iGxy, _
            "Elastic Matrix G22", func_error)
            If func_error = True Then Exit Sub
        End If
        If mat_tval(35) <> 0 Then     ' G33

            func_mod.Get(mat_tval(35))
            func_mod.GetFunctionList(jGxy, Gxzid, Gxzmat)
            num1 = jGxy
            ya = Gxzid
            function_check1(mat.ID, func_mod.ID, func_mod.type, jGxy, _
            "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        If mat_tval(36) <> 0 Then     'alpha1

            func_mod.Get(mat_tval(36))
            func_mod.GetFunctionList(iAlp1, ALP1id, ALP1mat)
            num1 = iAlp1
            ya = ALP1id
            function_check1(mat.ID, func_mod.ID, func_mod.type, iAlp1, _
            "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If mat_tval(39) <> 0 Then     'alpha2

            func_mod.Get(mat_tval(39))
            func_mod.GetFunctionList(iAlp2, ALP2id, ALP2mat)
            num1 = iAlp2
            ya = ALP2id
            function_check1(mat.ID, func_mod.ID, func_mod.type, iAlp2, _
            "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If

        ' Every pair of present functions, 15 pairs for six entries, goes through function_check2.
        ' This lets the loop read all tables with one row index i. A set func_error skips the material
        ' before any output.
        If ((mat_tval(30) <> 0) And _
            (mat_tval(31) <> 0)) Then   ' G11,G12
            function_check2(yid, xid, iYoung, jYoung, _
            "Elastic Matrix G11", "Elastic Matrix G12", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(30) <> 0) And _
            (mat_tval(33) <> 0)) Then   ' G11,G22
            function_check2(yid, Gxyid, iYoung, iGxy, _
             "Elastic Matrix G11", "Elastic Matrix G22", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(30) <> 0) And _
            (mat_tval(35) <> 0)) Then   ' G11,G33
            function_check2(yid, Gxzid, iYoung, jGxy, _
             "Elastic Matrix G11", "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(30) <> 0) And _
            (mat_tval(36) <> 0)) Then   ' G11,al1
            function_check2(yid, ALP1id, iYoung, iAlp1, _
             "Elastic Matrix G11", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(30) <> 0) And _
            (mat_tval(39) <> 0)) Then   ' G11,al2
            function_check2(yid, ALP2id, iYoung, iAlp2, _
             "Elastic Matrix G11", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If


        If ((mat_tval(31) <> 0) And _
            (mat_tval(33) <> 0)) Then   ' G12,G22
            function_check2(xid, Gxyid, jYoung, iGxy, _
             "Elastic Matrix G12", "Elastic Matrix G22", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(31) <> 0) And _
            (mat_tval(35) <> 0)) Then   ' G12,G33
            function_check2(xid, Gxzid, jYoung, jGxy, _
             "Elastic Matrix G12", "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(31) <> 0) And _
            (mat_tval(36) <> 0)) Then   ' G12,al1
            function_check2(xid, ALP1id, jYoung, iAlp1, _
             "Elastic Matrix G12", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(31) <> 0) And _
            (mat_tval(39) <> 0)) Then   ' G12,al2
            function_check2(xid, ALP2id, jYoung, iAlp2, _
             "Elastic Matrix G12", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If

        If ((mat_tval(33) <> 0) And _
            (mat_tval(35) <> 0)) Then   ' G22,G33
            function_check2(Gxyid, Gxzid, iGxy, jGxy, _
             "Elastic Matrix G22", "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(33) <> 0) And _
            (mat_tval(36) <> 0)) Then   ' G22,al1
            function_check2(Gxyid, ALP1id, iGxy, iAlp1, _
             "Elastic Matrix G22", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(33) <> 0) And _
            (mat_tval(39) <> 0)) Then   ' G22,al2
            function_check2(Gxyid, ALP2id, iGxy, iAlp2, _
             "Elastic Matrix G22", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If

        If ((mat_tval(35) <> 0) And _
            (mat_tval(36) <> 0)) Then   ' G33,al1
            function_check2(Gxzid, ALP1id, jGxy, iAlp1, _
             "Elastic Matrix G33", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If ((mat_tval(35) <> 0) And _
            (mat_tval(39) <> 0)) Then   ' G33,al2
            function_check2(Gxzid, ALP2id, jGxy, iAlp2, _
             "Elastic Matrix G33", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If

        If ((mat_tval(36) <> 0) And _
            (mat_tval(39) <> 0)) Then   ' al1,al2
            function_check2(ALP1id, ALP2id, iAlp1, iAlp2, _
             "Thermal Expansion A1", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If

        w.WriteLine("* " & mat.title)
        ' The temperature-dependent card carries only TREF, density and description in its header,
        ' and the per-point data rows follow it.
        w.WriteLine("MATERIAL THERMO-ORTHOTROPIC NAME=" & mat.ID & " TREF=" & RefTemp _
            & " DENSITY=" & den & ",")
        w.WriteLine("         MDESCRIP='" & mat.title & "'")
        w.WriteLine("*")

        ' Each row takes the function values at index i and leaves constant entries at their
        ' mat_mval values. It then repeats the same conversion used for the constant card, so each
        ' row holds derived moduli rather than raw matrix terms.
        For i = 0 To num1 - 1
            If iYoung <> 0 Then G11 = ymat(i)
            If jYoung <> 0 Then G12 = xmat(i)
            If iGxy <> 0 Then G22 = Gxymat(i)
            If jGxy <> 0 Then G33 = Gxzmat(i)
            If iAlp1 <> 0 Then alpha1 = ALP1mat(i)
            If iAlp2 <> 0 Then alpha2 = ALP2mat(i)
            If G22 <> 0 Then Ex = ((G11 * G22) - (G12 * G12)) / G22
            If G11 <> 0 Then Ey = ((G11 * G22) - (G12 * G12)) / G11
            Ez = Ey
            Gxy = G33
            Gyz = Gxy
            Gxz = Gxy
            If G11 <> 0 Then v12 = G12 / G11
            v23 = 0.0
            v13 = 0.0
            ' Each row spans four lines: ya(i) followed by Ex, Ey, Ez, then the three Poisson
            ' ratios, the three shear moduli and the three expansion coefficients. Every number is
            ' right-aligned in 20 characters in scientific form with 12 decimals, and tabs
            ' separate the values.
            w.Write("{0,20:e12}" & Chr(9), ya(i))
            w.WriteLine("{0,20:e12}" & Chr(9) & "{1,20:e12}" & Chr(9) & "{2,20:e12}," _
                , Ex, Ey, Ez)
            w.WriteLine("                        {0,20:e12}" & Chr(9) & "{1,20:e12}" _
                & Chr(9) & "{2,20:e12}," _
                , v12, v13, v23)
            w.WriteLine("                        {0,20:e12}" & Chr(9) & "{1,20:e12}" _
                & Chr(9) & "{2,20:e12}," _
                , Gxy, Gxz, Gyz)
            ' This line has no trailing comma, unlike the three before it, so each row ends after
            ' the expansion coefficients.
            w.WriteLine("                        {0,20:e12}" & Chr(9) & "{1,20:e12}" _
                & Chr(9) & "{2,20:e12}" _
                , alpha1, alpha2, alpha3)
        Next
        ' A lone star closes the table after the last row, matching the star that frames the
        ' header.
        w.WriteLine("*")
    End Sub


End Module
