Imports output.MelvarelOutput

Partial Module MelvarelConnections

  ''' <summary>
  ''' Defines the contact group of a contact connection property (analyses other than 2): pmat is
  ''' read as contact_701 reads it, and the group is written in 701's KINEMATIC-CONSTRAINT form
  ''' without the X- keywords, which only analysis 2 knows.
  ''' </summary>
  Sub contact_601(ByVal connection_prop, ByVal pmat)
    Dim XCoulomb As Double = 0
    Dim InitPen As String = "ALLOWED"
    Dim XPenAlgortime As String = "ONE"
    Dim Depth As Double = 0, Offset As Double = 0
    Dim XOffTyp As String = "CONSTANT"
    Dim Tbirth As Double = 0, Tdeath As Double = 0, TimePen As Double = 0
    Dim csExtent As Double = 0.001
    If pmat(91) = 0 Then XPenAlgortime = "ONE"
    If pmat(91) = 1 Then XPenAlgortime = "TWO"
    Depth = pmat(92)
    Select Case pmat(94)
      Case 0
        XOffTyp = "CONSTANT"
        If pmat(91) = 0 Then
          Offset = pmat(95)
        End If
        If pmat(91) = 1 Then
          Offset = 10 ^ -3
        End If
      Case 1
        XOffTyp = "CONSTANT"
        Offset = pmat(95)
      Case 2
        XOffTyp = "TRUE"
    End Select
    Tbirth = pmat(96)
    Tdeath = pmat(97)
    csExtent = pmat(98)
    If csExtent < 10 ^ -3 Then csExtent = 10 ^ -3
    Select Case pmat(108)
      Case 0
        InitPen = "ALLOWED"
      Case 1
        InitPen = "PRINT"
      Case 2
        InitPen = "DISCARDED"
    End Select
    TimePen = pmat(111)
    XCoulomb = pmat(200)

    w.WriteLine("CGROUP CONTACT3" & " NAME=" & connection_prop.ID & " DISPLACEMENT=" & contact_disp & ",")
    w.WriteLine("                FRICTION=" & XCoulomb & " PENETRATION-ALGORITHM=" & XPenAlgortime & " DEPTH=" & Depth & " OFFSET=" & Offset & ",")
    w.WriteLine("                OFFSET-TYPE=" & XOffTyp & " TBIRTH=" & Tbirth & " TDEATH=" & Tdeath & ",")
    w.WriteLine("                INITIAL-PENETRATION=" & InitPen & " TIME-PENETRATION=" & TimePen & " CS-EXTENSION=" & csExtent)
    w.WriteLine("*")
  End Sub

End Module
