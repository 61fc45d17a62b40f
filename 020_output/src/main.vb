''' <summary>
''' Entry point for translating the open FEMAP model. It first checks the license string passed on
''' the command line, then confirms a model is open and holds nodes or elements. It reads the output
''' folder, model name, heading and interactive flag stored under the "analyze_data" user-data title
''' and passes them, with a 2D/3D flag and the start time, to MelvarelOutput.melvarel_output.
''' Afterwards it closes the shared writer MelvarelOutput.w, reports the elapsed time and unlocks
''' the FEMAP interface.
''' </summary>
Module main
    ''' <summary>
    ''' GetObject with an empty path binds to a FEMAP instance that is already running, and every
    ''' other call in Main goes through this object.
    ''' </summary>
    Public App As femap.model = GetObject(, "femap.model")
    <STAThread>
    Sub Main(ByVal cmdArgs() As String)

        Dim StartTime As Double
        ' Timer counts seconds since midnight, and the running time printed at the end is the
        ' difference of two such readings.
        StartTime = Microsoft.VisualBasic.DateAndTime.Timer
        Dim isLicenseCheckingEnable As Boolean = True
        'for debug mode, set isLicenseCheckingEnable = False
        Dim isLicenValid As Boolean

        If isLicenseCheckingEnable Then
            'Checking license
            isLicenValid = False

            ' cmdArgs does not include the program name, so the license string is the second
            ' argument.
            If cmdArgs.Length <= 1 Then
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Failed to obtain valid license.")
                MsgBox("Failed to obtain valid license.", vbCritical + vbOKOnly, "Error")
                Exit Sub
            End If


                Dim spLicen() As String
                Dim YYYYday, DDday, MMday, MDday, HHhr, MInr As Long
                Dim StartDay As DateTime
                Dim CurDay As DateTime
                Dim DayOffset, ExpireMM As Integer

                ' The code expects at least eight dot-separated numeric fields. Field 5 gives an
                ' offset that is XORed with the others to unmask them, and fewer fields or
                ' non-numeric text raises an exception here.
                spLicen = Split(cmdArgs(1), ".")
                DayOffset = CLng(spLicen(5)) Xor 6987
                spLicen(7) = CLng(spLicen(7)) Xor DayOffset
                spLicen(2) = CLng(spLicen(2)) Xor (5777 + DayOffset)
                spLicen(3) = CLng(spLicen(3)) Xor (5831 + DayOffset)
                spLicen(0) = CLng(spLicen(0)) Xor (7279 + DayOffset)
                spLicen(6) = CLng(spLicen(6)) Xor (8847 + DayOffset)
                spLicen(4) = CLng(spLicen(4)) Xor (9348 + DayOffset)
                spLicen(1) = CLng(spLicen(1)) Xor (6390 + DayOffset)

                Dim culture As System.Globalization.CultureInfo() = {System.Globalization.CultureInfo.CreateSpecificCulture("en-US")}

                'create license key
                StartDay = #1/1/1900#
                CurDay = Microsoft.VisualBasic.DateAndTime.Now

                ' The year, day-of-year, month and day-of-month counts worked out from the clock
                ' must equal unmasked fields 2, 1, 3 and 0. On the first day of a month, MDday is
                ' 0 + 1 = 1.
                YYYYday = CLng(DateDiff(DateInterval.Year, StartDay, Microsoft.VisualBasic.DateAndTime.Now))
                StartDay = Date.Parse("1/1/" & CurDay.Year, culture(0))
                DDday = CLng(DateDiff(DateInterval.DayOfYear, StartDay, Microsoft.VisualBasic.DateAndTime.Now))

                MMday = CLng(DateDiff(DateInterval.Month, StartDay, Microsoft.VisualBasic.DateAndTime.Now))

                StartDay = Date.Parse(CurDay.Month & "/1", culture(0))
                MDday = CLng(DateDiff(DateInterval.Day, StartDay, Microsoft.VisualBasic.DateAndTime.Now)) + 1

                StartDay = Date.Parse(CurDay.Month & "/" & CurDay.Day, culture(0))
                HHhr = DateDiff(DateInterval.Hour, StartDay, Microsoft.VisualBasic.DateAndTime.Now)

                StartDay = Date.Parse(CurDay.Hour & ":00:00", culture(0))
                MInr = DateDiff(DateInterval.Minute, StartDay, Microsoft.VisualBasic.DateAndTime.Now)
                If (YYYYday <> spLicen(2) Or DDday <> spLicen(1) Or MMday <> spLicen(3) Or MDday <> spLicen(0)) Then
                    'error license
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Failed to obtain valid license.")
                    MsgBox("Failed to obtain valid license.", vbCritical + vbOKOnly, "Error")
                    Exit Sub
                Else
                    ' HHhr * 60 + MInr is the number of minutes since midnight, and fields 6 and 4
                    ' give a stored hour and minute. At 10:05 with stored values 10 and 4,
                    ' ExpireMM is 605 - 604 = 1, which is accepted, while at 10:06 it is 2 and the
                    ' run is refused.
                    ExpireMM = (HHhr * 60 + MInr) - (spLicen(6) * 60 + spLicen(4))

                    If (ExpireMM > 1) Then
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Failed to obtain valid license.")
                        MsgBox("Failed to obtain valid license.", vbCritical + vbOKOnly, "Error")
                        Exit Sub
                    End If
                End If
        End If


        Dim ModelFileName As String = ""
        Dim TotalNodes As Integer
        Dim modelID As Long
        Dim TotalElems As Integer
        ' A zero result is treated as meaning no model is open. Otherwise modelID is used to fetch
        ' the model file name.
        If App.feAppGetModel(modelID) = 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "There is no active Femap model")
            MsgBox("There is no active Femap model", vbCritical + vbOKOnly, "Error")
            Exit Sub
        Else
            App.feAppGetModelName(modelID, ModelFileName)
        End If

        Dim feAnyArray = Nothing
        Dim Node As femap.Node
        Node = App.feNode
        ' Only TotalNodes is needed, so the same discard variable receives every returned array.
        Node.GetAllArray(femap.zFieldTemplate.FT_NONE, TotalNodes, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray)

        If isLicenValid And TotalNodes > 2700 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "TRANSOR for FEMAP cannot translate more than 2700 nodes to MELVAREL CFD.")
            MsgBox("Licence privilege exceeded:" & vbLf & "Cannot translate more than 2700 nodes.", vbCritical + vbOKOnly, "Error")
            Exit Sub
        End If

        Dim Elem As femap.Elem
        Elem = App.feElem
        Elem.GetAllArray(femap.zFieldTemplate.FT_NONE, TotalElems, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray,
                         feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray, feAnyArray)

        If TotalNodes = 0 And TotalElems = 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "The model does not currently contain any nodes and elements. Translation is stopped.")
            MsgBox("The model does not currently contain any nodes and elements. Translation is stopped.", vbCritical + vbOKOnly, "Error")
            Exit Sub
        End If

        Dim UserData As femap.UserData
        Dim path_name As String = ""
        Dim model_name As String = ""
        Dim heading As String = ""
        Dim interactive_mode As Boolean = False

        UserData = App.feUserData
        ' A result of -1 is taken to mean the title exists. The values must be read in the order
        ' they were stored: path, model name, heading, then interactive flag.
        If (UserData.GetTitle("analyze_data") = -1) Then
            UserData.ReadString(path_name)
            UserData.ReadString(model_name)
            UserData.ReadString(heading)
            UserData.ReadBool(interactive_mode)
        End If

        ' When no path was stored, output goes to the user's Documents folder instead, and the
        ' message tells the user where the .in file was saved.
        If path_name = "" Then
            path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            MsgBox("FEMAP model has not been saved yet. " & model_name & ".in was saved at " & path_name, vbOKOnly Or vbInformation, "Warning")
        End If

        ' A planar model (first element plane strain or axisymmetric) is translated as 2D.
        Dim model_type As Integer = 0
        ' Only the first element's property type is tested, so the whole model is treated as
        ' planar or not based on that one element.
        If Elem.First() = femap.zReturnCode.FE_OK Then
            Dim elem_type As Integer = Elem.Prop.type
            If elem_type = femap.zElementType.FET_L_PLANE_STRAIN Or elem_type = femap.zElementType.FET_P_PLANE_STRAIN Or elem_type = femap.zElementType.FET_L_AXISYM Or elem_type = femap.zElementType.FET_P_AXISYM Then
                model_type = 1
            End If
        End If

        Call MelvarelOutput.melvarel_output(path_name, model_name, heading, model_type, interactive_mode, StartTime)
        ' Error exits inside the translation leave the file open.
        If MelvarelOutput.w IsNot Nothing Then MelvarelOutput.w.Close()
        Dim EndTime As Double
        EndTime = Microsoft.VisualBasic.DateAndTime.Timer
        ' Int(t * 100) / 100 truncates to two decimals, so 12.3456 seconds prints as 12.34.
        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Total running time is: " & Int((EndTime - StartTime) * 100) / 100 & " seconds")
        Call App.feAppUnlock()
    End Sub
End Module
