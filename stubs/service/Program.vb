' Stand-in for the program's SOAP web service (XmlDataServiceCO), run on 127.0.0.1 (and the other
' loopback addresses that the Hosts setting adds). SoapCore
' answers the .asmx client; the work behind each operation is done here from its input: users
' from users.csv, uploads stored under DataPath, one header row per signed XML, and an error
' record when its signature does not verify. It also serves the XSD schemas under /Schema/.
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography.Xml
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization
Imports Microsoft.AspNetCore.Builder
Imports Microsoft.AspNetCore.Hosting
Imports Microsoft.Extensions.Configuration
Imports Microsoft.Extensions.DependencyInjection
Imports Microsoft.Extensions.FileProviders
Imports SoapCore

<ServiceContract(Namespace:="http://tempuri.org/")>
Public Interface IXmlDataServiceCO
    ' DataSet carries its own XmlRoot, so its results are named as the .asmx client expects.
    <OperationContract> Function RegLoginXmlDSCO(username As String, password As String) As DataTable
    <OperationContract> Function CheckUpdate(version As String) As String
    <OperationContract> Function UploadFileDS(data As Byte(), fileName As String, companyTaxno As String, fileType As Integer, un As String, pw As String) As String
    <OperationContract> Function LoadHeaderListAll(taxno As String, fromDate As String, toDate As String, un As String, pw As String) As <XmlElement("LoadHeaderListAllResult")> DataSet
    <OperationContract> Function LoadDraftListAll(taxno As String, fromDate As String, toDate As String, un As String, pw As String) As <XmlElement("LoadDraftListAllResult")> DataSet
    <OperationContract> Function GetResultMsgError(reference As String) As <XmlElement("GetResultMsgErrorResult")> DataSet
End Interface

Public Class XmlDataServiceCO
    Implements IXmlDataServiceCO

    Public Const Passed As String = "ผ่านการตรวจสอบ"
    Public Const Failed As String = "ไม่ผ่านการตรวจสอบ"
    Public Shared Settings As IConfiguration
    Private Shared ReadOnly Headers As DataTable = NewTable("Header", "invh_run_auto:Int32", "company_taxno", "FORM_NAME", "Invoice_No", "Request_Person",
        "CREATE_DATE:DateTime", "SENT_DATE:DateTime", "site_name", "DESCRIPTION", "ACKNOWLEDGE_DATE:DateTime", "reference_code1")
    Private Shared ReadOnly Errors As DataTable = NewTable("Error", "invh_run_auto:Int32", "checking_by_desc", "error_code", "error_message", "error_information")
    Private Shared ReadOnly Lock As New Object

    Private Shared Function NewTable(name As String, ParamArray columns As String()) As DataTable
        Dim table As New DataTable(name)
        For Each column In columns
            Dim parts = column.Split(":"c)
            table.Columns.Add(parts(0), If(parts.Length > 1, Type.GetType("System." & parts(1)), GetType(String)))
        Next
        Return table
    End Function

    ' The users.csv row of this user when the password matches, else Nothing.
    Private Shared Function FindUser(user As String, password As String) As String()
        For Each line In File.ReadAllLines(Path.Combine(AppContext.BaseDirectory, "users.csv")).Skip(1)
            Dim f = line.Split(","c)
            If f.Length >= 6 AndAlso f(0) = user AndAlso f(1) = password Then Return f
        Next
        Return Nothing
    End Function

    Public Function RegLoginXmlDSCO(username As String, password As String) As DataTable Implements IXmlDataServiceCO.RegLoginXmlDSCO
        Dim table = NewTable("Login", "retStatus", "retMsg", "company_taxno", "company_thai", "company_internet_xml_edi", "IP")
        Dim f = FindUser(username, password)
        If f Is Nothing Then
            table.Rows.Add("1", "รหัสผู้ใช้หรือรหัสผ่านไม่ถูกต้อง")
        Else
            table.Rows.Add("0", "", f(2), f(3), f(4), f(5))
        End If
        Return table
    End Function

    Public Function CheckUpdate(version As String) As String Implements IXmlDataServiceCO.CheckUpdate
        Dim newest = Settings("NewestVersion")
        Dim asked As Version = Nothing
        If Not System.Version.TryParse(version, asked) OrElse System.Version.Parse(newest) > asked Then Return newest
        Return ""
    End Function

    Public Function UploadFileDS(data As Byte(), fileName As String, companyTaxno As String, fileType As Integer, un As String, pw As String) As String Implements IXmlDataServiceCO.UploadFileDS
        Dim f = FindUser(un, pw)
        If f Is Nothing OrElse f(2) <> companyTaxno Then Return "รหัสผู้ใช้หรือรหัสผ่านไม่ถูกต้อง"
        Dim folder = Path.Combine(AppContext.BaseDirectory, Settings("DataPath"), companyTaxno)
        Directory.CreateDirectory(folder)
        File.WriteAllBytes(Path.Combine(folder, Path.GetFileName(fileName)), data)
        If fileType <> 1 Then Return "OK"

        Dim doc As New XmlDocument With {.PreserveWhitespace = True, .XmlResolver = Nothing}
        Dim problem As String = ""
        Try
            doc.Load(New MemoryStream(data))
            Dim signature = doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
            If signature.Count = 0 Then
                problem = "The XML file is not signed."
            Else
                Dim signed As New SignedXml(doc)
                signed.LoadXml(CType(signature(0), XmlElement))
                If Not signed.CheckSignature() Then problem = "The XML signature is not valid."
            End If
        Catch ex As Exception
            problem = ex.Message
        End Try

        Dim now = DateTime.Now
        SyncLock Lock
            Dim run = Headers.Rows.Count + 1
            Dim invoices = Enumerable.Range(1, 5).Select(Function(i) Text(doc, "invoice_no" & i)).Where(Function(s) s <> "")
            Headers.Rows.Add(run, companyTaxno, If(doc.DocumentElement Is Nothing, "", doc.DocumentElement.LocalName), String.Join(", ", invoices), Text(doc, "card_id"),
                             now, now, Text(doc, "site_name"), If(problem = "", Passed, Failed & ": " & problem), now, If(problem = "", now.ToString("yyyy") & run.ToString("000000"), ""))
            If problem <> "" Then Errors.Rows.Add(run, "ตรวจสอบลายมือชื่ออิเล็กทรอนิกส์", "E01", Failed, problem)
        End SyncLock
        Return "OK"
    End Function

    Private Shared Function Text(doc As XmlDocument, tag As String) As String
        Dim nodes = doc.GetElementsByTagName(tag)
        Return If(nodes.Count = 0, "", nodes(0).InnerText)
    End Function

    ' The company's rows whose SENT_DATE is in [fromDate, toDate), dates as yyyyMMdd.
    Public Shared Function Rows(taxno As String, fromDate As String, toDate As String, draftsOnly As Boolean) As DataSet
        Dim first = DateTime.ParseExact(fromDate, "yyyyMMdd", CultureInfo.InvariantCulture)
        Dim last = DateTime.ParseExact(toDate, "yyyyMMdd", CultureInfo.InvariantCulture)
        Return Selected(Headers, Function(row) row("company_taxno") = taxno AndAlso row("SENT_DATE") >= first AndAlso row("SENT_DATE") < last AndAlso
                                               (Not draftsOnly OrElse Not row("DESCRIPTION").ToString().StartsWith(Failed)))
    End Function

    ' A DataSet holding a copy of the table's rows that keep answers True for.
    Private Shared Function Selected(table As DataTable, keep As Func(Of DataRow, Boolean)) As DataSet
        Dim result = table.Clone()
        SyncLock Lock
            For Each row As DataRow In table.Rows
                If keep(row) Then result.ImportRow(row)
            Next
        End SyncLock
        Dim ds As New DataSet("Result")
        ds.Tables.Add(result)
        Return ds
    End Function

    Public Function LoadHeaderListAll(taxno As String, fromDate As String, toDate As String, un As String, pw As String) As DataSet Implements IXmlDataServiceCO.LoadHeaderListAll
        If FindUser(un, pw) Is Nothing Then Throw New FaultException("รหัสผู้ใช้หรือรหัสผ่านไม่ถูกต้อง")
        Return Rows(taxno, fromDate, toDate, False)
    End Function

    Public Function LoadDraftListAll(taxno As String, fromDate As String, toDate As String, un As String, pw As String) As DataSet Implements IXmlDataServiceCO.LoadDraftListAll
        If FindUser(un, pw) Is Nothing Then Throw New FaultException("รหัสผู้ใช้หรือรหัสผ่านไม่ถูกต้อง")
        Return Rows(taxno, fromDate, toDate, True)
    End Function

    Public Function GetResultMsgError(reference As String) As DataSet Implements IXmlDataServiceCO.GetResultMsgError
        Return Selected(Errors, Function(row) row("invh_run_auto").ToString() = reference)
    End Function
End Class

Module Program
    Sub Main(args As String())
        Dim builder = WebApplication.CreateBuilder(New WebApplicationOptions With {.Args = args, .ContentRootPath = AppContext.BaseDirectory})
        XmlDataServiceCO.Settings = builder.Configuration
        builder.WebHost.UseUrls(builder.Configuration("Hosts").Split(";"c).Select(Function(h) "http://" & h & ":" & builder.Configuration("Port")).ToArray())
        builder.Services.AddSoapCore()
        builder.Services.AddSingleton(Of XmlDataServiceCO)()
        Dim app = builder.Build()
        app.UseStaticFiles(New StaticFileOptions With {
            .FileProvider = New PhysicalFileProvider(Path.Combine(AppContext.BaseDirectory, "Schema")), .RequestPath = "/Schema"})
        CType(app, IApplicationBuilder).UseSoapEndpoint(Of XmlDataServiceCO)(Sub(options)
                                                     options.Path = "/XmlDataServiceCO.asmx"
                                                     options.EncoderOptions = {New SoapEncoderOptions()}
                                                     options.SoapSerializer = SoapSerializer.XmlSerializer
                                                 End Sub)
        app.Run()
    End Sub
End Module
