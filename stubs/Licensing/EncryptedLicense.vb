' Stands in for Infralution.Licensing's EncryptedLicense: the licensing library is not served on
' NuGet and is not part of Mono. No licence is ever granted, so no instance is made outside this
' library; the callers only test whether they hold one.
Public Class EncryptedLicense

    Friend Sub New()
    End Sub

End Class
