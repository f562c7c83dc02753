Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.Linq

Namespace Core.Licensing
    ''' <summary>
    ''' The program's licence: who it is licensed to and until when, signed by the issuer. It is read
    ''' from license.xml in the storage folder and is valid only when its signature verifies against
    ''' the issuer's public key (license.pub beside it) and it has not expired.
    ''' </summary>
    Public Class BmsLicense
        Public Property LicensedTo As String = ""
        Public Property Expires As Date
        Public Property IsValid As Boolean
        ''' <summary>
        ''' Load replaces this text only when the licence file exists, so a missing file leaves "No
        ''' licence" with IsValid False.
        ''' </summary>
        Public Property Status As String = "No licence"

        Public Shared ReadOnly Property LicenseFilePath As String
            Get
                Return Path.Combine(Paths.GetBaseStoragePath(), "license.xml")
            End Get
        End Property

        Public Shared Function Load() As BmsLicense
            Return Load(LicenseFilePath, Path.ChangeExtension(LicenseFilePath, ".pub"))
        End Function

        Public Shared Function Load(licensePath As String, publicKeyPath As String) As BmsLicense
            Dim l As New BmsLicense
            ' With no licence file, the default instance is returned unchanged.
            If Not File.Exists(licensePath) Then Return l
            Try
                Dim x = XElement.Load(licensePath)
                l.LicensedTo = CStr(x.Element("LicensedTo"))
                ' The date must be exactly yyyy-MM-dd. Any other text, or a missing Expires
                ' element, throws and ends in the catch below as an invalid licence.
                l.Expires = Date.ParseExact(CStr(x.Element("Expires")), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
                Dim signature = Convert.FromBase64String(CStr(x.Element("Signature")))
                ' A missing key file gets its own status, separate from a bad signature; IsValid
                ' stays False in both cases.
                If Not File.Exists(publicKeyPath) Then
                    l.Status = "Licence cannot be verified"
                    Return l
                End If
                Using rsa As New RSACryptoServiceProvider
                    rsa.FromXmlString(File.ReadAllText(publicKeyPath))
                    ' The signed text is the licensee and the expiry in yyyy-MM-dd, joined by '|'.
                    ' Editing either field in the file therefore breaks the signature.
                    Dim data = Encoding.UTF8.GetBytes($"{l.LicensedTo}|{l.Expires:yyyy-MM-dd}")
                    ' The check is RSA over the SHA-256 hash of those UTF-8 bytes.
                    If Not rsa.VerifyData(data, CryptoConfig.MapNameToOID("SHA256"), signature) Then
                        l.Status = "Licence is not valid"
                    ElseIf l.Expires < Date.Today Then
                        l.Status = $"Licence expired {l.Expires:d}"
                    Else
                        l.IsValid = True
                        l.Status = $"Licensed to {l.LicensedTo} until {l.Expires:d}"
                    End If
                End Using
            Catch ex As Exception
                l.IsValid = False
                l.Status = "Licence is not valid"
            End Try
            Return l
        End Function

        Public Overrides Function ToString() As String
            Return Status
        End Function
    End Class
End Namespace
