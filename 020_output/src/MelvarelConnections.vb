' Turns one contact definition, held as numeric codes at fixed indexes of pmat, into a CGROUP
' CONTACT3 command written through w. contact_701 first fills its keyword variables with defaults.
' It then overwrites them from pmat, mapping each integer code to a keyword, and any code outside
' the listed cases keeps the default. The chosen algorithm then decides which keywords the written
' block contains.
Imports output.MelvarelOutput

Partial Module MelvarelConnections

  ''' <summary>
  ''' Both parameters are untyped, so connection_prop.ID and the pmat indexing are resolved at run
  ''' time.
  ''' </summary>
  Sub contact_701(ByVal connection_prop, ByVal pmat)
    ' Contacts
    Dim XCoulomb As Double = 0
    Dim InitPen As String = "ALLOWED"
    Dim XPenAlgortime As String = "ONE"
    Dim Depth As Double = 0, Offset As Double = 0
    Dim XOffTyp As String = "CONSTANT"
    Dim Tbirth As Double = 0, Tdeath As Double = 0, TimePen As Double = 0
    Dim csExtent As Double = 0.001
    Dim XAlgor As String = "DEFAULT"
    Dim XknCrit As String = "GLOBAL"
    Dim XKNormal As Double = 0
    Dim XKtCrit As String = "GLOBAL"
    Dim XKTang As Double = 0
    Dim XNDamp As String = "NO"
    Dim XnDampSt As Double = 10 ^ -1
    Dim XVelSliding As Double = 10 ^ -10
    Dim GapBias As Double = 0
    Dim XDetTyp As String = "AUTOMATIC"
    Dim gapCoef As Double = 10 ^ -8
    Dim XkMult As Double = 0
    ' Stiffness values are read only when the matching criterion code is 1. Under GLOBAL, the
    ' stiffness written stays 0.
    Select Case pmat(84)
      Case 0
        XknCrit = "GLOBAL"
      Case 1
        XknCrit = "USER"
        XKNormal = pmat(85)
    End Select
    Select Case pmat(86)
      Case 0
        XktCrit = "GLOBAL"
      Case 1
        XktCrit = "USER"
        XKTang = pmat(87)
    End Select
    Select Case pmat(88)
      Case 0
        XNDamp = "NO"
      Case 1
        XNDamp = "RELATIVE"
      Case 2
        XNDamp = "ABSOLUTE"
    End Select
    ' The damping value is taken from pmat(89) whatever damping mode was chosen.
    XnDampSt = pmat(89)
    ' Code 2 leaves XAlgor as DEFAULT, and so does any code outside 0 to 3. No branch of the final
    ' Select matches DEFAULT, so nothing is written for that contact.
    Select Case pmat(90)
      Case 0
        XAlgor = "KINEMATIC-CONSTRAINT"
      Case 1
        XAlgor = "PENALTY"
      Case 2
      Case 3
        XAlgor = "EXPLICIT-RIGID-TARGET"
    End Select
    If pmat(91) = 0 Then XPenAlgortime = "ONE"
    If pmat(91) = 1 Then XPenAlgortime = "TWO"
    Depth = pmat(92)
    ' For code 0, the offset depends on the penetration algorithm: ONE (pmat(91)=0) takes
    ' pmat(95), TWO takes 0.001, and any other pmat(91) leaves 0. Code 2 writes TRUE with an
    ' offset of 0.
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
    ' Sets a floor of 0.001, so a stored 0.0005 or 0 is written as 0.001.
    If csExtent < 10 ^ -3 Then csExtent = 10 ^ -3
    Select Case pmat(108)
      Case 0
        InitPen = "ALLOWED"
      Case 1
        InitPen = "PRINT"
      Case 2
        InitPen = "DISCARDED"
    End Select
    gapCoef = pmat(109)
    XkMult = pmat(110)
    TimePen = pmat(111)
    XCoulomb = pmat(200)
    XVelSliding = pmat(212)
    Select Case pmat(213)
      Case 0
        XDetTyp = "AUTOMATIC"
      Case 1
        XDetTyp = "SPHERES"
      Case 2
        XDetTyp = "NORMALS"
    End Select
    GapBias = pmat(214)

    ' Each branch writes a different keyword subset. Only PENALTY writes the stiffness and damping
    ' settings. Continued lines end with a comma, and a * line closes each block.
    Select Case XAlgor
      Case "KINEMATIC-CONSTRAINT"
        w.WriteLine("CGROUP CONTACT3" & " NAME=" & connection_prop.ID & " XALGORITHM=" & XAlgor & " DISPLACEMENT=" & contact_disp & ",")
        w.WriteLine("                FRICTION=" & XCoulomb & " PENETRATION-ALGORITHM=" & XPenAlgortime & " DEPTH=" & Depth & " OFFSET=" & Offset & ",")
        w.WriteLine("                OFFSET-TYPE=" & XOffTyp & " TBIRTH=" & Tbirth & " TDEATH=" & Tdeath & ",")
        w.WriteLine("                INITIAL-PENETRATION=" & InitPen & " TIME-PENETRATION=" & TimePen & " CS-EXTENSION=" & csExtent)
        w.WriteLine("*")
      Case "PENALTY"
        w.WriteLine("CGROUP CONTACT3" & " NAME=" & connection_prop.ID & " XALGORITHM=" & XAlgor & " DISPLACEMENT=" & contact_disp & ",")
        w.WriteLine("                FRICTION=" & XCoulomb & " PENETRATION-ALGORITHM=" & XPenAlgortime & " DEPTH=" & Depth & " OFFSET=" & Offset & ",")
        w.WriteLine("                OFFSET-TYPE=" & XOffTyp & " XKN-CRIT=" & XknCrit & " XK-NORMAL=" & XKNormal & ",")
        w.WriteLine("                XKT-CRIT=" & XktCrit & " XK-TANGENT=" & XKTang & " XDAMP=" & XNDamp & " XNDAMP=" & XnDampSt & ",")
        w.WriteLine("                SLIDING-VELOCITY=" & XVelSliding & " GAP-BIAS=" & GapBias & " OFFSET-DETECT=" & XDetTyp & ",")
        w.WriteLine("                TBIRTH=" & Tbirth & " TDEATH=" & Tdeath & " INITIAL-PENETRATION=" & InitPen & ",")
        w.WriteLine("                TIME-PENETRATION=" & TimePen & " CS-EXTENSION=" & csExtent)
        w.WriteLine("*")
      Case "EXPLICIT-RIGID-TARGET"
        ' This branch omits DISPLACEMENT, PENETRATION-ALGORITHM, INITIAL-PENETRATION,
        ' TIME-PENETRATION and CS-EXTENSION.
        w.WriteLine("CGROUP CONTACT3" & " NAME=" & connection_prop.ID & " XALGORITHM=" & XAlgor & " FRICTION=" & XCoulomb & ",")
        w.WriteLine("                DEPTH=" & Depth & " TBIRTH=" & Tbirth & " TDEATH=" & Tdeath & " SLIDING-VELOCITY=" & XVelSliding & ",")
        w.WriteLine("                GAP-BIAS=" & GapBias & " OFFSET=" & Offset & " OFFSET-TYPE=" & XOffTyp & " OFFSET-DETECT=" & XDetTyp)

        w.WriteLine("*")
    End Select
  End Sub

End Module
