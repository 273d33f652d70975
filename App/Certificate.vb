Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml

''' <summary>
''' The company's certificate on the token (the current user's My store): lookup by tax ID,
''' enveloped XML signing, and reading the signer back from a signed file.
''' </summary>
Public Class Certificate
    Private cert As X509Certificate2 = Nothing
    Public SerialNumber As String = ""
    Public Subject As String = ""

    ''' <summary>
    ''' Keeps and returns the store's certificate whose subject carries this tax ID; Nothing when
    ''' there is none.
    ''' </summary>
    Public Function GetCertByTaxId(ByVal taxId As String) As X509Certificate2
        cert = Nothing
        Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
        store.Open(OpenFlags.ReadOnly)
        For Each c As X509Certificate2 In store.Certificates
            If USBToken.GetTaxIdFromSubject(c.Subject, c.Issuer) = taxId Then
                cert = c
                Exit For
            End If
        Next
        store.Close()
        Return cert
    End Function

    ''' <summary>
    ''' Signs source enveloped with the kept certificate's private key, its X509 data in KeyInfo,
    ''' and writes destination. False when there is no certificate or signing fails.
    ''' </summary>
    Public Function SignXmlFile(ByVal source As String, ByVal destination As String) As Boolean
        If cert Is Nothing OrElse Not cert.HasPrivateKey Then Return False
        Try
            Dim doc As New Xml.XmlDocument()
            doc.PreserveWhitespace = True
            doc.XmlResolver = Nothing
            doc.Load(source)
            Dim signed As New SignedXml(doc)
            signed.SigningKey = cert.PrivateKey
            signed.SignedInfo.SignatureMethod = SignedXml.XmlDsigRSASHA256Url
            Dim reference As New Reference("")
            reference.AddTransform(New XmlDsigEnvelopedSignatureTransform())
            reference.DigestMethod = SignedXml.XmlDsigSHA256Url
            signed.AddReference(reference)
            Dim info As New KeyInfo()
            info.AddClause(New KeyInfoX509Data(cert))
            signed.KeyInfo = info
            signed.ComputeSignature()
            doc.DocumentElement.AppendChild(doc.ImportNode(signed.GetXml(), True))
            doc.Save(destination)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the signer's certificate from a signed file's KeyInfo into SerialNumber and Subject.
    ''' </summary>
    Public Sub SignedXMLInfo(ByVal file As String)
        Dim doc As New Xml.XmlDocument()
        doc.XmlResolver = Nothing
        doc.Load(file)
        Dim nodes As Xml.XmlNodeList = doc.GetElementsByTagName("X509Certificate", SignedXml.XmlDsigNamespaceUrl)
        If nodes.Count = 0 Then Return
        Dim signer As New X509Certificate2(Convert.FromBase64String(nodes(0).InnerText))
        SerialNumber = signer.SerialNumber
        Subject = signer.Subject
    End Sub
End Class
