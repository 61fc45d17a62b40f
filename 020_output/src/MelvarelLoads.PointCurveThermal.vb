' Writes one thermal load definition to the shared writer w. Each routine opens a fresh node or
' element-edge set named by a running counter, then walks every entry of the definition with
' NextLoad so a set helper can add that entry's geometry, and finally writes a single LOAD line.
' The counter is passed ByRef and incremented, so later calls get distinct set names. Each call
' appends one entry to each of three parallel lists (set number, definition ID, shifted function
' index), and adds the function ID to load_func_array when it is positive. Temperature and
' heat-flow routines differ in the property read and the LOAD keyword; point and curve routines
' differ in the set helper called.
Imports System
Imports femap

Partial Module MelvarelLoads


    ''' <summary>
    ''' Only the last entry's temp and TempVsTime reach the LOAD line, so the whole set is written
    ''' with one magnitude and one function.
    ''' </summary>
    Sub LoadGeom_Case89(ByVal load_def As Object, _
                        ByVal load_func_array As Object, _
                        ByVal load_nodetemp As Object, _
                        ByRef nodeset As Object, _
                        ByVal load_nodetemp_nodeset As Object, _
                        ByVal load_nodetemp_func As Object)

        Dim loadgeom As femap.LoadGeom
        ' One LoadGeom object is reused for every NextLoad call, and each call overwrites its
        ' fields.
        loadgeom = App.feLoadGeom
        Dim temp As Double
        Dim funcID As Integer
        ' start with the first nodeset as each set is associated to one function
        w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
        ' The set number is recorded before the increment, so it matches the NODESET name just
        ' written. Because nodeset is ByRef, the caller's counter advances for the next
        ' definition.
        load_nodetemp_nodeset.Add(nodeset)
        nodeset = nodeset + 1
        ' loop all nodes for each function
        Do While load_def.NextLoad(loadgeom)
            point_nodeset(loadgeom)
            temp = loadgeom.temp
            funcID = loadgeom.TempVsTime
        Loop
        w.WriteLine("*")
        ' Only positive IDs go into load_func_array. If NextLoad yields no entry, funcID stays 0
        ' and temp stays 0.0, so the set header is written with no entries and nothing is added
        ' here.
        If funcID > 0 Then
            load_func_array.Add(funcID)
        End If
        w.WriteLine("LOAD TEMPERATURE NAME=" & load_def.ID & " MAGNITUD=" & temp)
        w.WriteLine("*")
        load_nodetemp.add(load_def.ID)
        ' The function is stored shifted by one: funcID 5 gives 6, and funcID 0 gives 1, so this
        ' list never holds 0. It stays index-aligned with load_nodetemp and load_nodetemp_nodeset.
        load_nodetemp_func.add(funcID + 1)

    End Sub

    ''' <summary>
    ''' Same flow as the point temperature routine, but it reads HeatFlux and LoadFunction and
    ''' writes a NODAL-HEATFLOW load.
    ''' </summary>
    Sub LoadGeom_Case90(ByVal load_def As Object, _
                        ByVal load_func_array As Object, _
                        ByVal load_heatflux_concentrated As Object, _
                        ByRef nodeset As Object, _
                        ByVal load_heatflux_concentrated_nodeset As Object, _
                        ByVal load_heatflux_concentrated_func As Object)
        Dim loadgeom As femap.LoadGeom
        loadgeom = App.feLoadGeom
        Dim temp As Double
        Dim funcID As Integer
        ' start with the first nodeset as each set is associated to one function
        w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
        load_heatflux_concentrated_nodeset.Add(nodeset)
        nodeset = nodeset + 1
        ' loop all nodes for each function
        Do While load_def.NextLoad(loadgeom)
            point_nodeset(loadgeom)
            temp = loadgeom.HeatFlux
            funcID = loadgeom.LoadFunction
        Loop
        w.WriteLine("*")
        If funcID > 0 Then
            load_func_array.Add(funcID)
        End If
        w.WriteLine("LOAD NODAL-HEATFLOW NAME=" & load_def.ID & " MAGNITUD=" & temp)
        w.WriteLine("*")
        load_heatflux_concentrated.add(load_def.ID)
        ' Same shift by one as the temperature list, kept aligned with the other two heat-flow
        ' lists.
        load_heatflux_concentrated_func.add(funcID + 1)
    End Sub

    Sub LoadGeom_Case133(ByVal load_def As Object, _
                         ByVal load_func_array As Object, _
                         ByVal load_nodetemp As Object, _
                         ByRef nodeset As Object, _
                         ByVal load_nodetemp_nodeset As Object, _
                         ByVal load_nodetemp_func As Object)
        Dim loadgeom As femap.LoadGeom
        loadgeom = App.feLoadGeom
        Dim temp As Double
        Dim funcID As Integer
        ' start with the first nodeset as each set is associated to one function
        w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
        load_nodetemp_nodeset.Add(nodeset)
        nodeset = nodeset + 1
        ' loop all nodes for each function
        Do While load_def.NextLoad(loadgeom)
            ' curve_nodeset is called in place of point_nodeset; everything else matches the point
            ' temperature routine.
            curve_nodeset(loadgeom)
            temp = loadgeom.temp
            funcID = loadgeom.TempVsTime
        Loop
        w.WriteLine("*")
        If funcID > 0 Then
            load_func_array.Add(funcID)
        End If
        w.WriteLine("LOAD TEMPERATURE NAME=" & load_def.ID & " MAGNITUD=" & temp)
        w.WriteLine("*")
        load_nodetemp.add(load_def.ID)
        load_nodetemp_func.add(funcID + 1)
    End Sub
    Sub LoadGeom_Case134(ByVal load_def As Object, _
                        ByVal load_func_array As Object, _
                        ByVal load_heatflux_concentrated As Object, _
                        ByRef nodeset As Object, _
                        ByVal load_heatflux_concentrated_nodeset As Object, _
                        ByVal load_heatflux_concentrated_func As Object)
        Dim loadgeom As femap.LoadGeom
        loadgeom = App.feLoadGeom
        Dim temp As Double
        Dim funcID As Integer
        ' start with the first nodeset as each set is associated to one function
        w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
        load_heatflux_concentrated_nodeset.Add(nodeset)
        nodeset = nodeset + 1
        ' loop all nodes for each function
        Do While load_def.NextLoad(loadgeom)
            ' curve_nodeset is called in place of point_nodeset; everything else matches the point
            ' heat-flow routine.
            curve_nodeset(loadgeom)
            temp = loadgeom.HeatFlux
            funcID = loadgeom.LoadFunction
        Loop
        w.WriteLine("*")
        If funcID > 0 Then
            load_func_array.Add(funcID)
        End If
        w.WriteLine("LOAD NODAL-HEATFLOW NAME=" & load_def.ID & " MAGNITUD=" & temp)
        w.WriteLine("*")
        load_heatflux_concentrated.add(load_def.ID)
        load_heatflux_concentrated_func.add(funcID + 1)
    End Sub

    Sub LoadGeom_Case140(ByVal load_def As Object, _
                         ByRef load_func_array As Object, _
                         ByVal model_type As Object, _
                         ByVal prop_topo As Object, _
                         ByVal prop_id As Object, _
                         ByVal load_heatflux_distributed As Object, _
                         ByRef eledgeset As Object, _
                         ByRef load_heatflux_distributed_eledgeset As Object, _
                         ByVal load_heatflux_distributed_func As Object)
        Dim loadgeom As femap.LoadGeom
        loadgeom = App.feLoadGeom
        Dim funcID As Integer
        Dim temp As Double
        ' start with the first edgeset as each set is associated to one function
        If model_type = 0 Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "Heat flux on curve cannot be applied on 3D model in load definition '" & load_def.ID & ".." & load_def.title & "'.")
            Exit Sub
        End If
        ' An element-edge set is used instead of a node set; prop_topo and prop_id are passed to
        ' curve_edgeset with each entry.
        w.WriteLine("ELEDGESET NAME=" & eledgeset & " OPTION=ELEDGE")
        load_heatflux_distributed_eledgeset.Add(eledgeset)
        eledgeset = eledgeset + 1
        ' loop all edges for each function
        Do While load_def.NextLoad(loadgeom)
            curve_edgeset(loadgeom, prop_topo, prop_id)
            temp = loadgeom.HeatFlux
            funcID = loadgeom.LoadFunction
        Loop
        w.WriteLine("*")
        If funcID > 0 Then
            load_func_array.Add(funcID)
        End If
        w.WriteLine("LOAD HEATFLUX NAME=" & load_def.ID & " MAGNITUD=" & temp)
        w.WriteLine("*")
        load_heatflux_distributed.add(load_def.ID)
        ' The function index is shifted by one as in the other routines (0 becomes 1), and stays
        ' aligned with load_heatflux_distributed and its edge-set list.
        load_heatflux_distributed_func.add(funcID + 1)
    End Sub
End Module
