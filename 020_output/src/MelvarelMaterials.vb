' Writes out every material in the FEMAP model, plus two checks for temperature-dependent
' functions. The solution-setting text is first turned into a numeric option. Each material is
' then sent, by type, to a structural writer, a thermal writer, or both. Hyperelastic and fluid
' materials only raise an error message. The two check routines report problems through FEMAP
' messages and by setting a ByRef error flag, and they never throw.
Partial Module MelvarelMaterials

  Public Sub materials(ByVal model_type)

    '   get current material
    Dim mat As femap.Matl = App.feMatl
    Dim func As femap.Function = App.feFunction()
    '---------------------------------
    '   Current Material Settings
    '---------------------------------
    Dim imat, mmat, fmat, tmat As Object, tmp As Integer
    Dim tmc_option As Integer = 0

    ' Any setting not listed here leaves tmc_option at 0, so the model is handled like "NO" and
    ' only structural data is written.
    Select Case MelvarelTMCSolutionSettings.tmc_model
      Case "NO"
        tmc_option = 0
      Case "ONEWAY"
        tmc_option = 1
      Case "ITERATIVE"
        tmc_option = 2
      Case "DIRECT"
        tmc_option = 3
      Case "HEAT"
        tmc_option = 4
    End Select

    ' The loop steps through the materials one at a time with mat.Next(), and the imat, mmat, fmat
    ' and tmat arrays are reread for each material.
    Do While mat.Next()
      '------------------------------------
      '   write out material properties
      '------------------------------------
      Dim temp As Integer = mat.type
      imat = mat.imat
      mmat = mat.mmat
      fmat = mat.fmat

      tmat = mat.tmat
      tmp = imat(2)
      ' For the linear types the pattern is the same: option 0 writes structural data only,
      ' options 1 to 3 write structural data and then thermal data, and option 4 writes thermal
      ' data only. Every orthotropic and anisotropic variant shares mat_t_ortho for its thermal
      ' part.
      Select Case temp
        Case zMaterialType.FMT_ISO  '   LINEAR ISOTROPIC
          Select Case tmc_option
            Case 0
              mat_s_iso(mat, imat, mmat, tmat)
            Case 1, 2, 3
              mat_s_iso(mat, imat, mmat, tmat)
              mat_t_iso(mat, imat, mmat, tmat, tmc_option)
            Case 4
              mat_t_iso(mat, imat, mmat, tmat, tmc_option)
          End Select
        Case zMaterialType.FMT_ORTHO2D       '   LINEAR ORTHOTROPIC 2-D
          Select Case tmc_option
            Case 0
              mat_s_ortho_2D(mat, imat, mmat, tmat)
            Case 1, 2, 3
              mat_s_ortho_2D(mat, imat, mmat, tmat)
              mat_t_ortho(mat, imat, mmat, tmat, tmc_option)
            Case 4
              mat_t_ortho(mat, imat, mmat, tmat, tmc_option)
          End Select
        Case zMaterialType.FMT_ORTHO3D  '   LINEAR ORTHOTROPIC 3-D or engineering constant
          ' condition material constants for 2D elements
          Select Case tmc_option
            Case 0
              ' Only the 3-D orthotropic writer receives model_type.
              mat_s_ortho_3D(mat, imat, mmat, tmat, model_type)
            Case 1, 2, 3
              mat_s_ortho_3D(mat, imat, mmat, tmat, model_type)
              mat_t_ortho(mat, imat, mmat, tmat, tmc_option)
            Case 4
              mat_t_ortho(mat, imat, mmat, tmat, tmc_option)
          End Select
        Case zMaterialType.FMT_ANISO2D  '   LINEAR ANISOTROPIC 2-D
          Select Case tmc_option
            Case 0
              mat_s_aniso_2D(mat, imat, mmat, tmat)
            Case 1, 2, 3
              mat_s_aniso_2D(mat, imat, mmat, tmat)
              mat_t_ortho(mat, imat, mmat, tmat, tmc_option)
            Case 4
              mat_t_ortho(mat, imat, mmat, tmat, tmc_option)
          End Select
        Case zMaterialType.FMT_ANISO3D  '   LINEAR ANISOTROPIC 3-D
          Select Case tmc_option
            Case 0
              mat_s_aniso_3D(mat, imat, mmat, tmat)
            Case 1, 2, 3
              mat_s_aniso_3D(mat, imat, mmat, tmat)
              mat_t_ortho(mat, imat, mmat, tmat, tmc_option)
            Case 4
              mat_t_ortho(mat, imat, mmat, tmat, tmc_option)
          End Select
        Case zMaterialType.FMT_HYPER
          App.feAppMessage(zMessageColor.FCM_ERROR, "Hyperelastic material is not supported")
        ' General materials ignore tmc_option and pass fmat instead of tmat.
        Case zMaterialType.FMT_GENERAL 'FEMAP general material
          mat_general(mat, imat, mmat, fmat)
        Case zMaterialType.FMT_FLUID
          App.feAppMessage(zMessageColor.FCM_ERROR, "Fluid material is not supported")
      End Select
    Loop
    ' The count comes from mat.CountSet and not from a tally kept in the loop, so materials
    ' reported as unsupported are still included.
    App.feAppMessage(zMessageColor.FCM_NORMAL, mat.CountSet & " Material(s) Translated.")
  End Sub

  ''' <summary>
  ''' func_error is only ever set to True, never reset, so a caller can run several checks and test
  ''' the flag once. A function of type 2 or 19 with at least two points passes. A listcount of 1
  ''' fails even when the type is valid.
  ''' </summary>
  Sub function_check1(ByVal mat_ID, ByVal func_ID, ByVal func_type, ByVal listcount, ByVal s, ByRef func_error)
    'check function type and listcount

    If func_type <> 2 _
        And func_type <> 19 Then
      App.feAppMessage(zMessageColor.FCM_ERROR, "Type of function " & func_ID & " in Materials " & mat_ID & " is not supported. " & _
                       "You must select a type 2 (vs. Temperature) or type 19 (vs. Temp (TABLEM1 Linear,Linear)) function.")
      func_error = True
    End If

    If listcount <= 1 Then
      App.feAppMessage(zMessageColor.FCM_ERROR, "At lease 2 data points are required to define a temperature dependent curve for " & s & ".")
      func_error = True
    End If
  End Sub

  ''' <summary>
  ''' Both checks always run, so differing counts still go on to the temperature comparison. The
  ''' loop is bounded by listcount2, so func_t2 must hold at least that many entries.
  ''' </summary>
  Sub function_check2(ByVal func_t1, ByVal func_t2, ByVal listcount1, ByVal listcount2, ByVal s1, ByVal s2, ByRef func_error)
    'check listcount over different functions

    If listcount1 <> listcount2 Then
      App.feAppMessage(zMessageColor.FCM_ERROR, s1 & " function and " & s2 & " function have different number of entries.")
      func_error = True
    End If

    For i As Integer = 0 To listcount2 - 1
      '   check temperature profile
      If Array.IndexOf(func_t1, func_t2(i)) < 0 Then
        App.feAppMessage(zMessageColor.FCM_ERROR, "Temperature " & func_t2(i) & " used in " & s2 & " function is not in the " & s1 & " function.")
        func_error = True
        Exit For
      End If
    Next i

  End Sub
  
End Module
