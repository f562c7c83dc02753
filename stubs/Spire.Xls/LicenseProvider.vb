' Stands in for Spire.XLS's licence provider: the stand-in has no licence of its own to set.
Namespace Spire.License
    Public Class LicenseProvider
        Public Shared Property LicenseKey As String
        Public Shared Sub SetLicenseKey(key As String)
            LicenseKey = key
        End Sub
    End Class
End Namespace
