' Converts FEMAP radiation and heat-generation load definitions into text blocks written through
' the shared writer w. Each routine first writes a set header numbered by a caller-held counter,
' records that number in a collection, and advances the counter by reference. It then walks the
' definition's loads with NextLoad, letting a helper write the set members, and keeps the
' properties of the last load read. A referenced function is fetched and checked before its table
' is written, and a failed check ends the routine early.
Imports femap

Partial Module MelvarelLoads

    Public Sub LoadDef_Case46(ByVal loadset As Object, ByVal load_def As Object, ByRef load_func_array As Object, ByVal model_type As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByVal load_radiation As Object, ByRef elfaceset As Object, ByRef load_radiation_elfaceset As Object, ByRef eledgeset As Object, ByRef load_radiation_eledgeset As Object, ByVal load_radiation_temp_func As Object)
        Dim load_mesh As femap.LoadMesh = App.feLoadMesh
        Dim Modelref As String = "CONSTANT"
        Dim TempOffset As String = "FAHRENHEIT"
        Dim func As femap.Function = App.feFunction
        Dim function_ids As Object = Nothing
        Dim function_table As Object = Nothing
        Dim function_error As Boolean = False
        Dim func_table_size, i As Integer
        Dim emissivity As Double
        Dim loadtemp As Double
        Dim absorptivity As Integer
        Dim ViewFactorVsTime As Integer
        Dim ViewFactor As Double
        Dim EmissivityFunc, TempVsTime As Integer

        ' A model_type of 0 builds an element-face set; any other value builds an element-edge
        ' set. The set number is recorded before the counter advances, so the next call gets a
        ' fresh number.
        If model_type = 0 Then
            w.WriteLine("ELFACESET NAME=" & elfaceset & " OPTION=ELFACE")
            load_radiation_elfaceset.Add(elfaceset)
            elfaceset = elfaceset + 1
        Else
            w.WriteLine("ELEDGESET NAME=" & eledgeset & " OPTION=ELEDGE")
            load_radiation_eledgeset.Add(eledgeset)
            eledgeset = eledgeset + 1
        End If

        ' Each pass overwrites the property variables, so the R-PROP and LOAD lines use the final
        ' load's values. With no loads, they stay at their zero defaults.
        While load_def.NextLoad(load_mesh)
            LoadMesh_edge_faceset(model_type, load_mesh, prop_topo, prop_id, "Radiation load")
            emissivity = load_mesh.Emissivity
            loadtemp = load_mesh.temp
            ViewFactor = load_mesh.ViewFactor
            EmissivityFunc = load_mesh.EmissivityFunc
            TempVsTime = load_mesh.TempVsTime
            absorptivity = load_mesh.AbsorptivityVsTemp
            ViewFactorVsTime = load_mesh.ViewFactorVsTime
        End While

        ' The asterisk closes the set listing written by the helper.
        w.WriteLine("*")

        If TempVsTime > 0 Then
            load_func_array.Add(TempVsTime)
        End If

        load_radiation.Add(load_def.ID)
        ' The temperature function ID is stored plus one, so a definition without one (0) records
        ' 1.
        load_radiation_temp_func.Add((TempVsTime + 1))

        ' These are exact floating-point matches. For example, 273.15 gives CENTIGRADE, while
        ' 300.0 matches nothing, so both error messages are shown and KELVIN is used.
        If loadset.TempOffset = 459.67 Then
            TempOffset = "FAHRENHEIT"
        ElseIf loadset.TempOffset = 273.15 Then
            TempOffset = "CENTIGRADE"
        ElseIf loadset.TempOffset = 0.0 Then
            TempOffset = "KELVIN"
        Else
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "The value of ""Temperature Offset from Absolute Zero"" must be 0.0 (Absolute temperature), 273.15 (Celsius) or 459.67 (Fahrenheit).")
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "The default value of 0.0 (Absolute Temperature) is used.")
            TempOffset = "KELVIN"
        End If

        ' A nonzero emissivity function switches the type to TEMP-DEP and appends its table after
        ' CLEAR.
        If EmissivityFunc <> 0 Then
            Modelref = "TEMP-DEP"
            func.Get(EmissivityFunc)
            func.GetFunctionList(func_table_size, function_ids, function_table)
            function_check1(load_def.ID, func.ID, func.type, func_table_size, "Radiation emissivity", function_error)
            ' Returning here leaves the set header and the collection entries already written, but
            ' writes no R-PROP or LOAD lines.
            If function_error = True Then
                Exit Sub
            End If
            w.WriteLine("R-PROP NAME=" & load_def.ID & " TYPE=" & Modelref & " E=" & emissivity & " ISIGMA=" & TempOffset & ",")
            w.WriteLine("       SIGMA=" & loadset.StefanBoltzmann & " SHAPE=" & ViewFactor)
            w.WriteLine("CLEAR")
            For i = 0 To func_table_size - 1
                ' Each row has two right-aligned fields, 21 characters wide, in scientific
                ' notation with 12 decimals.
                w.WriteLine("{0,21:e12}{1,21:e12}", function_ids(i), function_table(i))
            Next
        Else
            w.WriteLine("R-PROP NAME=" & load_def.ID & " TYPE=" & Modelref & " E=" & emissivity & " ISIGMA=" & TempOffset & ",")
            w.WriteLine("       SIGMA=" & loadset.StefanBoltzmann & " SHAPE=" & ViewFactor)
        End If
        w.WriteLine("*")
        w.WriteLine("LOAD RADIATION NAME=" & load_def.ID & " MAGNITUD=" & loadtemp & " R-PROP=" & load_def.ID)
        w.WriteLine("*")
        ' Absorptivity and view-factor functions are only reported; nothing about them is written.
        If absorptivity <> 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Temperature dependency of absorptivity is not supported in load definition '" & load_def.ID & ".." & load_def.title & "'")
        End If
        If ViewFactorVsTime <> 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Time dependency of view factor is not supported in load definition '" & load_def.ID & ".." & load_def.title & "'")
        End If
    End Sub

    Public Sub LoadDef_Case47(ByVal load_def As Object, ByVal load_func_array As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByVal load_heat_generation As Object, ByRef elementset As Object, ByVal load_heat_generation_elemset As Object, ByVal load_heat_generation_func As Object)
        Dim load_mesh As femap.LoadMesh = App.feLoadMesh
        Dim func As femap.Function = App.feFunction
        Dim function_ids As Object = Nothing
        Dim function_table As Object = Nothing
        Dim function_error As Boolean = False
        Dim load_function As Integer
        Dim func_table_size, i As Integer
        Dim heatgen As Double
        Dim Tempdep As String = "NO"
        Dim Timedep As String = "NO"

        ' The element set number is recorded before the counter passed by reference advances.
        w.WriteLine("ELEMENTSET NAME=" & elementset)
        load_heat_generation_elemset.Add(elementset)
        elementset = elementset + 1


        ' Only the last load's HeatGen and LoadFunction survive the loop.
        While load_def.NextLoad(load_mesh)
            LoadMesh_elemset(load_mesh, prop_topo, prop_id)
            heatgen = load_mesh.HeatGen
            load_function = load_mesh.LoadFunction
        End While

        w.WriteLine("*")
        load_heat_generation.Add(load_def.ID)
        ' With no function, both flags stay NO and the recorded function entry is 1.
        If load_function <> 0 Then
            func.Get(load_function)
            func.GetFunctionList(func_table_size, function_ids, function_table)

            function_check2(load_def.ID, func.ID, func.type, func_table_size, "Heat generation", function_error)
            ' An early return leaves the set header and the definition ID already recorded,
            ' without a LOAD line.
            If function_error = True Then
                Exit Sub
            End If

            ' A time function is registered in load_func_array, recorded as its ID plus one, and
            ' has no table written. Any other function type counts as temperature-dependent: its
            ' table follows CLEAR, and 1 is recorded.
            If func.type = femap.zFunctionType.FTB_TIME Then

                Timedep = "YES"
                load_func_array.Add(load_function)
                load_heat_generation_func.add((load_function + 1))
                w.WriteLine("LOAD INTERNALHEAT NAME=" & load_def.ID & " MAGNITUDE=" & heatgen & " TEMPDEP=" & Tempdep & " TIMEDEP=" & Timedep)
            Else
                Tempdep = "YES"
                load_heat_generation_func.add(1)
                w.WriteLine("LOAD INTERNALHEAT NAME=" & load_def.ID & " MAGNITUDE=" & heatgen & " TEMPDEP=" & Tempdep & " TIMEDEP=" & Timedep)
                w.WriteLine("CLEAR")
                For i = 0 To func_table_size - 1
                    w.WriteLine("{0,21:e12}{1,21:e12}", function_ids(i), function_table(i))
                Next
            End If
        Else
            load_heat_generation_func.add(1)
            w.WriteLine("LOAD INTERNALHEAT NAME=" & load_def.ID & " MAGNITUDE=" & heatgen & " TEMPDEP=" & Tempdep & " TIMEDEP=" & Timedep)
        End If
        w.WriteLine("*")
    End Sub

End Module
