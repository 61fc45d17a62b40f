' Edits per-property time and strain settings for the properties of a running FEMAP model and
' keeps them as user data records inside that model. On load it attaches to FEMAP, sorts the
' supported properties into category lists by element type, fills the Apply to list and reads any
' stored records back into the prop collection. Whenever the property-number selection changes,
' the controls are first written into the entry that was on screen, and then the controls are
' loaded from, or reset for, the newly selected entry. OK writes a header record and one record
' per entry back to FEMAP, in the same field order Load reads them, so the reading and writing
' code must change together.
Imports System.Globalization

''' <summary>
''' Dialog state for the element-type fields stored per property. An entry's position in prop
''' matches the combo position in prop_number plus one. A property's category is decided by which
''' melvarel_* list holds the number at the start of its "Apply to" text.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' One object per entry, indexed from 1 as a Collection is. The object's class (prop_truss,
    ''' prop_beam and so on) matches the category of the property its apply-to text points to. The
    ''' save routines keep this true by replacing the object when the category changes, and OK and
    ''' the selection handler depend on it when they cast.
    ''' </summary>
    Private prop As New Collection
    ''' <summary>
    ''' Highest property number handed out so far. Add increments it to number a new entry, OK
    ''' stores it in the header record and Load reads it back. Deleting the last entry steps it back
    ''' by one, so that number is reused.
    ''' </summary>
    Private index As Integer = 0
    ''' <summary>
    ''' 1-based position of the entry now on screen, set on every non-empty selection change. Save
    ''' and Delete write the controls into this position.
    ''' </summary>
    Private selectedIndex As Integer
    ''' <summary>
    ''' 1-based position whose values are still in the controls when the selection moves, so the
    ''' handler can save them before loading the next entry. A value of 0 means there is nothing to
    ''' save; Delete sets 0 so the values of a removed entry are not written into a neighbour.
    ''' </summary>
    Private previousIndex As Integer = 0
    ''' <summary>
    ''' Set by Add and cleared by the next selection change. While it is set, the selection handler
    ''' resets the controls instead of loading an entry, because the new number has no entry yet,
    ''' and the save routines number a missing entry index - 1.
    ''' </summary>
    Private indexAdded As Boolean = False
    ''' <summary>
    ''' Element type of each listed FEMAP property, kept in the same order as Apply_to's items, so
    ''' Apply_to.SelectedIndex indexes it directly to pick a save routine or group box.
    ''' </summary>
    Private prop_type As New ArrayList
    ''' <summary>
    ''' Property IDs grouped by category: truss here, then beam, 2D solid, 3D solid, shell and
    ''' spring below. Each supported element type maps to exactly one case in the Select below, so
    ''' an ID lands in one list. The list that holds an entry's apply-to number decides that entry's
    ''' record layout on read and on write.
    ''' </summary>
    Private melvarel_truss As New ArrayList
    Private melvarel_beam As New ArrayList
    Private melvarel_2D_solid As New ArrayList
    Private melvarel_3D_solid As New ArrayList
    Private melvarel_shell As New ArrayList
    Private melvarel_spring As New ArrayList

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Val, which this form uses to turn every text back into a number, accepts only '.' as the
        ' decimal separator, so en-US is made the default culture for the number text shown in the
        ' controls.
        Dim myCIenUS As New CultureInfo("en-US")

        System.Globalization.CultureInfo.DefaultThreadCurrentCulture = myCIenUS
        System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = myCIenUS

        ' From here on, any runtime error in this method is skipped and the next line runs. A
        ' failed GetObject is therefore detected only through Err.Number on the next line, and the
        ' form then opens with nothing loaded.
        On Error Resume Next
        ' GetObject with no path attaches to an already running instance registered as
        ' "femap.model"; it does not start one.
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub
        With app
            Dim proper As femap.Prop
            Dim n As Integer
            Dim udat As femap.UserData

            Dim rc As femap.zReturnCode
            ' feAppGetModel fills n with the active model; FE_FAIL means no model is open, so
            ' there is nothing to list or read.
            rc = .feAppGetModel(n)
            If rc = femap.zReturnCode.FE_FAIL Then
                .feAppMessage(femap.zMessageColor.FCM_ERROR, "There is no active FEMAP model")
                MsgBox("There is no active FEMAP model", MsgBoxStyle.Critical, "Error")
                Exit Sub
            End If

            ' The loop steps through the model's properties with Next and continues while Next
            ' reports another one, so each property is visited once.
            proper = app.feProp
            'Check the Prop entity exists
            While proper.Next
                ' End stops the whole application at once, not just this loop.
                If proper.Exist(proper.ID) = femap.zReturnCode.FE_FAIL Then End
                ' Only these element types are offered in Apply_to and sorted into a category
                ' list. Properties of any other type, laminate plates among them, are ignored by
                ' this dialog.
                If (proper.type = femap.zElementType.FET_L_ROD Or proper.type = femap.zElementType.FET_L_BAR Or
                proper.type = femap.zElementType.FET_L_BEAM Or proper.type = femap.zElementType.FET_L_SPRING Or
                proper.type = femap.zElementType.FET_L_DOF_SPRING Or proper.type = femap.zElementType.FET_L_GAP Or
                proper.type = femap.zElementType.FET_L_MEMBRANE Or proper.type = femap.zElementType.FET_P_MEMBRANE Or
                proper.type = femap.zElementType.FET_L_PLATE Or proper.type = femap.zElementType.FET_P_PLATE Or
                proper.type = femap.zElementType.FET_L_PLANE_STRAIN Or proper.type = femap.zElementType.FET_P_PLANE_STRAIN Or
                proper.type = femap.zElementType.FET_L_AXISYM Or proper.type = femap.zElementType.FET_P_AXISYM Or
                proper.type = femap.zElementType.FET_L_SOLID Or proper.type = femap.zElementType.FET_P_SOLID Or
                proper.type = femap.zElementType.FET_L_SPRING_TO_GROUND Or proper.type = femap.zElementType.FET_L_DOF_SPRING_TO_GROUND) Then
                    ' Item text is the ID, two dots, then the title, for example "12..Web". Val
                    ' reads it back as 12 because it stops at the second dot, and that is how
                    ' every handler recovers the property ID from this text.
                    Apply_to.Items.Add(CStr(proper.ID) + ".." + proper.title)

                    ' Added right after the Apply_to item so the two lists stay index-aligned.
                    prop_type.Add(proper.type)

                    ' Same element-type grouping as the Select blocks in the other handlers; a
                    ' type moved here must be moved there as well, or an entry's record layout and
                    ' its save routine will disagree.
                    Select Case proper.type
                        Case femap.zElementType.FET_L_ROD
                            melvarel_truss.Add(proper.ID)
                        Case femap.zElementType.FET_L_BAR, femap.zElementType.FET_L_BEAM
                            melvarel_beam.Add(proper.ID)
                        Case femap.zElementType.FET_L_PLANE_STRAIN, femap.zElementType.FET_P_PLANE_STRAIN,
                        femap.zElementType.FET_L_AXISYM, femap.zElementType.FET_P_AXISYM
                            melvarel_2D_solid.Add(proper.ID)
                        Case femap.zElementType.FET_L_SOLID, femap.zElementType.FET_P_SOLID
                            melvarel_3D_solid.Add(proper.ID)
                        Case femap.zElementType.FET_L_MEMBRANE, femap.zElementType.FET_P_MEMBRANE,
                        femap.zElementType.FET_L_PLATE, femap.zElementType.FET_P_PLATE
                            melvarel_shell.Add(proper.ID)
                        Case femap.zElementType.FET_L_LAMINATE_PLATE, femap.zElementType.FET_P_LAMINATE_PLATE
                        Case femap.zElementType.FET_L_SPRING,
                        femap.zElementType.FET_L_DOF_SPRING,
                        femap.zElementType.FET_L_GAP,
                        femap.zElementType.FET_L_SPRING_TO_GROUND,
                        femap.zElementType.FET_L_DOF_SPRING_TO_GROUND
                            melvarel_spring.Add(proper.ID)
                    End Select

                End If
            End While

            ' With no supported property in the model there is nothing an entry could apply to, so
            ' the user is told which types to add and the dialog closes.
            If melvarel_truss.Count = 0 And melvarel_beam.Count = 0 And melvarel_2D_solid.Count = 0 And
                melvarel_3D_solid.Count = 0 And melvarel_shell.Count = 0 And melvarel_spring.Count = 0 Then
                MsgBox("Please add one of the following Element/Property type" + vbNewLine +
                       "Line Elements: Rod, Bar, Beam, Spring/Damper, DOF Spring, Gap" + vbNewLine +
                       "Plane Elements: Membrane, Plate, PlaneStrain" + vbNewLine +
                       "Volume Elements: Axisymmetric, Solid" + vbNewLine +
                       "Other Elements: Spring/Damper to Ground, DOF Spring to Ground",
                       MsgBoxStyle.Critical,
                       "Define Property")
                Me.Close()
            End If

            Dim nwords As Integer

            ' The header record titled "prop" holds the entry count followed by index, in the
            ' order OK writes them. Reading is positional, so these two reads must stay in this
            ' order.
            udat = app.feUserData
            rc = udat.GetTitle("prop")
            udat.ReadLong(nwords)
            udat.ReadLong(index)

            ' Clears the data buffer so values left from the header are not read as part of the
            ' first entry record.
            udat.Truncate(0)

            ' A GetTitle result of FE_OK is taken to mean the header was found. nwords is the number
            ' of "prop_1" .. "prop_n" records to read.
            If rc = femap.zReturnCode.FE_OK And nwords > 0 Then
                Dim prop_ID As Integer
                Dim title As String
                Dim apply_to_id As Integer
                ' Records are titled "prop_1" through "prop_n". Each holds the entry ID and the
                ' apply-to text, then category-specific fields in the exact order OK wrote them.
                For i As Integer = 1 To nwords
                    rc = udat.GetTitle("prop_" + CStr(i))
                    title = ""
                    udat.ReadLong(prop_ID)
                    udat.ReadString(title)

                    ' The category comes from the number at the start of the stored apply-to text,
                    ' checked against the lists just built from the model. If that property is
                    ' gone, or no longer has a supported type, no branch matches and the record is
                    ' dropped: no entry and no combo item. For example, a stored "7..Plate" is
                    ' skipped when property 7 no longer exists.
                    apply_to_id = CInt(Val(title))

                    ' Truss layout: birth time, then death time.
                    If melvarel_truss.IndexOf(apply_to_id) >= 0 Then
                        Dim birth_time As Double = 0
                        Dim death_time As Double = 0

                        udat.ReadDouble(birth_time)
                        udat.ReadDouble(death_time)
                        prop.Add(New prop_truss(prop_ID, title, birth_time, death_time))
                        prop_number.Items.Add(prop_ID)
                        ' Setting SelectedItem raises prop_number_SelectedIndexChanged, which
                        ' fills the controls from this entry; previousIndex is still 0, so nothing
                        ' is saved first. This happens only for the last record, so the form opens
                        ' on the last stored entry, and if that record was dropped nothing is
                        ' selected.
                        If i = nwords Then
                            prop_number.SelectedItem = prop_ID
                        End If
                    ElseIf melvarel_beam.IndexOf(apply_to_id) >= 0 Then
                        Dim birth_time As Double = 0
                        Dim death_time As Double = 0

                        udat.ReadDouble(birth_time)
                        udat.ReadDouble(death_time)
                        prop.Add(New prop_beam(prop_ID, title, birth_time, death_time))
                        prop_number.Items.Add(prop_ID)
                        If i = nwords Then
                            prop_number.SelectedItem = prop_ID
                        End If
                    ElseIf melvarel_2D_solid.IndexOf(apply_to_id) >= 0 Then
                        ' 2D solid layout: birth time, death time, plastic strain as doubles, then
                        ' the stress reference as a long.
                        Dim birth_time As Double = 0
                        Dim death_time As Double = 0
                        Dim plastic_strain As Double = 0
                        Dim stress_reference As Integer = 0

                        udat.ReadDouble(birth_time)
                        udat.ReadDouble(death_time)
                        udat.ReadDouble(plastic_strain)
                        udat.ReadLong(stress_reference)
                        prop.Add(New prop_2d_solid(prop_ID, title, birth_time, death_time,
                                                   plastic_strain, stress_reference))
                        prop_number.Items.Add(prop_ID)
                        If i = nwords Then
                            prop_number.SelectedItem = prop_ID
                        End If
                    ElseIf melvarel_3D_solid.IndexOf(apply_to_id) >= 0 Then
                        ' 3D solid layout is the same as 2D solid; only the number of
                        ' stress-reference choices on screen differs.
                        Dim birth_time As Double = 0
                        Dim death_time As Double = 0
                        Dim plastic_strain As Double = 0
                        Dim stress_reference As Integer = 0

                        udat.ReadDouble(birth_time)
                        udat.ReadDouble(death_time)
                        udat.ReadDouble(plastic_strain)
                        udat.ReadLong(stress_reference)
                        prop.Add(New prop_3d_solid(prop_ID, title, birth_time, death_time,
                                                   plastic_strain, stress_reference))
                        prop_number.Items.Add(prop_ID)
                        If i = nwords Then
                            prop_number.SelectedItem = prop_ID
                        End If
                    ElseIf melvarel_shell.IndexOf(apply_to_id) >= 0 Then
                        ' Shell layout has plastic strain but no stress reference.
                        Dim birth_time As Double = 0
                        Dim death_time As Double = 0
                        Dim plastic_strain As Double = 0

                        udat.ReadDouble(birth_time)
                        udat.ReadDouble(death_time)
                        udat.ReadDouble(plastic_strain)
                        prop.Add(New prop_shell(prop_ID, title, birth_time, death_time, plastic_strain))
                        prop_number.Items.Add(prop_ID)
                        If i = nwords Then
                            prop_number.SelectedItem = prop_ID
                        End If
                    ElseIf melvarel_spring.IndexOf(apply_to_id) >= 0 Then
                        Dim birth_time As Double = 0
                        Dim death_time As Double = 0

                        udat.ReadDouble(birth_time)
                        udat.ReadDouble(death_time)
                        prop.Add(New prop_spring(prop_ID, title, birth_time, death_time))
                        prop_number.Items.Add(prop_ID)
                        If i = nwords Then
                            prop_number.SelectedItem = prop_ID
                        End If
                    End If
                    ' Clears the buffer so the next GetTitle starts with nothing left from this
                    ' record.
                    udat.Truncate(0)
                Next
            Else
                ' No header record, or a count of 0: the editing controls stay disabled until Add
                ' is pressed, and index starts at 0 so the first Add numbers its entry 1.
                prop_number.Enabled = False
                Apply_to.Enabled = False
                GroupBox_Truss.Enabled = False
                GroupBox_Beam.Enabled = False
                GroupBox_2D_Solid.Enabled = False
                GroupBox_3D_Solid.Enabled = False
                GroupBox_Shell.Enabled = False
                GroupBox_Spring.Enabled = False

                Delete_Button.Enabled = False
                Save_Button.Enabled = False
                index = 0
            End If

        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Errors after this point are skipped. If FEMAP cannot be reached, the user is told and
        ' the dialog closes without writing anything.
        On Error Resume Next
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            MsgBox("The FEMAP model could not be reached; the property settings were not saved.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If

        With app
            Dim applyToText As String = ""
            Dim apply_to_id As Integer
            Dim rc As Integer
            Dim udat As femap.UserData
            Dim prop_ID As Integer
            ' A non-zero index means at least one number has been handed out, so the controls hold
            ' an entry whose values must reach prop before it is written out. The entry's position
            ' is the combo position plus one.
            If index <> 0 Then
                ' With no Apply_to selection, SelectedIndex would be -1 as an index into
                ' prop_type. Setting Text to an item's exact text selects that item, here the
                ' first one.
                If Me.Apply_to.SelectedIndex = -1 Then
                    Me.Apply_to.Text = Me.Apply_to.Items.Item(0)
                End If
                ' The element type of the chosen Apply_to property picks the save routine. That
                ' routine also converts the entry to its own class when the category has changed,
                ' which keeps the casts in the loop below valid.
                Select Case prop_type.Item(Apply_to.SelectedIndex)
                    Case femap.zElementType.FET_L_ROD
                        truss_save(prop_number.SelectedIndex + 1)
                    Case femap.zElementType.FET_L_BAR, femap.zElementType.FET_L_BEAM
                        beam_save(prop_number.SelectedIndex + 1)
                    Case femap.zElementType.FET_L_PLANE_STRAIN, femap.zElementType.FET_P_PLANE_STRAIN,
                        femap.zElementType.FET_L_AXISYM, femap.zElementType.FET_P_AXISYM
                        solid_2D_save(prop_number.SelectedIndex + 1)
                    Case femap.zElementType.FET_L_SOLID, femap.zElementType.FET_P_SOLID
                        solid_3D_save(prop_number.SelectedIndex + 1)
                    Case femap.zElementType.FET_L_MEMBRANE, femap.zElementType.FET_P_MEMBRANE,
                        femap.zElementType.FET_L_PLATE, femap.zElementType.FET_P_PLATE
                        shell_save(prop_number.SelectedIndex + 1)
                    Case femap.zElementType.FET_L_LAMINATE_PLATE, femap.zElementType.FET_P_LAMINATE_PLATE
                    Case femap.zElementType.FET_L_SPRING,
                         femap.zElementType.FET_L_DOF_SPRING,
                         femap.zElementType.FET_L_GAP,
                         femap.zElementType.FET_L_SPRING_TO_GROUND,
                         femap.zElementType.FET_L_DOF_SPRING_TO_GROUND
                        spring_save(prop_number.SelectedIndex + 1)
                End Select
            End If

            ' The header goes first: the count, then index, stored under "prop". The buffer is
            ' then cleared so the first entry record starts empty.
            udat = app.feUserData

            udat.WriteLong(prop.Count)
            udat.WriteLong(index)
            rc = udat.PutTitle("prop")
            udat.Truncate(0)
            applyToText = ""
            ' Records are numbered in prop order, which is also the combo order, so Load rebuilds
            ' the same sequence. Load reads only as many records as the header count, so records
            ' numbered above Count from an earlier save are never read.
            For i As Integer = 1 To prop.Count
                ' ID and apply-to text are read through the prop type, whatever the entry's
                ' category.
                prop_ID = CType(prop.Item(i), prop).getID
                applyToText = CType(prop.Item(i), prop).getApply_to

                ' The same leading-number rule as Load decides which fields follow. An entry whose
                ' number is in no list gets only its ID and text written, and Load will drop it.
                apply_to_id = CInt(Val(applyToText))

                udat.WriteLong(prop_ID)
                udat.WriteString(applyToText)
                If melvarel_truss.IndexOf(apply_to_id) >= 0 Then
                    Dim birth_time As Double = 0
                    Dim death_time As Double = 0

                    birth_time = CType(prop.Item(i), prop_truss).getBirth_time
                    death_time = CType(prop.Item(i), prop_truss).getDeath_time
                    udat.WriteDouble(birth_time)
                    udat.WriteDouble(death_time)
                ElseIf melvarel_beam.IndexOf(apply_to_id) >= 0 Then
                    Dim birth_time As Double = 0
                    Dim death_time As Double = 0

                    birth_time = CType(prop.Item(i), prop_beam).getBirth_time
                    death_time = CType(prop.Item(i), prop_beam).getDeath_time
                    udat.WriteDouble(birth_time)
                    udat.WriteDouble(death_time)
                ElseIf melvarel_2D_solid.IndexOf(apply_to_id) >= 0 Then
                    Dim birth_time As Double = 0
                    Dim death_time As Double = 0
                    Dim plastic_strain As Double = 0
                    Dim stress_reference As Integer = 0

                    birth_time = CType(prop.Item(i), prop_2d_solid).getBirth_time
                    death_time = CType(prop.Item(i), prop_2d_solid).getDeath_time
                    plastic_strain = CType(prop.Item(i), prop_2d_solid).getPlastic_strain
                    stress_reference = CType(prop.Item(i), prop_2d_solid).getStress_reference
                    udat.WriteDouble(birth_time)
                    udat.WriteDouble(death_time)
                    udat.WriteDouble(plastic_strain)
                    udat.WriteLong(stress_reference)
                ElseIf melvarel_3D_solid.IndexOf(apply_to_id) >= 0 Then
                    Dim birth_time As Double = 0
                    Dim death_time As Double = 0
                    Dim plastic_strain As Double = 0
                    Dim stress_reference As Integer = 0

                    birth_time = CType(prop.Item(i), prop_3d_solid).getBirth_time
                    death_time = CType(prop.Item(i), prop_3d_solid).getDeath_time
                    plastic_strain = CType(prop.Item(i), prop_3d_solid).getPlastic_strain
                    stress_reference = CType(prop.Item(i), prop_3d_solid).getStress_reference
                    udat.WriteDouble(birth_time)
                    udat.WriteDouble(death_time)
                    udat.WriteDouble(plastic_strain)
                    udat.WriteLong(stress_reference)
                ElseIf melvarel_shell.IndexOf(apply_to_id) >= 0 Then
                    Dim birth_time As Double = 0
                    Dim death_time As Double = 0
                    Dim plastic_strain As Double = 0

                    birth_time = CType(prop.Item(i), prop_shell).getBirth_time
                    death_time = CType(prop.Item(i), prop_shell).getDeath_time
                    plastic_strain = CType(prop.Item(i), prop_shell).getPlastic_strain
                    udat.WriteDouble(birth_time)
                    udat.WriteDouble(death_time)
                    udat.WriteDouble(plastic_strain)
                ElseIf melvarel_spring.IndexOf(apply_to_id) >= 0 Then
                    Dim birth_time As Double = 0
                    Dim death_time As Double = 0

                    birth_time = CType(prop.Item(i), prop_spring).getBirth_time
                    death_time = CType(prop.Item(i), prop_spring).getDeath_time
                    udat.WriteDouble(birth_time)
                    udat.WriteDouble(death_time)
                End If
                ' PutTitle stores everything written since the last Truncate under "prop_i".
                ' Truncate then empties the buffer for the next record.
                rc = udat.PutTitle("prop_" + CStr(i))
                udat.Truncate(0)
            Next
            Me.Close()
        End With
    End Sub

    ''' <summary>
    ''' Closes without writing to FEMAP, so edits held in prop since the dialog opened are
    ''' discarded.
    ''' </summary>
    Private Sub Cancal_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancal_Button.Click
        Me.Close()
    End Sub

    Private Sub prop_number_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prop_number.SelectedIndexChanged
        ' An empty selection has no entry to save or load, and previousIndex is left as it was.
        If prop_number.SelectedIndex < 0 Then Exit Sub
        selectedIndex = prop_number.SelectedIndex + 1
        ' Apply_to still shows the apply-to of the entry that was on screen, so its type picks the
        ' save routine for previousIndex. This must run before the controls are reset or reloaded
        ' below, or the edits would be lost.
        If previousIndex > 0 Then
            If Me.Apply_to.SelectedIndex = -1 Then
                Me.Apply_to.Text = Me.Apply_to.Items.Item(0)
            End If
            Select Case prop_type.Item(Apply_to.SelectedIndex)
                Case femap.zElementType.FET_L_ROD
                    truss_save(previousIndex)
                Case femap.zElementType.FET_L_BAR, femap.zElementType.FET_L_BEAM
                    beam_save(previousIndex)
                Case femap.zElementType.FET_L_PLANE_STRAIN, femap.zElementType.FET_P_PLANE_STRAIN,
                    femap.zElementType.FET_L_AXISYM, femap.zElementType.FET_P_AXISYM
                    solid_2D_save(previousIndex)
                Case femap.zElementType.FET_L_SOLID, femap.zElementType.FET_P_SOLID
                    solid_3D_save(previousIndex)
                Case femap.zElementType.FET_L_MEMBRANE, femap.zElementType.FET_P_MEMBRANE,
                    femap.zElementType.FET_L_PLATE, femap.zElementType.FET_P_PLATE
                    shell_save(previousIndex)
                Case femap.zElementType.FET_L_LAMINATE_PLATE, femap.zElementType.FET_P_LAMINATE_PLATE
                Case femap.zElementType.FET_L_SPRING,
                    femap.zElementType.FET_L_DOF_SPRING,
                    femap.zElementType.FET_L_GAP,
                    femap.zElementType.FET_L_SPRING_TO_GROUND,
                    femap.zElementType.FET_L_DOF_SPRING_TO_GROUND
                    spring_save(previousIndex)
            End Select
        End If

        ' Becomes the position saved on the next selection change.
        previousIndex = selectedIndex

        ' A number just added by Add has no entry yet. The controls of the current category are
        ' reset to "0.0" and Apply_to keeps its current choice, so the new entry starts with the
        ' same apply-to property; radio buttons are left as they were. The entry object is created
        ' the first time this position is saved.
        If indexAdded Then

            If Me.Apply_to.SelectedIndex = -1 Then
                Me.Apply_to.Text = Me.Apply_to.Items.Item(0)
            End If

            Select Case prop_type.Item(Apply_to.SelectedIndex)
                Case femap.zElementType.FET_L_ROD
                    Truss_TextBox_1.Text = "0.0"
                    Truss_TextBox_2.Text = "0.0"
                Case femap.zElementType.FET_L_BAR, femap.zElementType.FET_L_BEAM
                    Beam_TextBox_1.Text = "0.0"
                    Beam_TextBox_2.Text = "0.0"
                Case femap.zElementType.FET_L_PLANE_STRAIN, femap.zElementType.FET_P_PLANE_STRAIN,
                    femap.zElementType.FET_L_AXISYM, femap.zElementType.FET_P_AXISYM
                    Solid_2D_TextBox_1.Text = "0.0"
                    Solid_2D_TextBox_2.Text = "0.0"
                    Solid_2D_TextBox_3.Text = "0.0"
                Case femap.zElementType.FET_L_SOLID, femap.zElementType.FET_P_SOLID
                    Solid_3D_TextBox_1.Text = "0.0"
                    Solid_3D_TextBox_2.Text = "0.0"
                    Solid_3D_TextBox_3.Text = "0.0"
                Case femap.zElementType.FET_L_MEMBRANE, femap.zElementType.FET_P_MEMBRANE,
                    femap.zElementType.FET_L_PLATE, femap.zElementType.FET_P_PLATE
                    Shell_TextBox_1.Text = "0.0"
                    Shell_TextBox_2.Text = "0.0"
                    Shell_TextBox_3.Text = "0.0"
                Case femap.zElementType.FET_L_LAMINATE_PLATE, femap.zElementType.FET_P_LAMINATE_PLATE
                Case femap.zElementType.FET_L_SPRING,
                    femap.zElementType.FET_L_DOF_SPRING,
                    femap.zElementType.FET_L_GAP,
                    femap.zElementType.FET_L_SPRING_TO_GROUND,
                    femap.zElementType.FET_L_DOF_SPRING_TO_GROUND
                    Spring_TextBox_1.Text = "0.0"
                    Spring_TextBox_2.Text = "0.0"
            End Select
            ' Cleared so later selections load stored entries instead of resetting.
            indexAdded = False
        Else
            Dim applyToText As String = ""
            Dim apply_to_id As Integer
            ' The stored apply-to text of the entry at selectedIndex decides which group of
            ' controls is filled.
            applyToText = CType(Me.prop.Item(selectedIndex), prop).getApply_to
            apply_to_id = CInt(Val(applyToText))

            If melvarel_truss.IndexOf(apply_to_id) >= 0 Then
                If selectedIndex <= Me.prop.Count Then
                    ' Writing the stored text back into Apply_to selects its item. When the
                    ' selection moves, that raises Apply_to_SelectedIndexChanged, which shows the
                    ' matching group box.
                    Me.Apply_to.Text = CType(Me.prop.Item(selectedIndex), prop).getApply_to
                    ' The Double values are converted implicitly to text for the boxes.
                    Me.Truss_TextBox_1.Text = CType(Me.prop.Item(selectedIndex), prop_truss).getBirth_time
                    Me.Truss_TextBox_2.Text = CType(Me.prop.Item(selectedIndex), prop_truss).getDeath_time
                End If

            ElseIf melvarel_beam.IndexOf(apply_to_id) >= 0 Then
                If selectedIndex <= Me.prop.Count Then
                    Me.Apply_to.Text = CType(Me.prop.Item(selectedIndex), prop).getApply_to
                    Me.Beam_TextBox_1.Text = CType(Me.prop.Item(selectedIndex), prop_beam).getBirth_time
                    Me.Beam_TextBox_2.Text = CType(Me.prop.Item(selectedIndex), prop_beam).getDeath_time
                End If
            ElseIf melvarel_2D_solid.IndexOf(apply_to_id) >= 0 Then
                If selectedIndex <= Me.prop.Count Then
                    Me.Apply_to.Text = CType(Me.prop.Item(selectedIndex), prop).getApply_to
                    Me.Solid_2D_TextBox_1.Text = CType(Me.prop.Item(selectedIndex), prop_2d_solid).getBirth_time
                    Me.Solid_2D_TextBox_2.Text = CType(Me.prop.Item(selectedIndex), prop_2d_solid).getDeath_time
                    Me.Solid_2D_TextBox_3.Text = CType(Me.prop.Item(selectedIndex), prop_2d_solid).getPlastic_strain()
                    Dim stress_reference As Integer = CType(Me.prop.Item(selectedIndex), prop_2d_solid).getStress_reference
                    ' Stress reference 0, 1 and 2 map to RadioButton1, 2 and 3. Any other value
                    ' leaves the radio buttons as they were.
                    Select Case stress_reference
                        Case 0
                            RadioButton1.Checked = True
                        Case 1
                            RadioButton2.Checked = True
                        Case 2
                            RadioButton3.Checked = True
                    End Select
                End If
            ElseIf melvarel_3D_solid.IndexOf(apply_to_id) >= 0 Then
                If selectedIndex <= Me.prop.Count Then
                    Me.Apply_to.Text = CType(Me.prop.Item(selectedIndex), prop).getApply_to
                    Me.Solid_3D_TextBox_1.Text = CType(Me.prop.Item(selectedIndex), prop_3d_solid).getBirth_time
                    Me.Solid_3D_TextBox_2.Text = CType(Me.prop.Item(selectedIndex), prop_3d_solid).getDeath_time
                    Me.Solid_3D_TextBox_3.Text = CType(Me.prop.Item(selectedIndex), prop_3d_solid).getPlastic_strain()
                    Dim stress_reference As Integer = CType(Me.prop.Item(selectedIndex), prop_3d_solid).getStress_reference
                    ' The 3D group has two choices: 0 maps to RadioButton4 and 1 to RadioButton5.
                    Select Case stress_reference
                        Case 0
                            RadioButton4.Checked = True
                        Case 1
                            RadioButton5.Checked = True
                    End Select
                End If
            ElseIf melvarel_shell.IndexOf(apply_to_id) >= 0 Then
                If selectedIndex <= Me.prop.Count Then
                    Me.Apply_to.Text = CType(Me.prop.Item(selectedIndex), prop).getApply_to
                    Me.Shell_TextBox_1.Text = CType(Me.prop.Item(selectedIndex), prop_shell).getBirth_time
                    Me.Shell_TextBox_2.Text = CType(Me.prop.Item(selectedIndex), prop_shell).getDeath_time
                    Me.Shell_TextBox_3.Text = CType(Me.prop.Item(selectedIndex), prop_shell).getPlastic_strain()
                End If
            ElseIf melvarel_spring.IndexOf(apply_to_id) >= 0 Then
                If selectedIndex <= Me.prop.Count Then
                    Me.Apply_to.Text = CType(Me.prop.Item(selectedIndex), prop).getApply_to
                    Me.Spring_TextBox_1.Text = CType(Me.prop.Item(selectedIndex), prop_spring).getBirth_time
                    Me.Spring_TextBox_2.Text = CType(Me.prop.Item(selectedIndex), prop_spring).getDeath_time
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enables the editing controls and hands out the next number. For example, with entries 1 to 3
    ''' and index 3, a click adds item 4 and selects it. The selection handler then saves the old
    ''' position and, because indexAdded is set, resets the controls.
    ''' </summary>
    Private Sub Add_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_Button.Click
        prop_number.Enabled = True
        Apply_to.Enabled = True

        ' The truss text boxes are switched on together with their group here; the other groups
        ' are only enabled as a whole.
        If GroupBox_Truss.Enabled = False Then
            GroupBox_Truss.Enabled = True
            Truss_TextBox_1.Enabled = True
            Truss_TextBox_2.Enabled = True
        End If
        GroupBox_Beam.Enabled = True
        GroupBox_2D_Solid.Enabled = True
        GroupBox_3D_Solid.Enabled = True
        GroupBox_Shell.Enabled = True
        GroupBox_Spring.Enabled = True

        Delete_Button.Enabled = True
        Save_Button.Enabled = True

        ' The order matters: index and indexAdded must be set before selecting the new item,
        ' because the selection handler and the save routines read both.
        index = index + 1
        indexAdded = True
        prop_number.Items.Add(index)

        prop_number.SelectedItem = index

        Save_Button.Enabled = True
    End Sub

    Private Sub Delete_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete_Button.Click
        Dim response As Microsoft.VisualBasic.MsgBoxResult
        Dim msg As String
        Dim select_index As Integer
        Dim title As String
        Dim type As Microsoft.VisualBasic.MsgBoxStyle

        select_index = prop_number.SelectedIndex

        msg = "OK to delete selected property?"

        title = "Confirm Delete"

        type = MsgBoxStyle.OkCancel
        ' The current controls are saved into selectedIndex first. For an entry that was added but
        ' never saved, this creates its object, so prop has an entry at select_index + 1 for the
        ' Remove below.
        If Me.Apply_to.SelectedIndex = -1 Then
            Me.Apply_to.Text = Me.Apply_to.Items.Item(0)
        End If
        Select Case prop_type.Item(Apply_to.SelectedIndex)
            Case femap.zElementType.FET_L_ROD
                truss_save(selectedIndex)
            Case femap.zElementType.FET_L_BAR, femap.zElementType.FET_L_BEAM
                beam_save(selectedIndex)
            Case femap.zElementType.FET_L_PLANE_STRAIN, femap.zElementType.FET_P_PLANE_STRAIN,
                femap.zElementType.FET_L_AXISYM, femap.zElementType.FET_P_AXISYM
                solid_2D_save(selectedIndex)
            Case femap.zElementType.FET_L_SOLID, femap.zElementType.FET_P_SOLID
                solid_3D_save(selectedIndex)
            Case femap.zElementType.FET_L_MEMBRANE, femap.zElementType.FET_P_MEMBRANE,
                femap.zElementType.FET_L_PLATE, femap.zElementType.FET_P_PLATE
                shell_save(selectedIndex)
            Case femap.zElementType.FET_L_LAMINATE_PLATE, femap.zElementType.FET_P_LAMINATE_PLATE
            Case femap.zElementType.FET_L_SPRING,
                    femap.zElementType.FET_L_DOF_SPRING,
                    femap.zElementType.FET_L_GAP,
                    femap.zElementType.FET_L_SPRING_TO_GROUND,
                    femap.zElementType.FET_L_DOF_SPRING_TO_GROUND
                spring_save(selectedIndex)
        End Select

        ' With one item or none, confirmation clears everything. index and previousIndex go back
        ' to 0, so the next Add numbers 1 and saves nothing first.
        If prop_number.Items.Count <= 1 Then
            response = MsgBox(msg, type, title)

            If response = vbOK Then
                prop_number.Text = ""
                prop_number.Items.Clear()

                prop_number.Enabled = False
                Apply_to.Enabled = False
                GroupBox_Truss.Enabled = False
                GroupBox_Beam.Enabled = False
                GroupBox_2D_Solid.Enabled = False
                GroupBox_3D_Solid.Enabled = False
                GroupBox_Shell.Enabled = False
                GroupBox_Spring.Enabled = False

                Delete_Button.Enabled = False
                Save_Button.Enabled = False
                index = 0
                previousIndex = 0
                prop.Clear()
            End If
        ElseIf select_index = prop_number.Items.Count - 1 Then
            response = MsgBox(msg, type, title)

            If response = vbOK Then

                prop_number.Items.RemoveAt(select_index)
                previousIndex = 0
                ' Selecting the item before it makes the handler load that entry. prop still holds
                ' the deleted entry at the end at this point, but the positions before it are
                ' unchanged, so the load is correct.
                prop_number.SelectedIndex = select_index - 1
                prop.Remove(select_index + 1)
                ' Steps index back so the number is reused. Entries 1, 2, 3 with index 3: deleting
                ' 3 leaves index 2, and the next Add numbers 3 again.
                index = index - 1
            End If
        Else
            ' Deleting an inner item removes it from both lists first, then selects the same
            ' position, which now holds the following entry. index is unchanged, so numbers can
            ' have gaps. Entries 1, 2, 3: deleting 2 leaves items 1 and 3, shows 3, and the next
            ' Add numbers 4.
            response = MsgBox(msg, type, title)
            If response = vbOK Then
                prop_number.Items.RemoveAt(select_index)
                prop.Remove(select_index + 1)
                previousIndex = 0
                prop_number.SelectedIndex = select_index
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the controls into the entry at selectedIndex in memory only; nothing reaches FEMAP
    ''' until OK.
    ''' </summary>
    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click

        If Me.Apply_to.SelectedIndex = -1 Then
            Me.Apply_to.Text = Me.Apply_to.Items.Item(0)
        End If
        Select Case prop_type.Item(Apply_to.SelectedIndex)
            Case femap.zElementType.FET_L_ROD
                truss_save(selectedIndex)
            Case femap.zElementType.FET_L_BAR, femap.zElementType.FET_L_BEAM
                beam_save(selectedIndex)
            Case femap.zElementType.FET_L_PLANE_STRAIN, femap.zElementType.FET_P_PLANE_STRAIN,
                femap.zElementType.FET_L_AXISYM, femap.zElementType.FET_P_AXISYM
                solid_2D_save(selectedIndex)
            Case femap.zElementType.FET_L_SOLID, femap.zElementType.FET_P_SOLID
                solid_3D_save(selectedIndex)
            Case femap.zElementType.FET_L_MEMBRANE, femap.zElementType.FET_P_MEMBRANE,
                femap.zElementType.FET_L_PLATE, femap.zElementType.FET_P_PLATE
                shell_save(selectedIndex)
            Case femap.zElementType.FET_L_LAMINATE_PLATE, femap.zElementType.FET_P_LAMINATE_PLATE
            Case femap.zElementType.FET_L_SPRING,
                    femap.zElementType.FET_L_DOF_SPRING,
                    femap.zElementType.FET_L_GAP,
                    femap.zElementType.FET_L_SPRING_TO_GROUND,
                    femap.zElementType.FET_L_DOF_SPRING_TO_GROUND
                spring_save(selectedIndex)
        End Select
    End Sub

    ''' <summary>
    ''' Writes the truss controls into the entry at saveIndex. It creates the entry when the
    ''' position is past the end of prop, and replaces it with a truss object when its apply-to
    ''' belonged to another category.
    ''' </summary>
    Private Sub truss_save(ByVal saveIndex)
        ' A position past the end belongs to a number from Add that has not been saved yet. If
        ' indexAdded is still set, another Add has already moved index on, so this entry is
        ' numbered index - 1. For example, Add gives 1, and a second Add raises index to 2 and
        ' saves position 1 as ID 1. Otherwise the entry is the newest one and takes index.
        If saveIndex > prop.Count Then
            If indexAdded = True Then
                prop.Add(New prop_truss(index - 1, Nothing, 0.0, 0.0))
            Else
                prop.Add(New prop_truss(index, Nothing, 0.0, 0.0))
            End If
        End If

        Dim applyToText As String = ""
        Dim apply_to_id As Integer
        Dim prop_ID As Integer = CType(prop.Item(saveIndex), prop).getID
        applyToText = CType(prop.Item(saveIndex), prop).getApply_to

        apply_to_id = CInt(Val(applyToText))

        ' When the stored apply-to is not in the truss list, a new truss object with the same ID
        ' replaces the entry. Adding Before saveIndex pushes the old object to saveIndex + 1,
        ' where it is removed. Fields only the old class had, such as a shell's plastic strain,
        ' are discarded.
        If melvarel_truss.IndexOf(apply_to_id) < 0 Then
            prop.Add(New prop_truss(prop_ID, Nothing, 0.0, 0.0), Before:=saveIndex)
            prop.Remove(saveIndex + 1)

        End If

        ' Val reads only the leading number and ignores culture, so "2.5" gives 2.5 but "2,5"
        ' gives 2.
        CType(prop.Item(saveIndex), prop_truss).setApply_to(Me.Apply_to.Text)
        CType(prop.Item(saveIndex), prop_truss).setBirth_time(Val(Me.Truss_TextBox_1.Text))
        CType(prop.Item(saveIndex), prop_truss).setDeath_time(Val(Me.Truss_TextBox_2.Text))

    End Sub

    ''' <summary>
    ''' Same create, convert and copy steps as truss_save, for beam entries and the beam boxes.
    ''' </summary>
    Private Sub beam_save(ByVal saveIndex)
        If saveIndex > prop.Count Then

            If indexAdded = True Then
                prop.Add(New prop_beam(index - 1, Nothing, 0.0, 0.0))
            Else
                prop.Add(New prop_beam(index, Nothing, 0.0, 0.0))
            End If

        End If

        Dim applyToText As String = ""
        Dim apply_to_id As Integer
        Dim prop_ID As Integer = CType(prop.Item(saveIndex), prop).getID
        applyToText = CType(prop.Item(saveIndex), prop).getApply_to

        apply_to_id = CInt(Val(applyToText))

        If melvarel_beam.IndexOf(apply_to_id) < 0 Then
            prop.Add(New prop_beam(prop_ID, Nothing, 0.0, 0.0), Before:=saveIndex)
            prop.Remove(saveIndex + 1)

        End If

        CType(prop.Item(saveIndex), prop_beam).setApply_to(Me.Apply_to.Text)
        CType(prop.Item(saveIndex), prop_beam).setBirth_time(Val(Me.Beam_TextBox_1.Text))
        CType(prop.Item(saveIndex), prop_beam).setDeath_time(Val(Me.Beam_TextBox_2.Text))
    End Sub

    ''' <summary>
    ''' Same steps as truss_save for 2D solid entries, plus plastic strain and a stress reference
    ''' taken from the first three radio buttons.
    ''' </summary>
    Private Sub solid_2D_save(ByVal saveIndex)
        If saveIndex > prop.Count Then

            If indexAdded = True Then
                prop.Add(New prop_2d_solid(index - 1, Nothing, 0.0, 0.0, 0.0, 0))
            Else
                prop.Add(New prop_2d_solid(index, Nothing, 0.0, 0.0, 0.0, 0))
            End If

        End If

        Dim applyToText As String = ""
        Dim apply_to_id As Integer
        Dim prop_ID As Integer = CType(prop.Item(saveIndex), prop).getID
        applyToText = CType(prop.Item(saveIndex), prop).getApply_to

        apply_to_id = CInt(Val(applyToText))

        If melvarel_2D_solid.IndexOf(apply_to_id) < 0 Then
            prop.Add(New prop_2d_solid(prop_ID, Nothing, 0.0, 0.0, 0.0, 0), Before:=saveIndex)
            prop.Remove(saveIndex + 1)

        End If

        CType(prop.Item(saveIndex), prop_2d_solid).setApply_to(Me.Apply_to.Text)
        CType(prop.Item(saveIndex), prop_2d_solid).setBirth_time(Val(Me.Solid_2D_TextBox_1.Text))
        CType(prop.Item(saveIndex), prop_2d_solid).setDeath_time(Val(Me.Solid_2D_TextBox_2.Text))
        CType(prop.Item(saveIndex), prop_2d_solid).setPlastic_strain(Val(Me.Solid_2D_TextBox_3.Text))
        ' If none of the three buttons is checked, the entry keeps its previous stress reference,
        ' which is 0 for a newly created object.
        If RadioButton1.Checked Then
            CType(prop.Item(saveIndex), prop_2d_solid).setStress_reference(0)
        End If
        If RadioButton2.Checked Then
            CType(prop.Item(saveIndex), prop_2d_solid).setStress_reference(1)
        End If
        If RadioButton3.Checked Then
            CType(prop.Item(saveIndex), prop_2d_solid).setStress_reference(2)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as solid_2D_save for 3D solid entries, with two stress-reference buttons.
    ''' </summary>
    Private Sub solid_3D_save(ByVal saveIndex)
        If saveIndex > prop.Count Then

            If indexAdded = True Then
                prop.Add(New prop_3d_solid(index - 1, Nothing, 0.0, 0.0, 0.0, 0))
            Else
                prop.Add(New prop_3d_solid(index, Nothing, 0.0, 0.0, 0.0, 0))
            End If

        End If

        Dim applyToText As String = ""
        Dim apply_to_id As Integer
        Dim prop_ID As Integer = CType(prop.Item(saveIndex), prop).getID
        applyToText = CType(prop.Item(saveIndex), prop).getApply_to

        apply_to_id = CInt(Val(applyToText))

        If melvarel_3D_solid.IndexOf(apply_to_id) < 0 Then
            prop.Add(New prop_3d_solid(prop_ID, Nothing, 0.0, 0.0, 0.0, 0), Before:=saveIndex)
            prop.Remove(saveIndex + 1)

        End If

        CType(prop.Item(saveIndex), prop_3d_solid).setApply_to(Me.Apply_to.Text)
        CType(prop.Item(saveIndex), prop_3d_solid).setBirth_time(Val(Me.Solid_3D_TextBox_1.Text))
        CType(prop.Item(saveIndex), prop_3d_solid).setDeath_time(Val(Me.Solid_3D_TextBox_2.Text))
        CType(prop.Item(saveIndex), prop_3d_solid).setPlastic_strain(Val(Me.Solid_3D_TextBox_3.Text))
        If RadioButton4.Checked Then
            CType(prop.Item(saveIndex), prop_3d_solid).setStress_reference(0)
        End If
        If RadioButton5.Checked Then
            CType(prop.Item(saveIndex), prop_3d_solid).setStress_reference(1)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as truss_save for shell entries, plus plastic strain from the third box.
    ''' </summary>
    Private Sub shell_save(ByVal saveIndex)
        If saveIndex > prop.Count Then

            If indexAdded = True Then
                prop.Add(New prop_shell(index - 1, Nothing, 0.0, 0.0, 0.0))
            Else
                prop.Add(New prop_shell(index, Nothing, 0.0, 0.0, 0.0))
            End If

        End If

        Dim applyToText As String = ""
        Dim apply_to_id As Integer
        Dim prop_ID As Integer = CType(prop.Item(saveIndex), prop).getID
        applyToText = CType(prop.Item(saveIndex), prop).getApply_to

        apply_to_id = CInt(Val(applyToText))

        If melvarel_shell.IndexOf(apply_to_id) < 0 Then
            prop.Add(New prop_shell(prop_ID, Nothing, 0.0, 0.0, 0.0), Before:=saveIndex)
            prop.Remove(saveIndex + 1)

        End If

        CType(prop.Item(saveIndex), prop_shell).setApply_to(Me.Apply_to.Text)
        CType(prop.Item(saveIndex), prop_shell).setBirth_time(Val(Me.Shell_TextBox_1.Text))
        CType(prop.Item(saveIndex), prop_shell).setDeath_time(Val(Me.Shell_TextBox_2.Text))
        CType(prop.Item(saveIndex), prop_shell).setPlastic_strain(Val(Me.Shell_TextBox_3.Text))
    End Sub

    ''' <summary>
    ''' Same steps as truss_save for spring entries and the spring boxes.
    ''' </summary>
    Private Sub spring_save(ByVal saveIndex)
        If saveIndex > prop.Count Then

            If indexAdded = True Then
                prop.Add(New prop_spring(index - 1, Nothing, 0.0, 0.0))
            Else
                prop.Add(New prop_spring(index, Nothing, 0.0, 0.0))
            End If

        End If

        Dim applyToText As String = ""
        Dim apply_to_id As Integer
        Dim prop_ID As Integer = CType(prop.Item(saveIndex), prop).getID
        applyToText = CType(prop.Item(saveIndex), prop).getApply_to

        apply_to_id = CInt(Val(applyToText))

        If melvarel_spring.IndexOf(apply_to_id) < 0 Then
            prop.Add(New prop_spring(prop_ID, Nothing, 0.0, 0.0), Before:=saveIndex)
            prop.Remove(saveIndex + 1)

        End If

        CType(prop.Item(saveIndex), prop_spring).setApply_to(Me.Apply_to.Text)
        CType(prop.Item(saveIndex), prop_spring).setBirth_time(Val(Me.Spring_TextBox_1.Text))
        CType(prop.Item(saveIndex), prop_spring).setDeath_time(Val(Me.Spring_TextBox_2.Text))
    End Sub

    ''' <summary>
    ''' Shows the group box for the chosen property's category and switches the plastic strain box
    ''' on or off from that property's material. It runs for user picks and also when other handlers
    ''' set Apply_to.Text.
    ''' </summary>
    Private Sub Apply_to_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Apply_to.SelectedIndexChanged
        ' Errors are skipped from here on, so a failed Get leaves the objects as they were and the
        ' group box is still switched.
        On Error Resume Next
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub
        If Me.Apply_to.SelectedIndex = -1 Then
            Me.Apply_to.Text = Me.Apply_to.Items.Item(0)
        End If
        With app
            Dim proper As femap.Prop = app.feProp
            Dim matl As femap.Matl = app.feMatl
            Dim func As femap.Function = app.feFunction
            ' Val on the item text gives the property ID, and the property's material ID then
            ' fetches the material.
            proper.Get(CInt(Val(Apply_to.Text)))
            matl.Get(proper.matlID)
            Dim anaysis_type As Integer = CInt(matl.ival(2))
            Dim subtype As Integer = CInt(matl(5))

            Select Case prop_type.Item(Apply_to.SelectedIndex)
                Case femap.zElementType.FET_L_ROD
                    GroupBox_Truss.Show()
                    GroupBox_Beam.Hide()
                    GroupBox_2D_Solid.Hide()
                    GroupBox_3D_Solid.Hide()
                    GroupBox_Shell.Hide()
                    GroupBox_Spring.Hide()
                Case femap.zElementType.FET_L_BAR, femap.zElementType.FET_L_BEAM
                    GroupBox_Truss.Hide()
                    GroupBox_Beam.Show()
                    GroupBox_2D_Solid.Hide()
                    GroupBox_3D_Solid.Hide()
                    GroupBox_Shell.Hide()
                    GroupBox_Spring.Hide()
                Case femap.zElementType.FET_L_PLANE_STRAIN, femap.zElementType.FET_P_PLANE_STRAIN,
                    femap.zElementType.FET_L_AXISYM, femap.zElementType.FET_P_AXISYM
                    GroupBox_Truss.Hide()
                    GroupBox_Beam.Hide()
                    GroupBox_2D_Solid.Show()
                    GroupBox_3D_Solid.Hide()
                    GroupBox_Shell.Hide()
                    GroupBox_Spring.Hide()
                    ' The plastic strain box is enabled only when ival(2) of the material is 3, or
                    ' is 2 with matl(5) equal to 0. A disabled box still has its text copied by
                    ' the save routine.
                    If (anaysis_type = 2 And subtype = 0) Or anaysis_type = 3 Then
                        Solid_2D_TextBox_3.Enabled = True
                    Else
                        Solid_2D_TextBox_3.Enabled = False
                    End If
                Case femap.zElementType.FET_L_SOLID, femap.zElementType.FET_P_SOLID
                    GroupBox_Truss.Hide()
                    GroupBox_Beam.Hide()
                    GroupBox_2D_Solid.Hide()
                    GroupBox_3D_Solid.Show()
                    GroupBox_Shell.Hide()
                    GroupBox_Spring.Hide()
                    If (anaysis_type = 2 And subtype = 0) Or anaysis_type = 3 Then
                        Solid_3D_TextBox_3.Enabled = True
                    Else
                        Solid_3D_TextBox_3.Enabled = False
                    End If
                Case femap.zElementType.FET_L_MEMBRANE, femap.zElementType.FET_P_MEMBRANE,
                    femap.zElementType.FET_L_PLATE, femap.zElementType.FET_P_PLATE
                    GroupBox_Truss.Hide()
                    GroupBox_Beam.Hide()
                    GroupBox_2D_Solid.Hide()
                    GroupBox_3D_Solid.Hide()
                    GroupBox_Shell.Show()
                    GroupBox_Spring.Hide()
                    If (anaysis_type = 2 And subtype = 0) Or anaysis_type = 3 Then
                        Shell_TextBox_3.Enabled = True
                    Else
                        Shell_TextBox_3.Enabled = False
                    End If
                ' Laminate types leave the group boxes as they were.
                Case femap.zElementType.FET_L_LAMINATE_PLATE, femap.zElementType.FET_P_LAMINATE_PLATE
                Case femap.zElementType.FET_L_SPRING,
                    femap.zElementType.FET_L_DOF_SPRING,
                    femap.zElementType.FET_L_GAP,
                    femap.zElementType.FET_L_SPRING_TO_GROUND,
                    femap.zElementType.FET_L_DOF_SPRING_TO_GROUND
                    GroupBox_Truss.Hide()
                    GroupBox_Beam.Hide()
                    GroupBox_2D_Solid.Hide()
                    GroupBox_3D_Solid.Hide()
                    GroupBox_Shell.Hide()
                    GroupBox_Spring.Show()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Each validator rejects text that IsNumeric refuses, or a value outside the stated range.
    ''' e.Cancel keeps focus in the box, and the text is selected so it can be retyped.
    ''' </summary>
    Private Sub Truss_TextBox_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Truss_TextBox_1.Validating
        If Not IsNumeric(Truss_TextBox_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Truss_TextBox_1.Select(0, Truss_TextBox_1.Text.Length)
        Else
            ' 9.99 * 10 ^ 30 is evaluated as a Double, so the bounds are -9.99E30 and 9.99E30
            ' inclusive.
            If Val(Truss_TextBox_1.Text) < -9.99 * 10 ^ 30 Or Val(Truss_TextBox_1.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Truss_TextBox_1.Text + " is not within allowable range ( -9.99E+30 to 9.99E+030 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Truss_TextBox_1.Select(0, Truss_TextBox_1.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the box that truss_save stores as the death time, with the same bounds as the birth
    ''' time.
    ''' </summary>
    Private Sub Truss_TextBox_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Truss_TextBox_2.Validating
        If Not IsNumeric(Truss_TextBox_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Truss_TextBox_2.Select(0, Truss_TextBox_2.Text.Length)
        Else
            If Val(Truss_TextBox_2.Text) < -9.99 * 10 ^ 30 Or Val(Truss_TextBox_2.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Truss_TextBox_2.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Truss_TextBox_2.Select(0, Truss_TextBox_2.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the box that beam_save stores as the birth time.
    ''' </summary>
    Private Sub Beam_TextBox_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Beam_TextBox_1.Validating
        If Not IsNumeric(Beam_TextBox_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Beam_TextBox_1.Select(0, Beam_TextBox_1.Text.Length)
        Else
            If Val(Beam_TextBox_1.Text) < -9.99 * 10 ^ 30 Or Val(Beam_TextBox_1.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Beam_TextBox_1.Text + " is not within allowable range ( -9.99E+30 to 9.99E+030 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Beam_TextBox_1.Select(0, Beam_TextBox_1.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the box that beam_save stores as the death time; the comparison uses the same
    ''' symmetric bounds as the other time boxes.
    ''' </summary>
    Private Sub Beam_TextBox_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Beam_TextBox_2.Validating
        If Not IsNumeric(Beam_TextBox_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Beam_TextBox_2.Select(0, Beam_TextBox_2.Text.Length)
        Else
            If Val(Beam_TextBox_2.Text) < -9.99 * 10 ^ 30 Or Val(Beam_TextBox_2.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Beam_TextBox_2.Text + " is not within allowable range ( 0 to 9.99E+30 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Beam_TextBox_2.Select(0, Beam_TextBox_2.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the 2D solid birth time box.
    ''' </summary>
    Private Sub Solid_2D_TextBox_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Solid_2D_TextBox_1.Validating
        If Not IsNumeric(Solid_2D_TextBox_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Solid_2D_TextBox_1.Select(0, Solid_2D_TextBox_1.Text.Length)
        Else
            If Val(Solid_2D_TextBox_1.Text) < -9.99 * 10 ^ 30 Or Val(Solid_2D_TextBox_1.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Solid_2D_TextBox_1.Text + " is not within allowable range ( -9.99E+30 to 9.99E+030 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Solid_2D_TextBox_1.Select(0, Solid_2D_TextBox_1.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the 2D solid death time box.
    ''' </summary>
    Private Sub Solid_2D_TextBox_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Solid_2D_TextBox_2.Validating
        If Not IsNumeric(Solid_2D_TextBox_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Solid_2D_TextBox_2.Select(0, Solid_2D_TextBox_2.Text.Length)
        Else
            If Val(Solid_2D_TextBox_2.Text) < -9.99 * 10 ^ 30 Or Val(Solid_2D_TextBox_2.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Solid_2D_TextBox_2.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Solid_2D_TextBox_2.Select(0, Solid_2D_TextBox_2.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The plastic strain box has a lower bound of 0 instead of -9.99E30, so for example -0.1 is
    ''' refused.
    ''' </summary>
    Private Sub Solid_2D_TextBox_3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Solid_2D_TextBox_3.Validating
        If Not IsNumeric(Solid_2D_TextBox_3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Solid_2D_TextBox_3.Select(0, Solid_2D_TextBox_3.Text.Length)
        Else
            If Val(Solid_2D_TextBox_3.Text) < 0 Or Val(Solid_2D_TextBox_3.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Solid_2D_TextBox_3.Text + " is not within allowable range ( 0 to 9.99E+30 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Solid_2D_TextBox_3.Select(0, Solid_2D_TextBox_3.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the 3D solid birth time box.
    ''' </summary>
    Private Sub Solid_3D_TextBox_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Solid_3D_TextBox_1.Validating
        If Not IsNumeric(Solid_3D_TextBox_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Solid_3D_TextBox_1.Select(0, Solid_3D_TextBox_1.Text.Length)
        Else
            If Val(Solid_3D_TextBox_1.Text) < -9.99 * 10 ^ 30 Or Val(Solid_3D_TextBox_1.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Solid_3D_TextBox_1.Text + " is not within allowable range ( -9.99E+30 to 9.99E+030 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Solid_3D_TextBox_1.Select(0, Solid_3D_TextBox_1.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the 3D solid death time box.
    ''' </summary>
    Private Sub Solid_3D_TextBox_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Solid_3D_TextBox_2.Validating
        If Not IsNumeric(Solid_3D_TextBox_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Solid_3D_TextBox_2.Select(0, Solid_3D_TextBox_2.Text.Length)
        Else
            If Val(Solid_3D_TextBox_2.Text) < -9.99 * 10 ^ 30 Or Val(Solid_3D_TextBox_2.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Solid_3D_TextBox_2.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Solid_3D_TextBox_2.Select(0, Solid_3D_TextBox_2.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The 3D solid plastic strain box uses the same 0 lower bound as the 2D one.
    ''' </summary>
    Private Sub Solid_3D_TextBox_3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Solid_3D_TextBox_3.Validating
        If Not IsNumeric(Solid_3D_TextBox_3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Solid_3D_TextBox_3.Select(0, Solid_3D_TextBox_3.Text.Length)
        Else
            If Val(Solid_3D_TextBox_3.Text) < 0 Or Val(Solid_3D_TextBox_3.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Solid_3D_TextBox_3.Text + " is not within allowable range ( 0 to 9.99E+30 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Solid_3D_TextBox_3.Select(0, Solid_3D_TextBox_3.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the shell birth time box.
    ''' </summary>
    Private Sub Shell_TextBox_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Shell_TextBox_1.Validating
        If Not IsNumeric(Shell_TextBox_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Shell_TextBox_1.Select(0, Shell_TextBox_1.Text.Length)
        Else
            If Val(Shell_TextBox_1.Text) < -9.99 * 10 ^ 30 Or Val(Shell_TextBox_1.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Shell_TextBox_1.Text + " is not within allowable range ( -9.99E+30 to 9.99E+030 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Shell_TextBox_1.Select(0, Shell_TextBox_1.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the shell death time box.
    ''' </summary>
    Private Sub Shell_TextBox_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Shell_TextBox_2.Validating
        If Not IsNumeric(Shell_TextBox_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Shell_TextBox_2.Select(0, Shell_TextBox_2.Text.Length)
        Else
            If Val(Shell_TextBox_2.Text) < -9.99 * 10 ^ 30 Or Val(Shell_TextBox_2.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Shell_TextBox_2.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Shell_TextBox_2.Select(0, Shell_TextBox_2.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The shell plastic strain box has a lower bound of 0 as well.
    ''' </summary>
    Private Sub Shell_TextBox_3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Shell_TextBox_3.Validating
        If Not IsNumeric(Shell_TextBox_3.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Shell_TextBox_3.Select(0, Shell_TextBox_3.Text.Length)
        Else
            If Val(Shell_TextBox_3.Text) < 0 Or Val(Shell_TextBox_3.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Shell_TextBox_3.Text + " is not within allowable range ( 0 to 9.99E+30 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Shell_TextBox_3.Select(0, Shell_TextBox_3.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the spring birth time box.
    ''' </summary>
    Private Sub Spring_TextBox_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Spring_TextBox_1.Validating
        If Not IsNumeric(Spring_TextBox_1.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Spring_TextBox_1.Select(0, Spring_TextBox_1.Text.Length)
        Else
            If Val(Spring_TextBox_1.Text) < -9.99 * 10 ^ 30 Or Val(Spring_TextBox_1.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Spring_TextBox_1.Text + " is not within allowable range ( -9.99E+30 to 9.99E+030 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Spring_TextBox_1.Select(0, Spring_TextBox_1.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the spring death time box, with the same bounds as the other time boxes.
    ''' </summary>
    Private Sub Spring_TextBox_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Spring_TextBox_2.Validating
        If Not IsNumeric(Spring_TextBox_2.Text) Then
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Spring_TextBox_2.Select(0, Spring_TextBox_2.Text.Length)
        Else
            If Val(Spring_TextBox_2.Text) < -9.99 * 10 ^ 30 Or Val(Spring_TextBox_2.Text) > 9.99 * 10 ^ 30 Then
                MsgBox("Specified value " + Spring_TextBox_2.Text + " is not within allowable range ( -9.99E+30 to 9.99E+30 )",
                       MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Spring_TextBox_2.Select(0, Spring_TextBox_2.Text.Length)
            End If
        End If
    End Sub

End Class
