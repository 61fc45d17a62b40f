' Lets the user edit a list of turbulent k-epsilon fluid material records stored in the running
' FEMAP model's user data. On load it reads a header record, material_turbulent_KE, holding the
' material count and the last issued ID. It then reads one record per material,
' material_turbulent_KE_<n>, into MAT_zalmeria_Turbulent_K_Epsilon objects kept in a 1-based
' Collection, and fills the material_id list and 29 text boxes. Changing the selected ID first
' copies the boxes back into the previously shown record through material_save, then shows the new
' one. Add, Delete, Save and Discard keep the list, the collection and the counters index,
' selectedIndex and previousIndex in step, while the TextChanged and CheckedChanged handlers
' compare each control with the stored record to switch Save and Discard. OK writes the header and
' every record back in the same field order the loader reads, then closes the form.
Imports femap
Public Class Form2

    ''' <summary>
    ''' Holds the material records in the order of material_id's items: collection position n
    ''' (1-based) belongs to list item n-1, so every add and remove must touch both in step.
    ''' OK_Button_Click writes the records in this order, and Form2_Load rebuilds the collection
    ''' from stored records 1 to count.
    ''' </summary>
    Dim Material_Zalmeria_Turbulent_KE As New Collection
    ''' <summary>
    ''' Highest material ID handed out so far. It is stored in the header record beside the material
    ''' count and read back on load. Add_Button_Click raises it to make each new ID, and
    ''' material_id_SelectedIndexChanged compares the selected item against it to spot a freshly
    ''' added entry.
    ''' </summary>
    Dim index As Integer = 0
    ''' <summary>
    ''' 1-based collection position of the record shown in the boxes. Save, Discard, OK and all
    ''' change-tracking handlers index the collection with it. ComboBox1_TextChanged treats 0 as no
    ''' record shown yet.
    ''' </summary>
    Dim selectedIndex As Integer
    ''' <summary>
    ''' Position of the record shown before the latest selection change; 0 means there is nothing to
    ''' write back. material_id_SelectedIndexChanged saves the boxes into this position before
    ''' showing another record. Delete_Button_Click sets it to 0 so the boxes of a removed record
    ''' are not saved into the record that moves into its place.
    ''' </summary>
    Dim previousIndex As Integer = 0
    ''' <summary>
    ''' Set by Add_Button_Click and consumed by material_id_SelectedIndexChanged, which creates the
    ''' default record for the new ID only while this flag is True and then clears it. Because of
    ''' that, selecting the same ID again later does not append a second record.
    ''' </summary>
    Dim indexAdded As Boolean = False

    ' Mono's Form.Close validates every box, hidden and empty ones too, and would keep the
    ' dialog open; a bad entry still gets its message when the user leaves the box.
    Public Overrides Function ValidateChildren() As Boolean
        ' Returning True lets Close proceed however many boxes hold text that would fail their own
        ' checks, so OK and the form's close path depend on this override.
        Return True
    End Function

    ''' <summary>
    ''' Runs once when the form opens. It attaches to FEMAP, loads the header and each stored
    ''' material, and fills the list and boxes. With no stored materials it disables the editing
    ''' controls until Add_Button_Click turns them back on.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With On Error Resume Next, a failing call below is skipped and the method carries on, so
        ' a missing record does not stop the load. Only the GetObject failure is checked, and it
        ' ends the method.
        On Error Resume Next
        Dim model As femap.model
        ' GetObject with an empty path and a class name attaches to an already running FEMAP model
        ' instead of starting a new one.
        model = GetObject(, "femap.model")
        ' A non-zero Err.Number here means no model could be reached. The method exits before the
        ' Else branch below, so the controls keep their designer state rather than being disabled.
        If Err.Number Then
            Exit Sub
        End If

        Dim userData1 As femap.UserData
        ' The UserData object serves as a buffer: GetTitle fetches a named record into it, and the
        ' Read calls take its values back in the order OK_Button_Click wrote them.
        userData1 = model.feUserData
        Dim number_materials As Integer
        Dim rc As Integer

        'read back the material properties
        rc = userData1.GetTitle("material_turbulent_KE")
        ' Header layout is the material count followed by the last issued ID, matching the two
        ' WriteLong calls at the start of OK_Button_Click. index is read straight into the form
        ' field.
        userData1.ReadLong(number_materials)
        userData1.ReadLong(index)
        ' Truncate(0) is called after the header and after each material, the same pattern
        ' OK_Button_Click follows after each PutTitle, so each record is handled in its own fresh
        ' buffer.
        userData1.Truncate(0)

        ' The code treats FE_OK from GetTitle as the header having been found. A header holding zero
        ' materials falls into the Else branch like a missing one.
        If (rc = zReturnCode.FE_OK) And number_materials > 0 Then

            ' These locals carry one record from the buffer into the
            ' MAT_zalmeria_Turbulent_K_Epsilon constructor and are overwritten on each loop pass.
            Dim count As Integer
            Dim density As Double
            Dim viscosity As Double
            Dim specific_heat As Double
            Dim bulk_modulus As Double
            Dim thermal_conductivity As Double
            Dim reference_temperature As Double
            Dim surface_tension As Double
            Dim volume_expansion As Double
            Dim specific_heat_volume As Double
            Dim heat_generation As Double
            Dim gravity_x As Double
            Dim gravity_y As Double
            Dim gravity_z As Double
            Dim C1 As Double
            Dim C2 As Double
            Dim C3 As Double
            Dim Cmu As Double
            Dim Distance_wall As Double
            Dim Sigma_k As Double
            Dim Sigma_t As Double
            Dim Sigma_epsilon As Double
            Dim vonKaman As Double
            Dim Layer_cl As Double
            Dim Layer_am As Double
            Dim Layer_ae As Double
            Dim Layer_minR As Double
            Dim Layer_maxR As Double
            Dim Layer_perfer As Double

            Dim id As Integer
            Dim descrip As String = ""
            Dim KE_type As String = ""
            Dim Layer_model As String = ""

            ' Records are named by their 1-based collection position, not by material ID: with IDs
            ' 1, 3 and 4 stored, the titles run from material_turbulent_KE_1 to
            ' material_turbulent_KE_3. The read order here, the write order in OK_Button_Click and
            ' the constructor's argument order must stay identical, or every later field shifts by
            ' one.
            For count = 1 To number_materials
                rc = userData1.GetTitle("material_turbulent_KE_" & count)
                userData1.ReadLong(id)
                userData1.ReadString(descrip)
                userData1.ReadDouble(density) 'Density
                userData1.ReadDouble(viscosity) 'Viscosity
                userData1.ReadDouble(specific_heat) 'specific_heat
                userData1.ReadDouble(bulk_modulus)  'bulk_modulus
                userData1.ReadDouble(thermal_conductivity) 'thermal_conductivity
                userData1.ReadDouble(reference_temperature) 'reference_temperature
                userData1.ReadDouble(surface_tension) 'surface_tension
                userData1.ReadDouble(volume_expansion) 'volume_expansion
                userData1.ReadDouble(specific_heat_volume) 'specific_heat_volume
                userData1.ReadDouble(heat_generation) 'heat_generation
                userData1.ReadString(KE_type)
                userData1.ReadDouble(gravity_x) 'gravity_X
                userData1.ReadDouble(gravity_y) 'gravity_y
                userData1.ReadDouble(gravity_z) 'gravity_z
                userData1.ReadDouble(C1) 'C1
                userData1.ReadDouble(C2) 'C2
                userData1.ReadDouble(C3) 'C3
                userData1.ReadDouble(Cmu) 'Cmu
                userData1.ReadDouble(Sigma_k) 'Sigma_k
                userData1.ReadDouble(Sigma_t) 'Sigma_t
                userData1.ReadDouble(Sigma_epsilon) 'Sigma_epsilon
                userData1.ReadDouble(vonKaman) 'vonKaman
                userData1.ReadDouble(Distance_wall) 'Distance_wall
                userData1.ReadString(Layer_model) 'layer_model
                userData1.ReadDouble(Layer_cl) 'Layer_cl
                userData1.ReadDouble(Layer_am) 'Layer_am
                userData1.ReadDouble(Layer_ae) 'Layer_ae
                userData1.ReadDouble(Layer_minR) 'Layer_minR
                userData1.ReadDouble(Layer_maxR) 'Layer_maxR
                userData1.ReadDouble(Layer_perfer) 'Layer_perfer
                ' The new record lands at collection position count, the same position its ID
                ' takes in material_id on the next line.
                Material_Zalmeria_Turbulent_KE.Add(New MAT_zalmeria_Turbulent_K_Epsilon(id, descrip, density, viscosity, specific_heat, bulk_modulus, thermal_conductivity, reference_temperature, surface_tension, volume_expansion, specific_heat_volume, heat_generation, KE_type, gravity_x, gravity_y, gravity_z, C1, C2, C3, Cmu, Sigma_k, Sigma_t, Sigma_epsilon, vonKaman, Distance_wall, Layer_model, Layer_cl, Layer_am, Layer_ae, Layer_minR, Layer_maxR, Layer_perfer))
                material_id.Items.Add(id)
                ' Selecting the ID raises material_id_SelectedIndexChanged. When analysis_program
                ' and material_model are on their first entries, that handler displays this record
                ' and sets previousIndex, so on the next pass the boxes are saved back into the
                ' prior record before the next one is shown.
                material_id.SelectedItem = id
                ' The last loop pass leaves the final stored record selected and displayed in
                ' every box.
                TextBox1.Text = descrip
                TextBox2.Text = density
                TextBox3.Text = viscosity
                TextBox4.Text = specific_heat
                TextBox5.Text = bulk_modulus
                TextBox6.Text = thermal_conductivity
                TextBox7.Text = reference_temperature
                TextBox8.Text = surface_tension
                TextBox9.Text = volume_expansion
                TextBox10.Text = specific_heat_volume
                TextBox11.Text = heat_generation
                TextBox12.Text = gravity_x
                TextBox13.Text = gravity_y
                TextBox14.Text = gravity_z
                TextBox15.Text = C1
                TextBox16.Text = C2
                TextBox17.Text = C3
                TextBox18.Text = Cmu
                TextBox19.Text = Sigma_k
                TextBox20.Text = Sigma_t
                TextBox21.Text = Sigma_epsilon
                TextBox22.Text = vonKaman
                TextBox23.Text = Distance_wall
                TextBox24.Text = Layer_cl
                TextBox25.Text = Layer_am
                TextBox26.Text = Layer_ae
                TextBox27.Text = Layer_minR
                TextBox28.Text = Layer_maxR
                TextBox29.Text = Layer_perfer

                ' A type string other than STANDARD or RNG leaves both radio buttons as they were.
                If KE_type = "STANDARD" Then RadioButton1.Checked = True
                If KE_type = "RNG" Then RadioButton2.Checked = True


                ' Stored layer codes map to the entries that analysis_program_SelectedIndexChanged
                ' puts in ComboBox1: OFF to OFF, ON to with Default Constants, and INPUT to with
                ' Input Constants. Any other code leaves the box unchanged.
                Select Case Layer_model
                    Case "OFF"
                        ComboBox1.Text = "OFF"
                    Case "ON"
                        ComboBox1.Text = "with Default Constants"
                    Case "INPUT"
                        ComboBox1.Text = "with Input Constants"
                End Select

                userData1.Truncate(0)
            Next
        Else
            ' Reached when the header is missing or reports zero materials. Editing stays off
            ' until Add_Button_Click runs. index is reset so the first Add issues ID 1, even if
            ' the header held a higher last ID.
            material_id.Enabled = False
            TextBox1.Enabled = False
            zalmeria_k_epsilon.Enabled = False
            Delete_Button.Enabled = False
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
            index = 0
        End If
    End Sub

    ''' <summary>
    ''' Fills the model and layer choices for the chosen analysis program. Only the first entry has
    ''' a case, so choosing any other program leaves both lists as they were.
    ''' </summary>
    Private Sub analysis_program_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles analysis_program.SelectedIndexChanged
        Select Case analysis_program.SelectedIndex

            Case 0 'MELVAREL CFD
                material_model.Items.Clear()
                material_model.Items.Add("K-Epsilon Standard/RNG Model")
                material_model.Text = "K-Epsilon Standard/RNG Model"
                material_model.SelectedItem = "K-Epsilon Standard/RNG Model"

                ' The three layer entries must stay in this order. material_save maps index 0, 1
                ' and 2 to OFF, ON and INPUT, and ComboBox1_SelectedIndexChanged enables the input
                ' boxes only for index 2.
                ComboBox1.Items.Clear()
                ComboBox1.Items.Add("OFF")
                ComboBox1.Items.Add("with Default Constants")
                ComboBox1.Items.Add("with Input Constants")
                ' Selecting OFF raises ComboBox1's change handlers, which disable GroupBox4 and
                ' the last three boxes.
                ComboBox1.SelectedItem = "OFF"

        End Select
    End Sub


    ''' <summary>
    ''' Switches the displayed record. It first commits the boxes into the previously shown record,
    ''' then appends the default record for a newly added ID, and finally copies the selected record
    ''' into every box and control.
    ''' </summary>
    Private Sub material_id_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles material_id.SelectedIndexChanged
        ' A cleared selection (-1), raised while an entry is removed, has no record to show.
        If material_id.SelectedIndex < 0 Then Exit Sub
        ' Converts the 0-based list index to the 1-based collection position.
        selectedIndex = material_id.SelectedIndex + 1
        ' Example: record 2 is shown and the user picks the first list item. selectedIndex becomes
        ' 1, material_save(2) keeps the edits of record 2, record 1 is shown and previousIndex
        ' becomes 1. Save and Discard go off because nothing is left unsaved.
        If (previousIndex > 0) Then
            material_save(previousIndex)
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        End If

        ' Display only happens for the first analysis program and first material model. Otherwise
        ' the handler still saves back and updates previousIndex, but leaves the boxes alone.
        Select Case analysis_program.SelectedIndex
            Case 0 'MELVAREL
                Select Case material_model.SelectedIndex
                    Case 0 'K-Epsilon Standard/RNG Model
                        ' Add_Button_Click appends the new ID at the end of the list and raises
                        ' this handler with indexAdded set, so the default record is appended at
                        ' the end of the collection and its position equals selectedIndex.
                        ' Example: three records and index 3; Add makes ID 4 at list position 3,
                        ' selectedIndex becomes 4, and the record appended here becomes collection
                        ' item 4.
                        If material_id.SelectedItem = index And indexAdded Then
                            ' The new record carries ID index, an empty description, STANDARD
                            ' type, layer model OFF and the fixed starting values listed in this
                            ' call.
                            Material_Zalmeria_Turbulent_KE.Add(New MAT_zalmeria_Turbulent_K_Epsilon(index, "", 0, 0, 0, 1.0E+20, 0, 0, 0, 0, 0, 0, "STANDARD", 0, 0, 0, 1.44, 1.92, 0.8, 0.09, 1, 0.9, 1.3, 0.4, 70, "OFF", 2.43, 100, 100, 50, 400, 10))
                            indexAdded = False
                        End If


                        ' Each assignment raises that box's TextChanged handler, which compares
                        ' against this same record. selectedIndex is already updated, so those
                        ' handlers see the record being shown.
                        TextBox1.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getDescrip
                        TextBox2.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getDensity()
                        TextBox3.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getViscosity()
                        TextBox4.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSpecific_heat()
                        TextBox5.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getBulk_modulus()
                        TextBox6.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getThermal_conductivity()
                        TextBox7.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getReference_temperature()
                        TextBox8.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSurface_tension()
                        TextBox9.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getVolume_expansion()
                        TextBox10.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSpecific_heat_volume()
                        TextBox11.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getHeat_generation()
                        TextBox12.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getGravity_x()
                        TextBox13.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getGravity_y()
                        TextBox14.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getGravity_z()
                        TextBox15.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getC1()
                        TextBox16.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getC2()
                        TextBox17.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getC3()
                        TextBox18.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getCmu()
                        TextBox19.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSigma_k()
                        TextBox20.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSigma_t()
                        TextBox21.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSigma_epsilon()
                        TextBox22.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getvon_kaman()
                        TextBox23.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getDistance_wall()
                        TextBox24.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_cl()
                        TextBox25.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_am()
                        TextBox26.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_ae()
                        TextBox27.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_minR()
                        TextBox28.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_maxR()
                        TextBox29.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_perfer()



                        ' Changing the radio buttons and the layer entry raises their own
                        ' handlers, which compare against this record and set Save and Discard.
                        If Material_Zalmeria_Turbulent_KE(selectedIndex).getKE_type() = "STANDARD" Then RadioButton1.Checked = True
                        If Material_Zalmeria_Turbulent_KE(selectedIndex).getKE_type() = "RNG" Then RadioButton2.Checked = True

                        Select Case Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_model
                            Case "OFF"
                                ComboBox1.Text = "OFF"
                            Case "ON"
                                ComboBox1.Text = "with Default Constants"
                            Case "INPUT"
                                ComboBox1.Text = "with Input Constants"
                        End Select
                End Select


        End Select
        ' Remembered so that the next selection change saves these boxes back, unless
        ' Delete_Button_Click resets it to 0 first.
        previousIndex = selectedIndex

    End Sub

    ''' <summary>
    ''' Only with Input Constants (index 2) enables GroupBox4 and boxes 27 to 29, the minR, maxR and
    ''' perfer values. OFF and with Default Constants disable them, and boxes 24 to 26 are not
    ''' toggled here.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Select Case ComboBox1.SelectedIndex
            Case 0 '"OFF"
                GroupBox4.Enabled = False
                TextBox27.Enabled = False
                TextBox28.Enabled = False
                TextBox29.Enabled = False
            Case 1   '"with Default Constants"
                GroupBox4.Enabled = False
                TextBox27.Enabled = False
                TextBox28.Enabled = False
                TextBox29.Enabled = False
            Case 2   '"with Input Constants"
                GroupBox4.Enabled = True
                TextBox27.Enabled = True
                TextBox28.Enabled = True
                TextBox29.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Writes every record back to the model and closes the form. On Error Resume Next lets a
    ''' failing write fall through to the Err.Number check at the end, which keeps the dialog open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Dim model As femap.model
        model = GetObject(, "femap.model")
        ' Without a model nothing can be written, so the form closes after the message and the
        ' session's edits are not kept.
        If Err.Number Then
            MsgBox("No FEMAP model could be reached. The materials were not written.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If

        ' index 0 means no ID was ever issued or all were deleted, so there is no shown record to
        ' commit. Otherwise the boxes are copied into the current record so that unsaved edits are
        ' written too.
        If Not index = 0 Then
            material_save(selectedIndex)
        End If

        Dim Layer_cl As Double
        Dim Layer_am As Double
        Dim Layer_ae As Double
        Dim Layer_minR As Double
        Dim Layer_maxR As Double
        Dim Layer_perfer As Double
        Dim C1 As Double
        Dim C2 As Double
        Dim C3 As Double
        Dim Cmu As Double
        Dim Sigma_k As Double
        Dim Sigma_t As Double
        Dim Sigma_epsilon As Double
        Dim vonKaman As Double
        Dim Distance_wall As Double
        Dim gravity_x As Double
        Dim gravity_y As Double
        Dim gravity_z As Double
        Dim density As Double
        Dim viscosity As Double
        Dim specific_heat As Double
        Dim thermal_conductivity As Double
        Dim bulk_modulus As Double
        Dim surface_tension As Double
        Dim volume_expansion As Double
        Dim reference_temperature As Double
        Dim specific_heat_volume As Double
        Dim heat_generation As Double
        Dim count As Integer
        Dim blank As Integer
        Dim id As Integer
        Dim descrip As String = ""
        Dim KE_type As String = ""
        Dim Layer_model As String = ""

        Dim outputUserData As femap.UserData
        outputUserData = model.feUserData

        ' The header goes first: the record count and the last issued ID, in the order Form2_Load
        ' reads them. Writing Count rather than index lets gaps left by deletions pass: with IDs
        ' 1, 3 and 4 the count is 3 while index stays 4.
        outputUserData.WriteLong(Material_Zalmeria_Turbulent_KE.Count) ' write the first userdata record, an integer
        outputUserData.WriteLong(index)
        ' PutTitle stores the buffered header values under this title, and Truncate(0) follows
        ' before the first material is written.
        blank = outputUserData.PutTitle("material_turbulent_KE")
        outputUserData.Truncate(0)

        descrip = ""

        ' Records are written under titles numbered by collection position from 1 to Count. After
        ' deletions the positions are still contiguous, so the load loop finds every record.
        For count = 1 To Material_Zalmeria_Turbulent_KE.Count
            id = Material_Zalmeria_Turbulent_KE(count).getID
            descrip = Material_Zalmeria_Turbulent_KE(count).getDescrip
            density = Material_Zalmeria_Turbulent_KE(count).getDensity()
            viscosity = Material_Zalmeria_Turbulent_KE(count).getViscosity()
            specific_heat = Material_Zalmeria_Turbulent_KE(count).getSpecific_heat()
            bulk_modulus = Material_Zalmeria_Turbulent_KE(count).getBulk_modulus()
            thermal_conductivity = Material_Zalmeria_Turbulent_KE(count).getThermal_conductivity()
            reference_temperature = Material_Zalmeria_Turbulent_KE(count).getReference_temperature()
            surface_tension = Material_Zalmeria_Turbulent_KE(count).getSurface_tension()
            volume_expansion = Material_Zalmeria_Turbulent_KE(count).getVolume_expansion()
            specific_heat_volume = Material_Zalmeria_Turbulent_KE(count).getSpecific_heat_volume()
            heat_generation = Material_Zalmeria_Turbulent_KE(count).getHeat_generation()
            KE_type = Material_Zalmeria_Turbulent_KE(count).getKE_type
            gravity_x = Material_Zalmeria_Turbulent_KE(count).getGravity_x
            gravity_y = Material_Zalmeria_Turbulent_KE(count).getGravity_y
            gravity_z = Material_Zalmeria_Turbulent_KE(count).getGravity_z
            C1 = Material_Zalmeria_Turbulent_KE(count).getC1
            C2 = Material_Zalmeria_Turbulent_KE(count).getC2
            C3 = Material_Zalmeria_Turbulent_KE(count).getC3
            Cmu = Material_Zalmeria_Turbulent_KE(count).getCmu
            Sigma_k = Material_Zalmeria_Turbulent_KE(count).getSigma_k
            Sigma_t = Material_Zalmeria_Turbulent_KE(count).getSigma_t
            Sigma_epsilon = Material_Zalmeria_Turbulent_KE(count).getSigma_epsilon
            vonKaman = Material_Zalmeria_Turbulent_KE(count).getvon_kaman
            Distance_wall = Material_Zalmeria_Turbulent_KE(count).getDistance_wall
            Layer_model = Material_Zalmeria_Turbulent_KE(count).getLayer_model
            Layer_cl = Material_Zalmeria_Turbulent_KE(count).getLayer_cl()
            Layer_am = Material_Zalmeria_Turbulent_KE(count).getLayer_am()
            Layer_ae = Material_Zalmeria_Turbulent_KE(count).getLayer_ae()
            Layer_minR = Material_Zalmeria_Turbulent_KE(count).getLayer_minR()
            Layer_maxR = Material_Zalmeria_Turbulent_KE(count).getLayer_maxR()
            Layer_perfer = Material_Zalmeria_Turbulent_KE(count).getLayer_perfer()

            ' The field order below must match the ReadLong, ReadString and ReadDouble sequence in
            ' Form2_Load, including KE_type between the heat and gravity values and Layer_model
            ' before the six layer values.
            outputUserData.WriteLong(id) ' write the first userdata record, an integer
            outputUserData.WriteString(descrip)
            outputUserData.WriteDouble(density)
            outputUserData.WriteDouble(viscosity)
            outputUserData.WriteDouble(specific_heat)
            outputUserData.WriteDouble(bulk_modulus)
            outputUserData.WriteDouble(thermal_conductivity)
            outputUserData.WriteDouble(reference_temperature)
            outputUserData.WriteDouble(surface_tension)
            outputUserData.WriteDouble(volume_expansion)
            outputUserData.WriteDouble(specific_heat_volume)
            outputUserData.WriteDouble(heat_generation)
            outputUserData.WriteString(KE_type)
            outputUserData.WriteDouble(gravity_x)
            outputUserData.WriteDouble(gravity_y)
            outputUserData.WriteDouble(gravity_z)
            outputUserData.WriteDouble(C1)
            outputUserData.WriteDouble(C2)
            outputUserData.WriteDouble(C3)
            outputUserData.WriteDouble(Cmu)
            outputUserData.WriteDouble(Sigma_k)
            outputUserData.WriteDouble(Sigma_t)
            outputUserData.WriteDouble(Sigma_epsilon)
            outputUserData.WriteDouble(vonKaman)
            outputUserData.WriteDouble(Distance_wall)
            outputUserData.WriteString(Layer_model)
            outputUserData.WriteDouble(Layer_cl)
            outputUserData.WriteDouble(Layer_am)
            outputUserData.WriteDouble(Layer_ae)
            outputUserData.WriteDouble(Layer_minR)
            outputUserData.WriteDouble(Layer_maxR)
            outputUserData.WriteDouble(Layer_perfer)
            ' The title suffix count ties this record to the loop in Form2_Load that reads
            ' material_turbulent_KE_1 up to the stored count.
            blank = outputUserData.PutTitle("material_turbulent_KE_" & count)
            outputUserData.Truncate(0)
        Next

        ' Err.Number is non-zero if a call after the first check failed. The message is shown and
        ' the dialog stays open, so the user can try OK again.
        If Err.Number Then
            MsgBox("The materials could not be written to the model.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' Close goes through because ValidateChildren is overridden to return True.
        Me.Close()
    End Sub

    ''' <summary>
    ''' End stops the whole application at once. Nothing is written to the model, and every record
    ''' edited in this session is dropped.
    ''' </summary>
    Private Sub Cancal_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancal_Button.Click
        End

    End Sub

    ''' <summary>
    ''' Issues the next material ID and selects it, and the selection handler then creates its
    ''' default record. When the form had no materials, the editing controls are enabled first.
    ''' </summary>
    Private Sub Add_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_Button.Click

        If Not zalmeria_k_epsilon.Enabled Then
            material_id.Enabled = True
            TextBox1.Enabled = True
            zalmeria_k_epsilon.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If

        Select Case analysis_program.SelectedIndex
            Case 0 'MELVAREL CFD
                Select Case material_model.SelectedIndex
                    Case 0 'K-Epsilon Standard/RNG Model
                End Select
        End Select

        ' Example: with index 3 the new ID is 4, added at the end of material_id. Selecting it
        ' raises material_id_SelectedIndexChanged, which saves the shown record, sees SelectedItem
        ' equal to index with indexAdded set, appends the default record and displays it.
        index = index + 1
        indexAdded = True
        material_id.Items.Add(index)
        material_id.SelectedItem = index
        ' Runs after the selection handler has displayed the new record, so this final state
        ' overrides whatever the change-tracking handlers set while the boxes were filled.
        Save_Button.Enabled = True
        Discard_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' Removes the selected material from both material_id and the collection after an OK/Cancel
    ''' confirmation. List position pos and collection position pos + 1 name the same material.
    ''' </summary>
    Private Sub Delete_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete_Button.Click

        Dim pos As Integer = material_id.SelectedIndex

        Dim myMessage As String
        Dim returnValue As MsgBoxResult
        Dim myStyle As MsgBoxStyle
        Dim myTitle As String
        myMessage = "OK to delete selected material model?"
        myTitle = "Confirm Delete"
        myStyle = vbOKCancel

        ' With one or no entries, everything is cleared and editing is disabled, as on a form with
        ' no stored materials. index and previousIndex return to 0, so the next Add issues ID 1.
        If material_id.Items.Count <= 1 Then
            returnValue = MsgBox(myMessage, myStyle, myTitle)
            If returnValue = vbOK Then
                material_id.Text = ""
                material_id.Items.Clear()
                Material_Zalmeria_Turbulent_KE.Clear()

                material_id.Enabled = False
                TextBox1.Enabled = False
                zalmeria_k_epsilon.Enabled = False
                Delete_Button.Enabled = False
                Save_Button.Enabled = False
                Discard_Button.Enabled = False
                index = 0
                previousIndex = 0
            End If
        ElseIf pos = material_id.Items.Count - 1 Then
            returnValue = MsgBox(myMessage, myStyle, myTitle)
            If returnValue = vbOK Then
                material_id.Items.RemoveAt(pos)
                previousIndex = 0
                material_id.SelectedIndex = pos - 1
                Material_Zalmeria_Turbulent_KE.Remove(pos + 1)
                index = index - 1
            End If
        Else
            ' For an entry in the middle, the item that followed moves into pos after removal, so
            ' selecting pos shows it. Example: IDs 1, 2 and 3 with 2 selected (pos 1); the list
            ' becomes 1, 3, collection item 2 now holds ID 3 and is shown. index stays 3, so the
            ' next Add issues 4.
            returnValue = MsgBox(myMessage, myStyle, myTitle)
            If returnValue = vbOK Then
                material_id.Items.RemoveAt(pos)

                'the collection is 1-based, the list of material numbers 0-based
                Material_Zalmeria_Turbulent_KE.Remove(pos + 1)

                previousIndex = 0
                material_id.SelectedIndex = pos
            End If

        End If

    End Sub

    ''' <summary>
    ''' Commits the boxes into the shown record. Both buttons stay off until the next edit, since
    ''' the boxes now equal the record.
    ''' </summary>
    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click
        material_save(selectedIndex)
        Save_Button.Enabled = False
        Discard_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' Reverts every box and control to the shown record's stored values. Each assignment that
    ''' changes a box raises its TextChanged handler, which now finds a match, and Discard is then
    ''' switched off explicitly.
    ''' </summary>
    Private Sub Discard_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Discard_Button.Click
        TextBox1.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getDescrip
        TextBox2.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getDensity()
        TextBox3.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getViscosity()
        TextBox4.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSpecific_heat()
        TextBox5.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getBulk_modulus()
        TextBox6.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getThermal_conductivity()
        TextBox7.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getReference_temperature()
        TextBox8.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSurface_tension()
        TextBox9.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getVolume_expansion()
        TextBox10.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSpecific_heat_volume()
        TextBox11.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getHeat_generation()
        TextBox12.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getGravity_x()
        TextBox13.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getGravity_y()
        TextBox14.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getGravity_z()
        TextBox15.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getC1()
        TextBox16.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getC2()
        TextBox17.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getC3()
        TextBox18.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getCmu()
        TextBox19.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSigma_k()
        TextBox20.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSigma_t()
        TextBox21.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSigma_epsilon()
        TextBox22.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getvon_kaman()
        TextBox23.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getDistance_wall()
        TextBox24.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_cl()
        TextBox25.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_am()
        TextBox26.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_ae()
        TextBox27.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_minR()
        TextBox28.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_maxR()
        TextBox29.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_perfer()

        If Material_Zalmeria_Turbulent_KE(selectedIndex).getKE_type() = "STANDARD" Then RadioButton1.Checked = True
        If Material_Zalmeria_Turbulent_KE(selectedIndex).getKE_type() = "RNG" Then RadioButton2.Checked = True

        Select Case Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_model
            Case "OFF"
                ComboBox1.Text = "OFF"
            Case "ON"
                ComboBox1.Text = "with Default Constants"
            Case "INPUT"
                ComboBox1.Text = "with Input Constants"
        End Select

        Discard_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies every box and control into the record at saveIndex, a 1-based collection position.
    ''' Only the first program and first model are handled, and the setters receive the raw Text
    ''' strings of the boxes.
    ''' </summary>
    Private Sub material_save(ByVal saveIndex)
        Select Case analysis_program.SelectedIndex
            Case 0 'MELVAREL
                Select Case material_model.SelectedIndex
                    Case 0 'K-Epsilon Standard/RNG Model
                        Material_Zalmeria_Turbulent_KE(saveIndex).setDescrip(TextBox1.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setDensity(TextBox2.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setViscosity(TextBox3.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setSpecific_heat(TextBox4.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setBulk_modulus(TextBox5.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setThermal_conductivity(TextBox6.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setReference_temperature(TextBox7.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setSurface_tension(TextBox8.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setVolume_expansion(TextBox9.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setSpecific_heat_volume(TextBox10.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setHeat_generation(TextBox11.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setGravity_x(TextBox12.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setGravity_y(TextBox13.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setGravity_z(TextBox14.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setC1(TextBox15.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setC2(TextBox16.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setC3(TextBox17.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setCmu(TextBox18.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setSigma_k(TextBox19.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setSigma_t(TextBox20.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setSigma_epsilon(TextBox21.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setVon_kaman(TextBox22.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setDistance_wall(TextBox23.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setLayer_cl(TextBox24.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setLayer_am(TextBox25.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setLayer_ae(TextBox26.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setLayer_minR(TextBox27.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setLayer_maxR(TextBox28.Text)
                        Material_Zalmeria_Turbulent_KE(saveIndex).setLayer_prefer(TextBox29.Text)

                        ' If neither radio button is checked, the stored type is kept.
                        If RadioButton1.Checked Then
                            Material_Zalmeria_Turbulent_KE(saveIndex).setKE_type("STANDARD")
                        End If
                        If RadioButton2.Checked Then
                            Material_Zalmeria_Turbulent_KE(saveIndex).setKE_type("RNG")
                        End If


                        ' ComboBox index 0, 1 and 2 become the stored codes OFF, ON and INPUT, the
                        ' reverse of the display mapping in Form2_Load. With no selection (-1) the
                        ' stored code is kept.
                        Select Case ComboBox1.SelectedIndex
                            Case 0
                                Material_Zalmeria_Turbulent_KE(saveIndex).setLayer_model("OFF")
                            Case 1
                                Material_Zalmeria_Turbulent_KE(saveIndex).setLayer_model("ON")
                            Case 2
                                Material_Zalmeria_Turbulent_KE(saveIndex).setLayer_model("INPUT")
                        End Select

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The description is compared directly as a string. Every numeric box below is compared with
    ''' the ToString text of its stored value.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If (TextBox1.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getDescrip) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each TextChanged handler turns Save and Discard on only when its own box differs from the
    ''' shown record's field. The test is by text, so typing 1.0 against a stored 1 counts as a
    ''' change, because 1.0 differs from the text 1.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If (TextBox2.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getDensity.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        If (TextBox3.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getViscosity.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        If (TextBox4.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSpecific_heat.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        If (TextBox5.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getBulk_modulus.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Compared against getThermal_conductivity; material_save writes this box back with
    ''' setThermal_conductivity.
    ''' </summary>
    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        If (TextBox6.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getThermal_conductivity.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
        If (TextBox7.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getReference_temperature.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
        If (TextBox8.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSurface_tension.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox9.TextChanged
        If (TextBox9.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getVolume_expansion.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged
        If (TextBox10.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSpecific_heat_volume.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
        If (TextBox11.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getHeat_generation.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The gravity boxes 12 to 14 accept any sign, so a stored negative component keeps its minus
    ''' sign on both sides of this comparison.
    ''' </summary>
    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        If (TextBox12.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getGravity_x.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.TextChanged
        If (TextBox13.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getGravity_y.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
        If (TextBox14.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getGravity_z.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Boxes 15 to 17 hold C1 to C3, written back by setC1 to setC3 in material_save.
    ''' </summary>
    Private Sub TextBox15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged
        If (TextBox15.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getC1.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox16_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox16.TextChanged
        If (TextBox16.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getC2.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox17.TextChanged
        If (TextBox17.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getC3.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox18_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox18.TextChanged
        If (TextBox18.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getCmu.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox19_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox19.TextChanged
        If (TextBox19.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSigma_k.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged
        If (TextBox20.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSigma_t.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox21.TextChanged
        If (TextBox21.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getSigma_epsilon.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The getter getvon_kaman is compared here, while material_save writes this box with
    ''' setVon_kaman.
    ''' </summary>
    Private Sub TextBox22_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox22.TextChanged
        If (TextBox22.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getvon_kaman.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox23_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox23.TextChanged
        If (TextBox23.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getDistance_wall.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Boxes 24 to 26 stay enabled in every layer mode, so this handler can fire from user edits
    ''' whatever ComboBox1 shows.
    ''' </summary>
    Private Sub TextBox24_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox24.TextChanged
        If (TextBox24.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_cl.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox25_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox25.TextChanged
        If (TextBox25.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_am.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox26_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox26.TextChanged
        If (TextBox26.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_ae.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fires even while the box is disabled, because Discard and selection changes still set its
    ''' Text.
    ''' </summary>
    Private Sub TextBox27_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox27.TextChanged
        If (TextBox27.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_minR.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    Private Sub TextBox28_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox28.TextChanged
        If (TextBox28.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_maxR.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The getter getLayer_perfer is compared here, while material_save writes this box with
    ''' setLayer_prefer.
    ''' </summary>
    Private Sub TextBox29_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox29.TextChanged
        If (TextBox29.Text = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_perfer.ToString) Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rejects text that IsNumeric does not accept, as well as values below zero. e.Cancel keeps
    ''' focus in the box and the whole entry is selected for retyping. Example: -2 gives Specified
    ''' Value -2 is Less Than 0.0, abc or an empty box gives Please Enter a Number, and 0 passes.
    ''' The same non-negative rule applies to boxes 3 to 6, 8, 10 and 23.
    ''' </summary>
    Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        If IsNumeric(TextBox2.Text) Then
            If Val(TextBox2.Text) < 0.0 Then
                Dim myMessage As String
                Dim myStyle As MsgBoxStyle
                Dim myTitle As String
                Dim pos As Integer
                myMessage = "Specified Value " & TextBox2.Text & " is Less Than 0.0"
                myTitle = "Error"
                myStyle = MsgBoxStyle.Critical
                pos = MsgBox(myMessage, myStyle, Title:=myTitle)
                e.Cancel = True
                TextBox2.Select(0, TextBox2.Text.Length)
            End If
        Else
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox2.Select(0, TextBox2.Text.Length)
        End If
    End Sub

    Private Sub TextBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        If IsNumeric(TextBox3.Text) Then
            If Val(TextBox3.Text) < 0.0 Then
                Dim myMessage As String
                Dim myStyle As MsgBoxStyle
                Dim myTitle As String
                Dim pos As Integer
                myMessage = "Specified Value " & TextBox3.Text & " is Less Than 0.0"
                myTitle = "Error"
                myStyle = MsgBoxStyle.Critical
                pos = MsgBox(myMessage, myStyle, Title:=myTitle)
                e.Cancel = True
                TextBox3.Select(0, TextBox3.Text.Length)
            End If
        Else
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox3.Select(0, TextBox3.Text.Length)
        End If
    End Sub

    Private Sub TextBox4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox4.Validating
        If IsNumeric(TextBox4.Text) Then
            If Val(TextBox4.Text) < 0.0 Then
                Dim myMessage As String
                Dim myStyle As MsgBoxStyle
                Dim myTitle As String
                Dim pos As Integer
                myMessage = "Specified Value " & TextBox4.Text & " is Less Than 0.0"
                myTitle = "Error"
                myStyle = MsgBoxStyle.Critical
                pos = MsgBox(myMessage, myStyle, Title:=myTitle)
                e.Cancel = True
                TextBox4.Select(0, TextBox4.Text.Length)
            End If
        Else
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox4.Select(0, TextBox4.Text.Length)
        End If
    End Sub

    Private Sub TextBox5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox5.Validating
        If IsNumeric(TextBox5.Text) Then
            If Val(TextBox5.Text) < 0.0 Then
                Dim myMessage As String
                Dim myStyle As MsgBoxStyle
                Dim myTitle As String
                Dim pos As Integer
                myMessage = "Specified Value " & TextBox5.Text & " is Less Than 0.0"
                myTitle = "Error"
                myStyle = MsgBoxStyle.Critical
                pos = MsgBox(myMessage, myStyle, Title:=myTitle)
                e.Cancel = True
                TextBox5.Select(0, TextBox5.Text.Length)
            End If
        Else
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox5.Select(0, TextBox5.Text.Length)
        End If
    End Sub

    Private Sub TextBox6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox6.Validating
        If IsNumeric(TextBox6.Text) Then
            If Val(TextBox6.Text) < 0.0 Then
                Dim myMessage As String
                Dim myStyle As MsgBoxStyle
                Dim myTitle As String
                Dim pos As Integer
                myMessage = "Specified Value " & TextBox6.Text & " is Less Than 0.0"
                myTitle = "Error"
                myStyle = MsgBoxStyle.Critical
                pos = MsgBox(myMessage, myStyle, Title:=myTitle)
                e.Cancel = True
                TextBox6.Select(0, TextBox6.Text.Length)
            End If
        Else
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox6.Select(0, TextBox6.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Only the number check applies here, so a negative reference temperature is accepted. The
    ''' same holds for boxes 9, 11 to 22 and 24 to 29.
    ''' </summary>
    Private Sub TextBox7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox7.Validating
        If Not IsNumeric(TextBox7.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox7.Select(0, TextBox7.Text.Length)
        End If
    End Sub

    Private Sub TextBox8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox8.Validating
        If IsNumeric(TextBox8.Text) Then
            If Val(TextBox8.Text) < 0.0 Then
                Dim myMessage As String
                Dim myStyle As MsgBoxStyle
                Dim myTitle As String
                Dim pos As Integer
                myMessage = "Specified Value " & TextBox8.Text & " is Less Than 0.0"
                myTitle = "Error"
                myStyle = MsgBoxStyle.Critical
                pos = MsgBox(myMessage, myStyle, Title:=myTitle)
                e.Cancel = True
                TextBox8.Select(0, TextBox8.Text.Length)
            End If
        Else
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox8.Select(0, TextBox8.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Numeric check only; a negative volume expansion value is accepted.
    ''' </summary>
    Private Sub TextBox9_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox9.Validating
        If Not IsNumeric(TextBox9.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox9.Select(0, TextBox9.Text.Length)
        End If
    End Sub

    Private Sub TextBox10_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox10.Validating
        If IsNumeric(TextBox10.Text) Then
            If Val(TextBox10.Text) < 0.0 Then
                Dim myMessage As String
                Dim myStyle As MsgBoxStyle
                Dim myTitle As String
                Dim pos As Integer
                myMessage = "Specified Value " & TextBox10.Text & " is Less Than 0.0"
                myTitle = "Error"
                myStyle = MsgBoxStyle.Critical
                pos = MsgBox(myMessage, myStyle, Title:=myTitle)
                e.Cancel = True
                TextBox10.Select(0, TextBox10.Text.Length)
            End If
        Else
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox10.Select(0, TextBox10.Text.Length)
        End If
    End Sub

    Private Sub TextBox11_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox11.Validating
        If Not IsNumeric(TextBox11.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox11.Select(0, TextBox11.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Gravity components in boxes 12 to 14 accept any sign and only have to be numeric.
    ''' </summary>
    Private Sub TextBox12_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox12.Validating
        If Not IsNumeric(TextBox12.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox12.Select(0, TextBox12.Text.Length)
        End If
    End Sub

    Private Sub TextBox13_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox13.Validating
        If Not IsNumeric(TextBox13.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox13.Select(0, TextBox13.Text.Length)
        End If
    End Sub

    Private Sub TextBox14_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox14.Validating
        If Not IsNumeric(TextBox14.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox14.Select(0, TextBox14.Text.Length)
        End If
    End Sub

    Private Sub TextBox15_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox15.Validating
        If Not IsNumeric(TextBox15.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox15.Select(0, TextBox15.Text.Length)
        End If
    End Sub

    Private Sub TextBox16_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox16.Validating
        If Not IsNumeric(TextBox16.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox16.Select(0, TextBox16.Text.Length)
        End If
    End Sub

    Private Sub TextBox17_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox17.Validating
        If Not IsNumeric(TextBox17.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox17.Select(0, TextBox17.Text.Length)
        End If
    End Sub

    Private Sub TextBox18_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox18.Validating
        If Not IsNumeric(TextBox18.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox18.Select(0, TextBox18.Text.Length)
        End If
    End Sub

    Private Sub TextBox19_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox19.Validating
        If Not IsNumeric(TextBox19.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox19.Select(0, TextBox19.Text.Length)
        End If
    End Sub

    Private Sub TextBox20_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox20.Validating
        If Not IsNumeric(TextBox20.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox20.Select(0, TextBox20.Text.Length)
        End If
    End Sub

    Private Sub TextBox21_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox21.Validating
        If Not IsNumeric(TextBox21.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox21.Select(0, TextBox21.Text.Length)
        End If
    End Sub

    Private Sub TextBox22_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox22.Validating
        If Not IsNumeric(TextBox22.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox22.Select(0, TextBox22.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Distance_wall gets the non-negative check, like boxes 2 to 6, 8 and 10.
    ''' </summary>
    Private Sub TextBox23_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox23.Validating
        If IsNumeric(TextBox23.Text) Then
            If Val(TextBox23.Text) < 0.0 Then
                Dim myMessage As String
                Dim myStyle As MsgBoxStyle
                Dim myTitle As String
                Dim pos As Integer
                myMessage = "Specified Value " & TextBox23.Text & " is Less Than 0.0"
                myTitle = "Error"
                myStyle = MsgBoxStyle.Critical
                pos = MsgBox(myMessage, myStyle, Title:=myTitle)
                e.Cancel = True
                TextBox23.Select(0, TextBox23.Text.Length)
            End If
        Else
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox23.Select(0, TextBox23.Text.Length)
        End If
    End Sub

    Private Sub TextBox24_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox24.Validating
        If Not IsNumeric(TextBox24.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox24.Select(0, TextBox24.Text.Length)
        End If
    End Sub

    Private Sub TextBox25_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox25.Validating
        If Not IsNumeric(TextBox25.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox25.Select(0, TextBox25.Text.Length)
        End If
    End Sub

    Private Sub TextBox26_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox26.Validating
        If Not IsNumeric(TextBox26.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox26.Select(0, TextBox26.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Box 27 is disabled unless with Input Constants is chosen, and a disabled box cannot receive
    ''' focus, so the user meets this check only in that mode.
    ''' </summary>
    Private Sub TextBox27_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox27.Validating
        If Not IsNumeric(TextBox27.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox27.Select(0, TextBox27.Text.Length)
        End If
    End Sub

    Private Sub TextBox28_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox28.Validating
        If Not IsNumeric(TextBox28.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox28.Select(0, TextBox28.Text.Length)
        End If
    End Sub

    Private Sub TextBox29_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox29.Validating
        If Not IsNumeric(TextBox29.Text) Then
            Dim myMessage As String
            Dim myStyle As MsgBoxStyle
            Dim myTitle As String
            Dim pos As Integer
            myMessage = "Please Enter a Number"
            myTitle = "Error"
            myStyle = MsgBoxStyle.Critical
            pos = MsgBox(myMessage, myStyle, Title:=myTitle)
            e.Cancel = True
            TextBox29.Select(0, TextBox29.Text.Length)
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires when the button is checked and when it is unchecked. Either way the
    ''' handler tests only whether the stored type is STANDARD, not this button's own state.
    ''' Example: stored STANDARD and the user checks RadioButton1 again, so Save and Discard go off.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If (Material_Zalmeria_Turbulent_KE(selectedIndex).getKE_type() = "STANDARD") Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the RadioButton1 handler for the RNG code. With a stored RNG type, this handler
    ''' switches Save and Discard off.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If (Material_Zalmeria_Turbulent_KE(selectedIndex).getKE_type() = "RNG") Then
            Save_Button.Enabled = False
            Discard_Button.Enabled = False
        Else
            Save_Button.Enabled = True
            Discard_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' selectedIndex used as a condition is True for any non-zero value, so before the first record
    ''' is shown (0) the collection is not touched.
    ''' </summary>
    Private Sub ComboBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged
        If selectedIndex Then
            ' The shown entry is turned back into its stored code before comparing.
            Dim shownCode As String = ComboBox1.Text
            If shownCode = "with Default Constants" Then shownCode = "ON"
            If shownCode = "with Input Constants" Then shownCode = "INPUT"
            ' OFF needs no mapping, because its display text and stored code are the same.
            If (shownCode = Material_Zalmeria_Turbulent_KE(selectedIndex).getLayer_model) Then
                Save_Button.Enabled = False
                Discard_Button.Enabled = False
            Else
                Save_Button.Enabled = True
                Discard_Button.Enabled = True
            End If
        End If
    End Sub
End Class
