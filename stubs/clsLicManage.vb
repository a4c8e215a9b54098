' Stand-in for the licence server client (clsLicManage). The vendor's licence server cannot be had
' here, so this stand-in refuses every request: no key is registered or removed and the level never rises.
Public Class clsLicManage

    Public Function Reg_License(ByVal LicKey As String, ByVal MailAdrs As String) As Boolean
        Return False
    End Function

    Public Function Del_License(ByVal LicKey As String) As Boolean
        Return False
    End Function
End Class
