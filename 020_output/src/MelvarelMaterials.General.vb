' Writes one material's definition as text cards to the writer w, choosing the card layout from
' mat.subtype. Each case reads fixed positions of the caller's arrays; mat_fval entries are used
' as function IDs, and in the gasket case mat_ival(0) is used as a material ID. The rubber-like
' cases emit an optional temperature table, obtain Mullins and viscoelastic table numbers from two
' helpers, and refuse the material if both are set. Curve tables are read through one reused
' femap.Function object and written before the material card that cites them by ID. Problems are
' reported through App.feAppMessage rather than raised.
Partial Module MelvarelMaterials
    ''' <summary>
    ''' Arrays are indexed directly, so each must be long enough for the highest index its case
    ''' reads, for example mat_mval(178) for Hyperfoam and mat_fval(10) for gaskets.
    ''' </summary>
    Sub mat_general(mat, mat_ival, mat_mval, mat_fval)
        ' One function object is shared by every case; each fun.Get call replaces whatever the
        ' previous curve loaded.
        Dim fun As femap.Function = App.feFunction
        Dim xvals, yvals
        Dim ns As Integer, i As Integer
        ' tabid is filled by GetFunctionList with the number of points returned, and every curve
        ' loop runs to tabid - 1.
        Dim tabid As Integer = 0
        Dim tableid As Integer
        Dim temp_dependence As String

        ' Each case writes its tables first and the MATERIAL card last, so the IDs the card cites
        ' already appear above it in the output.
        Select Case mat.subtype

            Case 501 'Mooney-Rivlin 
                'Table Temperature Dependence
                tableid = 0
                temp_dependence = "NO"
                ' A nonzero mat_mval(36) becomes a two-point table with the same value at both
                ' ends, which is constant over any temperature between -100000 and 100000. For
                ' example, ID 7 with 1.2E-05 gives "RUBBER-TABLE TRS NAME=7" followed by two rows
                ' of 1.2E-05.
                If (mat_mval(36) <> 0) Then
                    w.WriteLine("RUBBER-TABLE TRS NAME=" & mat.ID)
                    w.WriteLine("-100000.0   " & mat_mval(36))
                    w.WriteLine(" 100000.0   " & mat_mval(36))
                    w.WriteLine("*")

                    ' The table takes the material's own ID as its name, so RUBBER-TABLE on the
                    ' card points at it. With no table, the card gets RUBBER-TABLE=0 and
                    ' TEMPERATURE-DEPENDENCE=NO.
                    tableid = mat.ID
                    temp_dependence = "TRS"
                End If
                'Table RUBBER-MULLINS=
                Dim mullins As Integer = 0
                ' mullins starts at 0 and is read after the call. A value above 0 both triggers
                ' the conflict check below and is written as RUBBER-MULLINS.
                rubber_mullins_effect(mat, mat_mval, mullins)

                'Table RUBBER-VISCOELASTIC=
                Dim viscoelastic As Integer = 0
                rubber_viscoelastic_effect(mat, mat_ival, mat_mval, viscoelastic)

                ' When both effects are present, nothing more is written for this material, but
                ' any temperature table already written stays in the output.
                If (mullins > 0 And viscoelastic > 0) Then
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Hyperelastic Mooney-Rivlin material (Sol 601/701) cannot include both viscoelastic and Mullins effects.")
                Else
                    w.WriteLine("* " & mat.title)
                    ' The card continues over several lines; every line but the last ends with a
                    ' comma, and the last line carries no trailing comma.
                    w.WriteLine("MATERIAL MOONEY-RIVLIN NAME=" & mat.ID & " MDESCRIP=" & "'" & mat.title & "'" & ",")
                    w.WriteLine("         C1=" & mat_mval(64) & " C2=" & mat_mval(59) & " C3=" & mat_mval(69) & ",")
                    w.WriteLine("         C4=" & mat_mval(65) & " C5=" & mat_mval(60) & " C6=" & mat_mval(73) & ",")
                    ' The nine constants are not read from consecutive array positions; each
                    ' keyword is paired with the index shown, and D1 and D2 are always written as
                    ' 0.0.
                    w.WriteLine("         C7=" & mat_mval(70) & " C8=" & mat_mval(66) & " C9=" & mat_mval(61) & " D1=0.0 D2=0.0" & ",")
                    w.WriteLine("         KAPPA=" & mat_mval(101) & " DENSITY=" & mat_mval(49) & " TEMPERATURE-DEPENDENCE=" & temp_dependence & ",")
                    w.WriteLine("         TREF=" & mat_mval(108) & " RUBBER-TABLE=" & tableid & " RUBBER-VISCOELASTIC=" & viscoelastic & " RUBBER-MULLINS=" & mullins)
                    w.WriteLine("*")
                End If
            Case 502 'Hyperfoam
                'Table Temperature Dependence
                tableid = 0
                temp_dependence = "NO"
                ' Same temperature-table, helper and conflict steps as the Mooney-Rivlin case;
                ' only the card layout differs.
                If (mat_mval(36) <> 0) Then
                    w.WriteLine("RUBBER-TABLE TRS NAME=" & mat.ID)
                    w.WriteLine("-100000.0   " & mat_mval(36))
                    w.WriteLine(" 100000.0   " & mat_mval(36))
                    w.WriteLine("*")

                    tableid = mat.ID
                    temp_dependence = "TRS"
                End If
                'Table RUBBER-MULLINS=
                Dim mullins As Integer = 0
                rubber_mullins_effect(mat, mat_mval, mullins)

                'Table RUBBER-VISCOELASTIC=
                Dim viscoelastic As Integer = 0
                rubber_viscoelastic_effect(mat, mat_ival, mat_mval, viscoelastic)

                If (mullins > 0 And viscoelastic > 0) Then
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Hyperelastic Hyperfoam material (Sol 601/701) cannot include both viscoelastic and Mullins effects.")
                Else
                    w.WriteLine("* " & mat.title)
                    w.WriteLine("MATERIAL HYPER-FOAM NAME=" & mat.ID & " MDESCRIP=" & "'" & mat.title & "'" & ",")
                    ' MU, ALPHA and BETA each take nine consecutive positions, starting at 130,
                    ' 140 and 170.
                    w.WriteLine("         MU1=" & mat_mval(130) & " MU2=" & mat_mval(131) & " MU3=" & mat_mval(132) & ",")
                    w.WriteLine("         MU4=" & mat_mval(133) & " MU5=" & mat_mval(134) & " MU6=" & mat_mval(135) & ",")
                    w.WriteLine("         MU7=" & mat_mval(136) & " MU8=" & mat_mval(137) & " MU9=" & mat_mval(138) & ",")
                    w.WriteLine("         ALPHA1=" & mat_mval(140) & " ALPHA2=" & mat_mval(141) & " ALPHA3=" & mat_mval(142) & ",")
                    w.WriteLine("         ALPHA4=" & mat_mval(143) & " ALPHA5=" & mat_mval(144) & " ALPHA6=" & mat_mval(145) & ",")
                    w.WriteLine("         ALPHA7=" & mat_mval(146) & " ALPHA8=" & mat_mval(147) & " ALPHA9=" & mat_mval(148) & ",")
                    w.WriteLine("         BETA1=" & mat_mval(170) & " BETA2=" & mat_mval(171) & " BETA3=" & mat_mval(172) & ",")
                    w.WriteLine("         BETA4=" & mat_mval(173) & " BETA5=" & mat_mval(174) & " BETA6=" & mat_mval(175) & ",")
                    w.WriteLine("         BETA7=" & mat_mval(176) & " BETA8=" & mat_mval(177) & " BETA9=" & mat_mval(178) & ",")
                    w.WriteLine("         DENSITY=" & mat_mval(49) & " TEMPERATURE-DEPENDENCE=" & temp_dependence & " TREF=" & mat_mval(108) & ",")
                    w.WriteLine("         RUBBER-TABLE=" & tableid & " RUBBER-VISCOELASTIC=" & viscoelastic & " RUBBER-MULLINS=" & mullins)
                    w.WriteLine("*")
                End If
            Case 503 'Ogden
                'Table Temperature Dependence
                tableid = 0
                temp_dependence = "NO"
                If (mat_mval(36) <> 0) Then
                    w.WriteLine("RUBBER-TABLE TRS NAME=" & mat.ID)
                    w.WriteLine("-100000.0   " & mat_mval(36))
                    w.WriteLine(" 100000.0   " & mat_mval(36))
                    w.WriteLine("*")

                    tableid = mat.ID
                    temp_dependence = "TRS"
                End If
                'Table RUBBER-MULLINS=
                Dim mullins As Integer = 0
                rubber_mullins_effect(mat, mat_mval, mullins)

                'Table RUBBER-VISCOELASTIC=
                Dim viscoelastic As Integer = 0
                rubber_viscoelastic_effect(mat, mat_ival, mat_mval, viscoelastic)

                If (mullins > 0 And viscoelastic > 0) Then
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Hyperelastic Ogden material (Sol 601/701) cannot include both viscoelastic and Mullins effects.")
                Else
                    w.WriteLine("* " & mat.title)
                    w.WriteLine("MATERIAL OGDEN NAME=" & mat.ID & " MDESCRIP=" & "'" & mat.title & "'" & ",")
                    ' Ogden reuses the same MU and ALPHA positions as Hyperfoam, but writes them
                    ' as interleaved MU/ALPHA pairs and adds KAPPA in place of BETA.
                    w.WriteLine("         MU1=" & mat_mval(130) & " ALPHA1=" & mat_mval(140) & " MU2=" & mat_mval(131) & " ALPHA2=" & mat_mval(141) & ",")
                    w.WriteLine("         MU3=" & mat_mval(132) & " ALPHA3=" & mat_mval(142) & " MU4=" & mat_mval(133) & " ALPHA4=" & mat_mval(143) & ",")
                    w.WriteLine("         MU5=" & mat_mval(134) & " ALPHA5=" & mat_mval(144) & " MU6=" & mat_mval(135) & " ALPHA6=" & mat_mval(145) & ",")
                    w.WriteLine("         MU7=" & mat_mval(136) & " ALPHA7=" & mat_mval(146) & " MU8=" & mat_mval(137) & " ALPHA8=" & mat_mval(147) & ",")
                    w.WriteLine("         MU9=" & mat_mval(138) & " ALPHA9=" & mat_mval(148) & ",")
                    w.WriteLine("         KAPPA=" & mat_mval(101) & " DENSITY=" & mat_mval(49) & " TEMPERATURE-DEPENDENCE=" & temp_dependence & " TREF=" & mat_mval(108) & ",")
                    w.WriteLine("         RUBBER-TABLE=" & tableid & " RUBBER-VISCOELASTIC=" & viscoelastic & " RUBBER-MULLINS=" & mullins)
                    w.WriteLine("*")
                End If
            Case 504 'Arruda-Boyce
                'Table Temperature Dependence
                tableid = 0
                temp_dependence = "NO"
                If (mat_mval(36) <> 0) Then
                    w.WriteLine("RUBBER-TABLE TRS NAME=" & mat.ID)
                    w.WriteLine("-100000.0   " & mat_mval(36))
                    w.WriteLine(" 100000.0   " & mat_mval(36))
                    w.WriteLine("*")

                    tableid = mat.ID
                    temp_dependence = "TRS"
                End If
                'Table RUBBER-MULLINS=
                Dim mullins As Integer = 0
                rubber_mullins_effect(mat, mat_mval, mullins)

                'Table RUBBER-VISCOELASTIC=
                Dim viscoelastic As Integer = 0
                rubber_viscoelastic_effect(mat, mat_ival, mat_mval, viscoelastic)

                If (mullins > 0 And viscoelastic > 0) Then
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Hyperelastic Arruda-Boyce material (Sol 601/701) cannot include both viscoelastic and Mullins effects.")
                Else
                    w.WriteLine("* " & mat.title)
                    w.WriteLine("MATERIAL ARRUDA-BOYCE NAME=" & mat.ID & " MDESCRIP=" & "'" & mat.title & "'" & ",")
                    ' LAMDA is written as the square root of mat_mval(99); for example, a stored
                    ' 49 is written as 7.
                    w.WriteLine("         MU=" & mat_mval(98) & " LAMDA=" & Math.Sqrt(mat_mval(99)) & " KAPPA=" & mat_mval(101) & " DENSITY=" & mat_mval(49) & ",")
                    w.WriteLine("         TEMPERATURE-DEPENDENCE=" & temp_dependence & " TREF=" & mat_mval(108) & ",")
                    w.WriteLine("         RUBBER-TABLE=" & tableid & " RUBBER-VISCOELASTIC=" & viscoelastic & " RUBBER-MULLINS=" & mullins)
                    w.WriteLine("*")
                End If
            Case 505 'Gaskets
                ' The first loop covers mat_fval(0) through mat_fval(10), 11 entries. Each
                ' positive ID gets its own LCURVE table, and zero or negative entries are skipped.
                i = 0
                Do
                    ' Cleared before each GetFunctionList call so a skipped entry cannot reuse the
                    ' previous curve's arrays.
                    xvals = Nothing
                    yvals = Nothing
                    If (mat_fval(i) > 0) Then
                        fun.Get(mat_fval(i))
                        fun.GetFunctionList(tabid, xvals, yvals)

                        w.WriteLine("LCURVE NAME=" & mat_fval(i))
                        ' Each point is written as x, a tab, then y, in the default string form of
                        ' the values.
                        For ns = 0 To tabid - 1
                            w.WriteLine(xvals(ns) & vbTab & yvals(ns))
                        Next
                        w.WriteLine("*")
                    End If
                    i = i + 1
                Loop While i <= 10

                ' Density, reference temperature and the in-plane properties come from a second
                ' material whose ID is mat_ival(0), not from mat itself.
                Dim gask As femap.Matl = App.feMatl
                gask.Get(mat_ival(0))

                w.WriteLine("* " & mat.title)
                w.WriteLine("MATERIAL GASKET NAME=" & mat.ID & " MDESCRIP=" & "'" & mat.title & "'" & ",")

                ' mat_fval(0) is written as YIELD-CURVE, so its LCURVE table, written by the first
                ' loop when the ID is positive, precedes this card.
                w.WriteLine("         TREF=" & gask.RefTemp & " DENSITY=" & gask.Density & " YIELD-CURVE=" & mat_fval(0) & ",")
                w.WriteLine("         G-G=" & mat_mval(3) & " E-G=" & mat_mval(0) & ",")
                w.WriteLine("         E-INPLANE=" & gask.Ex & " NU-INPLANE=" & gask.Nuxy & " ALPHA-INPLANE=" & gask.Alphaxx & ",")
                ' NPOINTS counts only the positive IDs among positions 1 to 10, excluding the
                ' yield curve. For example, IDs at 1, 2 and 5 give NPOINTS=3.
                Dim npoints As Integer = 0
                For i = 1 To 10
                    If (mat_fval(i) > 0) Then npoints = npoints + 1
                Next
                w.WriteLine("         NPOINTS=" & npoints)

                ' The IDs counted above are then listed one per line, in the same order, so the
                ' list length matches NPOINTS.
                i = 1
                Do
                    If (mat_fval(i) > 0) Then
                        w.WriteLine(mat_fval(i))
                    End If
                    i = i + 1
                Loop While i <= 10

                w.WriteLine("*")
            Case 507 'Sussman-Bathe
                ' Only mat_fval(1) is used as the curve for this case.
                fun.Get(mat_fval(1))
                xvals = Nothing
                yvals = Nothing

                ' Only these two function types are accepted; any other type stops the case before
                ' anything is written.
                If fun.type <> femap.zFunctionType.FTB_STRESSSTRAIN And fun.type <> femap.zFunctionType.FTB_STRAINSTRESS Then
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Type of function " & fun.ID & " is not supported. You must select a type 4 (vs. Stress) or type 13 (Stress vs. Strain) function.")
                Else
                    fun.GetFunctionList(tabid, xvals, yvals)
                    ' A curve needs at least two points; with fewer, Exit Select leaves the outer
                    ' Select, so no material card is written.
                    If (tabid > 1) Then
                        w.WriteLine("SSCURVE NAME=" & mat_fval(1))
                        ' The x and y columns are swapped between the two function types so that
                        ' both types produce the same column order in the SSCURVE table.
                        If (fun.type = femap.zFunctionType.FTB_STRESSSTRAIN) Then
                            For i = 0 To tabid - 1
                                ' "{0,20:e12}" right-aligns each value in 20 characters in
                                ' exponent form with 12 decimals; for example, 0.05 becomes "
                                ' 5.000000000000e-002".
                                w.WriteLine("{0,20:e12}" & vbTab & "{1,20:e12}", yvals(i), xvals(i))
                            Next
                            w.WriteLine("*")
                        ElseIf (fun.type = femap.zFunctionType.FTB_STRAINSTRESS) Then
                            For i = 0 To tabid - 1
                                w.WriteLine("{0,20:e12}" & vbTab & "{1,20:e12}", xvals(i), yvals(i))
                            Next
                            w.WriteLine("*")
                        End If
                    Else
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "At lease 2 data points are required to define a stress-strain curve for nonlinear elastic materials.")
                        Exit Select
                    End If


                    ' mat_ival(0) values of 0, 1 and 2 choose the strain measure; any other value
                    ' keeps ENGINEERING.
                    Dim sstype As String = "ENGINEERING"
                    Select Case mat_ival(0)
                        Case 0 'Engineering
                            sstype = "ENGINEERING"
                        Case 1 'True
                            sstype = "TRUE"
                        Case 2 'Stretch
                            sstype = "STRETCH"
                    End Select

                    'Table RUBBER-MULLINS=
                    Dim mullins As Integer = 0
                    rubber_mullins_effect(mat, mat_mval, mullins)

                    'Table RUBBER-VISCOELASTIC=
                    Dim viscoelastic As Integer = 0
                    rubber_viscoelastic_effect(mat, mat_ival, mat_mval, viscoelastic)

                    If (mullins > 0 And viscoelastic > 0) Then
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Hyperelastic Sussman-Bathe material (Sol 601/701) cannot include both viscoelastic and Mullins effects.")
                    Else
                        w.WriteLine("* " & mat.title)
                        ' The SSCURVE name is the same function ID used for the table written
                        ' above.
                        w.WriteLine("MATERIAL SUSSMAN-BATHE NAME=" & mat.ID & " SSCURVE=" & mat_fval(1) & " SSTYPE=" & sstype & ",")
                        w.WriteLine("         RELERROR=" & mat_mval(102) & " KAPPA=" & mat_mval(101) & " DENSITY=" & mat_mval(49) & ",")
                        w.WriteLine("         RUBBER-VISCOELASTIC=" & viscoelastic & " RUBBER-MULLINS=" & mullins)

                        w.WriteLine("*")
                    End If
                End If

            ' Shape memory alloy needs no tables; every keyword comes straight from mat_mval,
            ' written in a single card.
            Case 508 'shape memory alloy
                w.WriteLine("* " & mat.title)
                w.WriteLine("MATERIAL SMA NAME=" & mat.ID & " EM=" & mat_mval(0) & " EA=" & mat_mval(1) & " NUM=" & mat_mval(6) & " NUA=" & mat_mval(7) & ",")
                w.WriteLine("         ALPHAM=" & mat_mval(36) & " ALPHAA=" & mat_mval(37) & " CM=" & mat_mval(62) & " CA=" & mat_mval(63) & ",")
                w.WriteLine("         MS=" & mat_mval(52) & " MF=" & mat_mval(53) & " AS=" & mat_mval(54) & " AF=" & mat_mval(55) & " SIGMAR=" & mat_mval(64) & ",")
                w.WriteLine("         CR=" & mat_mval(65) & " ETMAX=" & mat_mval(60) & " TOLL=" & mat_mval(66) & " DENSITY=" & mat_mval(49) & ",")
                w.WriteLine("         TREF=" & mat_mval(51) & " VTM0=" & mat_mval(61))
                w.WriteLine("*")
            Case 510
                ' mat_ival(1) chooses the shift rule: 1 gives WLF and 2 gives ARRHENIUS.
                Dim relaxShift() As String = {"WLF", "ARRHENIUS"}
                'Write Relaxation test corresponds to two functions
                For i = 1 To 2
                    fun.Get(mat_fval(i))
                    xvals = Nothing
                    yvals = Nothing
                    ' A function that is not dimensionless ends the whole case through Exit
                    ' Select. If the second function is the rejected one, the first FTABLE remains
                    ' written but no card follows.
                    If fun.type <> femap.zFunctionType.FTB_NONE Then
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Type of function " & fun.ID & " is not supported. You must select a type 0 (Dimensionless).")
                        Exit Select
                    End If
                    fun.GetFunctionList(tabid, xvals, yvals)

                    ' The first y value goes on the header as F0, and the rows start from the
                    ' second point. For example, points (0, 1.0) and (10, 0.5) give F0=1 and a
                    ' single row for 10 and 0.5.
                    w.WriteLine("FTABLE NAME=" & mat_fval(i) & " F0=" & yvals(0))
                    For ns = 1 To tabid - 1
                        ' The same exponent format as the stress-strain rows, but 21 characters
                        ' wide.
                        w.WriteLine("{0,21:e12}" & vbTab & "{1,21:e12}", xvals(ns), yvals(ns))
                    Next
                    w.WriteLine("*")
                Next
                w.WriteLine("* " & mat.title)
                w.WriteLine("MATERIAL VISCOELASTIC NAME=" & mat.ID & " TREF=" & mat_mval(51) &
                            " C1=" & mat_mval(103) & " C2=" & mat_mval(104) & " ALPHA=" & mat_mval(36) & ",")
                w.WriteLine("         G-FUNCTION=" & mat_fval(1) & " K-FUNCTION=" & mat_fval(2) & " DENSITY=" & mat_mval(49) &
                            " SHIFT=" & relaxShift(mat_ival(1) - 1))
                w.WriteLine("*")
            ' The message identifies the material by ID and title so the user can find it; nothing
            ' is written for it.
            Case Else
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "The material type of material '" & mat.ID & ".." & mat.title & "' is not supported")
        End Select
    End Sub
End Module
