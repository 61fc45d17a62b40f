' Writes one material's thermal properties as a TMC-MATERIAL card to the shared writer w, picking
' the card by whether conductivity and specific heat are constant or tabulated. mat_t_iso reads
' constant K, C and density from mat_mval slots 42, 48 and 49 and function IDs from the matching
' mat_tval slots. It fetches table points through App.feFunction and passes them to
' function_check1 and function_check2, which can stop output through func_error. Each path writes
' at most one thermal card and then returns.
Imports femap

Partial Module MelvarelMaterials

    ''' <summary>
    ''' A nonzero mat_tval slot means that property comes from the function with that ID rather than
    ''' from the constant in mat_mval.
    ''' </summary>
    Public Sub mat_t_iso(ByVal mat, ByVal mat_ival, ByVal mat_mval, ByVal mat_tval, ByVal tmc_type)
        Dim f As femap.Function = App.feFunction
        Dim K As Double = mat_mval(42)
        Dim C As Double = mat_mval(48)
        Dim dens As Double = mat_mval(49)

        Dim i As Integer
        Dim num_freq As Integer = 0
        Dim x_temp As Object = Nothing
        Dim func_error As Boolean = False
        Dim x0 As Object = Nothing, y0 As Object = Nothing
        Dim x1 As Object = Nothing, y1 As Object = Nothing
        Dim num_freq0, num_freq1 As Integer
        num_freq0 = 0
        num_freq1 = 0

        ' When tmc_type is 4, a placeholder elastic card is written first, even if a later
        ' function error returns before any thermal card.
        If (tmc_type = 4) Then
            w.WriteLine("* " & mat.title)

            '       FEMAP only deals with isotropic material in TMC run
            w.WriteLine("MATERIAL ELASTIC NAME=" & mat.ID & _
            " E=" & 1.0 & _
            " NU=" & 0.0 & _
            " DENSITY=" & 0.0 & _
            " ALPHA=" & 0.0)
            w.WriteLine("*")

        End If

        If (mat_tval(42) <> 0) Then
            '        write out t-dep K function first
            f.Get(mat_tval(42))
            f.GetFunctionList(num_freq0, x0, y0)
            ' A time-based conductivity table gets its own TIMEDEP-K card and returns at once, so
            ' no specific heat function is read or checked.
            If (f.type = femap.zFunctionType.FTB_TIME) Then

                w.WriteLine("* " & mat.title)
                w.WriteLine("TMC-MATERIAL TIMEDEP-K NAME=" & mat.ID & _
                " C=" & C & _
                " DENSITY=" & dens & ",")

                w.WriteLine("             MDESCRIP='" & mat.title & "'")
                w.WriteLine("*")

                For i = 0 To num_freq0 - 1
                    w.WriteLine("{0,20:e12}" & Chr(9) & "{1,20:e12}", x0(i), y0(i))
                Next i
                w.WriteLine("*")
                Exit Sub
            ElseIf (f.type = femap.zFunctionType.FTB_TEMP) Or _
            (f.type = femap.zFunctionType.FTB_TBLM1LINLIN) Then

                ' Temperature tables only record their points here; the card is chosen further
                ' down, once the specific heat is known.
                num_freq = num_freq0
                x_temp = x0
            Else
                '                  not supported function type

                App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                "Type of function " & CStr(f.ID) & _
                " in Materials " & mat.ID & _
                " is not supported. " & _
                "You must select a type 1 (vs. Time)")
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                "or type 2 (vs. Temperature) or type 19 (vs. Temp (TABLEM1 Linear,Linear)) function.")

                ' Leaves after the messages without writing a thermal card.
                Exit Sub

            End If

        End If


        If (mat_tval(48) <> 0) Then
            '        t-dep Cp function
            f.Get(mat_tval(48))
            f.GetFunctionList(num_freq1, x1, y1)
            ' Because Cp is read second, it overwrites num_freq and x_temp, so when both tables
            ' exist the rows follow the specific heat count and temperatures.
            num_freq = num_freq1
            x_temp = x1

            function_check1(mat.ID, f.ID, f.type, num_freq1, _
            "Specific Heat", func_error)

            If (func_error) Then Exit Sub

        End If
        '    ! write out iso and tdep material
        If ((mat_tval(42) <> 0) And _
        (mat_tval(48) <> 0)) Then

            ' Runs only when both IDs are set; if func_error comes back true, no card is written.
            function_check2(x0, x1, num_freq0, num_freq1, _
            "Thermal Conductivity", "Specific Heat", func_error)

            If (func_error) Then Exit Sub

        End If

        ' Point counts, not IDs, pick the card, so a set ID whose function returns no points is
        ' treated like a constant.
        If (num_freq0 = 0 And num_freq1 = 0) Then
            w.WriteLine("* " & mat.title)
            w.WriteLine("TMC-MATERIAL ISOTROPIC NAME=" & mat.ID & _
            " K=" & K & _
            " C=" & C & _
            " DENSITY=" & dens & ",")

            w.WriteLine("             MDESCRIP='" & mat.title & "'")
            w.WriteLine("*")

            Exit Sub
        End If

        If (num_freq0 = 0 And num_freq1 <> 0) Then
            w.WriteLine("* " & mat.title)
            w.WriteLine("TMC-MATERIAL TEMPDEP-C-ISOTROPIC NAME=" & mat.ID & _
            " K=" & K & _
            " DENSITY=" & dens & ",")

            w.WriteLine("             MDESCRIP='" & mat.title & "'")
            w.WriteLine("*")

            ' Each row is a temperature, a tab, then the value, each right-aligned in 20
            ' characters with 12 decimals in scientific form; 300 prints as 3.000000000000e+002
            ' after one leading space.
            For i = 0 To num_freq - 1
                w.WriteLine("{0,20:e12}" & Chr(9) & "{1,20:e12}", x_temp(i), y1(i))
            Next i
            w.WriteLine("*")

            Exit Sub
        End If

        If (num_freq0 <> 0 And num_freq1 = 0) Then
            w.WriteLine("* " & mat.title)
            w.WriteLine("TMC-MATERIAL TEMPDEP-K NAME=" & mat.ID & _
            " C=" & C & _
            " DENSITY=" & dens & ",")

            w.WriteLine("             MDESCRIP='" & mat.title & "'")
            w.WriteLine("*")

            ' x_temp is x0 here, since no Cp function was read.
            For i = 0 To num_freq - 1
                w.WriteLine("{0,20:e12}" & Chr(9) & "{1,20:e12}", x_temp(i), y0(i))
            Next i
            w.WriteLine("*")
            Exit Sub
        End If

        If (num_freq0 <> 0 And num_freq1 <> 0) Then
            w.WriteLine("* " & mat.title)
            w.WriteLine("TMC-MATERIAL TEMPDEP-C-K NAME=" & mat.ID & _
            " DENSITY=" & dens & ",")

            w.WriteLine("             MDESCRIP='" & mat.title & "'")
            w.WriteLine("*")

            ' The loop length comes from num_freq1 and the temperatures from x1, while y0 is
            ' indexed by the same i; this point is reached only after function_check2 left
            ' func_error false.
            For i = 0 To num_freq - 1
                w.WriteLine("{0,20:e12}" & Chr(9) & "{1,20:e12}" & _
                Chr(9) & "{2,20:e12}", x_temp(i), y0(i), y1(i))
            Next i
            w.WriteLine("*")
            Exit Sub
        End If
    End Sub

End Module
