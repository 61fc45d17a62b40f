' Validates rubber material values and, when enough are set, writes Mullins (Ogden-Roxburgh) and
' viscoelastic (Holzapfel) blocks to MelvarelOutput.w, each ending with "*". On an out-of-range
' value, each sub reports an error and exits before writing. The ByRef argument receives mat.ID
' only when its block is written.
Partial Module MelvarelMaterials
    Public Sub rubber_mullins_effect(ByVal mat As Object, ByVal mat_mval As Object, ByRef rubber_mullins As Object)

        If mat_mval(105) < 0 Or mat_mval(105) > 1 Then
            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Specified coefficient HGEN in " & mat.ID & ".." & mat.title & " is not within allowable range (0.0 to 1.0).")
            Exit Sub
        End If

        ' A zero at 103, 104 or 105 passes the range check but suppresses the block.
        If mat_mval(103) <> 0 And mat_mval(104) <> 0 And mat_mval(105) <> 0 Then

            rubber_mullins = mat.ID
            MelvarelOutput.w.WriteLine("RUBBER-MULLINS OGDEN-ROXBURGH NAME=" & rubber_mullins & " R=" & mat_mval(103) & " M=" & mat_mval(104) & " GENERATION_FACTOR=" & mat_mval(105))
            MelvarelOutput.w.WriteLine("*")

        End If

    End Sub

    Public Sub rubber_viscoelastic_effect(ByVal mat As Object, ByVal mat_ival As Object, ByVal mat_mval As Object, ByRef rubber_viscoelastic As Object)

        Dim chain, i As Integer
        Dim shift(2), usage(2) As String

        shift(0) = "NONE"
        shift(1) = "WLF"
        shift(2) = "ARRHENIUS"

        usage(0) = "DEVIATORIC"
        usage(1) = "VOLUMETRIC"
        usage(2) = "COMBINED"

        If mat_ival(1) > 2 Then
            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Specified SHIFT value in " & mat.ID & ".." & mat.title & " is not within allowable range (0 to 2).")
            Exit Sub
        End If

        ' All ten chains are checked before anything is written, so a bad value in an unused chain
        ' still blocks output.
        For chain = 0 To 9

            If mat_mval(160 + chain) < 0 Or mat_mval(160 + chain) > 1 Then
                main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Specified hgen value in chain " & chain + 1 & " in " & mat.ID & ".." & mat.title & " is not within allowable range (0.0 to 1.0).")
                Exit Sub
            End If

            If mat_ival(10 + chain) > 2 Then
                main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Specified USAGE value in chain " & chain + 1 & " in " & mat.ID & ".." & mat.title & " is not within allowable range (0 to 2).")
                Exit Sub
            End If

        Next chain

        ' If chain 1 has only one of its two values positive, the header and "*" are written with
        ' no rows.
        If mat_mval(110) > 0 Or mat_mval(120) > 0 Then

            rubber_viscoelastic = mat.ID
            MelvarelOutput.w.WriteLine("RUBBER-VISCOELASTIC HOLZAPFEL NAME=" & mat.ID & " SHIFT=" & shift(mat_ival(1)) & " C1=" & mat_mval(106) & " C2=" & mat_mval(107))

            For i = 0 To 9
                ' Rows stop at the first incomplete chain: if chains 1–3 are filled and chain 4 is
                ' zero, three rows are written and chains 5–10 are ignored.
                If mat_mval(110 + i) > 0 And mat_mval(120 + i) > 0 Then
                    MelvarelOutput.w.WriteLine("{0,21:e12}{1,21:e12}{2,21:e12}{3,12:s}", _
                    mat_mval(110 + i), mat_mval(120 + i), mat_mval(160 + i), usage(mat_ival(10 + i)))
                Else
                    Exit For
                End If
            Next i

            MelvarelOutput.w.WriteLine("*")

        End If

    End Sub

End Module
