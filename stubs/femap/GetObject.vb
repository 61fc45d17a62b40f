' Stand-in for COM attachment (Mono has no COM): compiled into every part, in the part's root
' namespace, so that GetObject(, "femap.model") returns the FEMAP stand-in's model.
Friend Module FemapAttach
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        If PathName Is Nothing AndAlso String.Equals([Class], "femap.model", StringComparison.OrdinalIgnoreCase) Then
            Return femap.model.Attach()
        End If
        Return Microsoft.VisualBasic.Interaction.GetObject(PathName, [Class])
    End Function
End Module
