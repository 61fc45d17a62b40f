''' <summary>
''' Holds one concrete material record as a set of private values and hands each one out through its
''' own getter and setter. The constructor sends the two IDs, the title and the fixed text
''' mat_Concrete to the base class, then copies every other argument into the private field of the
''' same name. No member derives, checks or combines values. Whatever is passed in or set comes back
''' unchanged, and no call order is needed beyond construction. The Long fields prefixed func_ sit
''' beside the Double values whose names they repeat and are stored just as separately.
''' </summary>
Public Class mat_Concrete
    Inherits mat

    ''' <summary>
    ''' Every field here is declared with Dim at class level, so it is private and code outside the
    ''' class reaches it only through the matching get and set methods below; each numeric field
    ''' starts at 0 until the constructor body assigns it.
    ''' </summary>
    Dim DENSITY As Double
    Dim E0 As Double
    Dim SIGMAT As Double
    Dim SIGMATP As Double
    Dim SIGMAC As Double
    Dim EPSC As Double
    Dim SIGMAU As Double
    Dim EPSU As Double
    Dim GF As Double
    Dim XSI As Double
    Dim STIFAC As Double
    Dim SHEFAC As Double
    Dim ALPHA As Double
    Dim TREF As Double
    Dim NU As Double
    Dim C1 As Double
    Dim C2 As Double
    ''' <summary>
    ''' This initializer and the next only hold until the constructor body runs; the single
    ''' constructor always overwrites INDNU with pINDNU, so a caller passing Nothing gets Nothing,
    ''' not CONSTANT.
    ''' </summary>
    Dim INDNU As String = "CONSTANT"
    ''' <summary>
    ''' OPTIONS likewise ends up as whatever pOPTIONS holds, so getOPTIONS returns KUPFER only when
    ''' a caller passes it in.
    ''' </summary>
    Dim OPTIONS As String = "KUPFER"
    Dim BETA As Double
    ''' <summary>
    ''' SP11 to SP16 form a run of six independent values; no relation between them or to the SP3
    ''' block is enforced anywhere in this class.
    ''' </summary>
    Dim SP11 As Double
    Dim SP12 As Double
    Dim SP13 As Double
    Dim SP14 As Double
    Dim SP15 As Double
    Dim SP16 As Double
    ''' <summary>
    ''' The eighteen SP3 fields are declared, assigned and accessed with the second digit varying
    ''' fastest: SP311, SP321, up to SP361, then SP312 and so on. The constructor parameters follow
    ''' the same order, so a caller building the argument list from nested loops must make the
    ''' second digit the inner loop; otherwise values land in the wrong field with no compile error,
    ''' since all are Double.
    ''' </summary>
    Dim SP311 As Double
    Dim SP321 As Double
    Dim SP331 As Double
    Dim SP341 As Double
    Dim SP351 As Double
    Dim SP361 As Double
    Dim SP312 As Double
    Dim SP322 As Double
    Dim SP332 As Double
    Dim SP342 As Double
    Dim SP352 As Double
    Dim SP362 As Double
    Dim SP313 As Double
    Dim SP323 As Double
    Dim SP333 As Double
    Dim SP343 As Double
    Dim SP353 As Double
    Dim SP363 As Double

    ''' <summary>
    ''' Eleven Long fields each repeat the name of one Double after a func_ prefix; DENSITY, STIFAC,
    ''' SHEFAC, TREF, C1, C2, BETA and the SP values have no such counterpart, and this class never
    ''' reads a func_ value to change the matching Double.
    ''' </summary>
    Dim func_E0 As Long
    Dim func_NU As Long
    Dim func_ALPHA As Long
    Dim func_SIGMAT As Long
    Dim func_SIGMAC As Long
    Dim func_EPSC As Long
    Dim func_SIGMAU As Long
    Dim func_EPSU As Long
    Dim func_SIGMATP As Long
    Dim func_XSI As Long
    Dim func_GF As Long

    ''' <summary>
    ''' Every argument is positional and nearly all are Double, so the compiler cannot catch two
    ''' swapped values such as pSIGMAT and pSIGMATP; named arguments make a call site checkable. The
    ''' parameter order also differs from the field declarations: pINDNU comes before pNU, and all
    ''' func_ values come last.
    ''' </summary>
    Public Sub New(ByVal pID As Integer,
                    ByVal pFemap_ID As Integer,
                    ByVal pTitle As String,
                    ByVal pDENSITY As Double,
                    ByVal pE0 As Double,
                    ByVal pSIGMAT As Double,
                    ByVal pSIGMATP As Double,
                    ByVal pSIGMAC As Double,
                    ByVal pEPSC As Double,
                    ByVal pSIGMAU As Double,
                    ByVal pEPSU As Double,
                    ByVal pGF As Double,
                    ByVal pXSI As Double,
                    ByVal pSTIFAC As Double,
                    ByVal pSHEFAC As Double,
                    ByVal pALPHA As Double,
                    ByVal pTREF As Double,
                    ByVal pINDNU As String,
                    ByVal pNU As Double,
                    ByVal pC1 As Double,
                    ByVal pC2 As Double,
                    ByVal pOPTIONS As String,
                    ByVal pBETA As Double,
                    ByVal pSP11 As Double,
                    ByVal pSP12 As Double,
                    ByVal pSP13 As Double,
                    ByVal pSP14 As Double,
                    ByVal pSP15 As Double,
                    ByVal pSP16 As Double,
                    ByVal pSP311 As Double,
                    ByVal pSP321 As Double,
                    ByVal pSP331 As Double,
                    ByVal pSP341 As Double,
                    ByVal pSP351 As Double,
                    ByVal pSP361 As Double,
                    ByVal pSP312 As Double,
                    ByVal pSP322 As Double,
                    ByVal pSP332 As Double,
                    ByVal pSP342 As Double,
                    ByVal pSP352 As Double,
                    ByVal pSP362 As Double,
                    ByVal pSP313 As Double,
                    ByVal pSP323 As Double,
                    ByVal pSP333 As Double,
                    ByVal pSP343 As Double,
                    ByVal pSP353 As Double,
                    ByVal pSP363 As Double,
                    ByVal pfunc_E0 As Long,
                    ByVal pfunc_NU As Long,
                    ByVal pfunc_ALPHA As Long,
                    ByVal pfunc_SIGMAT As Long,
                    ByVal pfunc_SIGMAC As Long,
                    ByVal pfunc_EPSC As Long,
                    ByVal pfunc_SIGMAU As Long,
                    ByVal pfunc_EPSU As Long,
                    ByVal pfunc_SIGMATP As Long,
                    ByVal pfunc_XSI As Long,
                    ByVal pfunc_GF As Long)


        ' The base constructor gets the fixed text mat_Concrete as its third argument, so every
        ' instance passes the same type text whatever pTitle holds; Visual Basic requires this
        ' MyBase.New call to be the first statement.
        MyBase.New(pID, pFemap_ID, "mat_Concrete", pTitle)

        ' Each argument is copied straight into its field with no range check, unit conversion or
        ' defaulting, so zero, negative, NaN or infinite values are stored as given.
        Me.DENSITY = pDENSITY
        Me.E0 = pE0
        Me.SIGMAT = pSIGMAT
        Me.SIGMATP = pSIGMATP
        Me.SIGMAC = pSIGMAC
        Me.EPSC = pEPSC
        Me.SIGMAU = pSIGMAU
        Me.EPSU = pEPSU
        Me.GF = pGF
        Me.XSI = pXSI
        Me.STIFAC = pSTIFAC
        Me.SHEFAC = pSHEFAC
        Me.ALPHA = pALPHA
        Me.TREF = pTREF
        ' Strings are neither trimmed nor case-normalised here, so later code sees exactly the
        ' text the caller passed.
        Me.INDNU = pINDNU
        Me.NU = pNU
        Me.C1 = pC1
        Me.C2 = pC2
        Me.OPTIONS = pOPTIONS
        Me.BETA = pBETA
        Me.SP11 = pSP11
        Me.SP12 = pSP12
        Me.SP13 = pSP13
        Me.SP14 = pSP14
        Me.SP15 = pSP15
        Me.SP16 = pSP16
        ' The SP3 assignments keep the declaration order; adding a value to this block means
        ' adding its declaration, parameter, assignment, getter and setter by hand for it to be
        ' reachable.
        Me.SP311 = pSP311
        Me.SP321 = pSP321
        Me.SP331 = pSP331
        Me.SP341 = pSP341
        Me.SP351 = pSP351
        Me.SP361 = pSP361
        Me.SP312 = pSP312
        Me.SP322 = pSP322
        Me.SP332 = pSP332
        Me.SP342 = pSP342
        Me.SP352 = pSP352
        Me.SP362 = pSP362
        Me.SP313 = pSP313
        Me.SP323 = pSP323
        Me.SP333 = pSP333
        Me.SP343 = pSP343
        Me.SP353 = pSP353
        Me.SP363 = pSP363

        ' The func_ values are copied apart from the Double they are named after; passing 0 stores
        ' 0 and leaves that Double as assigned above.
        Me.func_E0 = pfunc_E0
        Me.func_NU = pfunc_NU
        Me.func_ALPHA = pfunc_ALPHA
        Me.func_SIGMAT = pfunc_SIGMAT
        Me.func_SIGMAC = pfunc_SIGMAC
        Me.func_EPSC = pfunc_EPSC
        Me.func_SIGMAU = pfunc_SIGMAU
        Me.func_EPSU = pfunc_EPSU
        Me.func_SIGMATP = pfunc_SIGMATP
        Me.func_XSI = pfunc_XSI
        Me.func_GF = pfunc_GF

    End Sub

    ''' <summary>
    ''' Each getter returns the field's current value with no computation, so it reflects the
    ''' constructor argument or the latest matching setter call, whichever came later.
    ''' </summary>
    Public Function getDENSITY() As Double
        Return DENSITY
    End Function
    Public Function getE0() As Double
        Return E0
    End Function
    Public Function getSIGMAT() As Double
        Return SIGMAT
    End Function
    Public Function getSIGMATP() As Double
        Return SIGMATP
    End Function
    Public Function getSIGMAC() As Double
        Return SIGMAC
    End Function
    Public Function getEPSC() As Double
        Return EPSC
    End Function
    Public Function getSIGMAU() As Double
        Return SIGMAU
    End Function
    Public Function getEPSU() As Double
        Return EPSU
    End Function
    Public Function getGF() As Double
        Return GF
    End Function
    Public Function getXSI() As Double
        Return XSI
    End Function
    Public Function getSTIFAC() As Double
        Return STIFAC
    End Function
    Public Function getSHEFAC() As Double
        Return SHEFAC
    End Function
    Public Function getALPHA() As Double
        Return ALPHA
    End Function
    Public Function getTREF() As Double
        Return TREF
    End Function
    Public Function getNU() As Double
        Return NU
    End Function
    Public Function getC1() As Double
        Return C1
    End Function
    Public Function getC2() As Double
        Return C2
    End Function
    ''' <summary>
    ''' Returns the stored reference, which is Nothing if the constructor or setINDNU received
    ''' Nothing; callers comparing it should allow for that.
    ''' </summary>
    Public Function getINDNU() As String
        Return INDNU
    End Function
    Public Function getOPTIONS() As String
        Return OPTIONS
    End Function
    Public Function getBETA() As Double
        Return BETA
    End Function
    Public Function getSP11() As Double
        Return SP11
    End Function
    Public Function getSP12() As Double
        Return SP12
    End Function
    Public Function getSP13() As Double
        Return SP13
    End Function
    Public Function getSP14() As Double
        Return SP14
    End Function
    Public Function getSP15() As Double
        Return SP15
    End Function
    Public Function getSP16() As Double
        Return SP16
    End Function
    ''' <summary>
    ''' getSP311 through getSP363 appear in the same second-digit-fastest order as the fields, so
    ''' getSP312 follows getSP361, not getSP311.
    ''' </summary>
    Public Function getSP311() As Double
        Return SP311
    End Function
    Public Function getSP321() As Double
        Return SP321
    End Function
    Public Function getSP331() As Double
        Return SP331
    End Function
    Public Function getSP341() As Double
        Return SP341
    End Function
    Public Function getSP351() As Double
        Return SP351
    End Function
    Public Function getSP361() As Double
        Return SP361
    End Function
    Public Function getSP312() As Double
        Return SP312
    End Function
    Public Function getSP322() As Double
        Return SP322
    End Function
    Public Function getSP332() As Double
        Return SP332
    End Function
    Public Function getSP342() As Double
        Return SP342
    End Function
    Public Function getSP352() As Double
        Return SP352
    End Function
    Public Function getSP362() As Double
        Return SP362
    End Function
    Public Function getSP313() As Double
        Return SP313
    End Function
    Public Function getSP323() As Double
        Return SP323
    End Function
    Public Function getSP333() As Double
        Return SP333
    End Function
    Public Function getSP343() As Double
        Return SP343
    End Function
    Public Function getSP353() As Double
        Return SP353
    End Function
    Public Function getSP363() As Double
        Return SP363
    End Function
    ''' <summary>
    ''' The func_ getters hand back the Long exactly as stored, and this class gives no meaning to
    ''' any particular number, including 0.
    ''' </summary>
    Public Function getfunc_E0() As Long
        Return func_E0
    End Function
    Public Function getfunc_NU() As Long
        Return func_NU
    End Function
    Public Function getfunc_ALPHA() As Long
        Return func_ALPHA
    End Function
    Public Function getfunc_SIGMAT() As Long
        Return func_SIGMAT
    End Function
    Public Function getfunc_SIGMAC() As Long
        Return func_SIGMAC
    End Function
    Public Function getfunc_EPSC() As Long
        Return func_EPSC
    End Function
    Public Function getfunc_SIGMAU() As Long
        Return func_SIGMAU
    End Function
    Public Function getfunc_EPSU() As Long
        Return func_EPSU
    End Function
    Public Function getfunc_SIGMATP() As Long
        Return func_SIGMATP
    End Function
    Public Function getfunc_XSI() As Long
        Return func_XSI
    End Function
    Public Function getfunc_GF() As Long
        Return func_GF
    End Function

    ''' <summary>
    ''' Each setter overwrites one field with no validation and no effect on any other field, so
    ''' changing a Double leaves its func_ counterpart as it was, and the reverse.
    ''' </summary>
    Public Sub setDENSITY(ByVal pDENSITY As Double)
        Me.DENSITY = pDENSITY
    End Sub
    Public Sub setE0(ByVal pE0 As Double)
        Me.E0 = pE0
    End Sub
    Public Sub setSIGMAT(ByVal pSIGMAT As Double)
        Me.SIGMAT = pSIGMAT
    End Sub
    Public Sub setSIGMATP(ByVal pSIGMATP As Double)
        Me.SIGMATP = pSIGMATP
    End Sub
    Public Sub setSIGMAC(ByVal pSIGMAC As Double)
        Me.SIGMAC = pSIGMAC
    End Sub
    Public Sub setEPSC(ByVal pEPSC As Double)
        Me.EPSC = pEPSC
    End Sub
    Public Sub setSIGMAU(ByVal pSIGMAU As Double)
        Me.SIGMAU = pSIGMAU
    End Sub
    Public Sub setEPSU(ByVal pEPSU As Double)
        Me.EPSU = pEPSU
    End Sub
    Public Sub setGF(ByVal pGF As Double)
        Me.GF = pGF
    End Sub
    Public Sub setXSI(ByVal pXSI As Double)
        Me.XSI = pXSI
    End Sub
    Public Sub setSTIFAC(ByVal pSTIFAC As Double)
        Me.STIFAC = pSTIFAC
    End Sub
    Public Sub setSHEFAC(ByVal pSHEFAC As Double)
        Me.SHEFAC = pSHEFAC
    End Sub
    Public Sub setALPHA(ByVal pALPHA As Double)
        Me.ALPHA = pALPHA
    End Sub
    Public Sub setTREF(ByVal pTREF As Double)
        Me.TREF = pTREF
    End Sub
    Public Sub setNU(ByVal pNU As Double)
        Me.NU = pNU
    End Sub
    Public Sub setC1(ByVal pC1 As Double)
        Me.C1 = pC1
    End Sub
    Public Sub setC2(ByVal pC2 As Double)
        Me.C2 = pC2
    End Sub
    ''' <summary>
    ''' setINDNU and setOPTIONS accept any text, including Nothing, and never restore the CONSTANT
    ''' or KUPFER initial values.
    ''' </summary>
    Public Sub setINDNU(ByVal pINDNU As String)
        Me.INDNU = pINDNU
    End Sub
    Public Sub setOPTIONS(ByVal pOPTIONS As String)
        Me.OPTIONS = pOPTIONS
    End Sub
    Public Sub setBETA(ByVal pBETA As Double)
        Me.BETA = pBETA
    End Sub
    Public Sub setSP11(ByVal pSP11 As Double)
        Me.SP11 = pSP11
    End Sub
    Public Sub setSP12(ByVal pSP12 As Double)
        Me.SP12 = pSP12
    End Sub
    Public Sub setSP13(ByVal pSP13 As Double)
        Me.SP13 = pSP13
    End Sub
    Public Sub setSP14(ByVal pSP14 As Double)
        Me.SP14 = pSP14
    End Sub
    Public Sub setSP15(ByVal pSP15 As Double)
        Me.SP15 = pSP15
    End Sub
    Public Sub setSP16(ByVal pSP16 As Double)
        Me.SP16 = pSP16
    End Sub
    ''' <summary>
    ''' setSP311 through setSP363 keep the same ordering; choosing a setter by its digits rather
    ''' than by its place in the list avoids writing into the neighbouring value.
    ''' </summary>
    Public Sub setSP311(ByVal pSP311 As Double)
        Me.SP311 = pSP311
    End Sub
    Public Sub setSP321(ByVal pSP321 As Double)
        Me.SP321 = pSP321
    End Sub
    Public Sub setSP331(ByVal pSP331 As Double)
        Me.SP331 = pSP331
    End Sub
    Public Sub setSP341(ByVal pSP341 As Double)
        Me.SP341 = pSP341
    End Sub
    Public Sub setSP351(ByVal pSP351 As Double)
        Me.SP351 = pSP351
    End Sub
    Public Sub setSP361(ByVal pSP361 As Double)
        Me.SP361 = pSP361
    End Sub
    Public Sub setSP312(ByVal pSP312 As Double)
        Me.SP312 = pSP312
    End Sub
    Public Sub setSP322(ByVal pSP322 As Double)
        Me.SP322 = pSP322
    End Sub
    Public Sub setSP332(ByVal pSP332 As Double)
        Me.SP332 = pSP332
    End Sub
    Public Sub setSP342(ByVal pSP342 As Double)
        Me.SP342 = pSP342
    End Sub
    Public Sub setSP352(ByVal pSP352 As Double)
        Me.SP352 = pSP352
    End Sub
    Public Sub setSP362(ByVal pSP362 As Double)
        Me.SP362 = pSP362
    End Sub
    Public Sub setSP313(ByVal pSP313 As Double)
        Me.SP313 = pSP313
    End Sub
    Public Sub setSP323(ByVal pSP323 As Double)
        Me.SP323 = pSP323
    End Sub
    Public Sub setSP333(ByVal pSP333 As Double)
        Me.SP333 = pSP333
    End Sub
    Public Sub setSP343(ByVal pSP343 As Double)
        Me.SP343 = pSP343
    End Sub
    Public Sub setSP353(ByVal pSP353 As Double)
        Me.SP353 = pSP353
    End Sub
    Public Sub setSP363(ByVal pSP363 As Double)
        Me.SP363 = pSP363
    End Sub
    ''' <summary>
    ''' Changing a func_ value here leaves E0 and every other Double untouched, and nothing in this
    ''' class reacts to the new number.
    ''' </summary>
    Public Sub setfunc_E0(ByVal pfunc_E0 As Long)
        Me.func_E0 = pfunc_E0
    End Sub
    Public Sub setfunc_NU(ByVal pfunc_NU As Long)
        Me.func_NU = pfunc_NU
    End Sub
    Public Sub setfunc_ALPHA(ByVal pfunc_ALPHA As Long)
        Me.func_ALPHA = pfunc_ALPHA
    End Sub
    Public Sub setfunc_SIGMAT(ByVal pfunc_SIGMAT As Long)
        Me.func_SIGMAT = pfunc_SIGMAT
    End Sub
    Public Sub setfunc_SIGMAC(ByVal pfunc_SIGMAC As Long)
        Me.func_SIGMAC = pfunc_SIGMAC
    End Sub
    Public Sub setfunc_EPSC(ByVal pfunc_EPSC As Long)
        Me.func_EPSC = pfunc_EPSC
    End Sub
    Public Sub setfunc_SIGMAU(ByVal pfunc_SIGMAU As Long)
        Me.func_SIGMAU = pfunc_SIGMAU
    End Sub
    Public Sub setfunc_EPSU(ByVal pfunc_EPSU As Long)
        Me.func_EPSU = pfunc_EPSU
    End Sub
    Public Sub setfunc_SIGMATP(ByVal pfunc_SIGMATP As Long)
        Me.func_SIGMATP = pfunc_SIGMATP
    End Sub
    Public Sub setfunc_XSI(ByVal pfunc_XSI As Long)
        Me.func_XSI = pfunc_XSI
    End Sub
    ''' <summary>
    ''' After this call getfunc_GF returns pfunc_GF, while getGF still returns whatever GF held
    ''' before.
    ''' </summary>
    Public Sub setfunc_GF(ByVal pfunc_GF As Long)
        Me.func_GF = pfunc_GF
    End Sub
End Class
