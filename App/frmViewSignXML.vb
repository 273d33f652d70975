Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Public Class frmViewSignXML
    Dim Key As New RSACryptoServiceProvider

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtXmlFile.Text = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub btnVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerify.Click
        If VerifyXmlFile(txtXmlFile.Text) Then
            Dim myCert As New Certificate
            myCert.SignedXMLInfo(txtXmlFile.Text)
            If myCert.SerialNumber <> "" Then
                txtcertInfo.Text = "Serial number: " & myCert.SerialNumber & vbCrLf & myCert.Subject
            Else
                MsgBox("Not found certificate information in signed xml file!", MsgBoxStyle.Exclamation, "Not found certificate")
            End If
            MsgBox("The XML signature is valid.")
        Else
            MsgBox("The XML signature is not valid.")
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If VerifyXmlFile(txtXmlFile.Text) Then
            MsgBox("The XML signature is valid.")
        Else
            MsgBox("The XML signature is not valid.")
        End If
    End Sub

    Public Function VerifyXmlFile(ByVal Name As String) As Boolean
        If Name Is Nothing Then Throw New ArgumentNullException("Name")
        Dim xmlDocument As New System.Xml.XmlDocument()
        xmlDocument.PreserveWhitespace = True
        xmlDocument.XmlResolver = Nothing
        xmlDocument.Load(Name)
        Dim xmlSignature As New Security.Cryptography.Xml.SignedXml(xmlDocument)
        Dim nodeList As XmlNodeList = xmlDocument.GetElementsByTagName("Signature")
        If nodeList.Count = 0 Then Return False
        xmlSignature.LoadXml(CType(nodeList(0), XmlElement))
        ' The signature must have been made with the company's token certificate, not with a key
        ' that the file carries.
        Dim token As X509Certificates.X509Certificate2 = USBToken.GetUSBTokenCertificate(GlobalConfig.TaxId)
        If token Is Nothing Then Return False
        Return xmlSignature.CheckSignature(token, True)
    End Function

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SignXmlFile(txtXmlFile.Text, "c:\SignedExample.xml", Key)
    End Sub
    Public Sub SignXmlFile(ByVal FileName As String, ByVal SignedFileName As String, ByVal Key As RSA)
        Dim isToken As Boolean = False
        Dim tokenPin As IntPtr = IntPtr.Zero
        Dim myCert As Security.Cryptography.X509Certificates.X509Certificate2 = Nothing
        Dim xmlSignature As Security.Cryptography.Xml.SignedXml = Nothing
        Dim envelopedSignatureTransform As Xml.XmlDsigEnvelopedSignatureTransform
        Dim c14Transform As Xml.XmlDsigC14NTransform = Nothing
        Dim keyInfo As Xml.KeyInfo
        Dim xmlReference As Xml.Reference
        myCert = USBToken.GetUSBTokenCertificate(GlobalConfig.TaxId)
        If myCert Is Nothing Then
            MsgBox("ไม่พบข้อมูล Certificate จาก USB Token!" & vbCrLf & vbCrLf & "กรุณาปฏิบัติตามขั้นตอนดังนี้:" & vbCrLf & "==========================================" & vbCrLf & "1) เสียบ USB Token ในช่องเสียบ usb และดับเบิ้ลคลิกที่ไฟล์ AKeyPwd.exe เพื่อรันโปรแกรม" & vbCrLf & "2) จากนั้นใส่รหัสผ่าน ให้เรียบร้อยก่อนใช้งาน" & vbCrLf & "3) จากนั้นทำการส่งข้อมูลใหม่อีกครั้ง", MsgBoxStyle.Exclamation, "Error - USB Token Not Ready")
            Exit Sub
        End If
        ' The signature is made with the token certificate's own key.
        Key = myCert.PrivateKey

        If FileName Is Nothing Then Throw New ArgumentNullException("FileName")
        If SignedFileName Is Nothing Then Throw New ArgumentNullException("SignedFileName")
        If Key Is Nothing Then Throw New ArgumentNullException("Key")

        ' Create a new XML document.
        Dim xmlDocument As New System.Xml.XmlDocument()
        xmlDocument.PreserveWhitespace = True ' = VB Default False
        Dim xmlReader As New XmlTextReader(FileName)
        xmlReader.XmlResolver = Nothing
        xmlDocument.Load(xmlReader)
        xmlReader.Close()
        ' Create a SignedXml object.
        xmlSignature = New Security.Cryptography.Xml.SignedXml(xmlDocument)
        ' Add the key to the SignedXml document.
        xmlSignature.SigningKey = Key
        Dim signInfo As Xml.Signature = xmlSignature.Signature
        ' Create a reference to be signed.
        xmlReference = New Xml.Reference("")
        ' Add an enveloped signature transformation to the reference.
        envelopedSignatureTransform = New Xml.XmlDsigEnvelopedSignatureTransform()
        xmlReference.AddTransform(envelopedSignatureTransform)
        ' Add the reference to the SignedXml object.
        signInfo.SignedInfo.AddReference(xmlReference)
        ' Create a new KeyInfo object
        keyInfo = New Xml.KeyInfo()
        keyInfo.AddClause(New Xml.RSAKeyValue(Key))
        keyInfo.AddClause(New Xml.KeyInfoX509Data(myCert))
        ' Add the KeyInfo object to the SignedXml object.
        signInfo.KeyInfo = keyInfo
        ' Compute the signature.
        xmlSignature.ComputeSignature()
        ' Get the XML representation of the signature and save it to an XmlElement object.
        Dim xmlDigitalSignature As System.Xml.XmlElement = xmlSignature.GetXml()
        ' Append the element to the XML document.
        xmlDocument.DocumentElement.AppendChild(xmlDocument.ImportNode(xmlDigitalSignature, True))
        If TypeOf xmlDocument.FirstChild Is System.Xml.XmlDeclaration Then
            xmlDocument.RemoveChild(xmlDocument.FirstChild)
        End If
        ' Save the signed XML document to a file specified
        ' using the XmlTextWriter class.
        Dim xmlWriter As New XmlTextWriter(SignedFileName, New System.Text.UTF8Encoding(False))
        xmlDocument.WriteTo(xmlWriter)
        xmlWriter.Close()
    End Sub

    Private Sub frmViewSignXML_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
