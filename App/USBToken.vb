' Static helpers that find the certificate for a tax ID, test that a URL answers, count running
' processes by name, check XML files against a schema and against attachment files on disk, and
' pull a tax ID out of certificate subject and issuer strings. They share state only through
' GlobalConfig (TaxId, XMLSchemaUrl, XMLPath) and the main form frmmain. The XML checks return ""
' on success and a message otherwise, while the certificate checks return Boolean and show a
' message box when nothing is found. IsSchemaValidate depends on GetFormName to choose which .xsd
' file to load.
Imports System.Diagnostics
Imports System.Net
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Security.Cryptography

Public Class USBToken
    Public Shared Function GetUSBTokenCertificate(ByVal TaxId As String) As X509Certificates.X509Certificate2
        Dim cert As X509Certificates.X509Certificate2 = Nothing
        Dim objCertificate As New Certificate
        ' The tax ID is upper-cased before the lookup, and whatever the lookup returns, including
        ' Nothing, is passed back to the caller.
        cert = objCertificate.GetCertByTaxId(TaxId.ToUpper)
        Try
            Dim hasProvider As Boolean = False
        Catch ex As Exception
            Return Nothing
        End Try

        Return cert
    End Function

    Public Shared Function IsWebConnection(ByVal url As String) As Boolean
        ' The Uri is built outside the Try, so a malformed URL throws to the caller instead of
        ' returning False.
        Dim objUrl As New System.Uri(url)
        Dim wReq As System.Net.WebRequest = System.Net.WebRequest.Create(objUrl)
        Dim wResp As System.Net.WebResponse

        ' Request the URI 
        Try
            ' Any failure here returns False, including an HTTP error status, which WebRequest
            ' raises as a WebException.
            wResp = wReq.GetResponse()

            ' If the URI is valid, set the return value to true 
            ' and clean up resources. 
            wResp.Close()
            wReq = Nothing
            Return True
        Catch
            ' Return false if it is not 
            wReq = Nothing
            Return False
        End Try
    End Function

    Public Shared Function IsUSBTokenValidate() As Boolean
        Dim cert As X509Certificates.X509Certificate2 = Nothing
        Dim objCertificate As New Certificate
        ' The result also drives the status label and the two icons on frmmain, so this must run
        ' where that form is available.
        cert = objCertificate.GetCertByTaxId(GlobalConfig.TaxId.ToUpper)


        If cert Is Nothing Then
            frmmain.lblUsbTokenStatus.Text = "Certificate Not Ready"
            frmmain.lblUsbTokenStatus.ForeColor = Color.DarkRed
            frmmain.picUSBNo.Visible = True
            frmmain.picUSBOk.Visible = False
            Dim fix_str As String = "TAXID"
            ' A 13-character tax ID is worded as IDCard in the message box, and any other length
            ' as TAXID.
            If GlobalConfig.TaxId.Length = 13 Then fix_str = "IDCard"
            MsgBox("ไม่พบ Certificate ที่สามารถนำมาใช้งานได้" & vbCrLf & _
                   "ให้ติดตั้ง Certificate ที่มี " & fix_str & " ตรงกับ " & GlobalConfig.TaxId & " ให้เรียบร้อยก่อน", MsgBoxStyle.Exclamation, "Error - Certificate Not Ready!")
            Return False
        Else
            frmmain.lblUsbTokenStatus.Text = "Certificate Ready"
            frmmain.lblUsbTokenStatus.ForeColor = Color.SteelBlue
            frmmain.picUSBNo.Visible = False
            frmmain.picUSBOk.Visible = True
            Return True
        End If
    End Function

    Public Shared Function ProcessesRunning(ByVal ProcessName As String) As Integer
        Dim myProcesses() As Process
        Dim j As Integer

        Try
            myProcesses = Process.GetProcessesByName(ProcessName)
            ' GetUpperBound(0) + 1 is the number of matching processes; an empty array gives -1 +
            ' 1 = 0, and any exception also gives 0.
            j = (myProcesses.GetUpperBound(0) + 1)
            Return j
        Catch
            j = 0
            Return j
        End Try

    End Function

    Public Shared Function IsSchemaValidate(ByVal xmlfile As String) As String
        Dim Status As String = ""
        Dim XSDURL As String = GlobalConfig.XMLSchemaUrl
        If File.Exists(xmlfile) = False Then
            Status = "File not found!" & xmlfile
            Return Status
        End If
        Dim Form As String = GetFormName(xmlfile)
        ' The schema is picked by root element name, e.g. a root element ABC gives XMLSchemaUrl &
        ' "ABC.xsd", so XMLSchemaUrl needs its trailing separator.
        Dim XSDPath As String = XSDURL & Form & ".xsd"
        Dim schema As XmlSchema
        ' Set the validation settings.
        Dim settings As New XmlReaderSettings()
        settings.ValidationType = ValidationType.Schema
        Dim reader As XmlReader = Nothing
        Try
            ' Add the schema to the collection. 
            schema = settings.Schemas.Add(XSDPath, XSDPath)
            ' Create the XmlReader object.
            reader = XmlReader.Create(xmlfile, settings)
            ' The loop reads the whole file, because validation happens during reading; with no
            ' event handler set, the first schema error throws and its message is returned.
            While reader.Read()
            End While
            reader.Close()
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            If reader IsNot Nothing Then reader.Close()
            reader = Nothing
            schema = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns "" when every attachment exists. Otherwise it lists the missing names, e.g. "File
    ''' not found (a.pdf, b.pdf, )." The first child of each AttachDetail is joined directly to
    ''' XMLPath, so XMLPath needs a trailing separator. Malformed XML returns its load error.
    ''' </summary>
    Public Shared Function IsAttachFileValidate(ByVal xmlfile As String) As String
        Dim Status As String = ""
        Dim dfile As String = ""
        Dim doc As New XmlDocument()
        Dim node As XmlNode
        Dim nodeList As XmlNodeList
        If File.Exists(xmlfile) = False Then
            Status = "File not found!" & xmlfile
            Return Status
        End If
        ' With whitespace not preserved, ChildNodes(0) is the first element inside AttachDetail
        ' and not the indentation text before it.
        doc.PreserveWhitespace = False
        ' A Nothing resolver keeps Load from fetching any external resource the XML refers to.
        doc.XmlResolver = Nothing
        Try
            doc.Load(xmlfile)
            nodeList = doc.GetElementsByTagName("AttachDetail")
            For Each node In nodeList
                dfile = node.ChildNodes(0).InnerText
                If File.Exists(GlobalConfig.XMLPath & dfile) = False Then
                    Status = Status & dfile & ", "
                End If
            Next
            If Status <> "" Then
                Status = "File not found (" & Status & ")."
            End If
            Return Status
        Catch ex As Exception
            Return ex.Message
        Finally
            doc = Nothing
        End Try
    End Function

    Public Shared Function GetFormName(ByVal file_name As String) As String
        Dim doc As New System.Xml.XmlDocument
        Dim temp As String
        doc.PreserveWhitespace = False
        doc.XmlResolver = Nothing
        ' Load runs before the Try, so a missing or malformed file raises to the caller; the Try
        ' covers only clearing the reference.
        doc.Load(file_name)
        temp = doc.DocumentElement.Name
        Try
            doc = Nothing
            Return temp
        Catch ex As Exception
            doc = Nothing
            Return ""
        End Try
    End Function

    Public Shared Function IsUSBTokenReady() As Boolean
        Dim cert As X509Certificates.X509Certificate2 = Nothing
        Dim objCertificate As New Certificate
        ' Same lookup as IsUSBTokenValidate without upper-casing the tax ID and without touching
        ' frmmain.
        cert = objCertificate.GetCertByTaxId(GlobalConfig.TaxId)


        If cert Is Nothing Then

            Dim fix_str As String = "TAXID"
            If GlobalConfig.TaxId.Length = 13 Then fix_str = "IDCard"
            MsgBox("ไม่พบ Certificate ที่สามารถนำมาใช้งานได้" & vbCrLf & _
                   "ให้ติดตั้ง Certificate ที่มี " & fix_str & " ตรงกับ " & GlobalConfig.TaxId & " ให้เรียบร้อยก่อน", MsgBoxStyle.Exclamation, "Error - Certificate Not Ready!")
            Return False
        Else
            Return True
        End If
    End Function

    Public Shared Function IsExpired(ByVal validDate As Date) As Boolean
        Dim res As Boolean = False
        Dim today As Date = Date.Now

        If (validDate > today) Then
            res = True
        End If

        Return res
    End Function

    ''' <summary>
    ''' Example: Issuer "CN=X, O=TOT, C=TH" gives "TOT" and passes IsCAProvider; Subject "CN=Y,
    ''' OU=TAX:1 2, O=Z" gives "TAX:1 2", and the part after ":" with its spaces removed gives "12".
    ''' Each split needs the leading space before O= and OU=. Any miss or exception returns "".
    ''' </summary>
    Public Shared Function GetTaxIdFromSubject(ByVal Subject As String, ByVal Issuer As String) As String
        Dim res As String = ""
        Dim CAType As String()
        Dim CATaxID As String()

        Try
            CAType = Split(Issuer, " O=")
            If CAType.Length > 1 Then
                CAType = Split(CAType(1), ",")
                If IsCAProvider(CAType(0)) Then
                    CATaxID = Split(Subject, " OU=")
                    If CATaxID.Length > 1 Then
                        CATaxID = Split(CATaxID(1), ",")
                        CATaxID = Split(CATaxID(0), ":")
                        If CATaxID.Length > 1 Then
                            res = Replace(CATaxID(1), " ", "")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        Return res
    End Function

    Public Shared Function IsCAProvider(ByVal Issuer As String) As Boolean
        ' InStr matches substrings, so any issuer that contains one of these names, such as
        ' "CATALOG", counts. When nothing matches, the loop ends without a Return, and the
        ' function gives the Boolean default False.
        For Each arrCAName As String In {"CAT", "TOT", "THAI DIGITAL ID"}
            If InStr(Issuer, arrCAName) > 0 Then
                Return True
            End If
        Next
    End Function
End Class
