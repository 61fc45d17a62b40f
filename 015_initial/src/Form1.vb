Public Class Form1

    Private MELVAREL_HOME = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Session Manager\Environment", "ADINAHOME87", Nothing)

    Private Sub Form0_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every error below is skipped, so a failed read keeps the default value set before it.
        On Error Resume Next

        ' Attaches to a model that is already running.
        Dim app As femap.model = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub

        Dim fem_user_data As femap.UserData = app.feUserData
        Dim rc As Integer

        rc = fem_user_data.GetTitle("zalmeria_flow_assumption")

        Dim AD_STR, AD_STR2, AXISMMETRIC_STR As String

        AD_STR = "General 3D"
        AD_STR2 = "NO"
        AXISMMETRIC_STR = "NO"

        fem_user_data.ReadString(AD_STR)
        fem_user_data.ReadString(AD_STR2)
        fem_user_data.ReadString(AXISMMETRIC_STR)

        ' Any other assumption launches no tool, and the form still closes.
        ' Path.Combine joins with the platform's separator, so the started program sees its own
        ' folder (Mono takes the folder before the first "/" of a mixed path).
        Select Case AD_STR
            Case "General 3D"
                Shell(IO.Path.Combine(MELVAREL_HOME, "femap10", "initial_3D.exe"), AppWinStyle.NormalFocus)
            Case "2D in YZ"
                Shell(IO.Path.Combine(MELVAREL_HOME, "femap10", "initial_2D.exe"), AppWinStyle.NormalFocus)
        End Select

        Close()
    End Sub

End Class
