' Stand-in for the Chilkat component, which no registry serves. It holds only the members that
' frmUploadXML calls, over the current user's certificate store. UnlockComponent is the
' component's licence check and always refuses.
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates

Namespace Chilkat

    Public Class Cert
        Friend X509 As X509Certificate2

        Public ReadOnly Property SubjectOU() As String
            Get
                Return NamePart(X509.SubjectName, "OU")
            End Get
        End Property

        Public ReadOnly Property IssuerO() As String
            Get
                Return NamePart(X509.IssuerName, "O")
            End Get
        End Property

        ' The value of the first "key=value" part of a distinguished name, "" when it has none.
        Private Shared Function NamePart(ByVal name As X500DistinguishedName, ByVal key As String) As String
            If name Is Nothing Then Return ""
            For Each part As String In name.Decode(X500DistinguishedNameFlags.UseNewLines).Split(ControlChars.Lf)
                Dim kv As String() = part.Trim().Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso kv(0).Trim() = key Then Return kv(1).Trim()
            Next
            Return ""
        End Function
    End Class

    Public Class CertStore
        Private ReadOnly certs As X509Certificate2Collection

        Friend Sub New(ByVal certificates As X509Certificate2Collection)
            certs = certificates
        End Sub

        Public ReadOnly Property NumCertificates() As Integer
            Get
                Return certs.Count
            End Get
        End Property

        Public Function GetCertificate(ByVal index As Integer) As Cert
            Return New Cert With {.X509 = certs(index)}
        End Function
    End Class

    Public Class CreateCS
        Public Function OpenCurrentUserStore() As CertStore
            Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
            store.Open(OpenFlags.ReadOnly)
            Try
                Return New CertStore(store.Certificates)
            Finally
                store.Close()
            End Try
        End Function
    End Class

    Public Class Crypt2
        Private signer As X509Certificate2

        ' The component's licence check: no key unlocks this stand-in.
        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            Return False
        End Function

        Public Function SetSigningCert(ByVal cert As Cert) As Boolean
            signer = cert.X509
            Return signer IsNot Nothing
        End Function

        ' Writes a PKCS#7 detached signature of inPath to sigPath.
        Public Function CreateDetachedSignature(ByVal inPath As String, ByVal sigPath As String) As Boolean
            Try
                Dim cms As New SignedCms(New ContentInfo(IO.File.ReadAllBytes(inPath)), True)
                cms.ComputeSignature(New CmsSigner(signer))
                IO.File.WriteAllBytes(sigPath, cms.Encode())
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

End Namespace
