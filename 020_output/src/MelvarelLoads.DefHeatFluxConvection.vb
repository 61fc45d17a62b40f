' Writes heat flux and convection load definitions as text through the shared writer w. Each
' routine declares a new element face set (model_type 0) or edge set and records its number in the
' caller's list. It then passes every load mesh entry of the definition to LoadMesh_edge_faceset.
' Values read in that loop are overwritten on each pass, so the last entry's magnitude and
' function IDs are the ones written.
Imports femap
Imports System
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Partial Module MelvarelLoads

    Sub LoadDef_Case44(ByVal load_def As Object, ByVal load_func_array As Object, ByVal model_type As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByVal load_heatflux_distributed As Object, ByRef elfaceset As Object, ByVal load_heatflux_distributed_elfaceset As Object, ByRef eledgeset As Object, ByVal load_heatflux_distributed_eledgeset As Object, ByVal load_heatflux_distributed_func As Object)

        Dim loadmesh = App.feLoadMesh
        Dim heatfluxval As Double
        Dim funcID As Integer
        ' Check load
        If model_type = 0 Then
            ' A model_type of 0 selects a face set and any other value an edge set. The counter is
            ' advanced after use, so the next load gets a fresh set number.
            w.WriteLine("ELFACESET NAME=" & elfaceset & " OPTION=ELFACE")
            load_heatflux_distributed_elfaceset.Add(elfaceset)
            elfaceset += 1
        Else
            w.WriteLine("ELEDGESET NAME=" & eledgeset & " OPTION=ELEDGE")
            load_heatflux_distributed_eledgeset.Add(eledgeset)
            eledgeset += 1
        End If

        ' NextLoad refills loadmesh with each load of this definition in turn. If there are none,
        ' heatfluxval and funcID stay 0.
        Do While (load_def.NextLoad(loadmesh))
            LoadMesh_edge_faceset(model_type, loadmesh, prop_topo, prop_id, "Heat flux load")
            heatfluxval = loadmesh.HeatFlux
            funcID = loadmesh.LoadFunction
        Loop
        w.WriteLine("*")
        ' Only positive function IDs are collected, because 0 means the load uses no function.
        If funcID > 0 Then load_func_array.Add(funcID)
        w.WriteLine("LOAD HEATFLUX NAME=" & load_def.ID & " MAGNITUD=" & heatfluxval)
        w.WriteLine("*")
        ' The function list is kept in step with this list and stores each ID plus one, so no
        ' function (0) becomes 1 and function 3 becomes 4.
        load_heatflux_distributed.add(load_def.ID)
        ' Add to fucntion list
        load_heatflux_distributed_func.add(funcID + 1)
    End Sub

    Sub LoadDef_Case45(ByVal load_def As Object, ByRef load_func_array As Object, ByVal model_type As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByVal load_convection As Object, ByRef elfaceset As Object, ByRef load_convection_elfaceset As Object, ByRef eledgeset As Object, ByRef load_convection_eledgeset As Object, _
                   ByVal load_convection_temp_func As Object)

        Dim loadmesh = App.feLoadMesh
        Dim convtype As String = "CONSTANT"
        Dim fconv As femap.Function = App.feFunction()
        Dim fX_Array As Object = Nothing
        Dim fY_Array As Object = Nothing
        Dim func_error As Boolean = False
        Dim fNum_Points As Integer
        Dim convcoeffval, tempval As Double
        Dim funcID, temp_funcID As Integer
        ' Check load
        If model_type = 0 Then
            w.WriteLine("ELFACESET NAME=" & elfaceset & " OPTION=ELFACE")
            load_convection_elfaceset.Add(elfaceset)
            elfaceset += 1
        Else
            w.WriteLine("ELEDGESET NAME=" & eledgeset & " OPTION=ELEDGE")
            load_convection_eledgeset.Add(eledgeset)
            eledgeset += 1
        End If

        Do While (load_def.NextLoad(loadmesh))
            LoadMesh_edge_faceset(model_type, loadmesh, prop_topo, prop_id, "Convection load")
            convcoeffval = loadmesh.ConvectionCoeff
            tempval = loadmesh.temp
            funcID = loadmesh.LoadFunction
            temp_funcID = loadmesh.TempVsTime
        Loop
        w.WriteLine("*")
        If temp_funcID > 0 Then load_func_array.Add(temp_funcID)
        load_convection.add(load_def.ID)
        load_convection_temp_func.add(temp_funcID + 1)
        ' Define convection properties
        If funcID Then
            fconv.Get(funcID)
            fconv.GetFunctionList(fNum_Points, fX_Array, fY_Array)

            function_check2(load_def.ID, fconv.ID, fconv.type, fNum_Points, "Convection coefficient", func_error)
            If func_error Then Return
            ' Time functions give TIME-DEP; every other function type gives TEMP-DEP.
            If fconv.type = femap.zFunctionType.FTB_TIME Then
                convtype = "TIME-DEP"
            Else
                convtype = "TEMP-DEP"
            End If
            w.WriteLine("C-PROP NAME=" & load_def.ID & " TYPE=" & convtype & " H=" & convcoeffval & " ITHETA=TEMPERATURE")
            w.WriteLine("CLEAR")
            For i As Integer = 0 To fNum_Points - 1
                ' Each point is written as two right-aligned 21-character scientific values with
                ' 12 decimals.
                w.WriteLine("{0,21:e12}{1,21:e12}", fX_Array(i), fY_Array(i))
            Next
        Else
            ' With no function, the type stays CONSTANT.
            w.WriteLine("C-PROP NAME=" & load_def.ID & " TYPE=" & convtype & " H=" & convcoeffval & " ITHETA=TEMPERATURE")
        End If
        w.WriteLine("*")
        ' The load refers to the property written above by the same definition ID.
        w.WriteLine("LOAD CONVECTION NAME=" & load_def.ID & " MAGNITUD=" & tempval & " C-PROP=" & load_def.ID)
        w.WriteLine("*")
    End Sub


End Module
