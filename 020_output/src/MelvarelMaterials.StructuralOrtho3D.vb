' Writes one orthotropic material as text through MelvarelOutput.w, either as a single block of
' constant properties or as a table with one row per function point. mat_s_ortho_3D first reads
' moduli, shear moduli, Poisson's ratios and expansion coefficients from mat_mval, in an axis
' order set by model_type, and then inspects the function IDs in mat_tval. With no function
' attached it emits one MATERIAL ORTHOTROPIC block. Otherwise it loads each attached function
' through main.App.feFunction, passes each one to function_check1 and every pair to
' function_check2, and then writes a THERMO-ORTHOTROPIC block. All checks report through the
' shared func_error flag, and any check that leaves it True ends the routine before anything is
' written.
Partial Module MelvarelMaterials
    ''' <summary>
    ''' Writes one material through MelvarelOutput.w. mat supplies ID and title, and model_type selects
    ''' the axis order. mat_mval holds constants: 0–8 stiffness, shear and Poisson's ratio, 36, 39
    ''' and 41 thermal expansion, 49 density, 51 reference temperature. mat_tval holds function IDs
    ''' at indices 0–8, 36, 39 and 41. Returns early on the first failed table check.
    ''' </summary>
    Public Sub mat_s_ortho_3D(ByVal mat, ByVal mat_ival, ByVal mat_mval, ByVal mat_tval, ByVal model_type)
        ' One Femap function object is reused for every table. Each Get reloads it, so the
        ' feFunction.ID and feFunction.type passed to function_check1 always describe the table
        ' just loaded.
        Dim feFunction As femap.Function
        ' The object comes from the running application in main.App, so the functions read here
        ' are the ones defined in the open model.
        feFunction = main.App.feFunction

        ' num_rec ends up holding the point count of the last table loaded, in the fixed order E1,
        ' E2, E3, G12, G23, G13, nu12, nu23, nu13, A1, A2, A3. It sets how many rows the output
        ' loop writes.
        Dim num_rec As Integer
        ' Row index of the output loop, running from 0 to num_rec - 1.
        Dim i As Integer
        ' Each attached table fills one pair of these arrays. The x array (x1, z1, a1, c, f, d,
        ' h1, i1, e1, f1, j1, g1) receives its x values and the matching y array (y1, c1, d1, e,
        ' h, g, s, k, b, L, m, n) its values, in the same property order. Both stay Nothing when
        ' the matching mat_tval entry is 0.
        Dim x1 As Object = Nothing
        Dim y1 As Object = Nothing
        Dim z1 As Object = Nothing
        Dim a1 As Object = Nothing
        Dim c1 As Object = Nothing
        Dim d1 As Object = Nothing
        Dim e1 As Object = Nothing
        Dim f1 As Object = Nothing
        Dim g1 As Object = Nothing
        Dim h1 As Object = Nothing
        Dim i1 As Object = Nothing
        Dim j1 As Object = Nothing
        ' a is repointed at the x array of each table as it is loaded. After the loads it is
        ' therefore the x array of the same table whose count is in num_rec, and the output loop
        ' takes its first column from it.
        Dim a As Object = Nothing
        Dim b As Object = Nothing
        Dim c As Object = Nothing
        Dim d As Object = Nothing
        Dim e As Object = Nothing
        Dim f As Object = Nothing
        Dim g As Object = Nothing
        Dim h As Object = Nothing
        Dim k As Object = Nothing
        Dim L As Object = Nothing
        Dim m As Object = Nothing
        Dim n As Object = Nothing
        Dim s As Object = Nothing
        ' These counts stay 0 for any table that is not attached. The output loop uses a nonzero
        ' count to decide whether a property takes its value from the table row or keeps its
        ' constant value.
        Dim num_f1 As Integer = 0
        Dim num_g1 As Integer = 0
        Dim num_h1 As Integer = 0
        Dim num_a As Integer = 0
        Dim num_g As Integer = 0
        Dim num_h As Integer = 0
        Dim num_o As Integer = 0
        Dim num_b1 As Integer = 0
        Dim num_c1 As Integer = 0
        Dim num_i As Integer = 0
        Dim num_j As Integer = 0
        Dim num_k As Integer = 0
        ' Passed to every function_check1 and function_check2 call. The code tests it right after
        ' each call and leaves the routine as soon as it is True, so later checks and all output
        ' are skipped.
        Dim func_error As Boolean = False

        Dim m_alfa_1 As Double = 0
        Dim m_alfa_2 As Double = 0
        Dim m_alfa_3 As Double = 0


        Dim m_nu_12 As Double = 0
        Dim m_nu_23 As Double = 0
        Dim m_nu_13 As Double = 0

        Dim m_g_12 As Double = 0
        Dim m_g_23 As Double = 0
        Dim m_g_13 As Double = 0

        Dim m_e_1 As Double = 0
        Dim m_e_2 As Double = 0
        Dim m_e_3 As Double = 0
        Dim m_density As Double = 0
        ' Set from mat_mval(51) below and written only in the THERMO-ORTHOTROPIC header.
        Dim t_ref As Double = 0
        t_ref = 0

        ' model_type 0 takes mat_mval in its stored order, and any other value swaps axes 2 and 3.
        ' Example: with mat_mval(1) = 8000 and mat_mval(2) = 9000, model_type 0 gives E2 = 8000
        ' and E3 = 9000, while model_type 1 gives E2 = 9000 and E3 = 8000. G12 and G13, the inputs
        ' at 6 and 8, and alpha 2 and 3 are exchanged in the same way, and G23 keeps index 4.
        If model_type = 0 Then
            m_e_1 = mat_mval(0)
            m_e_2 = mat_mval(1)
            m_e_3 = mat_mval(2)

            m_g_12 = mat_mval(3)
            m_g_23 = mat_mval(4)
            m_g_13 = mat_mval(5)

            ' The stored ratio is scaled by a ratio of moduli before it is written. Example:
            ' mat_mval(6) = 0.3 with E2 = 10000 and E1 = 150000 gives 0.3 * 10000 / 150000 = 0.02.
            ' Double division by a zero modulus yields NaN or an infinity rather than raising an
            ' exception.
            m_nu_12 = mat_mval(6) * m_e_2 / m_e_1
            m_nu_13 = mat_mval(8) * m_e_3 / m_e_1
            ' nu23 is scaled by E3 / E2, while the two ratios above divide by E1.
            m_nu_23 = mat_mval(7) * m_e_3 / m_e_2

            m_alfa_1 = mat_mval(36)
            m_alfa_2 = mat_mval(39)
            m_alfa_3 = mat_mval(41)
        Else
            m_e_1 = mat_mval(0)
            m_e_2 = mat_mval(2)
            m_e_3 = mat_mval(1)

            m_g_12 = mat_mval(5)
            m_g_23 = mat_mval(4)
            m_g_13 = mat_mval(3)

            ' Here mat_mval(8), the input that model_type 0 uses for nu13, becomes nu12 and is
            ' scaled by E2 / E1 with the swapped moduli.
            m_nu_12 = mat_mval(8) * m_e_2 / m_e_1
            ' When E1 is 0, nu13 keeps its initial value of 0 instead of being computed.
            If m_e_1 <> 0 Then
                m_nu_13 = mat_mval(6) * m_e_3 / m_e_1
            End If
            ' In this branch nu23 is copied from mat_mval(7) unscaled. The E2 test only decides
            ' whether it is set at all; with E2 = 0 it stays 0.
            If m_e_2 <> 0 Then
                m_nu_23 = mat_mval(7)
            End If

            ' Index 41 feeds alpha 2 and index 39 feeds alpha 3 here, the reverse of the
            ' model_type 0 branch.
            m_alfa_1 = mat_mval(36)
            m_alfa_2 = mat_mval(41)
            m_alfa_3 = mat_mval(39)
        End If


        ' Density and reference temperature are read from the same indices for every model_type.
        m_density = mat_mval(49)
        t_ref = mat_mval(51)

        ' Every listed entry of mat_tval being 0 means no function is attached to any of the
        ' twelve properties, so the constant form is written. VB's And evaluates every operand, so
        ' mat_tval must be indexable up to 41 even when an early entry is nonzero.
        If mat_tval(0) = 0 And mat_tval(1) = 0 And mat_tval(2) = 0 And mat_tval(3) = 0 And mat_tval(4) = 0 And mat_tval(5) = 0 And mat_tval(6) = 0 And mat_tval(7) = 0 And mat_tval(8) = 0 And mat_tval(36) = 0 And mat_tval(39) = 0 And mat_tval(41) = 0 Then
            ' Lines starting with * frame the material block. The title appears here and again in
            ' MDESCRIP.
            MelvarelOutput.w.WriteLine("* " & mat.title)
            ' Doubles joined with & use their default string form, so 150000.0 prints as
            ' EA=150000. Precision and the decimal separator therefore follow the current culture,
            ' not the fixed e12 format used in the table rows.
            MelvarelOutput.w.WriteLine("MATERIAL ORTHOTROPIC NAME=" & mat.ID & " EA=" & m_e_1 & " EB=" & m_e_2 & " EC=" & m_e_3 & ",")
            ' Each line except the last of the block ends in a comma. The three ratios are the
            ' model_type-adjusted, scaled values computed above.
            MelvarelOutput.w.WriteLine("         NUAB=" & m_nu_12 & " NUAC=" & m_nu_13 & " NUBC=" & m_nu_23 & ",")
            ' The shear values go out in the order G12, G13, G23, under the names GAB, GAC, GBC.
            MelvarelOutput.w.WriteLine("         GAB=" & m_g_12 & " GAC=" & m_g_13 & " GBC=" & m_g_23 & ",")
            ' ALPHA1 to ALPHA3 take the values after the model_type swap, so under model_type 1
            ' ALPHA2 comes from mat_mval(41).
            MelvarelOutput.w.WriteLine("         DENSITY=" & m_density & " ALPHA1=" & m_alfa_1 & " ALPHA2=" & m_alfa_2 & " ALPHA3=" & m_alfa_3 & ",")
            MelvarelOutput.w.WriteLine("         MDESCRIP='" & mat.title & "'")
            MelvarelOutput.w.WriteLine("*")
        Else

            ' This block and the eleven after it share one pattern. Each loads the function whose
            ' ID is in mat_tval, reads its point list into a dedicated count and pair of arrays,
            ' and passes the count, the function's ID and type, and a property label to
            ' function_check1. A zero ID skips the block, leaving its count at 0 and its arrays
            ' Nothing.
            If mat_tval(0) <> 0 Then
                ' Get loads the function with this ID into feFunction, replacing whatever table it
                ' held before.
                feFunction.Get(mat_tval(0))

                ' GetFunctionList fills num_f1 with the point count and x1 and y1 with the x and y
                ' values. These are kept for the pair checks and the output loop.
                feFunction.GetFunctionList(num_f1, x1, y1)
                num_rec = num_f1
                a = x1
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_f1, "Stiffness E1", func_error)
                ' Returning here skips all later tables and every pair check, so nothing for this
                ' material reaches the output.
                If func_error = True Then
                    Exit Sub
                End If
            End If


            ' E2 uses its own count num_g1 and arrays z1 and c1, so loading it does not disturb
            ' the E1 data already read.
            If mat_tval(1) <> 0 Then
                feFunction.Get(mat_tval(1))
                feFunction.GetFunctionList(num_g1, z1, c1)
                num_rec = num_g1
                a = z1
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_g1, "Stiffness E2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            ' E3 reads mat_tval(2) whatever model_type is, so the table feeding m_e_3 does not
            ' follow the constant swap.
            If mat_tval(2) <> 0 Then
                feFunction.Get(mat_tval(2))
                feFunction.GetFunctionList(num_h1, a1, d1)
                num_rec = num_h1
                a = a1
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_h1, "Stiffness E3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            ' The shear tables use indices 3, 4 and 5 in the order G12, G23, G13, the same order
            ' as the constants under model_type 0.
            If mat_tval(3) <> 0 Then
                feFunction.Get(mat_tval(3))
                feFunction.GetFunctionList(num_a, c, e)
                num_rec = num_a
                a = c
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_a, "Shear G12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            If mat_tval(4) <> 0 Then
                feFunction.Get(mat_tval(4))
                feFunction.GetFunctionList(num_g, f, h)
                num_rec = num_g
                a = f
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_g, "Shear G23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            If mat_tval(5) <> 0 Then
                feFunction.Get(mat_tval(5))
                feFunction.GetFunctionList(num_h, d, g)
                num_rec = num_h
                a = d
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_h, "Shear G13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            ' The Poisson's ratio tables at 6, 7 and 8 hold raw ratios; the output loop scales
            ' each one by the moduli of its row.
            If mat_tval(6) <> 0 Then
                feFunction.Get(mat_tval(6))
                feFunction.GetFunctionList(num_o, h1, s)
                num_rec = num_o
                a = h1
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_o, "Poisson's Ratio nu12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            If mat_tval(7) <> 0 Then
                feFunction.Get(mat_tval(7))
                feFunction.GetFunctionList(num_i, i1, k)
                num_rec = num_i
                a = i1
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_i, "Poisson's Ratio nu23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            If mat_tval(8) <> 0 Then
                feFunction.Get(mat_tval(8))
                feFunction.GetFunctionList(num_b1, e1, b)
                num_rec = num_b1
                a = e1
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_b1, "Poisson's Ratio nu13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            ' The thermal tables sit at 36, 39 and 41 in mat_tval, the same indices that hold the
            ' constant coefficients in mat_mval.
            If mat_tval(36) <> 0 Then
                feFunction.Get(mat_tval(36))
                feFunction.GetFunctionList(num_j, f1, L)
                num_rec = num_j
                a = f1
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_j, "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            If mat_tval(39) <> 0 Then
                feFunction.Get(mat_tval(39))
                feFunction.GetFunctionList(num_k, j1, m)
                num_rec = num_k
                a = j1
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_k, "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            ' As the last table in the load order, A3, when attached, decides num_rec and a for
            ' the output loop.
            If mat_tval(41) <> 0 Then
                feFunction.Get(mat_tval(41))
                feFunction.GetFunctionList(num_c1, g1, n)
                num_rec = num_c1
                a = g1
                function_check1(mat.ID, feFunction.ID, feFunction.type, num_c1, "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'function compare E1-E2
            If mat_tval(0) <> 0 And mat_tval(1) <> 0 Then
                ' From here every pair of attached tables goes to function_check2 with both x
                ' arrays, both counts and both labels: 66 pairs in all when all twelve are
                ' attached. A pair is compared only when both IDs are nonzero, so both arrays
                ' passed were filled by GetFunctionList above.
                function_check2(x1, z1, num_f1, num_g1, "Stiffness E1", "Stiffness E2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-E3
            If mat_tval(0) <> 0 And mat_tval(2) <> 0 Then
                ' E1 is compared with each of the other eleven tables in turn before the E2 pairs
                ' begin.
                function_check2(x1, a1, num_f1, num_h1, "Stiffness E1", "Stiffness E3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-G12
            If mat_tval(0) <> 0 And mat_tval(3) <> 0 Then
                function_check2(x1, c, num_f1, num_a, "Stiffness E1", "Shear G12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-G23
            If mat_tval(0) <> 0 And mat_tval(4) <> 0 Then
                function_check2(x1, f, num_f1, num_g, "Stiffness E1", "Shear G23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-G13
            If mat_tval(0) <> 0 And mat_tval(5) <> 0 Then
                function_check2(x1, d, num_f1, num_h, "Stiffness E1", "Shear G13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-nu12
            If mat_tval(0) <> 0 And mat_tval(6) <> 0 Then
                function_check2(x1, h1, num_f1, num_o, "Stiffness E1", "Poisson's Ratio nu12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-nu23
            If mat_tval(0) <> 0 And mat_tval(7) <> 0 Then
                function_check2(x1, i1, num_f1, num_i, "Stiffness E1", "Poisson's Ratio nu23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-nu13
            If mat_tval(0) <> 0 And mat_tval(8) <> 0 Then
                function_check2(x1, e1, num_f1, num_b1, "Stiffness E1", "Poisson's Ratio nu13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-alfa1
            If mat_tval(0) <> 0 And mat_tval(36) <> 0 Then
                function_check2(x1, f1, num_f1, num_j, "Stiffness E1", "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-alfa2
            If mat_tval(0) <> 0 And mat_tval(39) <> 0 Then
                function_check2(x1, j1, num_f1, num_k, "Stiffness E1", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E1-alfa3
            If mat_tval(0) <> 0 And mat_tval(41) <> 0 Then
                function_check2(x1, g1, num_f1, num_c1, "Stiffness E1", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'compare E2-E3
            If mat_tval(1) <> 0 And mat_tval(2) <> 0 Then
                ' Pairs are listed so each unordered pair appears once: E2 is compared only with
                ' tables after it in the load order, since E1-E2 was done above.
                function_check2(z1, a1, num_g1, num_h1, "Stiffness E2", "Stiffness E3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E2-G12
            If mat_tval(1) <> 0 And mat_tval(3) <> 0 Then
                function_check2(z1, c, num_g1, num_a, "Stiffness E2", "Shear G12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E2-G23
            If mat_tval(1) <> 0 And mat_tval(4) <> 0 Then
                function_check2(z1, f, num_g1, num_g, "Stiffness E2", "Shear G23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E2-G13
            If mat_tval(1) <> 0 And mat_tval(5) <> 0 Then
                function_check2(z1, d, num_g1, num_h, "Stiffness E2", "Shear G13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E2-nu12
            If mat_tval(1) <> 0 And mat_tval(6) <> 0 Then
                function_check2(z1, h1, num_g1, num_o, "Stiffness E2", "Poisson's Ratio nu12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E2-nu23
            If mat_tval(1) <> 0 And mat_tval(7) <> 0 Then
                function_check2(z1, i1, num_g1, num_i, "Stiffness E2", "Poisson's Ratio nu23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E2-nu13
            If mat_tval(1) <> 0 And mat_tval(8) <> 0 Then
                function_check2(z1, e1, num_g1, num_b1, "Stiffness E2", "Poisson's Ratio nu13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E2-alfa1
            If mat_tval(1) <> 0 And mat_tval(36) <> 0 Then
                function_check2(z1, f1, num_g1, num_j, "Stiffness E2", "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E2-alfa2
            If mat_tval(1) <> 0 And mat_tval(39) <> 0 Then
                function_check2(z1, j1, num_g1, num_k, "Stiffness E2", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E2-alfa3
            If mat_tval(1) <> 0 And mat_tval(41) <> 0 Then
                function_check2(z1, g1, num_g1, num_c1, "Stiffness E2", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'compare E3-G12
            If mat_tval(2) <> 0 And mat_tval(3) <> 0 Then
                ' E3 pairs start at G12, because its pairs with E1 and E2 are already covered.
                function_check2(a1, c, num_h1, num_a, "Stiffness E3", "Shear G12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E3-G23
            If mat_tval(2) <> 0 And mat_tval(4) <> 0 Then
                function_check2(a1, f, num_h1, num_g, "Stiffness E3", "Shear G23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E3-G13
            If mat_tval(2) <> 0 And mat_tval(5) <> 0 Then
                function_check2(a1, d, num_h1, num_h, "Stiffness E3", "Shear G13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E3-nu12
            If mat_tval(2) <> 0 And mat_tval(6) <> 0 Then
                function_check2(a1, h1, num_h1, num_o, "Stiffness E3", "Poisson's Ratio nu12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E3-nu23
            If mat_tval(2) <> 0 And mat_tval(7) <> 0 Then
                function_check2(a1, i1, num_h1, num_i, "Stiffness E3", "Poisson's Ratio nu23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E3-nu13
            If mat_tval(2) <> 0 And mat_tval(8) <> 0 Then
                function_check2(a1, e1, num_h1, num_b1, "Stiffness E3", "Poisson's Ratio nu13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E3-alfa1
            If mat_tval(2) <> 0 And mat_tval(36) <> 0 Then
                function_check2(a1, f1, num_h1, num_j, "Stiffness E3", "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E3-alfa2
            If mat_tval(2) <> 0 And mat_tval(39) <> 0 Then
                function_check2(a1, j1, num_h1, num_k, "Stiffness E3", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare E3-alfa3
            If mat_tval(2) <> 0 And mat_tval(41) <> 0 Then
                function_check2(a1, g1, num_h1, num_c1, "Stiffness E3", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'compare G12-G23
            If mat_tval(3) <> 0 And mat_tval(4) <> 0 Then
                ' The shear pairs run G12 with the seven later tables, then G23 with six, then G13
                ' with five.
                function_check2(c, f, num_a, num_g, "Shear G12", "Shear G23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G12-G13
            If mat_tval(3) <> 0 And mat_tval(5) <> 0 Then
                function_check2(c, d, num_a, num_h, "Shear G12", "Shear G13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G12-nu12
            If mat_tval(3) <> 0 And mat_tval(6) <> 0 Then
                function_check2(c, h1, num_a, num_o, "Shear G12", "Poisson's Ratio nu12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G12-nu23
            If mat_tval(3) <> 0 And mat_tval(7) <> 0 Then
                function_check2(c, i1, num_a, num_i, "Shear G12", "Poisson's Ratio nu23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G12-nu13
            If mat_tval(3) <> 0 And mat_tval(8) <> 0 Then
                function_check2(c, e1, num_a, num_b1, "Shear G12", "Poisson's Ratio nu13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G12-alfa1
            If mat_tval(3) <> 0 And mat_tval(36) <> 0 Then
                function_check2(c, f1, num_a, num_j, "Shear G12", "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G12-alfa2
            If mat_tval(3) <> 0 And mat_tval(39) <> 0 Then
                function_check2(c, j1, num_a, num_k, "Shear G12", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G12-alfa3
            If mat_tval(3) <> 0 And mat_tval(41) <> 0 Then
                function_check2(c, g1, num_a, num_c1, "Shear G12", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'compare G23-G13
            If mat_tval(4) <> 0 And mat_tval(5) <> 0 Then
                ' Only G13 and the later tables remain to be compared with G23.
                function_check2(f, d, num_g, num_h, "Shear G23", "Shear G13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G23-nu12
            If mat_tval(4) <> 0 And mat_tval(6) <> 0 Then
                function_check2(f, h1, num_g, num_o, "Shear G23", "Poisson's Ratio nu12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G23-nu23
            If mat_tval(4) <> 0 And mat_tval(7) <> 0 Then
                function_check2(f, i1, num_g, num_i, "Shear G23", "Poisson's Ratio nu23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G23-nu13
            If mat_tval(4) <> 0 And mat_tval(8) <> 0 Then
                function_check2(f, e1, num_g, num_b1, "Shear G23", "Poisson's Ratio nu13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G23-alfa1
            If mat_tval(4) <> 0 And mat_tval(36) <> 0 Then
                function_check2(f, f1, num_g, num_j, "Shear G23", "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G23-alfa2
            If mat_tval(4) <> 0 And mat_tval(39) <> 0 Then
                function_check2(f, j1, num_g, num_k, "Shear G23", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G23-alfa3
            If mat_tval(4) <> 0 And mat_tval(41) <> 0 Then
                function_check2(f, g1, num_g, num_c1, "Shear G23", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'compare G13-nu12
            If mat_tval(5) <> 0 And mat_tval(6) <> 0 Then
                ' G13 still needs comparing with the three Poisson tables and the three expansion
                ' tables.
                function_check2(d, h1, num_h, num_o, "Shear G13", "Poisson's Ratio nu12", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G13-nu23
            If mat_tval(5) <> 0 And mat_tval(7) <> 0 Then
                function_check2(d, i1, num_h, num_i, "Shear G13", "Poisson's Ratio nu23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G13-nu13
            If mat_tval(5) <> 0 And mat_tval(8) <> 0 Then
                function_check2(d, e1, num_h, num_b1, "Shear G13", "Poisson's Ratio nu13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G13-alfa1
            If mat_tval(5) <> 0 And mat_tval(36) <> 0 Then
                function_check2(d, f1, num_h, num_j, "Shear G13", "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G13-alfa2
            If mat_tval(5) <> 0 And mat_tval(39) <> 0 Then
                function_check2(d, j1, num_h, num_k, "Shear G13", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare G13-alfa3
            If mat_tval(5) <> 0 And mat_tval(41) <> 0 Then
                function_check2(d, g1, num_h, num_c1, "Shear G13", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'compare nu12-nu23
            If mat_tval(6) <> 0 And mat_tval(7) <> 0 Then
                ' The Poisson tables are compared among themselves and then with the expansion
                ' tables.
                function_check2(h1, i1, num_o, num_i, "Poisson's Ratio nu12", "Poisson's Ratio nu23", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare nu12-nu13
            If mat_tval(6) <> 0 And mat_tval(8) <> 0 Then
                function_check2(h1, e1, num_o, num_b1, "Poisson's Ratio nu12", "Poisson's Ratio nu13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare nu12-alfa1
            If mat_tval(6) <> 0 And mat_tval(36) <> 0 Then
                function_check2(h1, f1, num_o, num_j, "Poisson's Ratio nu12", "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare nu12-alfa2
            If mat_tval(6) <> 0 And mat_tval(39) <> 0 Then
                function_check2(h1, j1, num_o, num_k, "Poisson's Ratio nu12", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare nu12-alfa3
            If mat_tval(6) <> 0 And mat_tval(41) <> 0 Then
                function_check2(h1, g1, num_o, num_c1, "Poisson's Ratio nu12", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'compare nu23-nu13
            If mat_tval(7) <> 0 And mat_tval(8) <> 0 Then
                ' nu23 is compared with nu13 and the three expansion tables.
                function_check2(i1, e1, num_i, num_b1, "Poisson's Ratio nu23", "Poisson's Ratio nu13", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare nu23-alfa1
            If mat_tval(7) <> 0 And mat_tval(36) <> 0 Then
                function_check2(i1, f1, num_i, num_j, "Poisson's Ratio nu23", "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare nu23-alfa2
            If mat_tval(7) <> 0 And mat_tval(39) <> 0 Then
                function_check2(i1, j1, num_i, num_k, "Poisson's Ratio nu23", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare nu23-alfa3
            If mat_tval(7) <> 0 And mat_tval(41) <> 0 Then
                function_check2(i1, g1, num_i, num_c1, "Poisson's Ratio nu23", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'compare nu13-alfa1
            If mat_tval(8) <> 0 And mat_tval(36) <> 0 Then
                ' nu13 is compared with each expansion table.
                function_check2(e1, f1, num_b1, num_j, "Poisson's Ratio nu13", "Thermal Expansion A1", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare nu13-alfa2
            If mat_tval(8) <> 0 And mat_tval(39) <> 0 Then
                function_check2(e1, j1, num_b1, num_k, "Poisson's Ratio nu13", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare nu13-alfa3
            If mat_tval(8) <> 0 And mat_tval(41) <> 0 Then
                function_check2(e1, g1, num_b1, num_c1, "Poisson's Ratio nu13", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If


            'compare alfa1-alfa2
            If mat_tval(36) <> 0 And mat_tval(39) <> 0 Then
                ' The last three comparisons pair the expansion tables with each other.
                function_check2(f1, j1, num_j, num_k, "Thermal Expansion A1", "Thermal Expansion A2", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare alfa1-alfa3
            If mat_tval(36) <> 0 And mat_tval(41) <> 0 Then
                function_check2(f1, g1, num_j, num_c1, "Thermal Expansion A1", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            'compare alfa2-alfa3
            If mat_tval(39) <> 0 And mat_tval(41) <> 0 Then
                ' This is the final check. Passing it means every attached table and every pair
                ' returned with func_error still False.
                function_check2(j1, g1, num_k, num_c1, "Thermal Expansion A2", "Thermal Expansion A3", func_error)
                If func_error = True Then
                    Exit Sub
                End If
            End If

            ' Reached only when every single-table and pair check left func_error False. The
            ' header carries TREF and DENSITY from mat_mval, and the remaining properties follow
            ' as rows.
            MelvarelOutput.w.WriteLine("* " & mat.title)
            MelvarelOutput.w.WriteLine("MATERIAL THERMO-ORTHOTROPIC NAME=" & mat.ID & " TREF=" & t_ref & " DENSITY=" & m_density & ",")
            MelvarelOutput.w.WriteLine("         MDESCRIP='" & mat.title & "'")
            MelvarelOutput.w.WriteLine("*")

            ' Writes one row per point of the last-loaded table. Every other attached table's y
            ' array is read with the same i, so each attached table must hold at least num_rec
            ' points. When num_rec is 0, only the header and the closing * are written.
            For i = 0 To num_rec - 1
                ' Each property takes row i from its table when that table was loaded and
                ' otherwise keeps its constant, model_type-adjusted value. A value set from a
                ' table is then used by the ratio lines below on the same row.
                If num_f1 <> 0 Then
                    m_e_1 = y1(i)
                End If
                If num_g1 <> 0 Then
                    m_e_2 = c1(i)
                End If
                If num_h1 <> 0 Then
                    m_e_3 = d1(i)
                End If
                If num_o <> 0 Then
                    ' Ratios from tables are scaled with the moduli of this same row, which is why
                    ' the moduli are updated first. Example: s(i) = 0.3 with row values E2 = 12000
                    ' and E1 = 120000 gives 0.3 * 12000 / 120000 = 0.03. Without a nu12 table,
                    ' m_nu_12 keeps the value computed from the constants, even when E tables
                    ' change the moduli.
                    m_nu_12 = s(i) * m_e_2 / m_e_1
                End If
                If num_b1 <> 0 Then
                    m_nu_13 = b(i) * m_e_3 / m_e_1
                End If
                If num_i <> 0 Then
                    m_nu_23 = k(i) * m_e_3 / m_e_2
                End If
                ' Shear moduli are copied from their tables without scaling.
                If num_a <> 0 Then
                    m_g_12 = e(i)
                End If
                If num_g <> 0 Then
                    m_g_23 = h(i)
                End If
                If num_h <> 0 Then
                    m_g_13 = g(i)
                End If


                ' Expansion coefficients are likewise copied unscaled, each from its own y array.
                If num_j <> 0 Then
                    m_alfa_1 = L(i)
                End If
                If num_k <> 0 Then
                    m_alfa_2 = m(i)
                End If
                If num_c1 <> 0 Then
                    m_alfa_3 = n(i)
                End If
                ' The first column is a(i), the x value of the last-loaded table, followed by a
                ' tab. "{0,20:e12}" right-aligns each number in 20 characters in exponential form
                ' with 12 decimals: 150000 becomes 1.500000000000e+005 with one leading space.
                MelvarelOutput.w.Write("{0,20:e12}" & vbTab, a(i))
                ' The three moduli complete the first line of the row. This line and the next two
                ' end in a comma, and the row's last line does not.
                MelvarelOutput.w.WriteLine("{0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12},", m_e_1, m_e_2, m_e_3)
                ' Continuation lines are indented by 24 spaces and hold the three Poisson's ratios
                ' in the order nu12, nu13, nu23.
                MelvarelOutput.w.WriteLine("                        {0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12},", m_nu_12, m_nu_13, m_nu_23)
                ' Shear columns in each row are written in the order G12, G13, G23.
                MelvarelOutput.w.WriteLine("                        {0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12},", m_g_12, m_g_13, m_g_23)
                ' The expansion coefficients close the row, with no trailing comma.
                MelvarelOutput.w.WriteLine("                        {0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12}", m_alfa_1, m_alfa_2, m_alfa_3)
            Next
            ' A single * after all rows ends the table block.
            MelvarelOutput.w.WriteLine("*")
        End If

    End Sub

End Module
