' Converts one isotropic structural material into text blocks on the shared writer
' MelvarelOutput.w, reading its values from the index arrays the caller passes in. FEMAP function
' tables are fetched through the single reused fFunction object. In the temperature-dependent
' elastic case, function_check1 and function_check2 validate the tables first; they report failure
' through the shared func_error flag, which aborts the material. The curve-based cases write an
' SCURVE block before the MATERIAL block that refers to it by the same function ID.
Imports femap
Module MelvarelMaterials

    ''' <summary>
    ''' Writes one isotropic material to MelvarelOutput.w. The branch is chosen by mat_ival(2): 0 is
    ''' elastic, 1 is nonlinear elastic, 2 is multilinear plastic and 3 is bilinear plastic. Any
    ''' other value writes nothing.
    ''' </summary>
    Public Sub mat_s_iso(mat, mat_ival, mat_mval, mat_tval)
        'write Young's modulus and Poisson's ratio
        Dim alpha As Double, dens As Double, young As Double
        ' One function object serves every lookup, and each Get replaces what it holds. Its type
        ' and list must therefore be read right after the matching Get.
        Dim fFunction As femap.Function = App.feFunction
        Dim p As Integer
        ' num_line and fi_x hold the row count and x values of whichever property function was
        ' loaded last. In Case 0 they drive the rows of the temperature table.
        Dim num_line As Integer = 0
        Dim fi_x As Object = Nothing
        Dim func_error As Boolean = False

        ' The array is indexed by mat_ival(3), so that value must be 0, 1 or 2, or the lookup
        ' throws IndexOutOfRangeException.
        Dim mat_ival_shden(2) As String
        mat_ival_shden(0) = "ISOTROPIC"
        mat_ival_shden(1) = "KINEMATIC"
        mat_ival_shden(2) = "MIXED"

        Dim v, dv As Integer 'properties
        Dim fi As Integer
        Dim nu As Double, tref As Double
        Dim fx, fy

        dv = mat_ival(2) 'ET(dval)
        v = mat_ival(5) 'HRule(fval)

        ' A positive E is used as given. Otherwise E is derived from the shear modulus, for
        ' example G=80000 and nu=0.25 give young=2*80000*1.25=200000.
        If mat_mval(0) > 0 Then 'E(Mat)
            young = mat_mval(0)
            nu = mat_mval(6)
        ElseIf mat_mval(0) <= 0 And mat_mval(3) > 0 Then  'G(Mat)
            young = 2.0 * mat_mval(3) * (1.0 + mat_mval(6))
            nu = mat_mval(6)
        ElseIf mat_mval(0) <= 0 And mat_mval(3) <= 0 Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "Youngs modulus or shear modulus must be greater than zero. Please check material " & mat.ID)
        End If
        alpha = mat_mval(36)
        dens = mat_mval(49)
        tref = mat_mval(51)

        Select Case dv
            Case 0 'Young's modulus and Poisson's ratio
                ' A zero in mat_tval means the property has no temperature function. Only when all
                ' three are zero is the plain elastic form written.
                If mat_tval(0) = 0 And mat_tval(6) = 0 And mat_tval(36) = 0 Then
                    'single values for Young's modulus and Poisson's ratio, no-temperature
                    'write as MATERIAL ELASTIC
                    MelvarelOutput.w.WriteLine("* " & mat.title)
                    MelvarelOutput.w.WriteLine("MATERIAL ELASTIC NAME=" & mat.ID & " E=" & young & " NU=" & nu & " DENSITY=" & dens & " ALPHA=" & alpha & ",")
                    MelvarelOutput.w.WriteLine("         MDESCRIP='" & mat.title & "'")
                    MelvarelOutput.w.WriteLine("*")
                Else
                    Dim fx_E As Object = Nothing
                    Dim fy_E As Object = Nothing
                    Dim kt_E As Integer = 0
                    ' Each property with a function loads its table, overwriting num_line and
                    ' fi_x, and is validated at once. Any failure leaves the Select before
                    ' anything is written.
                    If mat_tval(0) <> 0 Then
                        fFunction.Get(mat_tval(0))
                        fFunction.GetFunctionList(kt_E, fx_E, fy_E)
                        num_line = kt_E
                        fi_x = fx_E
                        function_check1(mat.ID, fFunction.ID, fFunction.type, kt_E, "Youngs Modulus", func_error)
                        ' When the check sets func_error, Exit Select drops this material entirely, so
                        ' no header is written without its table.
                        If func_error Then Exit Select
                    End If

                    Dim fx_nu As Object = Nothing
                    Dim fy_nu As Object = Nothing
                    Dim kt_nu As Integer = 0
                    If mat_tval(6) <> 0 Then
                        fFunction.Get(mat_tval(6))
                        fFunction.GetFunctionList(kt_nu, fx_nu, fy_nu)
                        num_line = kt_nu
                        fi_x = fx_nu
                        function_check1(mat.ID, fFunction.ID, fFunction.type, kt_nu, "Poisson's Ratio", func_error)
                        If func_error Then Exit Select
                    End If

                    Dim fx_a As Object = Nothing
                    Dim fy_a As Object = Nothing
                    Dim kt_a As Integer = 0
                    If mat_tval(36) <> 0 Then
                        fFunction.Get(mat_tval(36))
                        fFunction.GetFunctionList(kt_a, fx_a, fy_a)
                        num_line = kt_a
                        fi_x = fx_a
                        function_check1(mat.ID, fFunction.ID, fFunction.type, kt_a, "Thermal Expansion Coefficient", func_error)
                        If func_error Then Exit Select
                    End If

                    ' Pairwise checks run only between properties that both have functions. A
                    ' constant property has no table to compare.
                    If mat_tval(0) <> 0 And mat_tval(6) <> 0 Then 'check consistency
                        function_check2(fx_E, fx_nu, kt_E, kt_nu, "Youngs Modulus", "Poisson's Ratio", func_error)
                        If func_error Then Exit Select
                    End If

                    If mat_tval(0) <> 0 And mat_tval(36) <> 0 Then 'check consistency
                        function_check2(fx_E, fx_a, kt_E, kt_a, "Youngs Modulus", "Thermal Expansion Coefficient", func_error)
                        If func_error Then Exit Select
                    End If

                    If mat_tval(6) <> 0 And mat_tval(36) <> 0 Then 'check consistency
                        function_check2(fx_nu, fx_a, kt_nu, kt_a, "Poisson's Ratio", "Thermal Expansion Coefficient", func_error)
                        If func_error Then Exit Select
                    End If

                    ' The header is written only after every check has passed, so an aborted
                    ' material leaves no partial block.
                    MelvarelOutput.w.WriteLine("* " & mat.title)
                    MelvarelOutput.w.WriteLine("MATERIAL THERMO-ISOTROPIC NAME=" & mat.ID & " TREF=" & tref & " DENSITY=" & mat_mval(49) & ",")
                    MelvarelOutput.w.WriteLine("         MDESCRIP='" & mat.title & "'")
                    MelvarelOutput.w.WriteLine("*")
                    ' Each row is one x value followed by E, nu and alpha. For example, constant E
                    ' and alpha with a 3-point nu function give 3 rows of fi_x(p), young,
                    ' fy_nu(p), alpha.
                    For p = 0 To num_line - 1 Step 1
                        ' The format right-aligns in 20 characters with 12 digits after the point.
                        ' For example, 200000 becomes " 2.000000000000e+005".
                        MelvarelOutput.w.Write("{0,20:e12}", fi_x(p))
                        MelvarelOutput.w.Write(Chr(9))
                        ' kt_E stays 0 when E has no function, so the constant young repeats on
                        ' every row. The same holds for nu and alpha below.
                        If kt_E = 0 Then
                            MelvarelOutput.w.Write("{0,20:e12}", young)
                        Else
                            MelvarelOutput.w.Write("{0,20:e12}", fy_E(p))
                        End If

                        MelvarelOutput.w.Write(Chr(9))
                        If kt_nu = 0 Then
                            MelvarelOutput.w.Write("{0,20:e12}", nu)
                        Else
                            MelvarelOutput.w.Write("{0,20:e12}", fy_nu(p))
                        End If

                        MelvarelOutput.w.Write(Chr(9))
                        If kt_a = 0 Then
                            MelvarelOutput.w.WriteLine("{0,20:e12}", alpha)
                        Else
                            MelvarelOutput.w.WriteLine("{0,20:e12}", fy_a(p))
                        End If
                    Next p
                    MelvarelOutput.w.WriteLine("*")
                End If


            Case 1 'NONLINEAR ELASTIC 
                ' The curve ID is taken from mat.fval(5), not from the passed arrays. Zero means
                ' no curve, and the material falls back to constant elastic values.
                fi = mat.fval(5)
                fx = Nothing
                fy = Nothing
                If fi = 0 Then '(fval)Stress-Strain Curve
                    'Constant Young's modulus and Poisson's ratio
                    'write as MATERIAL ELASTIC
                    MelvarelOutput.w.WriteLine("* " & mat.title)
                    MelvarelOutput.w.WriteLine("MATERIAL ELASTIC NAME=" & mat.ID & " E=" & young & " NU=" & mat_mval(6) & " DENSITY=" & mat_mval(49) _
                        & " ALPHA=" & mat_mval(36) & ",")
                    MelvarelOutput.w.WriteLine("         MDESCRIP='" & mat.title & "'")
                    MelvarelOutput.w.WriteLine("*")
                Else
                    fFunction.Get(fi)  'get function fi
                    ' Only the two stress/strain function types are accepted. Any other type
                    ' reports an error and writes nothing for this material.
                    If fFunction.type <> zFunctionType.FTB_STRESSSTRAIN And fFunction.type <> zFunctionType.FTB_STRAINSTRESS Then
                        App.feAppMessage(zMessageColor.FCM_ERROR, "Type of function " & fi & " is not supported. You must select a type 4 (vs. Stress) or type 13 (Stress vs. Strain) function.")
                    Else
                        fFunction.GetFunctionList(num_line, fx, fy) 'get data vs strain 
                        ' A curve needs at least two points. With fewer, Exit Select skips both
                        ' the SCURVE and the MATERIAL block.
                        If num_line > 1 Then
                            ' The SCURVE is named by the function ID, and the MATERIAL line below
                            ' points at it through DCURVE=fi.
                            MelvarelOutput.w.WriteLine("SCURVE NAME=" & fi)
                            ' The two function types store their pair in opposite axes. Swapping
                            ' fx and fy here keeps one column order in the SCURVE rows.
                            If fFunction.type = zFunctionType.FTB_STRESSSTRAIN Then
                                For p = 0 To num_line - 1 Step 1
                                    MelvarelOutput.w.WriteLine(fy(p) & Chr(9) & fx(p))
                                Next p
                                MelvarelOutput.w.WriteLine("*")
                            ElseIf fFunction.type = zFunctionType.FTB_STRAINSTRESS Then
                                For p = 0 To num_line - 1 Step 1
                                    MelvarelOutput.w.WriteLine(fx(p) & Chr(9) & fy(p))
                                Next p
                                MelvarelOutput.w.WriteLine("*")
                            End If
                        Else
                            App.feAppMessage(zMessageColor.FCM_ERROR, "At lease 2 data points are required to define a stress-strain curve for nonlinear elastic materials.")
                            Exit Select
                        End If

                        MelvarelOutput.w.WriteLine("* " & mat.title)
                        MelvarelOutput.w.WriteLine("MATERIAL NONLINEAR-ELASTIC NAME=" & mat.ID & " DENSITY=" & mat_mval(49) & " DCURVE=" & fi & " MDESCRIP=" & "'" & mat.title & "'" & ",")
                        MelvarelOutput.w.WriteLine("         NU=" & mat_mval(6))
                        MelvarelOutput.w.WriteLine("*")
                    End If
                End If

            Case 2 'PLASTIC-MULTILINEAR 
                ' The yield criterion is checked before the yield stress, so a material failing
                ' both gets only the criterion message.
                If mat_ival(4) <> 0 Then 'MISY(ival)
                    App.feAppMessage(zMessageColor.FCM_ERROR, "Only von Mises yield criterion is supported.")
                ElseIf mat_mval(85) = 0 Then   'Siy1(rval)
                    App.feAppMessage(zMessageColor.FCM_ERROR, "Error writing Nonlinear Material " & mat.ID & "." & _
                    " Von Mises yield criterion requires a nonzero initial yield stress.")
                Else
                    fi = mat.fval(5)
                    fx = Nothing
                    fy = Nothing
                    ' Without a curve, the multilinear request is written as a bilinear material.
                    ' The hardening modulus is used as in Case 3.
                    If fi = 0 Then ' constant 
                        MelvarelOutput.w.WriteLine("* " & mat.title)
                        MelvarelOutput.w.WriteLine("MATERIAL PLASTIC-BILINEAR NAME=" & mat.ID & " HARDENING=" & mat_ival_shden(mat_ival(3)) & " E=" & young & " NU=" & mat_mval(6) & ",")
                        ' ET=E*H/(E+H) with H=mat_mval(84). For example, E=200000 and H=2000 give
                        ' ET=400000000/202000, about 1980.2.
                        MelvarelOutput.w.WriteLine("     YIELD=" & mat_mval(85) & " ET=" & young * mat_mval(84) / (young + mat_mval(84)) & " DENSITY=" & mat_mval(49) & " ALPHA=" & mat_mval(36) & " TREF=" & mat_mval(51) & ",")
                        MelvarelOutput.w.WriteLine("     MDESCRIP='" & mat.title & "'")
                        MelvarelOutput.w.WriteLine("*")
                    Else
                        fFunction.Get(fi)
                        If fFunction.type <> zFunctionType.FTB_STRESSSTRAIN And fFunction.type <> zFunctionType.FTB_STRAINSTRESS Then
                            App.feAppMessage(zMessageColor.FCM_ERROR, "Type of function " & fi & " is not supported. You must select a vs. Stress or Stress vs. Strain function.")
                        Else
                            fFunction.GetFunctionList(num_line, fx, fy)
                            ' When the first x is zero, that point is dropped below, so three
                            ' points are needed to keep two. Otherwise two suffice. VB And binds
                            ' tighter than Or, so each clause groups as written.
                            If fFunction.type = zFunctionType.FTB_STRESSSTRAIN And fx(0) = 0 And num_line < 3 Or _
                                    (fFunction.type = zFunctionType.FTB_STRESSSTRAIN And fx(0) <> 0 And num_line < 2) Or _
                                    (fFunction.type = zFunctionType.FTB_STRAINSTRESS And fx(0) = 0 And num_line < 3) Or _
                                    (fFunction.type = zFunctionType.FTB_STRAINSTRESS And fx(0) <> 0 And num_line < 2) Then
                                App.feAppMessage(zMessageColor.FCM_ERROR, "At lease 2 nonzero data points are required to define a stress-strain curve for plastic material " & mat.ID & ".")
                            Else
                                MelvarelOutput.w.WriteLine("SCURVE NAME=" & fi)
                                ' A leading zero point is skipped by starting at p=1. The column
                                ' order follows the same swap as in Case 1.
                                If fFunction.type = zFunctionType.FTB_STRESSSTRAIN And fx(0) = 0 Then
                                    For p = 1 To num_line - 1 Step 1
                                        MelvarelOutput.w.WriteLine(fy(p) & Chr(9) & fx(p))
                                    Next p
                                    MelvarelOutput.w.WriteLine("*")
                                ElseIf fFunction.type = zFunctionType.FTB_STRESSSTRAIN And fx(0) <> 0 Then
                                    For p = 0 To num_line - 1 Step 1
                                        MelvarelOutput.w.WriteLine(fy(p) & Chr(9) & fx(p))
                                    Next p
                                    MelvarelOutput.w.WriteLine("*")
                                ElseIf fFunction.type = zFunctionType.FTB_STRAINSTRESS And fx(0) = 0 Then
                                    For p = 1 To num_line - 1 Step 1
                                        MelvarelOutput.w.WriteLine(fx(p) & Chr(9) & fy(p))
                                    Next p
                                    MelvarelOutput.w.WriteLine("*")
                                ElseIf fFunction.type = zFunctionType.FTB_STRAINSTRESS And fx(0) <> 0 Then
                                    For p = 0 To num_line - 1 Step 1
                                        MelvarelOutput.w.WriteLine(fx(p) & Chr(9) & fy(p))
                                    Next p
                                    MelvarelOutput.w.WriteLine("*")
                                End If
                                ' Mixed hardening (index 2) is reported and replaced by isotropic
                                ' (index 0) before the name lookup. Only this multilinear path
                                ' does the replacement; the bilinear paths pass index 2 through as
                                ' MIXED.
                                If mat_ival(3) = 2 Then
                                    App.feAppMessage(zMessageColor.FCM_ERROR, _
                                    "'Isotropic + Kinematic Hardening Rule' is not supported. It was translated into 'Isotropic Hardening Rule' ")
                                    mat_ival(3) = 0
                                End If
                                MelvarelOutput.w.WriteLine("* " & mat.title)
                                MelvarelOutput.w.WriteLine("MATERIAL PLASTIC-MULTILINEAR NAME=" & mat.ID & " HARDENING=" & mat_ival_shden(mat_ival(3)) & " E=" & young & " NU=" & mat_mval(6) & ",")
                                MelvarelOutput.w.WriteLine("     DENSITY=" & mat_mval(49) & " ALPHA=" & mat_mval(36) & " TREF=" & mat_mval(51) & ",")
                                MelvarelOutput.w.WriteLine("     DCURVE=" & fi & " MDESCRIP=" & "'" & mat.title & "'")
                                MelvarelOutput.w.WriteLine("*")
                            End If
                        End If
                    End If
                End If


            ' Bilinear plastic uses the same criterion and yield-stress checks as Case 2. It never
            ' reads a curve.
            Case 3
                If mat_ival(4) <> 0 Then
                    App.feAppMessage(zMessageColor.FCM_ERROR, "Only von Mises yield criterion is supported.")
                ElseIf mat_mval(85) = 0 Then   'Siy1
                    App.feAppMessage(zMessageColor.FCM_ERROR, "Error writing nonlinear material " & mat.ID & "." & _
                    " Von Mises yield criterion requires a nonzero Initial Yield Stress.")
                Else

                    MelvarelOutput.w.WriteLine("* " & mat.title)
                    MelvarelOutput.w.WriteLine("MATERIAL PLASTIC-BILINEAR NAME=" & mat.ID & " HARDENING=" & mat_ival_shden(mat_ival(3)) & " E=" & young & " NU=" & mat_mval(6) & ",")
                    ' ET is derived from young and mat_mval(84) with the same E*H/(E+H) formula as
                    ' the constant branch of Case 2.
                    MelvarelOutput.w.WriteLine("     YIELD=" & mat_mval(85) & " ET=" & young * mat_mval(84) / (young + mat_mval(84)) & " DENSITY=" & mat_mval(49) & " ALPHA=" & mat_mval(36) & " TREF=" & mat_mval(51) & ",")
                    MelvarelOutput.w.WriteLine("     MDESCRIP='" & mat.title & "'")
                    MelvarelOutput.w.WriteLine("*")
                End If
        End Select
    End Sub


End Module
