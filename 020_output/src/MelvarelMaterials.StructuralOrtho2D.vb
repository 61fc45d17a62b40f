' Writes one two-dimensional orthotropic structural material as text through MelvarelOutput.w,
' taking its constants from the value array mat_mval and any temperature tables from the
' function-reference array mat_tval. E1, E2 and G12 must be positive or nothing is written. With
' no tables referenced, a single MATERIAL ORTHOTROPIC block holds the constants. Otherwise each
' referenced function is loaded through one reused femap Function object and checked alone by
' function_check1 and then in pairs by function_check2. After that, a MATERIAL THERMO-ORTHOTROPIC
' block is written with one row group per tabulated temperature.
Imports femap

Partial Module MelvarelMaterials

    ''' <summary>
    ''' mat supplies ID and title; mat_mval is indexed for constants and mat_tval at the same
    ''' indices for function IDs, where zero means no table. mat_ival is not read here. Any failed
    ''' check returns early, so that material gets no output at all.
    ''' </summary>
    Sub mat_s_ortho_2D(ByVal mat, ByVal mat_ival, ByVal mat_mval, ByVal mat_tval)
        Dim error_flag As Boolean
        Dim E1, E2, E3, G_12, G_2z, G_1z, nu_12, nu_2z, nu_1z, alfa_1, alfa_2, alfa_3, mat_dens As Double
        Dim i As Integer
        Dim count As Integer
        Dim Tref As Double
        Dim k1, k2, k3, k4, k5, k6, k7, k8 As Integer
        ' One Function object serves every lookup; each Get replaces its contents, so Func.ID and
        ' Func.type must be read right after the matching Get.
        Dim Func As femap.Function = main.App.feFunction
        ' These stay Object-typed because GetFunctionList fills them. The title* arrays receive
        ' each table's x-values and the tval* arrays its y-values, kept separately since Func is
        ' overwritten by the next lookup.
        Dim title, titleA, tvalA, titleB, tvalB, titleC, tvalC, titleD, tvalD, titleE, tvalE, titleF, tvalF, title_alfa1, tval_alfa1, title_alfa2, tval_alfa2

        E1 = 0.0
        E2 = 0.0
        E3 = 0.0
        title = Nothing
        titleA = Nothing
        tvalA = Nothing
        titleB = Nothing
        tvalB = Nothing
        titleC = Nothing
        tvalC = Nothing
        titleD = Nothing
        tvalD = Nothing
        titleE = Nothing
        tvalE = Nothing
        titleF = Nothing
        tvalF = Nothing
        title_alfa1 = Nothing
        tval_alfa1 = Nothing
        title_alfa2 = Nothing
        tval_alfa2 = Nothing
        count = 0
        k1 = 0
        k2 = 0
        k3 = 0
        k4 = 0
        k5 = 0
        k6 = 0
        k7 = 0
        k8 = 0
        ' Assigning 0 to a Boolean gives False; the check routines set it to True to signal a
        ' failure.
        error_flag = 0
        nu_12 = 0.0
        nu_2z = 0.0
        nu_1z = 0.0
        G_12 = 0.0
        G_2z = 0.0
        G_1z = 0.0
        alfa_1 = 0.0
        alfa_2 = 0.0
        alfa_3 = 0.0
        mat_dens = 0.0
        Tref = 0.0

        ' check if stiffness entered

        If ((mat_mval(0) <= 0) Or (mat_mval(1) <= 0) Or (mat_mval(3) <= 0)) Then
            ' This check reads only the constant slots, so a material whose E1 is tabulated still
            ' needs a positive constant E1 to pass.
            main.App.feAppMessage(zMessageColor.FCM_ERROR, "Stiffness E1, E2 and Shear G12 must be greater than zero in 2D orthotropic material. Please check material " & mat.ID)
            Exit Sub
        End If

        ' Get stiffness values from input
        E1 = mat_mval(0)
        ' E3 has no input slot in the 2D case; it is copied from E2, both here and again for every
        ' table row.
        E2 = mat_mval(1)
        E3 = E2
        G_12 = mat_mval(3)
        G_2z = mat_mval(4)
        G_1z = mat_mval(5)
        ' The supplied ratio is scaled by E2/E1, e.g. 0.3 with E1=100000 and E2=50000 gives
        ' nu_12=0.3*50000/100000=0.15.
        nu_12 = mat_mval(6) * E2 / E1
        ' The out-of-plane Poisson ratios and alfa_3 are written as zero because the 2D input
        ' gives them no values.
        nu_2z = 0.0
        nu_1z = 0.0

        ' Slots 36 and 39 hold the two in-plane expansion coefficients, 49 the density and 51 the
        ' reference temperature; Tref is used only in the thermo block.
        alfa_1 = mat_mval(36)
        alfa_2 = mat_mval(39)
        alfa_3 = 0
        mat_dens = mat_mval(49)
        Tref = mat_mval(51)

        ' The constant form is chosen only when all eight table slots checked here are zero; a
        ' single nonzero reference switches to the temperature-dependent form.
        If ((mat_tval(0) = 0) And (mat_tval(1) = 0) And (mat_tval(3) = 0) And (mat_tval(4) = 0) And (mat_tval(5) = 0) And (mat_tval(6) = 0) And (mat_tval(36) = 0) And (mat_tval(39) = 0)) Then

            MelvarelOutput.w.WriteLine("* " & mat.title) ' material name
            ' Each trailing comma continues the MATERIAL command on the next line; the last line
            ' of the command has none.
            MelvarelOutput.w.WriteLine("MATERIAL ORTHOTROPIC NAME=" & mat.ID & " EA=" & E1 & " EB=" & E2 & " EC=" & E3 & ",")
            MelvarelOutput.w.WriteLine("         NUAB=" & nu_12 & " NUAC=" & nu_1z & " NUBC=" & nu_2z & ",")
            MelvarelOutput.w.WriteLine("         GAB=" & G_12 & " GAC=" & G_1z & " GBC=" & G_2z & ",")
            MelvarelOutput.w.WriteLine("         DENSITY=" & mat_dens & " ALPHA1=" & alfa_1 & " ALPHA2=" & alfa_2 & " ALPHA3=" & alfa_3 & ",")
            MelvarelOutput.w.WriteLine("         MDESCRIP='" & mat.title & "'")
            MelvarelOutput.w.WriteLine("*")

        Else

            If (mat_tval(0) <> 0) Then
                ' Get must come before GetFunctionList so the list read belongs to the function
                ' referenced in this slot.
                Call Func.Get(mat_tval(0))

                Call Func.GetFunctionList(k1, titleA, tvalA)
                ' count and title are overwritten by each loaded table, so the last table loaded
                ' in this sequence sets the row count and temperature column. If only E1 and
                ' Thermal Expansion A1 are tabulated, both come from the A1 table.
                count = k1
                title = titleA
                ' The per-table check gets the material ID, the function's ID and type, and its
                ' point count, plus a label naming the property for its messages.
                Call function_check1(mat.ID, Func.ID, Func.type, k1, "Stiffness E1", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If

            If (mat_tval(1) <> 0) Then
                Call Func.Get(mat_tval(1))

                Call Func.GetFunctionList(k2, titleB, tvalB)
                count = k2
                title = titleB
                Call function_check1(mat.ID, Func.ID, Func.type, k2, "Stiffness E2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If (mat_tval(3) <> 0) Then
                Call Func.Get(mat_tval(3))

                Call Func.GetFunctionList(k3, titleC, tvalC)
                count = k3
                title = titleC
                Call function_check1(mat.ID, Func.ID, Func.type, k3, "Shear G12", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If (mat_tval(4) <> 0) Then
                Call Func.Get(mat_tval(4))

                Call Func.GetFunctionList(k4, titleD, tvalD)
                count = k4
                title = titleD
                Call function_check1(mat.ID, Func.ID, Func.type, k4, "Shear G2z", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If (mat_tval(5) <> 0) Then
                Call Func.Get(mat_tval(5))

                Call Func.GetFunctionList(k5, titleE, tvalE)
                count = k5
                title = titleE
                Call function_check1(mat.ID, Func.ID, Func.type, k5, "Shear G1z", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If (mat_tval(6) <> 0) Then
                Call Func.Get(mat_tval(6))

                Call Func.GetFunctionList(k6, titleF, tvalF)
                count = k6
                title = titleF
                Call function_check1(mat.ID, Func.ID, Func.type, k6, "Poisson's Ratio", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If (mat_tval(36) <> 0) Then
                Call Func.Get(mat_tval(36))

                Call Func.GetFunctionList(k7, title_alfa1, tval_alfa1)
                count = k7
                title = title_alfa1
                Call function_check1(mat.ID, Func.ID, Func.type, k7, "Thermal Expansion A1", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If (mat_tval(39) <> 0) Then
                Call Func.Get(mat_tval(39))

                Call Func.GetFunctionList(k8, title_alfa2, tval_alfa2)
                count = k8
                title = title_alfa2
                Call function_check1(mat.ID, Func.ID, Func.type, k8, "Thermal Expansion A2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If


            ' Every pair of referenced tables is passed to function_check2 with both x-lists and
            ' counts. This covers all 28 pairings of the eight slots, and any failure stops output
            ' before anything is written.
            If ((mat_tval(0) <> 0) And (mat_tval(1) <> 0)) Then
                Call function_check2(titleA, titleB, k1, k2, "Stiffness E1", "Stiffness E2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(0) <> 0) And (mat_tval(3) <> 0)) Then
                Call function_check2(titleA, titleC, k1, k3, "Stiffness E1", "Shear G12", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(0) <> 0) And (mat_tval(4) <> 0)) Then
                Call function_check2(titleA, titleD, k1, k4, "Stiffness E1", "Shear G2z", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(0) <> 0) And (mat_tval(5) <> 0)) Then
                Call function_check2(titleA, titleE, k1, k5, "Stiffness E1", "Shear G1z", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(0) <> 0) And (mat_tval(6) <> 0)) Then
                Call function_check2(titleA, titleF, k1, k6, "Stiffness E1", "Poisson's Ratio", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(0) <> 0) And (mat_tval(36) <> 0)) Then
                Call function_check2(titleA, title_alfa1, k1, k7, "Stiffness E1", "Thermal Expansion A1", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(0) <> 0) And (mat_tval(39) <> 0)) Then
                Call function_check2(titleA, title_alfa2, k1, k8, "Stiffness E1", "Thermal Expansion A2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If


            ' The remaining pairings start from E2 and pair it with every later slot; pairs
            ' already checked with E1 are not repeated.
            If ((mat_tval(1) <> 0) And (mat_tval(3) <> 0)) Then
                Call function_check2(titleB, titleC, k2, k3, "Stiffness E2", "Shear G12", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(1) <> 0) And (mat_tval(4) <> 0)) Then
                Call function_check2(titleB, titleD, k2, k4, "Stiffness E2", "Shear G2z", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(1) <> 0) And (mat_tval(5) <> 0)) Then
                Call function_check2(titleB, titleE, k2, k5, "Stiffness E2", "Shear G1z", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(1) <> 0) And (mat_tval(6) <> 0)) Then
                Call function_check2(titleB, titleF, k2, k6, "Stiffness E2", "Poisson's Ratio", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(1) <> 0) And (mat_tval(36) <> 0)) Then
                Call function_check2(titleB, title_alfa1, k2, k7, "Stiffness E2", "Thermal Expansion A1", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(1) <> 0) And (mat_tval(39) <> 0)) Then
                Call function_check2(titleB, title_alfa2, k2, k8, "Stiffness E2", "Thermal Expansion A2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If


            If ((mat_tval(3) <> 0) And (mat_tval(4) <> 0)) Then
                Call function_check2(titleC, titleD, k3, k4, "Shear G12", "Shear G2z", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(3) <> 0) And (mat_tval(5) <> 0)) Then
                Call function_check2(titleC, titleE, k3, k5, "Shear G12", "Shear G1z", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(3) <> 0) And (mat_tval(6) <> 0)) Then
                Call function_check2(titleC, titleF, k3, k6, "Shear G12", "Poisson's Ratio", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(3) <> 0) And (mat_tval(36) <> 0)) Then
                Call function_check2(titleC, title_alfa1, k3, k7, "Shear G12", "Thermal Expansion A1", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(3) <> 0) And (mat_tval(39) <> 0)) Then
                Call function_check2(titleC, title_alfa2, k3, k8, "Shear G12", "Thermal Expansion A2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If


            If ((mat_tval(4) <> 0) And (mat_tval(5) <> 0)) Then
                Call function_check2(titleD, titleE, k4, k5, "Shear G2z", "Shear G1z", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(4) <> 0) And (mat_tval(6) <> 0)) Then
                Call function_check2(titleD, titleF, k4, k6, "Shear G2z", "Poisson's Ratio", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(4) <> 0) And (mat_tval(36) <> 0)) Then
                Call function_check2(titleD, title_alfa1, k4, k7, "Shear G2z", "Thermal Expansion A1", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(4) <> 0) And (mat_tval(39) <> 0)) Then
                Call function_check2(titleD, title_alfa2, k4, k8, "Shear G2z", "Thermal Expansion A2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If


            If ((mat_tval(5) <> 0) And (mat_tval(6) <> 0)) Then
                Call function_check2(titleE, titleF, k5, k6, "Shear G1z", "Poisson's Ratio", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(5) <> 0) And (mat_tval(36) <> 0)) Then
                Call function_check2(titleE, title_alfa1, k5, k7, "Shear G1z", "Thermal Expansion A1", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(5) <> 0) And (mat_tval(39) <> 0)) Then
                Call function_check2(titleE, title_alfa2, k5, k8, "Shear G1z", "Thermal Expansion A2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If

            If ((mat_tval(6) <> 0) And (mat_tval(36) <> 0)) Then
                Call function_check2(titleF, title_alfa1, k6, k7, "Poisson's Ratio", "Thermal Expansion A1", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If
            If ((mat_tval(6) <> 0) And (mat_tval(39) <> 0)) Then
                Call function_check2(titleF, title_alfa2, k6, k8, "Poisson's Ratio", "Thermal Expansion A2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If

            ' This last pairing finishes the set; only after every check passes does writing
            ' begin.
            If ((mat_tval(36) <> 0) And (mat_tval(39) <> 0)) Then
                Call function_check2(title_alfa1, title_alfa2, k7, k8, "Thermal Expansion A1", "Thermal Expansion A2", error_flag)
                If (error_flag = True) Then
                    Exit Sub
                End If
            End If

            'Write orthotropic material with temperature dependence

            MelvarelOutput.w.WriteLine("* " & mat.title) ' material name

            ' In this form density and Tref go on the header line, and the per-temperature values
            ' follow as a table.
            MelvarelOutput.w.WriteLine("MATERIAL THERMO-ORTHOTROPIC NAME=" & mat.ID & " TREF=" & Tref & " DENSITY=" & mat_dens & ",")
            MelvarelOutput.w.WriteLine("         MDESCRIP='" & mat.title & "'")
            MelvarelOutput.w.WriteLine("*")

            ' Every present table is indexed with the same i up to count-1, taken from the last
            ' loaded table. The loop therefore relies on each present table holding at least count
            ' entries. If count is zero, only the header and the closing "*" are written.
            For i = 0 To count - 1

                ' A property without a table keeps its constant from mat_mval, so it repeats
                ' unchanged on every row.
                If (k1 <> 0) Then
                    E1 = tvalA(i)
                End If
                If (k2 <> 0) Then
                    E2 = tvalB(i)
                End If
                E3 = E2
                ' When the ratio is tabulated it is rescaled with this row's E1 and E2. Without a
                ' table, nu_12 keeps the value scaled by the constant E2/E1 before the loop, even
                ' if E1 or E2 are tabulated.
                If (k6 <> 0) Then
                    nu_12 = tvalF(i) * E2 / E1
                End If
                If (k3 <> 0) Then
                    G_12 = tvalC(i)
                End If
                If (k4 <> 0) Then
                    G_2z = tvalD(i)
                End If
                If (k5 <> 0) Then
                    G_1z = tvalE(i)
                End If
                If (k7 <> 0) Then
                    alfa_1 = tval_alfa1(i)
                End If
                If (k8 <> 0) Then
                    alfa_2 = tval_alfa2(i)
                End If

                ' The format {0,20:e12} right-aligns each number in 20 characters in scientific
                ' notation with 12 decimals. Write, not WriteLine, keeps the temperature on the
                ' same line as E1, E2 and E3.
                MelvarelOutput.w.Write("{0,20:e12}" & vbTab, title(i))
                MelvarelOutput.w.WriteLine("{0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12}" & ",", E1, E2, E3)
                ' The indented lines continue the same row; the comma that ends each line links it
                ' to the next, and the alpha line, which has none, closes the row.
                MelvarelOutput.w.WriteLine("                        {0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12}" & ",", nu_12, nu_2z, nu_1z)
                MelvarelOutput.w.WriteLine("                        {0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12}" & ",", G_12, G_2z, G_1z)
                MelvarelOutput.w.WriteLine("                        {0,20:e12}" & vbTab & "{1,20:e12}" & vbTab & "{2,20:e12}", alfa_1, alfa_2, alfa_3)
            Next i

            ' A single "*" closes the table after all row groups.
            MelvarelOutput.w.WriteLine("*")

        End If
    End Sub

End Module
