' Writes convection and radiation loads that act on curves into the solver input through w, one
' load definition per call. Each routine rejects 3D models, opens an ELEDGESET block named by the
' running eledgeset counter and lets curve_edgeset write the edges of every load in the
' definition. It then writes a property block (C-PROP or R-PROP) and a LOAD card that refers to
' that block by the definition's ID. Caller-owned lists receive the edge set number, the
' definition ID and an ambient-temperature function index, so later output can link them.
Partial Module MelvarelLoads

    ''' <summary>
    ''' Handles one convection-on-curve definition; its coefficient may be constant or follow a
    ''' function.
    ''' </summary>
    Public Sub LoadGeom_Case141(ByVal load_def As Object, ByRef load_func_array As Object, ByVal model_type As Object, _
                                ByVal prop_topo As Object, ByVal prop_id As Object, ByVal load_convection As Object, _
                                ByRef eledgeset As Object, ByRef load_convection_eledgeset As Object, _
                                ByVal load_convection_temp_func As Object)
        Dim loadgeom As femap.LoadGeom = App.feLoadGeom
        Dim convectionCoeff As Double
        Dim LoadFunction As Integer
        Dim temp As Double
        Dim TempVsTime As Integer

        Dim RationType As String = "CONSTANT"
        Dim F As femap.Function = App.feFunction
        Dim AbscissaArray, FunctionArray As Object
        AbscissaArray = Nothing
        FunctionArray = Nothing
        Dim err As Boolean = False
        Dim num_Functions As Integer

        ' A model_type of 0 is refused before anything is written, so the counter and the lists
        ' stay unchanged.
        If (model_type = 0) Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Convection on curve cannot be applied on 3D model in load " & _
                             "definition '" & load_def.ID & ".." & load_def.title & "'.")
            Exit Sub
        End If

        ' The set is named by the current counter, recorded, then the counter is advanced. For
        ' example, eledgeset 5 writes NAME=5, adds 5 to the list and leaves 6 for the next
        ' definition.
        w.WriteLine("ELEDGESET NAME=" & eledgeset & " OPTION=ELEDGE")
        load_convection_eledgeset.Add(eledgeset)
        eledgeset = eledgeset + 1

        ' Each load writes its own edges, but the scalar values are overwritten on every pass, so
        ' only the last load's values reach the cards below. With no loads they stay 0.
        Do While (load_def.NextLoad(loadgeom))
            curve_edgeset(loadgeom, prop_topo, prop_id)
            convectionCoeff = loadgeom.ConvectionCoeff
            temp = loadgeom.temp
            LoadFunction = loadgeom.LoadFunction
            TempVsTime = loadgeom.TempVsTime
        Loop

        ' The asterisk closes the edge set block.
        w.WriteLine("*")

        If (TempVsTime > 0) Then
            load_func_array.Add(TempVsTime)
        End If

        load_convection.add(load_def.ID)
        ' Stores the function ID plus one: no function (0) gives 1, and function 7 gives 8.
        load_convection_temp_func.add(TempVsTime + 1)

        ' A nonzero LoadFunction makes the coefficient variable, and the function's type picks
        ' TIME-DEP or TEMP-DEP. Exiting on err skips the property and load cards, although the
        ' edge set and list entries are already written.
        If LoadFunction <> 0 Then
            F.Get(LoadFunction)
            F.GetFunctionList(num_Functions, AbscissaArray, FunctionArray)
            function_check2(load_def.ID, F.ID, F.type, num_Functions, "Convection coefficient", err)
            If err Then Exit Sub
            If F.type = femap.zFunctionType.FTB_TIME Then
                RationType = "TIME-DEP"
            Else
                RationType = "TEMP-DEP"
            End If

            ' H is the scalar coefficient. The CLEAR line and the table that follow supply the
            ' function's points.
            w.WriteLine("C-PROP NAME=" & load_def.ID & " TYPE=" & RationType & " H=" & convectionCoeff & " ITHETA=TEMPERATURE")
            w.WriteLine("CLEAR")
            For count = 0 To num_Functions - 1
                ' Each point is written as abscissa and value, each 21 characters wide in
                ' scientific notation with 12 decimals.
                w.WriteLine("{0,21:e12}{1,21:e12}", AbscissaArray(count), FunctionArray(count))
            Next

        Else

            w.WriteLine("C-PROP NAME=" & load_def.ID & " TYPE=" & RationType & " H=" & convectionCoeff & " ITHETA=TEMPERATURE")

        End If

        w.WriteLine("*")
        ' MAGNITUD is the last load's ambient temperature, and C-PROP points back to the block
        ' named by the same ID.
        w.WriteLine("LOAD CONVECTION NAME=" & load_def.ID & " MAGNITUD=" & temp & " C-PROP=" & load_def.ID)
        w.WriteLine("*")

    End Sub

    ''' <summary>
    ''' Radiation counterpart of LoadGeom_Case141; it also reads the temperature offset and the
    ''' Stefan-Boltzmann constant from loadset.
    ''' </summary>
    Public Sub LoadGeom_Case142(ByVal loadset As Object, ByVal load_def As Object, ByRef load_func_array As Object, ByVal model_type As Object, _
                                ByVal prop_topo As Object, ByVal prop_id As Object, ByVal load_radiation As Object, _
                                ByRef eledgeset As Object, ByRef load_radiation_eledgeset As Object, _
                                ByVal load_radiation_temp_func As Object)
        Dim loadgeom As femap.LoadGeom = App.feLoadGeom
        Dim Emissivity, Shape As Double
        Dim temp As Double
        Dim EmissivityFunc As Integer
        Dim TempVsTime As Integer
        Dim AbsorptivityVsTemp As Integer
        Dim ViewFactorVsTime As Integer

        Dim RationType As String = "CONSTANT"
        Dim TemperatureType As String = "FAHRENHEIT"
        Dim F As femap.Function = App.feFunction
        Dim AbscissaArray, FunctionArray As Object
        AbscissaArray = Nothing
        FunctionArray = Nothing
        Dim err As Boolean = False
        Dim num_Functions As Integer

        If (model_type = 0) Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Radiation on curve cannot be applied on 3D model in load " & _
                             "definition '" & load_def.ID & ".." & load_def.title & "'.")
            Exit Sub
        End If

        w.WriteLine("ELEDGESET NAME=" & eledgeset & " OPTION=ELEDGE")
        load_radiation_eledgeset.Add(eledgeset)
        eledgeset = eledgeset + 1

        ' As in the convection case, only the last load's emissivity, temperature, view factor and
        ' function IDs survive the loop.
        Do While (load_def.NextLoad(loadgeom))
            curve_edgeset(loadgeom, prop_topo, prop_id)
            Emissivity = loadgeom.Emissivity
            temp = loadgeom.temp
            Shape = loadgeom.ViewFactor
            EmissivityFunc = loadgeom.EmissivityFunc
            TempVsTime = loadgeom.TempVsTime
            AbsorptivityVsTemp = loadgeom.AbsorptivityVsTemp
            ViewFactorVsTime = loadgeom.ViewFactorVsTime
        Loop

        w.WriteLine("*")

        If (TempVsTime > 0) Then
            load_func_array.Add(TempVsTime)
        End If

        load_radiation.add(load_def.ID)
        load_radiation_temp_func.add(TempVsTime + 1)

        ' The offset is compared for exact equality. A value such as 273.0 falls to the else
        ' branch, is reported, and KELVIN is used.
        If loadset.TempOffset = 459.67 Then
            TemperatureType = "FAHRENHEIT"
        ElseIf loadset.TempOffset = 273.15 Then
            TemperatureType = "CENTIGRADE"
        ElseIf loadset.TempOffset = 0.0 Then
            TemperatureType = "KELVIN"
        Else
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "The value of ""Temperature Offset from Absolute Zero"" must " & _
                             "be 0.0 (Absolute temperature), 273.15 (Celsius) or 459.67 (Fahrenheit).")
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "The default value of 0.0 (Absolute Temperature) is used.")
            TemperatureType = "KELVIN"
        End If

        ' An emissivity function always gives TEMP-DEP here, whatever the function's type, and it
        ' is validated by function_check1.
        If EmissivityFunc <> 0 Then
            RationType = "TEMP-DEP"
            F.Get(EmissivityFunc)
            F.GetFunctionList(num_Functions, AbscissaArray, FunctionArray)
            function_check1(load_def.ID, F.ID, F.type, num_Functions, "Radiation emissivity", err)
            If err Then Exit Sub

            ' The trailing comma continues the R-PROP card on the next line, where SHAPE carries
            ' the view factor.
            w.WriteLine("R-PROP NAME=" & load_def.ID & " TYPE=" & RationType & " E=" & Emissivity & " ISIGMA=" & TemperatureType & ",")
            w.WriteLine("       SIGMA=" & loadset.StefanBoltzmann & " SHAPE=" & Shape)
            w.WriteLine("CLEAR")
            For count = 0 To num_Functions - 1
                w.WriteLine("{0,21:e12}{1,21:e12}", AbscissaArray(count), FunctionArray(count))
            Next

        Else

            w.WriteLine("R-PROP NAME=" & load_def.ID & " TYPE=" & RationType & " E=" & Emissivity & " ISIGMA=" & TemperatureType & ",")
            w.WriteLine("       SIGMA=" & loadset.StefanBoltzmann & " SHAPE=" & Shape)

        End If

        w.WriteLine("*")
        w.WriteLine("LOAD RADIATION NAME=" & load_def.ID & " MAGNITUD=" & temp & " R-PROP=" & load_def.ID)
        w.WriteLine("*")

        ' These dependencies are only reported after the cards are written, so the output ignores
        ' them.
        If AbsorptivityVsTemp <> 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Temperature dependency of absorptivity is not supported in " & _
                             "load definition '" & load_def.ID & ".." & load_def.title & "'")
        End If

        If ViewFactorVsTime <> 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Time dependency of view factor is not supported in load definition '" & _
                             load_def.ID & ".." & load_def.title & "'")
        End If

    End Sub


End Module
