' Writes two kinds of thermal load to the shared MelvarelOutput writer: surface radiation on
' element faces and internal heat generation on elements. Each sub opens a numbered set and walks
' every entry of the load definition through NextLoad. It passes each entry to a helper, then
' writes the load record under the definition's ID. Both subs append to lists the caller owns (set
' numbers, definition IDs, function IDs plus one) and advance the caller's set counter.
Imports femap
Partial Module MelvarelLoads

    Public Sub LoadGeom_Case182(ByVal loadset, ByVal load_def, ByRef load_func_array, ByVal model_type, _
    ByVal prop_topo, ByVal prop_id, ByVal load_radiation, ByRef elfaceset, ByRef load_radiation_elfaceset, ByVal load_radiation_temp_func)

        ' One LoadGeom object is reused; each NextLoad call fills it with the definition's next
        ' entry.
        Dim vGeom As femap.LoadGeom = App.feLoadGeom
        Dim feFunctiontmp As femap.Function
        Dim p As String = "CONSTANT"
        Dim t As String = "FAHRENHEIT"
        Dim DF, FX As Object
        Dim func_error As Boolean
        Dim i As Integer
        Dim pval, tval, vf As Double
        Dim emissivityfunc, optrtempfunc, timefunc, abso_temp As Integer

        feFunctiontmp = App.feFunction()
        DF = Nothing
        FX = Nothing
        func_error = False

        ' Only a model_type of 0 is accepted; any other value reports an error and returns before
        ' anything is written or any list or counter changes.
        If model_type <> 0 Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "Radiation on surface cannot be applied on 2D model in load definition '" & _
                                   load_def.ID & ".." & load_def.title & "'.")

            Exit Sub
        End If
        MelvarelOutput.w.WriteLine("ELFACESET NAME=" & elfaceset & " OPTION=ELFACE")
        load_radiation_elfaceset.Add(elfaceset)
        elfaceset += 1
        ' The scalar values are read on every pass, so after the loop they hold the last entry's
        ' values; a definition with no entries leaves them at zero.
        Do While load_def.NextLoad(vGeom)

            'if the radiation load is applied on an element face
            Call surface_faceset(vGeom, prop_topo, prop_id)
            pval = vGeom.Emissivity
            tval = vGeom.temp
            vf = vGeom.ViewFactor
            emissivityfunc = vGeom.EmissivityFunc
            timefunc = vGeom.TempVsTime
            abso_temp = vGeom.AbsorptivityVsTemp
            optrtempfunc = vGeom.ViewFactorVsTime

        Loop

        MelvarelOutput.w.WriteLine("*")
        ' Only a positive time function ID is queued in the function list.
        If timefunc > 0 Then
            load_func_array.Add(timefunc)
        End If

        load_radiation.add(load_def.ID)
        ' Stores the function ID plus one, so no function (0) is stored as 1 and function 5 as 6.
        load_radiation_temp_func.add(timefunc + 1)

        ' The comparisons are exact, so only these three offsets choose a scale; for example, 300
        ' logs two messages and falls back to KELVIN.
        If loadset.TempOffset = 459.67 Then
            t = "FAHRENHEIT"
        ElseIf loadset.TempOffset = 273.15 Then
            t = "CENTIGRADE"
        ElseIf loadset.TempOffset = 0.0 Then
            t = "KELVIN"
        Else
            App.feAppMessage(zMessageColor.FCM_ERROR, _
            "The value of ""Temperature Offset from Absolute Zero"" must be 0.0 (Absolute temperature), 273.15 (Celsius) or 459.67 (Fahrenheit).")
            App.feAppMessage(zMessageColor.FCM_ERROR, "The default value of 0.0 (Absolute Temperature) is used.")
            t = "KELVIN"
        End If

        If emissivityfunc <> 0 Then
            p = "TEMP-DEP"
            Call feFunctiontmp.Get(emissivityfunc)
            ' Sets i to the point count and fills DF and FX with the x and y values, which the
            ' check uses before they are printed.
            Call feFunctiontmp.GetFunctionList(i, DF, FX)
            Call function_check1(load_def.ID, feFunctiontmp.ID, feFunctiontmp.type, i, "Radiation emissivity", func_error)
            ' Returning here leaves the face set already written and the lists already extended,
            ' but writes no R-PROP or LOAD record.
            If func_error = True Then
                Exit Sub
            End If
            MelvarelOutput.w.WriteLine("R-PROP NAME=" & load_def.ID & " TYPE=" & p & " E=" & pval & " ISIGMA=" & t & ",")
            MelvarelOutput.w.WriteLine("       SIGMA=" & loadset.StefanBoltzmann & " SHAPE=" & vf)
            MelvarelOutput.w.WriteLine("CLEAR")
            For j As Integer = 0 To i - 1
                ' Each point is printed as two right-aligned, 21-character-wide scientific values
                ' with 12 decimals.
                MelvarelOutput.w.WriteLine("{0,21:e12}{1,21:e12}", DF(j), FX(j))
            Next j
        Else
            MelvarelOutput.w.WriteLine("R-PROP NAME=" & load_def.ID & " TYPE=" & p & " E=" & pval & " ISIGMA=" & t & ",")
            MelvarelOutput.w.WriteLine("       SIGMA=" & loadset.StefanBoltzmann & " SHAPE=" & vf)
        End If

        MelvarelOutput.w.WriteLine("*")
        MelvarelOutput.w.WriteLine("LOAD RADIATION NAME=" & load_def.ID & " MAGNITUD=" & tval & " R-PROP=" & load_def.ID)
        MelvarelOutput.w.WriteLine("*")

        ' A nonzero ID counts as true; these checks only report and do not change the output.
        If abso_temp Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "Temperature dependency of absorptivity is not supported in load definition '" & _
            load_def.ID & ".." & load_def.title & "'")
        End If
        If optrtempfunc Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "Time dependency of view factor is not supported in load definition '" & _
                        load_def.ID & ".." & load_def.title & "'")
        End If

    End Sub

    Public Sub LoadGeom_Case183(ByVal load_def, ByVal load_func_array, ByVal prop_topo, ByVal prop_id, _
                            ByVal load_heat_generation, ByRef elementset, ByVal load_heat_generation_elemset, ByVal load_heat_generation_func)

        Dim vGeom As femap.LoadGeom = App.feLoadGeom
        Dim heat As Double
        Dim func As Integer
        Dim timedep As String = "NO"

        MelvarelOutput.w.WriteLine("ELEMENTSET NAME=" & elementset)
        load_heat_generation_elemset.Add(elementset)
        elementset += 1
        ' As in the radiation case, heat and func keep the values of the last entry.
        Do While load_def.NextLoad(vGeom)
            Call surface_elemset(vGeom, prop_topo, prop_id)
            heat = vGeom.HeatGen
            func = vGeom.LoadFunction
        Loop

        MelvarelOutput.w.WriteLine("*")

        ' A positive function ID marks the load as time-dependent and queues that function in the
        ' function list.
        If func > 0 Then
            load_func_array.Add(func)
            timedep = "YES"
        End If


        MelvarelOutput.w.WriteLine("LOAD INTERNALHEAT NAME=" & load_def.ID & " MAGNITUD=" & heat & " TIMEDEP=" & timedep)
        MelvarelOutput.w.WriteLine("*")

        load_heat_generation.add(load_def.ID)
        ' Uses the same plus-one encoding as the radiation temperature function, so 0 becomes 1.
        load_heat_generation_func.add(func + 1)

    End Sub

End Module
