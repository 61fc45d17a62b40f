' Writes one orthotropic thermal material entry to the writer `w`. Conductivities k11, k22 and k33
' and the specific heat each come either from a constant in mat_mval or from a function whose ID
' sits at the same index in mat_tval. Every function is loaded and checked on its own, then
' checked in pairs, and any reported error ends the routine before the thermal entry is written.
' One of three entry forms is then chosen: all constants, only specific heat tabulated, or one or
' more conductivities tabulated. Density is always written as a constant.
Partial Module MelvarelMaterials
    Public Sub mat_t_ortho(ByVal mat As Object, ByVal mat_ival As Object, _
                             ByVal mat_mval As Object, _
                             ByVal mat_tval As Object, _
                             ByVal tmc_type As Object)
        ' One function object is reused for every lookup, so its ID and type describe only the
        ' function loaded by the latest Get; that is why each function_check1 call follows its own
        ' Get directly.
        Dim func_a As femap.Function
        func_a = App.feFunction
        'mat_mval is output from mat_thermal_val()...
        '	mat_mval.K11_val = vals(42)
        'mat_mval.K22_val = vals(45)
        'mat_mval.K33_val = vals(47)
        'mat_mval.CP_val = vals(48)
        'mat_mval.Density = vals(49)
        Dim cond_ka As Double = mat_mval(42)
        Dim cond_kb As Double = mat_mval(45)
        Dim cond_kc As Double = mat_mval(47)
        Dim cp As Double = mat_mval(48)
        Dim rho As Double = mat_mval(49)
        ' rowsize and xtd keep the point count and x values of the last function loaded, in the
        ' order k11, k22, k33, specific heat. They set the row count and first column of the
        ' conductivity table. Each npt count stays 0 for a property with no function, and the
        ' table writer uses that 0 to fall back to the constant.
        Dim rowsize As Integer = 0
        Dim xi As Integer
        Dim xtd As Object = Nothing
        Dim func_error As Boolean = False
        Dim avals As Object = Nothing
        Dim tda As Object = Nothing
        Dim bvals As Object = Nothing
        Dim tdb As Object = Nothing
        Dim cvals As Object = Nothing
        Dim tdc As Object = Nothing
        Dim dvals As Object = Nothing
        Dim tdd As Object = Nothing
        Dim npta As Integer = 0
        Dim nptb As Integer = 0
        Dim nptc As Integer = 0
        Dim nptd As Integer = 0
        '   added 920502 support orthotropic constants as fn IDs
        'cka, ckb, ckc, cp, rho are now constant (0) or negative (FN)
        'set ik to value or to zero if a function, then look up the FN in
        'MTL table.

        'set ik to value or to zero if a function, then look up the FN in
        'MTL table.
        If (tmc_type = 4) Then
            'conductivity with specific heat and density, no temp dep.
            w.WriteLine("* " & mat.title)
            ' When tmc_type is 4, an elastic entry with fixed values is written under the same
            ' NAME ahead of the thermal entry. It is written before any function check, so a later
            ' early exit leaves it without a matching thermal entry.
            w.WriteLine("MATERIAL ELASTIC NAME=" & mat.ID & " E=" & 1.0# & _
                        " NU=" & 0.0# & " DENSITY=" & 0.0# & " ALPHA=" & 0.0#)
            w.WriteLine("*")
        End If
        If (mat_tval(42) <> 0) Then
            ' GetFunctionList fills the point count, the x values and the y values of the function
            ' just loaded; avals holds the x values and tda the y values.
            func_a.Get(mat_tval(42))
            func_a.GetFunctionList(npta, avals, tda)
            rowsize = npta
            xtd = avals
            ' When the check sets func_error, nothing more is written for this material.
            function_check1(mat.ID, func_a.ID, func_a.type, npta, _
                         "Thermal Conductivity k11", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        If (mat_tval(45) <> 0) Then
            func_a.Get(mat_tval(45))
            func_a.GetFunctionList(nptb, bvals, tdb)
            rowsize = nptb
            xtd = bvals
            function_check1(mat.ID, func_a.ID, func_a.type, nptb, _
                         "Thermal Conductivity k22", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        If (mat_tval(47) <> 0) Then
            func_a.Get(mat_tval(47))
            func_a.GetFunctionList(nptc, cvals, tdc)
            rowsize = nptc
            xtd = cvals
            function_check1(mat.ID, func_a.ID, func_a.type, nptc, _
                         "Thermal Conductivity k33", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        ' Specific heat is loaded last, so when it has a function its x values become xtd and its
        ' count becomes rowsize.
        If (mat_tval(48) <> 0) Then
            func_a.Get(mat_tval(48))
            func_a.GetFunctionList(nptd, dvals, tdd)
            rowsize = nptd
            xtd = dvals
            function_check1(mat.ID, func_a.ID, func_a.type, nptd, _
                         "Specific Heat", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        ' Six pair checks cover every pair of the four properties that both have functions; each
        ' check gets both x arrays and both counts, and any error it reports stops the routine.
        If (mat_tval(42) <> 0 And mat_tval(45) <> 0) Then
            'iafn <> 0 and ibfn <> 0
            function_check2(avals, bvals, npta, nptb, _
                            "Thermal Conductivity k11", "Thermal Conductivity k22", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        If (mat_tval(42) <> 0 And mat_tval(47) <> 0) Then
            'iafn <> 0 and icfn <> 0
            function_check2(avals, cvals, npta, nptc, _
                            "Thermal Conductivity k11", "Thermal Conductivity k33", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        If (mat_tval(45) <> 0 And mat_tval(47) <> 0) Then
            'ibfun <> 0 and icfn <> 0
            function_check2(bvals, cvals, nptb, nptc, _
                            "Thermal Conductivity k22", "Thermal Conductivity k33", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        If (mat_tval(42) <> 0 And mat_tval(48) <> 0) Then
            'iafn <> 0 and icpfn <> 0
            function_check2(avals, dvals, npta, nptd, _
                            "Thermal Conductivity k11", "Specific Heat", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        If (mat_tval(45) <> 0 And mat_tval(48) <> 0) Then
            'ibfun <> 0 and icpfn <> 0
            function_check2(bvals, dvals, nptb, nptd, _
                            "Thermal Conductivity k22", "Specific Heat", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        If (mat_tval(47) <> 0 And mat_tval(48) <> 0) Then
            'icfun <> 0 and icpfn <> 0
            function_check2(cvals, dvals, nptc, nptd, _
                            "Thermal Conductivity k33", "Specific Heat", func_error)
            If (func_error) Then
                Exit Sub
            End If
        End If
        ' A zero in all four function slots selects the single-line constant form; otherwise the
        ' branch below checks whether only specific heat is tabulated.
        If (mat_tval(42) = 0 And mat_tval(45) = 0 And mat_tval(47) = 0 _
            And mat_tval(48) = 0) Then
            'constant orthotropic material
            w.WriteLine("* " & mat.title)
            'support MATDESCRIP in Melvarel 7.3.2. Use MATDESCRIP on all material
            'entries. Exclude the material entries at:
            'SAS_HEAT model
            'Surfaces
            'entries generated by "Melvarel Gather BC"
            'No need to escape single quotes in FV_db.mat.title as they
            'are already escaped (two single quotes in a row). 950418
            w.WriteLine("TMC-MATERIAL ORTHOTROPIC NAME=" & mat.ID & _
                        " KA=" & cond_ka & " KB=" & cond_kb & _
                        " KC=" & cond_kc & " C=" & cp & _
                        " DENSITY=" & rho & ",")
            ' The title is placed inside single quotes with no escaping added here.
            w.WriteLine("             MDESCRIP='" & mat.title & "'")
            w.WriteLine("*")
        Else
            ' Reached only when specific heat alone has a function; the conductivities are written
            ' as constants and only the specific-heat table follows.
            If (mat_tval(42) = 0 And mat_tval(45) = 0 And mat_tval(47) = 0) Then
                'temp dependent orthotropic material
                w.WriteLine("* " & mat.title)
                w.WriteLine("TMC-MATERIAL TEMPDEP-C-ORTHOTROPIC NAME=" & mat.ID & _
                            " KA=" & cond_ka & " KB=" & cond_kb & " KC=" & cond_kc & _
                            " CONDUCTIVITY=CONSTANT" & _
                            " DENSITY=" & rho & ",")
                w.WriteLine("             MDESCRIP='" & mat.title & "'")
                w.WriteLine("*")
                ' Each row is the specific-heat function's x value followed by its y value, both
                ' right-aligned in 20 characters with 12 digits after the decimal point in
                ' exponent form.
                For xi = 0 To nptd - 1
                    w.WriteLine("{0,20:e12}" & vbTab & "{1,20:e12}", dvals(xi), _
                                tdd(xi))
                Next xi
                w.WriteLine("*")
                ' Returning here skips the conductivity-table branch, which shares the same header
                ' shape.
                Exit Sub
            Else
                'temp dependent orthotropic material
                w.WriteLine("* " & mat.title)
                w.WriteLine("TMC-MATERIAL TEMPDEP-C-ORTHOTROPIC NAME=" & mat.ID & _
                            " KA=" & cond_ka & " KB=" & cond_kb & " KC=" & cond_kc & _
                            " CONDUCTIVITY=TABLE" & _
                            " DENSITY=" & rho & ",")
                w.WriteLine("             MDESCRIP='" & mat.title & "'")
                w.WriteLine("*")
                ' Example: k22 and specific heat have functions with 3 points each and k11, k33
                ' are constants. Then rowsize is 3 and xtd is dvals, and each row reads dvals(xi),
                ' tdd(xi), cond_ka, tdb(xi), cond_kc. Every loaded y array is indexed with the
                ' same xi, so each must hold at least rowsize entries.
                For xi = 0 To (rowsize - 1)
                    w.Write("{0,20:e12}", xtd(xi))
                    w.Write(ControlChars.Tab)
                    ' A zero count means that property has no function, so its constant is
                    ' repeated on every row.
                    If (nptd = 0) Then
                        w.Write("{0,20:e12}", cp)
                    Else
                        w.Write("{0,20:e12}", tdd(xi))
                    End If
                    w.Write(ControlChars.Tab)
                    If (npta = 0) Then
                        w.Write("{0,20:e12}", cond_ka)
                    Else
                        w.Write("{0,20:e12}", tda(xi))
                    End If
                    w.Write(ControlChars.Tab)
                    If (nptb = 0) Then
                        w.Write("{0,20:e12}", cond_kb)
                    Else
                        w.Write("{0,20:e12}", tdb(xi))
                    End If
                    w.Write(ControlChars.Tab)
                    If (nptc = 0) Then
                        ' The k33 column ends the row, so WriteLine is used here instead of Write.
                        w.WriteLine("{0,20:e12}", cond_kc)
                    Else
                        w.WriteLine("{0,20:e12}", tdc(xi))
                    End If
                Next xi
                ' A lone asterisk closes the table, as it does after every other entry form.
                w.WriteLine("*")
                Exit Sub
            End If
        End If
    End Sub

End Module
