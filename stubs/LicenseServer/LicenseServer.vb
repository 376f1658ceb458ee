' Stand-in for the licence server's client services (the namespace that frmLicense names).
' There is no licence server here: every check and activation is refused with ResultCode 100
' (licence ID or password not found).
Namespace ConSoft.SOLOServer.Components.ClientServices

    Public Class LicenseInfoCheck
        Public ReadOnly ResultCode As Integer = 100
        Public ReadOnly Status As String = ""

        Public Sub New(ByVal licenseID As Integer, ByVal password As String, ByVal productID As Integer)
        End Sub
    End Class

    Public Class ActivateLicense
        Public ReadOnly ResultCode As Integer = 100
        Public ReadOnly RegCode1 As Integer
        Public ReadOnly RegCode2 As Integer

        Public Sub New(ByVal licenseID As Integer, ByVal password As String, ByVal productID As Integer, ByVal session As Integer, ByVal compNo As Integer, ByVal x As Integer, ByVal flag As Boolean)
        End Sub
    End Class

End Namespace
