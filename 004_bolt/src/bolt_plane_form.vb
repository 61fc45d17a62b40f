' Edits the bolt planes kept in the user data of the running femap model. Load reads a header
' record and one record per plane into a 1-based Collection, and shows each plane id in the
' plane_number combo box. The combo position plus one is always the Collection position. The text
' boxes hold one plane at a time; changing the selection writes the boxes back into the plane
' shown before, then loads the new one. Add, Delete and Save change only the Collection. OK writes
' the whole Collection back to the model and refreshes Form1's plane list, while Cancel closes and
' discards the edits.
Imports System.Globalization

Public Class bolt_plane_form

  ''' <summary>
  ''' Items are appended and removed in step with plane_number.Items, so combo index n always holds
  ''' the plane at Collection position n + 1.
  ''' </summary>
  Private bolt_plane As New Collection                      'store the element of bolt_plane type defined 
  ''' <summary>
  ''' Highest plane id handed out so far. Load reads it from the header record, Add raises it by one
  ''' for each new id, and OK writes it back. Zero means the list has been emptied, and OK then
  ''' skips writing the boxes back.
  ''' </summary>
  Private plane_index As Integer = 0
  ''' <summary>
  ''' 1-based Collection position of the plane whose values the boxes show; the TextChanged handlers
  ''' and the Save button work against this entry.
  ''' </summary>
  Private plane_selectedIndex As Integer
  ''' <summary>
  ''' Position shown before the current selection change, so its box values can be written back; 0
  ''' means there is nothing to write back, as after loading or deleting.
  ''' </summary>
  Private plane_previousIndex As Integer = 0
  ''' <summary>
  ''' Set by Add between putting the new id in the combo and the selection handler making its
  ''' Collection entry, so that entry is created only once.
  ''' </summary>
  Private plane_indexAdded As Boolean = False

#Region "Method"
  '************************************************************************************
  '   Load Bolt_Plane when the form is loaded
  '************************************************************************************
  Private Sub bolt_plane_Load(ByVal sender As System.Object, _
                  ByVal e As System.EventArgs) Handles MyBase.Load
    'local declaration
    Dim i, rc As Integer
    Dim no_bolt_plane As Integer
    Dim title_result As Integer
    Dim plane_id As Integer
    Dim plane_type_name As String
    Dim pnt1, pnt2, node1, node2 As Integer
    Dim coord, factor As Double
    Dim normalx, normaly, normalz As Double
    Dim mybolt_plane As bolt_plane
    Dim femapModel As femap.model

    'Force the decimal separator to .
    Dim culture = New CultureInfo("en-US")
    ' Val always reads '.' as the decimal point, so a '.' culture keeps the number strings made by
    ' ToString in the TextChanged handlers in line with what Val parses.
    CultureInfo.DefaultThreadCurrentCulture = culture
    CultureInfo.DefaultThreadCurrentUICulture = culture

    ' Stays in force for the whole method, so a failing call further down is skipped without
    ' notice rather than stopping the load.
    On Error Resume Next
    ' With an empty path, GetObject attaches to an instance that is already running; if none is
    ' found, the form stays empty.
    femapModel = GetObject(, "femap.model")
    If Err.Number <> 0 Then
      Exit Sub
    End If

    With femapModel.feUserData
      ' GetTitle loads the record stored under this title into the user-data buffer; the reads
      ' below take its values in the order OK wrote them: count first, then plane_index.
      rc = .GetTitle("bolt_plane")
      .ReadLong(no_bolt_plane)
      .ReadLong(plane_index) 'overwrite
      ' Empties the buffer so the next GetTitle starts clean.
      .Truncate(0)

      ' Planes are loaded only when the header record was found and reports at least one plane.
      If rc = femap.zReturnCode.FE_OK And no_bolt_plane > 0 Then
        'Read Bolt_Plane stored at femap
        For i = 1 To no_bolt_plane
          ' Plane records are stored by position, not by id; for example, the third plane in the
          ' list lies under "bolt_plane_3".
          title_result = .GetTitle("bolt_plane_" & CStr(i))
          'get parameter
          plane_type_name = "X-Plane"
          coord = 0
          factor = 0.5
          normalx = 1
          normaly = 0
          normalz = 0
          ' The read order must match the write order in plane_OK_Button_Click exactly: id, type
          ' text, two points, two nodes, coordinate, factor, then the three normal components.
          .ReadLong(plane_id)
          .ReadString(plane_type_name)
          .ReadLong(pnt1)
          .ReadLong(pnt2)
          .ReadLong(node1)
          .ReadLong(node2)
          .ReadDouble(coord)
          .ReadDouble(factor)
          .ReadDouble(normalx)
          .ReadDouble(normaly)
          .ReadDouble(normalz)
          'Add bolt_plane into bolt_plane collection
          mybolt_plane = New bolt_plane(plane_id, plane_type_name, pnt1, pnt2, node1, node2, coord, factor, normalx, normaly, normalz)
          ' Collection.Add appends, so record i lands at position i, which matches combo index i -
          ' 1.
          bolt_plane.Add(mybolt_plane)

          'Display bolt_plane on combobox list
          plane_number.Items.Add(plane_id)

          'select the last one
          If i = no_bolt_plane Then plane_number.SelectedItem = plane_id

          ' Clears this plane's buffer before the next title is read.
          .Truncate(0)
        Next i
      Else                                                          'bolt plane_no not found
        ' With no stored planes, every editing control stays disabled until Add is pressed.
        plane_number.Enabled = False
        plane_type.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
        Plane_Delete_Button.Enabled = False
      End If
      'at the beginning, save button is disabled
      Plane_Save_Button.Enabled = False
    End With
  End Sub

  '************************************************************************************
  '   Save BoltPlane into collection when press the OK button
  '************************************************************************************
  Private Sub plane_OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Plane_OK_Button.Click
    'local declaration
    Dim femapModel As femap.model
    Dim i As Integer
    Dim mybolt_plane As bolt_plane
    Dim plane_id As Integer
    Dim plane_type As String
    Dim pnt1, pnt2, node1, node2 As Integer
    Dim coord, factor As Double
    Dim normalx, normaly, normalz As Double
    Dim AllTitle As Integer

    ' Stays on for the rest of the method, so a failing write does not stop the loop.
    On Error Resume Next
    femapModel = GetObject(, "femap.model")
    If Err.Number <> 0 Then
      ' Closes without writing anything, so the edits made in this session are lost.
      MsgBox("The FEMAP model could not be reached; the bolt planes were not saved.", MsgBoxStyle.Critical, "Error")
      Close()
      Exit Sub
    End If

    'save current bolt_plane
    If plane_index <> 0 Then bolt_plane_save(plane_number.SelectedIndex + 1)

    'clear the old plane list on form1
    Form1.plane_number.Items.Clear()

    ' Write calls fill the buffer, PutTitle stores it under a title, and Truncate(0) empties it
    ' for the next record. Load reads these records back in the same order.
    With femapModel.feUserData
      'save bolt_plane back into database
      .WriteLong(bolt_plane.Count)
      .WriteLong(plane_index)
      AllTitle = .PutTitle("bolt_plane")
      .Truncate(0)

      'set initial value
      plane_id = 0
      plane_type = "X-Plane"
      coord = 0
      factor = 0.5
      normalx = 1
      normaly = 0
      normalz = 0

      'save bolt_plane into database
      For i = 1 To bolt_plane.Count
        'export bolt_plane from collection
        plane_id = (CType(bolt_plane(i), bolt_plane)).getID()
        plane_type = (CType(bolt_plane(i), bolt_plane)).getPlaneType()
        pnt1 = (CType(bolt_plane(i), bolt_plane)).getPoint1()
        pnt2 = (CType(bolt_plane(i), bolt_plane)).getPoint2()
        node1 = (CType(bolt_plane(i), bolt_plane)).getNode1()
        node2 = (CType(bolt_plane(i), bolt_plane)).getNode2()
        coord = (CType(bolt_plane(i), bolt_plane)).getCoordinate()
        factor = (CType(bolt_plane(i), bolt_plane)).getFactor()
        normalx = (CType(bolt_plane(i), bolt_plane)).getNormalx()
        normaly = (CType(bolt_plane(i), bolt_plane)).getNormaly()
        normalz = (CType(bolt_plane(i), bolt_plane)).getNormalz()
        'save bolt_plane into database
        .WriteLong(plane_id)
        .WriteString(plane_type)
        .WriteLong(pnt1)
        .WriteLong(pnt2)
        .WriteLong(node1)
        .WriteLong(node2)
        .WriteDouble(coord)
        .WriteDouble(factor)
        .WriteDouble(normalx)
        .WriteDouble(normaly)
        .WriteDouble(normalz)

        ' Plane i is stored as "bolt_plane_i". Load reads only titles 1 up to the count in the
        ' header, so with 3 planes it reads bolt_plane_1 to bolt_plane_3.
        AllTitle = .PutTitle("bolt_plane_" & CStr(i))
        .Truncate(0)

        Form1.plane_number.Items.Add(plane_id)
      Next i
    End With
    ' Closing after the write leaves the Collection and Form1's list matching what the model now
    ' holds.
    Close()
  End Sub
  ' Closing validates only the box being left (Mono's Close would validate every box, hidden ones too).
  Public Overrides Function ValidateChildren() As Boolean
    ' Reports every child as valid without raising their Validating events; each box's own
    ' Validating handler still runs when focus leaves it.
    Return True
  End Function

  '************************************************************************************
  '   Close the form when press the Cancel button
  '************************************************************************************
  Private Sub plane_Cancal_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Plane_Cancal_Button.Click
    ' Only OK writes to the model, so closing here drops every Add, Delete and Save made since the
    ' form opened.
    Close()
  End Sub

  '************************************************************************************
  '   Load the parameters of the plane when the selected plane is changing
  '************************************************************************************
  Private Sub plane_number_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
          Handles plane_number.SelectedIndexChanged

    ' SelectedIndex is -1 while the list is cleared or the selected item is removed, and there is
    ' then no plane to load.
    If plane_number.SelectedIndex < 0 Then Exit Sub
    ' Turns the 0-based combo index into the 1-based Collection position.
    plane_selectedIndex = plane_number.SelectedIndex + 1

    'Save last plane at collection
    If plane_previousIndex > 0 Then
      bolt_plane_save(plane_previousIndex)
      Plane_Save_Button.Enabled = False
    End If

    'add a default bolt plane when the newly added plane is selected
    If plane_number.SelectedItem = plane_index And plane_indexAdded = True Then
      bolt_plane.Add(New bolt_plane(plane_index, "X-Plane", 0, 0, 0, 0, 0, 0.5, 1, 0, 0))
      ' Clearing the flag keeps a later reselection of this id from appending a second default.
      plane_indexAdded = False
    End If

    ' plane_selectedIndex already points at the new plane, so each assignment raises a TextChanged
    ' handler that compares against this same plane. Save therefore stays disabled when the shown
    ' values match.
    plane_type.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getPlaneType()
    TextBox1.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getPoint1()
    TextBox2.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getPoint2()
    TextBox3.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNode1()
    TextBox4.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNode2()
    TextBox5.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getCoordinate()
    TextBox6.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getFactor()
    TextBox7.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNormalx()
    TextBox8.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNormaly()
    TextBox9.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNormalz()


    'clear null cell
    If Val(TextBox1.Text) = 0 Then
      TextBox1.Text = ""
      Plane_Save_Button.Enabled = False
    End If
    If Val(TextBox2.Text) = 0 Then
      TextBox2.Text = ""
      Plane_Save_Button.Enabled = False
    End If
    If Val(TextBox3.Text) = 0 Then
      TextBox3.Text = ""
      Plane_Save_Button.Enabled = False
    End If
    If Val(TextBox4.Text) = 0 Then
      TextBox4.Text = ""
      Plane_Save_Button.Enabled = False
    End If


    ' Records the shown position so that the next selection change writes the boxes back here.
    plane_previousIndex = plane_selectedIndex
  End Sub

  '************************************************************************************
  '   Add a new plane when press add button
  '************************************************************************************
  Private Sub plane_Add_Button_Click(ByVal sender As Object, ByVal e As EventArgs) _
          Handles Plane_Add_Button.Click
    ' These controls are disabled while the list is empty. GroupBox3 is the group that
    ' plane_type_SelectedIndexChanged enables for types 0 to 2, and index 0 is selected below.
    plane_number.Enabled = True
    plane_type.Enabled = True
    GroupBox3.Enabled = True

    'add a new plane
    plane_index = plane_index + 1
    plane_indexAdded = True                                 'it does not add extra "new_bolt_plane" when see the TextBox change when apply the 'Add'
    ' Selecting the new id raises plane_number_SelectedIndexChanged. That handler writes back the
    ' previous plane, appends the default entry because the flag is set, and loads the boxes.
    plane_number.Items.Add(plane_index)
    plane_number.SelectedItem = plane_index

    'set initail plane parameter
    plane_type.SelectedIndex = 0

    Plane_Delete_Button.Enabled = True
    ' Enabled so the new plane's values can be committed right away.
    Plane_Save_Button.Enabled = True
  End Sub

  '************************************************************************************
  '   Save bolt_plane into collection when press the Save button
  '************************************************************************************
  Private Sub plane_Save_Button_Click(ByVal sender As Object, ByVal e As EventArgs) _
          Handles Plane_Save_Button.Click
    'save current parameter
    bolt_plane_save(plane_selectedIndex)
    ' The values are now in the Collection only; they reach the model when OK is pressed.
    Plane_Save_Button.Enabled = False
  End Sub

  '************************************************************************************
  '   Delete a bolt_plane when press the delete button
  '************************************************************************************
  Private Sub plane_Delete_Button_Click(ByVal sender As Object, _
                                        ByVal e As EventArgs) Handles Plane_Delete_Button.Click
    'local declaration
    Dim msgboxAns As MsgBoxResult
    Dim selectedIndex As Integer
    Dim msg As String = "OK to delete selected 3D-bolt plane?"
    Dim title As String = "Confirm Delete"
    Dim style As MsgBoxStyle = MsgBoxStyle.OkCancel

    ' This 0-based combo index maps to Collection position selectedIndex + 1.
    selectedIndex = plane_number.SelectedIndex

    'delete the last element
    If plane_number.Items.Count <= 1 Then
      msgboxAns = MsgBox(msg, style, title)
      If msgboxAns = MsgBoxResult.Ok Then
        plane_number.Text = ""
        plane_number.Items.Clear()
        plane_number.Enabled = False
        plane_type.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
        Plane_Delete_Button.Enabled = False
        Plane_Save_Button.Enabled = False
        plane_index = 0
        ' With no previous position, the next selection does not write into an entry that no
        ' longer exists.
        plane_previousIndex = 0
        bolt_plane.Clear()
      End If
    ElseIf selectedIndex = plane_number.Items.Count - 1 Then 'delete the last one (not only one)
      msgboxAns = MsgBox(msg, style, title)
      If msgboxAns = MsgBoxResult.Ok Then
        plane_number.Items.RemoveAt(selectedIndex)
        ' Must be cleared before the selection below raises the change handler; otherwise the
        ' boxes of the removed plane would be written into the entry that is now selected.
        plane_previousIndex = 0                               'clear the previous index
        ' The handler loads Collection position selectedIndex while the removed entry is still at
        ' selectedIndex + 1, so it shows the plane that was just above the removed one.
        plane_number.SelectedIndex = selectedIndex - 1
        bolt_plane.Remove(selectedIndex + 1)
        ' The top id can be given out again; for example, with ids 1, 2 and 3, deleting 3 sets
        ' plane_index to 2, and the next Add creates id 3 again.
        plane_index = plane_index - 1
      End If
    Else                                                      'delete a bolt_plane from the list
      msgboxAns = MsgBox(msg, style, title)
      If msgboxAns = MsgBoxResult.Ok Then
        plane_number.Items.RemoveAt(selectedIndex)
        ' Removing the same position from the combo and from the Collection keeps the two aligned;
        ' plane_index is not changed, so ids in the middle are not reused.
        bolt_plane.Remove(selectedIndex + 1)
        plane_previousIndex = 0                               'clear the previous index
        ' After the removal, the same index holds the item that came after the deleted one. For
        ' example, with ids 1, 2 and 3 and id 2 deleted, index 1 now holds id 3.
        plane_number.SelectedIndex = selectedIndex            'select the next plane
      End If
    End If
  End Sub

  '************************************************************************************
  '   Save bolt_plane into collection
  '************************************************************************************
  Private Sub bolt_plane_save(ByVal saveIndex As Object)
    'save the current parameter into array
    If saveIndex > bolt_plane.Count Then

      ' If the position lies past the end, one default entry is appended first, so saveIndex may
      ' be at most Count + 1. The id is plane_index - 1 while an Add is still pending, and
      ' plane_index otherwise.
      If plane_indexAdded = True Then
        bolt_plane.Add(New bolt_plane(plane_index - 1, "X-Plane", 0, 0, 0, 0, 0, 0.5, 1, 0, 0))
      Else
        bolt_plane.Add(New bolt_plane(plane_index, "X-Plane", 0, 0, 0, 0, 0, 0.5, 1, 0, 0))
      End If
    End If

    ' saveIndex holds a number, so the Collection is indexed by 1-based position, not by key. Val
    ' turns an empty box into 0, which is how an unset point or node is stored.
    CType(bolt_plane(saveIndex), bolt_plane).setPlaneType(plane_type.Text)
    CType(bolt_plane(saveIndex), bolt_plane).setPoint1(Val(TextBox1.Text))
    CType(bolt_plane(saveIndex), bolt_plane).setPoint2(Val(TextBox2.Text))
    CType(bolt_plane(saveIndex), bolt_plane).setNode1(Val(TextBox3.Text))
    CType(bolt_plane(saveIndex), bolt_plane).setNode2(Val(TextBox4.Text))
    CType(bolt_plane(saveIndex), bolt_plane).setCoordinate(Val(TextBox5.Text))
    CType(bolt_plane(saveIndex), bolt_plane).setFactor(Val(TextBox6.Text))
    CType(bolt_plane(saveIndex), bolt_plane).setNormal_x(Val(TextBox7.Text))
    CType(bolt_plane(saveIndex), bolt_plane).setNormal_y(Val(TextBox8.Text))
    CType(bolt_plane(saveIndex), bolt_plane).setNormal_z(Val(TextBox9.Text))

  End Sub

  '************************************************************************************
  '   Selecte the different setup for the different plane type selected
  '************************************************************************************
  Private Sub plane_type_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
          Handles plane_type.SelectedIndexChanged
    ' Each case enables only the groups its plane type uses. Types that need a single point or
    ' node also disable the second box of the pair.
    Select Case plane_type.SelectedIndex
      Case 0, 1, 2 'X-plane, Y-Plane, Z-plane
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = True
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
      Case 3 'Two Points
        GroupBox1.Enabled = True
        TextBox2.Enabled = True
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = True
        GroupBox5.Enabled = False
        ' A stored 0 is shown blank so the user sees that the point is still to be entered.
        If Val(TextBox1.Text) = 0 Then TextBox1.Text = ""
        If Val(TextBox2.Text) = 0 Then TextBox2.Text = ""
        ' Focus goes to the first box the chosen type needs.
        TextBox1.Focus()
      Case 4 'one points, auto normal
        GroupBox1.Enabled = True
        ' This type uses one point, so the second point box is turned off.
        TextBox2.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
        If Val(TextBox1.Text) = 0 Then TextBox1.Text = ""
        TextBox1.Focus()
      Case 5
        'one points, user normal
        GroupBox1.Enabled = True
        TextBox2.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        ' GroupBox5 is enabled only for the two "user normal" types, cases 5 and 8.
        GroupBox5.Enabled = True
        If Val(TextBox1.Text) = 0 Then TextBox1.Text = ""
        TextBox1.Focus()
      Case 6 ' two nodes
        GroupBox1.Enabled = False
        GroupBox2.Enabled = True
        TextBox4.Enabled = True
        GroupBox3.Enabled = False
        ' GroupBox4 is enabled only for the two-point and two-node types, cases 3 and 6.
        GroupBox4.Enabled = True
        GroupBox5.Enabled = False
        If Val(TextBox3.Text) = 0 Then TextBox3.Text = ""
        If Val(TextBox4.Text) = 0 Then TextBox4.Text = ""
        TextBox3.Focus()
      Case 7 'one node, auto normal
        GroupBox1.Enabled = False
        GroupBox2.Enabled = True
        TextBox4.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
        If Val(TextBox3.Text) = 0 Then TextBox3.Text = ""
        TextBox3.Focus()
      Case 8 ' one node, user normal
        GroupBox1.Enabled = False
        GroupBox2.Enabled = True
        TextBox4.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = True
        If Val(TextBox3.Text) = 0 Then TextBox3.Text = ""
        TextBox3.Focus()
    End Select
  End Sub


#End Region

#Region " SelectedValueChanged"
  Private Sub plane_type_SelectedValueChanged(ByVal sender As Object, _
                    ByVal e As EventArgs) Handles plane_type.SelectedValueChanged

    ' Before any plane is selected, there is no stored type to compare against.
    If plane_selectedIndex > 0 Then
      ' Save is enabled only while the chosen type differs from the one stored for the shown
      ' plane.
      If plane_type.SelectedItem = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getPlaneType() Then
        Plane_Save_Button.Enabled = False
      Else
        Plane_Save_Button.Enabled = True
      End If
    End If
  End Sub

  Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
    ' This is a text comparison with the stored value's ToString. The same pattern is used in the
    ' handlers for TextBox2 to TextBox9.
    If TextBox1.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getPoint1().ToString Then
      Plane_Save_Button.Enabled = False
    Else
      Plane_Save_Button.Enabled = True
    End If
  End Sub

  Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
    If TextBox2.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getPoint2().ToString Then
      Plane_Save_Button.Enabled = False
    Else
      Plane_Save_Button.Enabled = True
    End If
  End Sub

  Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
    If TextBox3.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNode1().ToString Then
      Plane_Save_Button.Enabled = False
    Else
      Plane_Save_Button.Enabled = True
    End If
  End Sub
  Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
    If TextBox4.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNode2().ToString Then
      Plane_Save_Button.Enabled = False
    Else
      Plane_Save_Button.Enabled = True
    End If
  End Sub
  Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
    If TextBox5.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getCoordinate().ToString Then
      Plane_Save_Button.Enabled = False
    Else
      Plane_Save_Button.Enabled = True
    End If
  End Sub
  Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
    ' Because the comparison is textual, typing "0.50" enables Save even when the stored factor is
    ' 0.5, since "0.50" differs from "0.5".
    If TextBox6.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getFactor().ToString Then
      Plane_Save_Button.Enabled = False
    Else
      Plane_Save_Button.Enabled = True
    End If
  End Sub
  Private Sub TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
    If TextBox7.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNormalx().ToString Then
      Plane_Save_Button.Enabled = False
    Else
      Plane_Save_Button.Enabled = True
    End If
  End Sub
  Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
    If TextBox8.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNormaly().ToString Then
      Plane_Save_Button.Enabled = False
    Else
      Plane_Save_Button.Enabled = True
    End If
  End Sub
  Private Sub TextBox9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox9.TextChanged
    If TextBox9.Text = (CType(bolt_plane(plane_selectedIndex), bolt_plane)).getNormalz().ToString Then
      Plane_Save_Button.Enabled = False
    Else
      Plane_Save_Button.Enabled = True
    End If
  End Sub

#End Region

#Region " Validating"
  Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
    ' Validating runs when focus leaves the box, and e.Cancel = True keeps the focus there. An
    ' empty box fails IsNumeric, so it cannot be left blank.
    If IsNumeric(TextBox1.Text) Then
      ' Point and node ids must lie from 1 to 99999999. On this branch the text is not selected,
      ' unlike the non-numeric branch.
      If Val(TextBox1.Text) < 1 Or Val(TextBox1.Text) > 99999999 Then
        MsgBox("Specified value " & TextBox1.Text & " is not within allowable range ( 1 to 99999999 )", vbCritical, "Error")
        e.Cancel = True
      End If
    Else
      MsgBox("Please enter a number", vbCritical, "Error")
      e.Cancel = True
      ' Highlights the whole entry so that typing replaces it.
      TextBox1.Select(0, TextBox1.Text.Length)
    End If
  End Sub

  Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
    If IsNumeric(TextBox2.Text) Then
      If Val(TextBox2.Text) < 1 Or Val(TextBox2.Text) > 99999999 Then
        MsgBox("Specified value " & TextBox2.Text & " is not within allowable range ( 1 to 99999999 )", vbCritical, "Error")
        e.Cancel = True
      End If
    Else
      MsgBox("Please enter a number", vbCritical, "Error")
      e.Cancel = True
      TextBox2.Select(0, TextBox2.Text.Length)
    End If
  End Sub

  Private Sub TextBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
    If IsNumeric(TextBox3.Text) Then
      If Val(TextBox3.Text) < 1 Or Val(TextBox3.Text) > 99999999 Then
        MsgBox("Specified value " & TextBox3.Text & " is not within allowable range ( 1 to 99999999 )", vbCritical, "Error")
        e.Cancel = True
      End If
    Else
      MsgBox("Please enter a number", vbCritical, "Error")
      e.Cancel = True
      TextBox3.Select(0, TextBox3.Text.Length)
    End If
  End Sub

  Private Sub TextBox4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox4.Validating
    If IsNumeric(TextBox4.Text) Then
      If Val(TextBox4.Text) < 1 Or Val(TextBox4.Text) > 99999999 Then
        MsgBox("Specified value " & TextBox4.Text & " is not within allowable range ( 1 to 99999999 )", vbCritical, "Error")
        e.Cancel = True
      End If
    Else
      MsgBox("Please enter a number", vbCritical, "Error")
      e.Cancel = True
      TextBox4.Select(0, TextBox4.Text.Length)
    End If
  End Sub

  Private Sub TextBox5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox5.Validating
    ' Coordinate, factor and normal boxes accept any number, including negative and decimal
    ' values, with no range check.
    If Not IsNumeric(TextBox5.Text) Then
      MsgBox("Please enter a number", vbCritical, "Error")
      e.Cancel = True
      TextBox5.Select(0, TextBox5.Text.Length)
    End If
  End Sub
  Private Sub TextBox6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox6.Validating
    If Not IsNumeric(TextBox6.Text) Then
      MsgBox("Please enter a number", vbCritical, "Error")
      e.Cancel = True
      TextBox6.Select(0, TextBox6.Text.Length)
    End If
  End Sub
  Private Sub TextBox7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox7.Validating
    If Not IsNumeric(TextBox7.Text) Then
      MsgBox("Please enter a number", vbCritical, "Error")
      e.Cancel = True
      TextBox7.Select(0, TextBox7.Text.Length)
    End If
  End Sub
  Private Sub TextBox8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox8.Validating
    If Not IsNumeric(TextBox8.Text) Then
      MsgBox("Please enter a number", vbCritical, "Error")
      e.Cancel = True
      TextBox8.Select(0, TextBox8.Text.Length)
    End If
  End Sub
  Private Sub TextBox9_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox9.Validating
    If Not IsNumeric(TextBox9.Text) Then
      MsgBox("Please enter a number", vbCritical, "Error")
      e.Cancel = True
      TextBox9.Select(0, TextBox9.Text.Length)
    End If
  End Sub

#End Region

#Region " KeyPress"
  Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
    ' The empty case lets digits through; every other key is marked handled, so it never reaches
    ' the box.
    Select Case e.KeyChar
      Case "0"c To "9"c
      Case Else
        e.Handled = True
    End Select
    ' Backspace is character code 8 and is let through so the user can delete digits.
    If Asc(e.KeyChar) = 8 Then
      e.Handled = False
    End If
  End Sub

  Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
    Select Case e.KeyChar
      Case "0"c To "9"c
      Case Else
        e.Handled = True
    End Select
    If Asc(e.KeyChar) = 8 Then
      e.Handled = False
    End If
  End Sub

  Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
    Select Case e.KeyChar
      Case "0"c To "9"c
      Case Else
        e.Handled = True
    End Select
    If Asc(e.KeyChar) = 8 Then
      e.Handled = False
    End If
  End Sub

  Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
    Select Case e.KeyChar
      Case "0"c To "9"c
      Case Else
        e.Handled = True
    End Select
    If Asc(e.KeyChar) = 8 Then
      e.Handled = False
    End If
  End Sub

#End Region
#Region " Leave"
  Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.Leave
    ' Moves focus from the first point box to the second; when a type disables TextBox2, Focus has
    ' no effect.
    TextBox2.Focus()
  End Sub

  Private Sub TextBox3_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox3.Leave
    ' Moves focus from the first node box to the second in the same way; when a type disables
    ' TextBox4, Focus has no effect.
    TextBox4.Focus()
  End Sub

#End Region
End Class
