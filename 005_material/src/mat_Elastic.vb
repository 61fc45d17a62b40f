''' <summary>
''' Stores four Double values for one elastic material record and hands them out through getters and
''' setters. The constructor passes the IDs and title to the base class with the fixed text
''' mat_Elastic, then copies pE, pNu, pDensity and pAlpha without checks.
''' </summary>
Public Class mat_Elastic
    Inherits mat

    Dim e As Double
    Dim nu As Double
    Dim density As Double
    Dim alpha As Double

    Public Sub New(ByVal pID As Integer,
                    ByVal pFemap_ID As Integer,
                    ByVal pTitle As String,
                    ByVal pE As Double,
                    ByVal pNu As Double,
                    ByVal pDensity As Double,
                    ByVal pAlpha As Double)

        MyBase.New(pID, pFemap_ID, "mat_Elastic", pTitle)

        e = pE
        nu = pNu
        density = pDensity
        alpha = pAlpha

    End Sub

    Public Function getE() As Double
        Return e
    End Function
    Public Function getNu() As Double
        Return nu
    End Function
    Public Function getDensity() As Double
        Return density
    End Function
    Public Function getAlpha() As Double
        Return alpha
    End Function

    ''' <summary>
    ''' Setters overwrite without validation, and the next getter call returns the new value.
    ''' </summary>
    Public Sub setE(ByVal pE As Double)
        e = pE
    End Sub
    Public Sub setNu(ByVal pNu As Double)
        nu = pNu
    End Sub
    Public Sub setDensity(ByVal pDensity As Double)
        density = pDensity
    End Sub
    Public Sub setAlpha(ByVal pAlpha As Double)
        alpha = pAlpha
    End Sub
End Class
