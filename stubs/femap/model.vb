' Stand-in for FEMAP's application object: the session is the model file named by
' FEMAP_MODEL (see ModelFile.vb). Attaching fails with error 429 when no model file is there,
' as when FEMAP is not running.
Partial Public Class model
    Public Shared Function Attach() As model
        If ModelFile.Path() Is Nothing Then Err.Raise(429, , "ActiveX component can't create object")
        Return New model()
    End Function

    Public Function feAppGetModel(ByRef nModelID As Integer) As Integer
        If ModelFile.Path() Is Nothing Then
            nModelID = -1
            Return zReturnCode.FE_FAIL
        End If
        nModelID = 1
        Return zReturnCode.FE_OK
    End Function

    Public Function feAppGetModelName(nModelID As Integer, ByRef ModelName As String) As Integer
        ModelName = ModelFile.Path()
        Return If(ModelName Is Nothing, zReturnCode.FE_FAIL, zReturnCode.FE_OK)
    End Function

    ' FEMAP's message window: standard output.
    Public Function feAppMessage(color As Integer, message As String) As Integer
        Console.WriteLine(message)
        Return zReturnCode.FE_OK
    End Function

    Public ReadOnly Property feUserData As UserData
        Get
            Return New UserData()
        End Get
    End Property

    Public ReadOnly Property feSet As [Set]
        Get
            Return New [Set]()
        End Get
    End Property

    Public ReadOnly Property feFunction As [Function]
        Get
            Return New [Function]()
        End Get
    End Property

    Public ReadOnly Property feProp As Prop
        Get
            Return New Prop()
        End Get
    End Property

    ' FEMAP's pick of element faces: a plain prompt for "element face" pairs; only elements
    ' present in the model count.
    Public Function feGetElementFaces(title As String, orig_nCount As Integer, orig_elemID As Object, orig_faceID As Object,
                                      ByRef nCount As Integer, ByRef elemID As Object, ByRef faceID As Object) As Integer
        Dim numbers = ModelFile.Prompt(title & " (element face pairs)")
        Dim elems As New List(Of Integer), faces As New List(Of Integer)
        For i = 0 To numbers.Count - 2 Step 2
            If ModelFile.Find("elem", numbers(i)) IsNot Nothing Then
                elems.Add(numbers(i))
                faces.Add(numbers(i + 1))
            End If
        Next
        nCount = elems.Count
        elemID = elems.ToArray()
        faceID = faces.ToArray()
        Return If(nCount > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function
End Class
