Partial Module MelvarelMaterials

    ''' <summary>
    ''' Writes one 3D anisotropic material. Each index of mat_mval holds a constant value. The same
    ''' index in mat_tval holds a function ID, and a nonzero ID means that value depends on
    ''' temperature. The indices used are 9, 10, 11, 15, 16 and 20 for the normal block, 24, 27 and
    ''' 29 for shear, 36, 39 and 41 for expansion, 49 for density and 51 for the reference
    ''' temperature.
    ''' </summary>
    Sub mat_s_aniso_3D(ByVal mat As Object, ByVal mat_ival As Object, ByVal mat_mval As Object, ByVal mat_tval As Object)

        ' The handle comes from App.feFunction and serves every lookup below. Its ID and type are
        ' read right after each Get, so they always describe the function just loaded for the
        ' entry being checked.
        Dim Mat_Func As femap.Function
        ' Every Get below reloads this one object. That is why each entry's point lists are read
        ' into their own variables right after its Get and before the next one.
        Mat_Func = App.feFunction

        ' G11 to G33 are the normal-block terms that feed the inversion. G44, G55 and G66 are the
        ' shear terms and pass straight through to GAB, GAC and GBC. The loop overwrites any
        ' function-valued ones row by row.
        Dim G11, G12, G13, G22, G23, G33, G44, G55, G66 As Double
        ' The direct moduli are found as reciprocals of the compliance diagonal. They are set to
        ' 1.0 before each derivation, so a zero diagonal term is never used as a divisor.
        Dim EA, EB, EC As Double
        ' The shear moduli are plain copies of G44, G55 and G66, and no inversion touches them.
        Dim GAB, GAC, GBC As Double
        ' The expansion coefficients come from indices 36, 39 and 41. Each is either constant or
        ' replaced per row by its function.
        Dim A1, A2, A3 As Double
        ' The Poisson ratios are ratios of compliance terms, so they depend on the same
        ' determinant guard as the moduli.
        Dim NuAB, NuAC, NuBC As Double

        ' Each of these zero starts is reassigned before either output path reads it, so none of
        ' them reaches the file as written here.
        EA = 0.0
        EB = 0.0
        EC = 0.0
        ' 
        GAB = 0.0
        GAC = 0.0
        GBC = 0.0
        ' 
        NuAB = 0.0
        NuBC = 0.0
        NuAC = 0.0
        ' 
        A1 = 0.0
        A2 = 0.0
        A3 = 0.0

        ' Density and Tref have no function lookup. They appear once, as constants, in both forms
        ' of the card, even when other properties vary with temperature.
        Dim Density, Tref As Double
        Density = 0.0
        Tref = 0.0
        ' count becomes the loop bound for the table rows. It is only assigned inside the function
        ' blocks below.
        Dim count As Integer
        count = 0

        ' func_ival receives the first-column array of the last function-valued entry. Its
        ' elements are written as the leading field of each table row.
        Dim func_ival As Object
        func_ival = Nothing

        ' For each entry, _id holds the function's first column and _nval its values, both filled
        ' by GetFunctionList. An entry whose index has no function keeps Nothing in both.
        Dim G11_id, G12_id, G13_id, G22_id, G23_id, G33_id, _
            G44_id, G55_id, G66_id, _
            A1_id, A2_id, _
            A3_id As Object
        '
        Dim G11_nval, G12_nval, G13_nval, G22_nval, G23_nval, G33_nval, _
            G44_nval, G55_nval, G66_nval, _
            A1_nval, A2_nval, _
            A3_nval As Object
        ' Nothing here marks an entry without a function. The pair checks guard on mat_tval and
        ' the loop guards on the point count before any of these arrays is read.
        G11_id = Nothing
        G11_nval = Nothing
        G12_id = Nothing
        G12_nval = Nothing
        G13_id = Nothing
        G13_nval = Nothing
        G22_id = Nothing
        G22_nval = Nothing
        G23_id = Nothing
        G23_nval = Nothing
        G33_id = Nothing
        G33_nval = Nothing
        G44_id = Nothing
        G44_nval = Nothing
        G55_id = Nothing
        G55_nval = Nothing
        G66_id = Nothing
        G66_nval = Nothing
        A1_id = Nothing
        A1_nval = Nothing
        A2_id = Nothing
        A2_nval = Nothing
        A3_id = Nothing
        A3_nval = Nothing

        ' These are the point counts per entry. The loop treats a nonzero count as the sign that
        ' the entry's value array must be read for each row.
        Dim G11_ival, G12_ival, G13_ival, G22_ival, G23_ival, G33_ival, _
            G44_ival, G55_ival, G66_ival, _
            A1_ival, A2_ival, _
            A3_ival As Integer
        ' These are Integers, so assigning Nothing stores 0. The later tests "<> Nothing"
        ' therefore mean "<> 0", which is true only for an entry whose function reported at least
        ' one point.
        G11_ival = Nothing
        G12_ival = Nothing
        G13_ival = Nothing
        G22_ival = Nothing
        G23_ival = Nothing
        G33_ival = Nothing
        G44_ival = Nothing
        G55_ival = Nothing
        G66_ival = Nothing
        A1_ival = Nothing
        A2_ival = Nothing
        A3_ival = Nothing

        ' n is the one row index shared by every value array and by the temperature column.
        Dim n As Integer

        ' func_error is handed to every function_check1 and function_check2 call and tested after
        ' each one. Whichever call sets it ends the method before any output.
        Dim func_error As Boolean
        func_error = False

        '
        ' need the material values to calculate the tensile and thermal values (may be functions!)
        '
        G11 = mat_mval(9)
        ' Only the upper triangle of the symmetric 3x3 normal block is read. The lower terms are
        ' taken as equal, so G21 is G12, G31 is G13 and G32 is G23.
        G12 = mat_mval(10)
        ' G13 from index 11 completes the first row of the upper triangle, read from indices 9, 10
        ' and 11.
        G13 = mat_mval(11)
        '
        G22 = mat_mval(15)
        ' G23 from index 16 and G33 from index 20 complete the six distinct terms of the symmetric
        ' block, taken from indices 9, 10, 11, 15, 16 and 20.
        G23 = mat_mval(16)
        G33 = mat_mval(20)
        '
        G44 = mat_mval(24)
        ' G55 from index 27 and G66 from index 29 join G44 from index 24 as the three shear terms.
        G55 = mat_mval(27)
        G66 = mat_mval(29)
        '

        Dim Dlam, C11, C12, C13, C22, C23, C33 As Double
        ' These 1.0 defaults survive only when the determinant is zero. In that case EA, EB and EC
        ' come out as 1.0 and all three Poisson ratios as -1.0.
        C11 = 1.0
        C12 = 1.0
        C13 = 1.0
        C22 = 1.0
        C23 = 1.0
        C33 = 1.0
        '
        Dlam = G11 * G22 * G33 _
             + G12 * G23 * G13 _
             + G13 * G12 * G23 _
             - G13 * G22 * G13 _
             - G23 * G23 * G11 _
             - G33 * G12 * G12
        '
        If (Dlam <> 0.0) Then
            ' This is the cofactor inverse of the symmetric block, giving the compliance terms.
            ' For example, G11=G22=G33=2 and G12=G13=G23=1 give Dlam=4, C11=0.75 and C12=-0.25.
            ' That yields EA=1.333 and NuAB=0.333.
            C11 = (G22 * G33 - G23 * G23) / Dlam
            ' C12 carries a leading minus because it is an off-diagonal cofactor. In the example,
            ' C12 = -(2-1)/4 = -0.25.
            C12 = -(G12 * G33 - G23 * G13) / Dlam
            ' C13 has its sign folded into the order of the products. The example gives (1*1 -
            ' 2*1)/4 = -0.25.
            C13 = (G12 * G23 - G22 * G13) / Dlam
            ' C22 follows the same pattern as C11 with the other two diagonal terms. The example
            ' gives (4-1)/4 = 0.75, so EB is also 1.333.
            C22 = (G11 * G33 - G13 * G13) / Dlam
            ' In the example, C23 = -(2-1)/4 = -0.25, which makes NuBC = 0.25/0.75 = 0.333.
            C23 = -(G11 * G23 - G12 * G13) / Dlam
            ' C33 is the cofactor of G33 over Dlam. Its reciprocal gives EC, and it is the divisor
            ' for both NuAC and NuBC.
            C33 = (G11 * G22 - G12 * G12) / Dlam
        End If
        '
        EA = 1.0
        ' These 1.0 starts are what EB and EC report when their compliance diagonal term is zero.
        EB = 1.0
        EC = 1.0
        ' Each direct modulus is the reciprocal of a compliance diagonal term. A zero diagonal
        ' leaves that modulus at 1.0.
        If (C11 <> 0.0) Then
            ' In the example C11 = 0.75, so EA = 1/0.75 = 1.333.
            EA = 1.0 / C11
        End If
        If (C22 <> 0.0) Then
            ' EB uses C22 the same way. A singular block leaves C22 at its default of 1.0, and so
            ' EB at 1.0.
            EB = 1.0 / C22
        End If
        If (C33 <> 0.0) Then
            ' EC is also 1.333 in the example, because that block treats all three directions
            ' alike.
            EC = 1.0 / C33
        End If
        '
        NuAB = 0.0
        NuBC = 0.0
        NuAC = 0.0
        ' NuAB equals -C12 times EB, and NuAC and NuBC both divide by C33. A zero divisor leaves
        ' the ratio at 0.0.
        If (C22 <> 0.0) Then
            ' With the example values, -(-0.25)/0.75 gives NuAB = 0.333.
            NuAB = -C12 / C22
        End If
        If (C33 <> 0.0) Then
            ' NuAC divides C13 by C33, not by C11. With the example values it is also 0.333.
            NuAC = -C13 / C33
        End If
        If (C33 <> 0.0) Then
            ' The C33 test is repeated separately for NuBC, so both ratios share the one divisor
            ' and its guard.
            NuBC = -C23 / C33
        End If
        '
        GAB = G44
        ' G55 goes to GAC and G66 goes to GBC. These three names carry the shear values on both
        ' output paths.
        GAC = G55
        GBC = G66
        '
        A1 = mat_mval(36)
        A2 = mat_mval(39)
        A3 = mat_mval(41)
        ' The density from index 49 and the reference temperature from index 51 are read once here
        ' and are never replaced by function values.
        Density = mat_mval(49)
        Tref = mat_mval(51)
        '
        If (mat_tval(9) = 0) And (mat_tval(10) = 0) And (mat_tval(11) = 0) And _
           (mat_tval(15) = 0) And (mat_tval(16) = 0) And (mat_tval(20) = 0) And _
           (mat_tval(24) = 0) And (mat_tval(27) = 0) And (mat_tval(29) = 0) And _
           (mat_tval(36) = 0) And (mat_tval(39) = 0) And (mat_tval(41) = 0) Then
            'write constant part
            w.WriteLine("* " & mat.title)
            ' This constant path runs only when none of the twelve entries has a function. It
            ' writes a single record in which each trailing comma continues the record onto the
            ' next line. Tref is not written in this form.
            w.WriteLine("MATERIAL" & " ORTHOTROPIC" & " NAME=" & mat.ID & " EA=" & EA & " EB=" & EB & " EC=" & EC & ",")
            ' Values are joined with &, so each Double is written in its default string form,
            ' unlike the fixed-width table rows written further down.
            w.WriteLine("         NUAB=" & NuAB & " NUAC=" & NuAC & " NUBC=" & NuBC & ",")
            w.WriteLine("         GAB=" & GAB & " GAC=" & GBC & " GBC=" & GAC & ",")
            ' The trailing comma after ALPHA3 continues the record onto the MDESCRIP line, which
            ' ends it.
            w.WriteLine("         DENSITY=" & Density & " ALPHA1=" & A1 & " ALPHA2=" & A2 & " ALPHA3=" & A3 & ",")
            ' The title is written between single quotes here. The same title also opens the card
            ' as a "* " comment line.
            w.WriteLine("         MDESCRIP='" & mat.title & "'")
            ' A lone "*" line closes the card, the same terminator that the table form ends with.
            w.WriteLine("*")
            ' Leaving here means the temperature-table path below runs only when at least one
            ' entry depends on temperature.
            Exit Sub
        End If
        '
        If (mat_tval(9) <> 0) Then
            ' GetFunctionList returns the point count, the first-column array and the value array.
            ' count and func_ival are overwritten by every function-valued entry, so the last one
            ' checked sets the number of rows and the temperature column written for all rows.
            Call Mat_Func.Get(mat_tval(9))
            Call Mat_Func.GetFunctionList(G11_ival, G11_id, G11_nval)
            count = G11_ival
            func_ival = G11_id
            ' Mat_Func.ID and Mat_Func.type are read now, while G11's function is still the loaded
            ' one. They are passed with the point count and a label naming the entry.
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, G11_ival, "Elastic Matrix G11", func_error)
            ' When function_check1 sets func_error, the method returns before any line is
            ' written, so this material is left out of the output entirely.
            If func_error = True Then Exit Sub
        End If
        ' G12 at index 10 follows the same sequence as G11: load, list, record the count and first
        ' column, then check.
        If (mat_tval(10) <> 0) Then
            Call Mat_Func.Get(mat_tval(10))
            Call Mat_Func.GetFunctionList(G12_ival, G12_id, G12_nval)
            count = G12_ival
            ' count and func_ival move to G12's lists here. G11's own count and first column
            ' survive only in G11_ival and G11_id.
            func_ival = G12_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, G12_ival, "Elastic Matrix G12", func_error)
            If func_error = True Then Exit Sub
        End If
        ' If G11 and G12 also have functions, count and func_ival now come from G13 instead.
        If (mat_tval(11) <> 0) Then
            Call Mat_Func.Get(mat_tval(11))
            Call Mat_Func.GetFunctionList(G13_ival, G13_id, G13_nval)
            count = G13_ival
            func_ival = G13_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, G13_ival, "Elastic Matrix G13", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(15) <> 0) Then
            Call Mat_Func.Get(mat_tval(15))
            Call Mat_Func.GetFunctionList(G22_ival, G22_id, G22_nval)
            count = G22_ival
            func_ival = G22_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, G22_ival, "Elastic Matrix G22", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(16) <> 0) Then
            Call Mat_Func.Get(mat_tval(16))
            Call Mat_Func.GetFunctionList(G23_ival, G23_id, G23_nval)
            count = G23_ival
            func_ival = G23_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, G23_ival, "Elastic Matrix G23", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(20) <> 0) Then
            Call Mat_Func.Get(mat_tval(20))
            Call Mat_Func.GetFunctionList(G33_ival, G33_id, G33_nval)
            count = G33_ival
            func_ival = G33_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, G33_ival, "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        ' The shear entries go through the same per-entry check, although their values are never
        ' inverted.
        If (mat_tval(24) <> 0) Then
            Call Mat_Func.Get(mat_tval(24))
            Call Mat_Func.GetFunctionList(G44_ival, G44_id, G44_nval)
            count = G44_ival
            func_ival = G44_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, G44_ival, "Elastic Matrix G44", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(27) <> 0) Then
            Call Mat_Func.Get(mat_tval(27))
            Call Mat_Func.GetFunctionList(G55_ival, G55_id, G55_nval)
            count = G55_ival
            func_ival = G55_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, G55_ival, "Elastic Matrix G55", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(29) <> 0) Then
            Call Mat_Func.Get(mat_tval(29))
            Call Mat_Func.GetFunctionList(G66_ival, G66_id, G66_nval)
            count = G66_ival
            func_ival = G66_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, G66_ival, "Elastic Matrix G66", func_error)
            If func_error = True Then Exit Sub
        End If
        ' The expansion entries are checked from here on. Their labels differ, so any report from
        ' function_check1 names the thermal property.
        If (mat_tval(36) <> 0) Then
            Call Mat_Func.Get(mat_tval(36))
            Call Mat_Func.GetFunctionList(A1_ival, A1_id, A1_nval)
            count = A1_ival
            func_ival = A1_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, A1_ival, "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(39) <> 0) Then
            Call Mat_Func.Get(mat_tval(39))
            Call Mat_Func.GetFunctionList(A2_ival, A2_id, A2_nval)
            count = A2_ival
            func_ival = A2_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, A2_ival, "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        ' A3 is checked last. Whenever index 41 has a function, its point count and first column
        ' set count and func_ival for the whole table.
        If (mat_tval(41) <> 0) Then
            Call Mat_Func.Get(mat_tval(41))
            Call Mat_Func.GetFunctionList(A3_ival, A3_id, A3_nval)
            count = A3_ival
            func_ival = A3_id
            Call function_check1(mat.ID, Mat_Func.ID, Mat_Func.type, A3_ival, "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If

        '
        If (mat_tval(9) <> 0) And (mat_tval(10) <> 0) Then
            ' Every pair of function-valued entries goes through function_check2, which is 66
            ' pairs for twelve entries. This is what lets the single count and temperature list
            ' taken above index every entry's value array. A new temperature-dependent property
            ' would need a pair check against each of the others.
            Call function_check2(G11_id, G12_id, G11_ival, G12_ival, _
                                "Elastic Matrix G11", "Elastic Matrix G12", func_error)
            ' An early return here also happens before the header, so either the whole material is
            ' written or none of it is.
            If func_error = True Then Exit Sub
        End If
        ' Pairs are taken in index order, with the first entry fixed while the second runs through
        ' all later ones. G11 alone is paired with the other eleven entries.
        If (mat_tval(9) <> 0) And (mat_tval(11) <> 0) Then
            Call function_check2(G11_id, G13_id, G11_ival, G13_ival, _
                                "Elastic Matrix G11", "Elastic Matrix G13", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(9) <> 0) And (mat_tval(15) <> 0) Then
            Call function_check2(G11_id, G22_id, G11_ival, G22_ival, _
                                "Elastic Matrix G11", "Elastic Matrix G22", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(9) <> 0) And (mat_tval(16) <> 0) Then
            Call function_check2(G11_id, G23_id, G11_ival, G23_ival, _
                                "Elastic Matrix G11", "Elastic Matrix G23", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(9) <> 0) And (mat_tval(20) <> 0) Then
            Call function_check2(G11_id, G33_id, G11_ival, G33_ival, _
                                "Elastic Matrix G11", "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(9) <> 0) And (mat_tval(24) <> 0) Then
            ' The shear and expansion entries are paired with the normal terms too, because all
            ' rows share one temperature column and one row count.
            Call function_check2(G11_id, G44_id, G11_ival, G44_ival, _
                                "Elastic Matrix G11", "Elastic Matrix G44", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(9) <> 0) And (mat_tval(27) <> 0) Then
            Call function_check2(G11_id, G55_id, G11_ival, G55_ival, _
                                "Elastic Matrix G11", "Elastic Matrix G55", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(9) <> 0) And (mat_tval(29) <> 0) Then
            Call function_check2(G11_id, G66_id, G11_ival, G66_ival, _
                                "Elastic Matrix G11", "Elastic Matrix G66", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(9) <> 0) And (mat_tval(36) <> 0) Then
            Call function_check2(G11_id, A1_id, G11_ival, A1_ival, _
                                "Elastic Matrix G11", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(9) <> 0) And (mat_tval(39) <> 0) Then
            Call function_check2(G11_id, A2_id, G11_ival, A2_ival, _
                                "Elastic Matrix G11", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(9) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(G11_id, A3_id, G11_ival, A3_ival, _
                                "Elastic Matrix G11", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(10) <> 0) And (mat_tval(11) <> 0) Then
            ' G12 is paired with the ten entries after it. Its pair with G11 was already checked
            ' above.
            Call function_check2(G12_id, G13_id, G12_ival, G13_ival, _
                                "Elastic Matrix G12", "Elastic Matrix G13", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(10) <> 0) And (mat_tval(15) <> 0) Then
            Call function_check2(G12_id, G22_id, G12_ival, G22_ival, _
                                "Elastic Matrix G12", "Elastic Matrix G22", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(10) <> 0) And (mat_tval(16) <> 0) Then
            Call function_check2(G12_id, G23_id, G12_ival, G23_ival, _
                                "Elastic Matrix G12", "Elastic Matrix G23", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(10) <> 0) And (mat_tval(20) <> 0) Then
            Call function_check2(G12_id, G33_id, G12_ival, G33_ival, _
                                "Elastic Matrix G12", "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(10) <> 0) And (mat_tval(24) <> 0) Then
            Call function_check2(G12_id, G44_id, G12_ival, G44_ival, _
                                "Elastic Matrix G12", "Elastic Matrix G44", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(10) <> 0) And (mat_tval(27) <> 0) Then
            Call function_check2(G12_id, G55_id, G12_ival, G55_ival, _
                                "Elastic Matrix G12", "Elastic Matrix G55", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(10) <> 0) And (mat_tval(29) <> 0) Then
            Call function_check2(G12_id, G66_id, G12_ival, G66_ival, _
                                "Elastic Matrix G12", "Elastic Matrix G66", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(10) <> 0) And (mat_tval(36) <> 0) Then
            Call function_check2(G12_id, A1_id, G12_ival, A1_ival, _
                                "Elastic Matrix G12", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(10) <> 0) And (mat_tval(39) <> 0) Then
            Call function_check2(G12_id, A2_id, G12_ival, A2_ival, _
                                "Elastic Matrix G12", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(10) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(G12_id, A3_id, G12_ival, A3_ival, _
                                "Elastic Matrix G12", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(11) <> 0) And (mat_tval(15) <> 0) Then
            ' The G13 pairs start at G22 and number nine in all.
            Call function_check2(G13_id, G22_id, G13_ival, G22_ival, _
                                "Elastic Matrix G13", "Elastic Matrix G22", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(11) <> 0) And (mat_tval(16) <> 0) Then
            Call function_check2(G13_id, G23_id, G13_ival, G23_ival, _
                                "Elastic Matrix G13", "Elastic Matrix G23", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(11) <> 0) And (mat_tval(20) <> 0) Then
            Call function_check2(G13_id, G33_id, G13_ival, G33_ival, _
                                "Elastic Matrix G13", "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(11) <> 0) And (mat_tval(24) <> 0) Then
            Call function_check2(G13_id, G44_id, G13_ival, G44_ival, _
                                "Elastic Matrix G13", "Elastic Matrix G44", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(11) <> 0) And (mat_tval(27) <> 0) Then
            Call function_check2(G13_id, G55_id, G13_ival, G55_ival, _
                                "Elastic Matrix G13", "Elastic Matrix G55", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(11) <> 0) And (mat_tval(29) <> 0) Then
            Call function_check2(G13_id, G66_id, G13_ival, G66_ival, _
                                "Elastic Matrix G13", "Elastic Matrix G66", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(11) <> 0) And (mat_tval(36) <> 0) Then
            Call function_check2(G13_id, A1_id, G13_ival, A1_ival, _
                                "Elastic Matrix G13", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(11) <> 0) And (mat_tval(39) <> 0) Then
            Call function_check2(G13_id, A2_id, G13_ival, A2_ival, _
                                "Elastic Matrix G13", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(11) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(G13_id, A3_id, G13_ival, A3_ival, _
                                "Elastic Matrix G13", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(15) <> 0) And (mat_tval(16) <> 0) Then
            ' G22 is checked against the eight entries after it.
            Call function_check2(G22_id, G23_id, G22_ival, G23_ival, _
                                "Elastic Matrix G22", "Elastic Matrix G23", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(15) <> 0) And (mat_tval(20) <> 0) Then
            Call function_check2(G22_id, G33_id, G22_ival, G33_ival, _
                                "Elastic Matrix G22", "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(15) <> 0) And (mat_tval(24) <> 0) Then
            Call function_check2(G22_id, G44_id, G22_ival, G44_ival, _
                                "Elastic Matrix G22", "Elastic Matrix G44", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(15) <> 0) And (mat_tval(27) <> 0) Then
            Call function_check2(G22_id, G55_id, G22_ival, G55_ival, _
                                "Elastic Matrix G22", "Elastic Matrix G55", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(15) <> 0) And (mat_tval(29) <> 0) Then
            Call function_check2(G22_id, G66_id, G22_ival, G66_ival, _
                                "Elastic Matrix G22", "Elastic Matrix G66", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(15) <> 0) And (mat_tval(36) <> 0) Then
            Call function_check2(G22_id, A1_id, G22_ival, A1_ival, _
                                "Elastic Matrix G22", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(15) <> 0) And (mat_tval(39) <> 0) Then
            Call function_check2(G22_id, A2_id, G22_ival, A2_ival, _
                                "Elastic Matrix G22", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(15) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(G22_id, A3_id, G22_ival, A3_ival, _
                                "Elastic Matrix G22", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(16) <> 0) And (mat_tval(20) <> 0) Then
            ' G23 is checked against the seven entries after it.
            Call function_check2(G23_id, G33_id, G23_ival, G33_ival, _
                                "Elastic Matrix G23", "Elastic Matrix G33", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(16) <> 0) And (mat_tval(24) <> 0) Then
            Call function_check2(G23_id, G44_id, G23_ival, G44_ival, _
                                "Elastic Matrix G23", "Elastic Matrix G44", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(16) <> 0) And (mat_tval(27) <> 0) Then
            Call function_check2(G23_id, G55_id, G23_ival, G55_ival, _
                                "Elastic Matrix G23", "Elastic Matrix G55", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(16) <> 0) And (mat_tval(29) <> 0) Then
            Call function_check2(G23_id, G66_id, G23_ival, G66_ival, _
                                "Elastic Matrix G23", "Elastic Matrix G66", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(16) <> 0) And (mat_tval(36) <> 0) Then
            Call function_check2(G23_id, A1_id, G23_ival, A1_ival, _
                                "Elastic Matrix G23", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(16) <> 0) And (mat_tval(39) <> 0) Then
            Call function_check2(G23_id, A2_id, G23_ival, A2_ival, _
                                "Elastic Matrix G23", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(16) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(G23_id, A3_id, G23_ival, A3_ival, _
                                "Elastic Matrix G23", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(20) <> 0) And (mat_tval(24) <> 0) Then
            ' G33 is checked against the three shear and three expansion entries.
            Call function_check2(G33_id, G44_id, G33_ival, G44_ival, _
                                "Elastic Matrix G33", "Elastic Matrix G44", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(20) <> 0) And (mat_tval(27) <> 0) Then
            Call function_check2(G33_id, G55_id, G33_ival, G55_ival, _
                                "Elastic Matrix G33", "Elastic Matrix G55", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(20) <> 0) And (mat_tval(29) <> 0) Then
            Call function_check2(G33_id, G66_id, G33_ival, G66_ival, _
                                "Elastic Matrix G33", "Elastic Matrix G66", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(20) <> 0) And (mat_tval(36) <> 0) Then
            Call function_check2(G33_id, A1_id, G33_ival, A1_ival, _
                                "Elastic Matrix G33", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(20) <> 0) And (mat_tval(39) <> 0) Then
            Call function_check2(G33_id, A2_id, G33_ival, A2_ival, _
                                "Elastic Matrix G33", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(20) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(G33_id, A3_id, G33_ival, A3_ival, _
                                "Elastic Matrix G33", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(24) <> 0) And (mat_tval(27) <> 0) Then
            ' The shear pairs begin here: G44 against G55 and G66, then against the three
            ' expansion entries.
            Call function_check2(G44_id, G55_id, G44_ival, G55_ival, _
                                "Elastic Matrix G44", "Elastic Matrix G55", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(24) <> 0) And (mat_tval(29) <> 0) Then
            Call function_check2(G44_id, G66_id, G44_ival, G66_ival, _
                                "Elastic Matrix G44", "Elastic Matrix G66", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(24) <> 0) And (mat_tval(36) <> 0) Then
            Call function_check2(G44_id, A1_id, G44_ival, A1_ival, _
                                "Elastic Matrix G44", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(24) <> 0) And (mat_tval(39) <> 0) Then
            Call function_check2(G44_id, A2_id, G44_ival, A2_ival, _
                                "Elastic Matrix G44", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(24) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(G44_id, A3_id, G44_ival, A3_ival, _
                                "Elastic Matrix G44", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(27) <> 0) And (mat_tval(29) <> 0) Then
            ' G55 takes four pairs, and G66 below takes three.
            Call function_check2(G55_id, G66_id, G55_ival, G66_ival, _
                                    "Elastic Matrix G55", "Elastic Matrix G66", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(27) <> 0) And (mat_tval(36) <> 0) Then
            Call function_check2(G55_id, A1_id, G55_ival, A1_ival, _
                                    "Elastic Matrix G55", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(27) <> 0) And (mat_tval(39) <> 0) Then
            Call function_check2(G55_id, A2_id, G55_ival, A2_ival, _
                                    "Elastic Matrix G55", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(27) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(G55_id, A3_id, G55_ival, A3_ival, _
                                    "Elastic Matrix G55", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(29) <> 0) And (mat_tval(36) <> 0) Then
            Call function_check2(G66_id, A1_id, G66_ival, A1_ival, _
                                    "Elastic Matrix G66", "Thermal Expansion A1", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(29) <> 0) And (mat_tval(39) <> 0) Then
            Call function_check2(G66_id, A2_id, G66_ival, A2_ival, _
                                    "Elastic Matrix G66", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(29) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(G66_id, A3_id, G66_ival, A3_ival, _
                                    "Elastic Matrix G66", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        '
        If (mat_tval(36) <> 0) And (mat_tval(39) <> 0) Then
            ' The last three pairs are among the expansion entries themselves, which completes all
            ' 66.
            Call function_check2(A1_id, A2_id, A1_ival, A2_ival, _
                                "Thermal Expansion A1", "Thermal Expansion A2", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(36) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(A1_id, A3_id, A1_ival, A3_ival, _
                                "Thermal Expansion A1", "Thermal Expansion A3", func_error)
            If func_error = True Then Exit Sub
        End If
        If (mat_tval(39) <> 0) And (mat_tval(41) <> 0) Then
            Call function_check2(A2_id, A3_id, A2_ival, A3_ival, _
                                "Thermal Expansion A2", "Thermal Expansion A3", func_error)
            ' Reaching past this point means every check that ran left func_error False, so the
            ' card is written in full.
            If func_error = True Then Exit Sub
        End If

        '
        w.WriteLine("* " & mat.title)
        ' TREF and DENSITY appear once in the header and stay constant across temperatures. The
        ' per-temperature rows follow after the comment line.
        w.WriteLine("MATERIAL THERMO-ORTHOTROPIC NAME=" & mat.ID & " TREF=" & Tref & " DENSITY=" & Density & ",")
        ' MDESCRIP has no trailing comma, which ends the header record before the row data.
        w.WriteLine("         MDESCRIP='" & mat.title & "'")
        ' This "*" line separates the header from the rows.
        w.WriteLine("*")

        ' calculate tensile moduli at standard temperatures
        For n = 0 To count - 1

            ' An entry without a function keeps its constant value in every row. Only entries
            ' whose point count is nonzero are indexed by n, and n runs up to the count taken from
            ' the last function-valued entry.
            If (G11_ival <> Nothing) Then
                ' Reading G11_nval(n) relies on the pair checks having passed, since n runs to a
                ' count that may come from another entry.
                G11 = G11_nval(n)
            End If
            If (G12_ival <> Nothing) Then
                ' All six normal terms are set for row n before Dlam is recomputed below.
                G12 = G12_nval(n)
            End If
            If (G13_ival <> Nothing) Then
                G13 = G13_nval(n)
            End If
            '
            If (G22_ival <> Nothing) Then
                G22 = G22_nval(n)
            End If
            If (G23_ival <> Nothing) Then
                G23 = G23_nval(n)
            End If
            If (G33_ival <> Nothing) Then
                G33 = G33_nval(n)
            End If
            '
            If (G44_ival <> Nothing) Then
                ' Shear values are written directly from their functions, matching the constant
                ' path, where they bypass the inversion.
                GAB = G44_nval(n)
            End If
            If (G55_ival <> Nothing) Then
                GAC = G55_nval(n)
            End If
            If (G66_ival <> Nothing) Then
                GBC = G66_nval(n)
            End If
            '
            If (A1_ival <> Nothing) Then
                ' The expansion values go straight into the written line without any derivation.
                A1 = A1_nval(n)
            End If
            If (A2_ival <> Nothing) Then
                A2 = A2_nval(n)
            End If
            If (A3_ival <> Nothing) Then
                A3 = A3_nval(n)
            End If
            '
            Dlam = G11 * G22 * G33 _
                 + G12 * G23 * G13 _
                 + G13 * G12 * G23 _
                 - G13 * G22 * G13 _
                 - G23 * G23 * G11 _
                 - G33 * G12 * G12
            '
            If (Dlam <> 0.0) Then
                ' The inversion is redone for each row because any of the six normal terms may
                ' change with temperature. If a row's determinant is zero, the C terms keep their
                ' values from the previous row, or from the constant setup on the first row.
                C11 = (G22 * G33 - G23 * G23) / Dlam
                ' These are the same cofactor terms as in the constant setup. For a row equal to
                ' the earlier example, each off-diagonal term is -0.25.
                C12 = -(G12 * G33 - G23 * G13) / Dlam
                C13 = (G12 * G23 - G22 * G13) / Dlam
                '
                C22 = (G11 * G33 - G13 * G13) / Dlam
                C23 = -(G11 * G23 - G12 * G13) / Dlam
                C33 = (G11 * G22 - G12 * G12) / Dlam
            End If
            '
            If (C11 <> 0.0) Then
                ' These guards also carry values forward: a zero compliance term leaves the
                ' modulus or ratio from the previous row in place.
                EA = 1.0 / C11
            End If
            If (C22 <> 0.0) Then
                ' As in the setup, EB is 1/C22, so a row with G11=G22=G33=2 and G12=G13=G23=1
                ' writes 1.333.
                EB = 1.0 / C22
            End If
            If (C33 <> 0.0) Then
                ' EC and the ratios below use the C terms just set for this row, or the carried
                ' ones when Dlam was zero.
                EC = 1.0 / C33
            End If
            '
            If (C22 <> 0.0) Then
                ' NuAB uses the current row's C12 and C22, so it varies across rows even when only
                ' G12's function varies.
                NuAB = -C12 / C22
            End If
            If (C33 <> 0.0) Then
                NuAC = -C13 / C33
            End If
            If (C33 <> 0.0) Then
                NuBC = -C23 / C33
            End If
            '
            w.Write("{0,20:e12}" & vbTab, func_ival(n))
            ' Each field is right-aligned to 20 characters in e12 form, and a tab follows each
            ' field. For EA = 1.3333 the text is 1.333333333333e+000 with one leading space.
            w.WriteLine("{0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12},", EA, EB, EC)
            ' Continuation lines are indented so their values line up under the moduli. The comma
            ' ending each line continues the same row.
            w.WriteLine("                        {0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12},", NuAB, NuAC, NuBC)
            w.WriteLine("                        {0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12},", GAB, GBC, GAC)
            ' The last line of a row has no trailing comma, which ends that temperature's row. If
            ' count is zero, the header is written with no rows at all.
            w.WriteLine("                        {0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12}", A1, A2, A3)
            '
        Next n
        '
        w.WriteLine("*")

    End Sub

End Module
