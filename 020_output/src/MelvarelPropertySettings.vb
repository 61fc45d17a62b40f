''' <summary>
''' Writes one element-group block per stored property entry to the shared writer MelvarelOutput.w,
''' reading each entry's settings from FEMAP user data. A "prop" header supplies the count of
''' entries. Each entry sits under the title "prop_" plus its index and gives the property ID, which
''' is loaded into feProp. The property's element type decides how many more values are read and
''' which EGROUP keyword is written. For 2D solid, 3D solid and shell types, a positive yield value
''' also writes a bilinear plastic material line for the property's material.
''' </summary>
Module MelvarelPropertySettings
    Public Sub property_melvarel(prop_topo, prop_id_array)
        Dim feProp As femap.Prop
        feProp = main.App.feProp
        Dim feMatl As femap.Matl
        feMatl = main.App.feMatl
        Dim nFemapTitleValue As Integer
        Dim loop_var As Integer
        Dim prop_count As Integer
        Dim prop_topo_id As Integer
        Dim pmat_grade, prop_id As Integer
        Dim title_string As String

        Dim feUserData As femap.UserData
        feUserData = main.App.feUserData
        'check if files ready to read
        nFemapTitleValue = feUserData.GetTitle("prop")
        Call feUserData.ReadLong(prop_count)
        Call feUserData.Truncate(0)
        ' The loop runs only when the "prop" header was found and
        ' holds a positive count.
        If nFemapTitleValue = femap.zReturnCode.FE_OK And prop_count > 0 Then
            ' Entries are numbered from 1, so with prop_count = 3 the titles "prop_1" to "prop_3"
            ' are read in turn.
            For loop_var = 1 To prop_count
                nFemapTitleValue = feUserData.GetTitle("prop_" & loop_var)
                ' The string is reset before each read so that a value from the previous entry is
                ' not passed back into ReadString.
                title_string = ""
                ' The leading long is read only to move the read position past it, so that the
                ' next read returns the property ID string.
                Call feUserData.ReadLong(prop_topo_id)
                Call feUserData.ReadString(title_string)
                ' Val takes the leading number from the string, so "12" gives property 12, and a
                ' string with no leading digits gives 0.
                pmat_grade = Val(title_string)

                Call feProp.Get(pmat_grade)
                prop_id = pmat_grade
                ' The reads in each case follow the entry's layout after the ID: trusses, beams
                ' and springs hold two doubles, shells three, and 2D and 3D solids three doubles
                ' plus a long. Element types with no matching case write nothing and read no
                ' further values.
                Select Case feProp.type

                    Case femap.zElementType.FET_L_ROD
                        Dim birth1, death1 As Double
                        birth1 = 0
                        death1 = 0

                        Call feUserData.ReadDouble(birth1)
                        Call feUserData.ReadDouble(death1)

                        ' Each group is written as a "*" line with the property title, the EGROUP
                        ' line, then a lone "*" line. The numbers are joined with &, so they take
                        ' the current culture's number format.
                        MelvarelOutput.w.WriteLine("* " & feProp.title)
                        MelvarelOutput.w.WriteLine("EGROUP TRUSS NAME=" & prop_id & " TBIRTH=" & birth1 & " TDEATH=" & death1)
                        MelvarelOutput.w.WriteLine("*")

                    Case femap.zElementType.FET_L_BAR, femap.zElementType.FET_L_BEAM
                        Dim birth2, death2 As Double
                        birth2 = 0
                        death2 = 0

                        Call feUserData.ReadDouble(birth2)
                        Call feUserData.ReadDouble(death2)

                        MelvarelOutput.w.WriteLine("* " & feProp.title)
                        MelvarelOutput.w.WriteLine("EGROUP BEAM NAME=" & prop_id & " TBIRTH=" & birth2 & " TDEATH=" & death2)
                        MelvarelOutput.w.WriteLine("*")

                    Case femap.zElementType.FET_L_PLANE_STRAIN, femap.zElementType.FET_P_PLANE_STRAIN, femap.zElementType.FET_L_AXISYM, femap.zElementType.FET_P_AXISYM
                        Dim birth3, death3, yield3 As Double
                        birth3 = 0
                        death3 = 0
                        yield3 = 0
                        Dim ref3 As Integer
                        ref3 = 0
                        ' ref3 selects the reference by position: 0 is GLOBAL, 1 MATERIAL and 2
                        ' LOCAL. Any other stored value throws IndexOutOfRangeException.
                        Dim strress_ref() As String = {"GLOBAL", "MATERIAL", "LOCAL"}

                        Call feUserData.ReadDouble(birth3)
                        Call feUserData.ReadDouble(death3)
                        Call feUserData.ReadDouble(yield3)
                        Call feUserData.ReadLong(ref3)

                        MelvarelOutput.w.WriteLine("* " & feProp.title)
                        MelvarelOutput.w.WriteLine("EGROUP TWODSOLID NAME=" & prop_id & " TBIRTH=" & birth3 & " TDEATH=" & death3 & " STRESSREFERENCE=" & strress_ref(ref3))
                        MelvarelOutput.w.WriteLine("*")

                        ' The material line is written only for a strictly positive yield, and it
                        ' uses the material ID linked to the property, not the property ID. For
                        ' example, yield 250 on material 5 writes "MATERIAL PLASTIC-BILINEAR
                        ' NAME=5 EPA=250".
                        If yield3 > 0 Then
                            Call feMatl.Get(feProp.matlID)
                            MelvarelOutput.w.WriteLine("* " & feMatl.title)
                            MelvarelOutput.w.WriteLine("MATERIAL PLASTIC-BILINEAR NAME=" & feMatl.ID & " EPA=" & yield3)
                            MelvarelOutput.w.WriteLine("*")
                        End If

                    Case femap.zElementType.FET_L_SOLID, femap.zElementType.FET_P_SOLID
                        Dim birth4, death4, yield4 As Double
                        birth4 = 0
                        death4 = 0
                        yield4 = 0
                        Dim ref4 As Integer
                        ref4 = 0
                        ' 3D solids offer only two references, so here ref4 must be 0 (GLOBAL) or
                        ' 1 (MATERIAL).
                        Dim strress_ref() As String = {"GLOBAL", "MATERIAL"}

                        Call feUserData.ReadDouble(birth4)
                        Call feUserData.ReadDouble(death4)
                        Call feUserData.ReadDouble(yield4)
                        Call feUserData.ReadLong(ref4)

                        MelvarelOutput.w.WriteLine("* " & feProp.title)
                        MelvarelOutput.w.WriteLine("EGROUP THREEDSOLID NAME=" & prop_id & " TBIRTH=" & birth4 & " TDEATH=" & death4 & " STRESSREFERENCE=" & strress_ref(ref4))
                        MelvarelOutput.w.WriteLine("*")

                        If yield4 > 0 Then
                            Call feMatl.Get(feProp.matlID)
                            MelvarelOutput.w.WriteLine("* " & feMatl.title)
                            MelvarelOutput.w.WriteLine("MATERIAL PLASTIC-BILINEAR NAME=" & feMatl.ID & " EPA=" & yield4)
                            MelvarelOutput.w.WriteLine("*")
                        End If

                    Case femap.zElementType.FET_L_MEMBRANE, femap.zElementType.FET_P_MEMBRANE, femap.zElementType.FET_L_PLATE, femap.zElementType.FET_P_PLATE
                        Dim birth5, death5, yield5 As Double
                        birth5 = 0
                        death5 = 0
                        yield5 = 0

                        Call feUserData.ReadDouble(birth5)
                        Call feUserData.ReadDouble(death5)
                        Call feUserData.ReadDouble(yield5)

                        MelvarelOutput.w.WriteLine("* " & feProp.title)
                        ' Shell groups are written without a STRESSREFERENCE field, and no
                        ' reference long is read for them.
                        MelvarelOutput.w.WriteLine("EGROUP SHELL NAME=" & prop_id & " TBIRTH=" & birth5 & " TDEATH=" & death5)
                        MelvarelOutput.w.WriteLine("*")

                        If yield5 > 0 Then
                            Call feMatl.Get(feProp.matlID)
                            MelvarelOutput.w.WriteLine("* " & feMatl.title)
                            MelvarelOutput.w.WriteLine("MATERIAL PLASTIC-BILINEAR NAME=" & feMatl.ID & " EPA=" & yield5)
                            MelvarelOutput.w.WriteLine("*")
                        End If

                    ' Laminate plates match this case so that nothing is read or written for them.
                    Case femap.zElementType.FET_L_LAMINATE_PLATE, femap.zElementType.FET_P_LAMINATE_PLATE


                    ' All five spring, DOF-spring, gap and grounded spring types share the SPRING
                    ' group keyword.
                    Case femap.zElementType.FET_L_SPRING, femap.zElementType.FET_L_DOF_SPRING, femap.zElementType.FET_L_GAP, femap.zElementType.FET_L_SPRING_TO_GROUND, femap.zElementType.FET_L_DOF_SPRING_TO_GROUND
                        Dim birth7, death7 As Double
                        birth7 = 0
                        death7 = 0

                        Call feUserData.ReadDouble(birth7)
                        Call feUserData.ReadDouble(death7)

                        MelvarelOutput.w.WriteLine("* " & feProp.title)
                        MelvarelOutput.w.WriteLine("EGROUP SPRING NAME=" & prop_id & " TBIRTH=" & birth7 & " TDEATH=" & death7)
                        MelvarelOutput.w.WriteLine("*")
                End Select
            Next loop_var
        End If
    End Sub
End Module
