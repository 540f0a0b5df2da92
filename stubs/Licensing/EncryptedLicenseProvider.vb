' Stands in for Infralution.Licensing's EncryptedLicenseProvider: the licensing library is not
' served on NuGet and is not part of Mono. The licence is always refused.
Public Class EncryptedLicenseProvider

    ''' <summary>
    ''' Gives the licence held in LicenseFile for the product that LicenseParameters describe. No
    ''' key is accepted, so there is never a licence to give: the result is always Nothing.
    ''' </summary>
    Public Function GetLicense(ByVal LicenseParameters As String, ByVal LicenseFile As String) As EncryptedLicense
        Return Nothing
    End Function

End Class
