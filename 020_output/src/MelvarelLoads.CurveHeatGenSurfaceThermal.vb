' Translates each geometry-based thermal load definition into Melvarel input text on the shared
' writer w: internal heat generation on elements, temperature on surface nodes, distributed
' surface heat flux and surface convection. Each routine writes a set header named by a
' caller-owned counter, lets a helper emit the set members for every load in the definition, then
' writes a LOAD record from the magnitude and function id of the last load read. The counters are
' passed ByRef and advanced here, so the caller's next set gets a fresh name. Parallel lists
' receive the load id, the set number and a one-based function number in matching order.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic
Partial Module MelvarelLoads


    Public Sub LoadGeom_Case143(ByVal load_def As Object, ByRef load_func_array As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByVal load_heat_generation As Object, ByRef elementset As Object, ByVal load_heat_generation_elemset As Object, ByVal load_heat_generation_func As Object)
        'Case of Internal Heat (Heat generation)

        Dim heatgen_value As Double
        Dim heatgen_func As Integer
        Dim curve As femap.LoadGeom
        Dim function_entity As femap.Function
        Dim f_id As Object = Nothing
        Dim label As Object = Nothing
        Dim function_error As Boolean = 0

        Dim tempvstime As String = "NO"
        Dim heatvstime As String = "NO"
        Dim numpts As Integer
        Dim i As Integer

        curve = App.feLoadGeom
        function_entity = App.feFunction

        ' The header comes before the loop so the elements that curve_elemset emits for each load
        ' land in this set; the number is recorded before the counter advances, e.g. set 5 is
        ' stored and the caller goes on at 6.
        w.WriteLine("ELEMENTSET NAME=" & elementset)
        load_heat_generation_elemset.Add(elementset)

        elementset = elementset + 1
        ' Each pass overwrites heatgen_value and heatgen_func, so only the last load's magnitude
        ' and function reach the LOAD line.
        Do While load_def.NextLoad(curve)
            Call curve_elemset(curve, prop_topo, prop_id)
            heatgen_value = curve.HeatGen        'Heat generation magnitude
            heatgen_func = curve.LoadFunction
        Loop

        w.WriteLine("*")
        load_heat_generation.add(load_def.ID) 'stores the Load id

        ' A zero function id means no function; any nonzero id is looked up and its points are
        ' fetched into f_id and label.
        If heatgen_func Then
            function_entity.Get(heatgen_func)
            function_entity.GetFunctionList(numpts, f_id, label)

            Call function_check2(load_def.ID, function_entity.ID, function_entity.type, numpts, "Heat generation", function_error)
            ' On a failed check the set number and load id already added to the lists stay, and no
            ' LOAD line is written.
            If function_error Then Exit Sub

            ' A time function is queued in load_func_array for later output and referenced by
            ' number, e.g. function 3 is stored as 4; any other type is written here as a point
            ' table and recorded as 1.
            If function_entity.type = femap.zFunctionType.FTB_TIME Then
                heatvstime = "YES"
                load_func_array.Add(heatgen_func)
                load_heat_generation_func.add(heatgen_func + 1) 'Melvarel case numbers are not zero indexed 
                w.WriteLine("LOAD INTERNALHEAT NAME=" & load_def.ID & " MAGNITUDE=" & heatgen_value & " TEMPDEP=" & tempvstime & " TIMEDEP=" & heatvstime)
            Else
                tempvstime = "YES"
                load_heat_generation_func.add(1) 'Melvarel case numbers are not zero indexed
                w.WriteLine("LOAD INTERNALHEAT NAME=" & load_def.ID & " MAGNITUDE=" & heatgen_value & " TEMPDEP=" & tempvstime & " TIMEDEP=" & heatvstime)
                w.WriteLine("CLEAR")
                For i = 0 To numpts - 1
                    ' Each point is one line of two right-aligned 21-character fields in
                    ' scientific notation with 12 decimals.
                    w.WriteLine("{0,21:e12}{1,21:e12}", f_id(i), label(i))
                Next i
            End If
        Else
            ' Without a function both flags stay NO and the function entry is 1.
            load_heat_generation_func.add(1) 'Melvarel case numbers are not zero indexed      
            w.WriteLine("LOAD INTERNALHEAT NAME=" & load_def.ID & " MAGNITUDE=" & heatgen_value & " TEMPDEP=" & tempvstime & " TIMEDEP=" & heatvstime)
        End If

        w.WriteLine("*")

    End Sub

    Public Sub LoadGeom_Case173(ByVal load_def As Object, ByVal load_func_array As Object, ByVal load_nodetemp As Object, ByRef nodeset As Object, ByVal load_nodetemp_nodeset As Object, ByVal load_nodetemp_func As Object)
        Dim tempOnSurface_nodeset As Double
        Dim tempVsTime_nodeset_func As Integer
        Dim surface As femap.LoadGeom

        'Case of Temperature from Surface
        surface = App.feLoadGeom

        ' Same set-then-loop pattern as the heat generation case, but with a node set filled by
        ' surface_nodeset.
        w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
        load_nodetemp_nodeset.Add(nodeset)
        nodeset = nodeset + 1

        Do While load_def.NextLoad(surface)
            Call surface_nodeset(surface)
            ' Only the last surface's temperature and time function survive the loop.
            tempOnSurface_nodeset = surface.temp
            tempVsTime_nodeset_func = surface.TempVsTime
        Loop

        w.WriteLine("*")

        ' Only a positive function id is queued; zero leaves the temperature constant.
        If tempVsTime_nodeset_func > 0 Then
            load_func_array.Add(tempVsTime_nodeset_func)
        End If

        w.WriteLine("LOAD TEMPERATURE NAME=" & load_def.ID & " MAGNITUD=" & tempOnSurface_nodeset)
        w.WriteLine("*")

        load_nodetemp.add(load_def.ID) 'stores the Load id
        ' A zero function id is stored as 1, the same value the heat generation case records when
        ' no time function applies.
        load_nodetemp_func.add(tempVsTime_nodeset_func + 1) 'Melvarel case numbers are not zero indexed 

    End Sub

    Public Sub LoadGeom_Case180(ByVal load_def As Object, ByRef load_func_array As Object, ByVal model_type As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByVal load_heatflux_distributed As Object, ByRef elfaceset As Object, ByRef load_heatflux_distributed_elfaceset As Object, ByVal load_heatflux_distributed_func As Object)
        Dim heatFlux_ElfaceSet As Double
        Dim heatFlux_Vs_Time_ElfaceSet_func As Integer
        Dim elface As femap.LoadGeom
        'Case of Surface Heat Flux (distributed)
        elface = App.feLoadGeom

        ' Any nonzero model_type is rejected before anything is written or any counter moves, so
        ' the output and the caller's lists are untouched for this definition.
        If model_type <> 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Heat flux on surface cannot be applied on 2D model in load definition '" & load_def.ID & ".." & load_def.title & "'.")
            Exit Sub
        End If

        w.WriteLine("ELFACESET NAME=" & elfaceset & " OPTION=ELFACE")
        load_heatflux_distributed_elfaceset.Add(elfaceset)
        elfaceset = elfaceset + 1

        Do While load_def.NextLoad(elface)
            Call surface_faceset(elface, prop_topo, prop_id)
            heatFlux_ElfaceSet = elface.HeatFlux
            ' As in the other cases, the last load's flux and function overwrite those of earlier
            ' loads.
            heatFlux_Vs_Time_ElfaceSet_func = elface.LoadFunction
        Loop

        w.WriteLine("*")
        If heatFlux_Vs_Time_ElfaceSet_func > 0 Then
            load_func_array.Add(heatFlux_Vs_Time_ElfaceSet_func)
        End If

        w.WriteLine("LOAD HEATFLUX NAME=" & load_def.ID & " MAGNITUD=" & heatFlux_ElfaceSet)
        w.WriteLine("*")

        load_heatflux_distributed.add(load_def.ID) 'stores the Load id
        load_heatflux_distributed_func.add(heatFlux_Vs_Time_ElfaceSet_func + 1) 'Melvarel case numbers start at one, not zero

    End Sub

    Public Sub LoadGeom_Case181(ByVal load_def As Object, ByRef load_func_array As Object, ByVal model_type As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByVal load_convection As Object, ByRef elfaceset As Object, ByRef load_convection_elfaceset As Object, ByVal load_convection_temp_func As Object)
        Dim surfaceConvection_elFaceSet As Double
        Dim fluidTemp_elfaceset_func As Integer
        Dim fluidTemp_elfaceset As Double
        Dim tempVsTime_elfaceset_func As Integer
        Dim elface As femap.LoadGeom
        Dim convection_coef_type As String = "CONSTANT"
        Dim function_entity As femap.Function = App.feFunction
        Dim function_id As Object = Nothing
        Dim function_label As Object = Nothing
        Dim function_error As Boolean = False
        Dim numfpts As Integer
        Dim i As Integer

        'Case of Convection on Surface (distributed)
        elface = App.feLoadGeom

        ' Same rejection as the heat flux case, again before any output or counter change.
        If model_type <> 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Convection on surface cannot be applied on 2D model in load definition '" & load_def.ID & ".." & load_def.title & "'.")
            Exit Sub
        End If

        w.WriteLine("ELFACESET NAME=" & elfaceset & " OPTION=ELFACE")
        load_convection_elfaceset.Add(elfaceset)
        elfaceset = elfaceset + 1

        ' Two separate function ids are kept: LoadFunction shapes the convection coefficient,
        ' TempVsTime the fluid temperature.
        Do While load_def.NextLoad(elface)
            Call surface_faceset(elface, prop_topo, prop_id)
            surfaceConvection_elFaceSet = elface.ConvectionCoeff
            fluidTemp_elfaceset = elface.temp
            fluidTemp_elfaceset_func = elface.LoadFunction
            tempVsTime_elfaceset_func = elface.TempVsTime
        Loop

        w.WriteLine("*")

        ' Only the fluid temperature function is queued in load_func_array; the coefficient
        ' function is written inline below.
        If tempVsTime_elfaceset_func > 0 Then
            load_func_array.Add(tempVsTime_elfaceset_func)
        End If

        load_convection.add(load_def.ID) 'stores the Load id

        load_convection_temp_func.add(tempVsTime_elfaceset_func + 1) 'Melvarel case numbers start at one, not zero

        If fluidTemp_elfaceset_func Then
            function_entity.Get(fluidTemp_elfaceset_func)
            function_entity.GetFunctionList(numfpts, function_id, function_label)

            Call function_check2(load_def.ID, function_entity.ID, function_entity.type, numfpts, "Convection coefficient", function_error)
            ' A failed check exits before any C-PROP or LOAD line is written, though the set
            ' number and load id are already in the lists.
            If function_error Then Exit Sub

            ' A time function yields TIME-DEP and any other type TEMP-DEP; either way its points
            ' follow CLEAR as a table, while no function leaves CONSTANT with no table.
            If function_entity.type = femap.zFunctionType.FTB_TIME Then
                convection_coef_type = "TIME-DEP"
            Else
                convection_coef_type = "TEMP-DEP"
            End If

            w.WriteLine("C-PROP NAME=" & load_def.ID & " TYPE=" & convection_coef_type & " H=" & surfaceConvection_elFaceSet & " ITHETA=TEMPERATURE")
            w.WriteLine("CLEAR")
            For i = 0 To numfpts - 1
                w.WriteLine("{0,21:e12}{1,21:e12}", function_id(i), function_label(i))
            Next i
        Else
            w.WriteLine("C-PROP NAME=" & load_def.ID & " TYPE=" & convection_coef_type & " H=" & surfaceConvection_elFaceSet & " ITHETA=TEMPERATURE")
        End If

        w.WriteLine("*")

        ' The C-PROP block is named by the load id, and this line refers back to it by that same
        ' name, so the two names must stay in step.
        w.WriteLine("LOAD CONVECTION NAME=" & load_def.ID & " MAGNITUD=" & fluidTemp_elfaceset & " C-PROP=" & load_def.ID)
        w.WriteLine("*")

    End Sub

End Module
