''' <summary>
''' Each test fills a temp XML folder from tests/data, lists it in frmXMLFileCreated and sends the
''' ticked files through frmUploadXML. SendAll arms Dialogs to read each file's status from the
''' upload window's grid and then close that window. The tests read the statuses right after the
''' upload click, so they rely on the window being closed before PerformClick returns. The last
''' tests call frmUploadXML's private checks directly to test the folder and size limits on
''' attachments and XML files.
''' </summary>
Public Class UploadTests
    Private Shared Function Row(ByVal grid As DataGridView, ByVal file As String) As DataGridViewRow
        ' The file name is in column 4 when the grid has more than four columns, otherwise in
        ' column 1. First throws if no row matches.
        Return grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(If(grid.Columns.Count > 4, 4, 1)).Value = file)
    End Function

    ''' <summary>Ticks every listed file and sends them; answers each file's status once the upload has ended.</summary>
    Private Shared Function SendAll(ByVal screen As frmXMLFileCreated, ByVal dialogs As Dialogs) As Dictionary(Of String, String)
        For Each r As DataGridViewRow In screen.GridData.Rows
            r.Cells(0).Value = True
        Next
        Dim statuses As New Dictionary(Of String, String)
        dialogs.CloseWhen = Function(f)
                                ' CanFocus is false while a modal box opened by the window
                                ' disables it. So the window is read and closed only after the
                                ' upload has ended and its summary message has been recorded.
                                If Not (TypeOf f Is frmUploadXML AndAlso Not CType(f, frmUploadXML).picLoading.Visible AndAlso f.CanFocus) Then Return False
                                For Each r As DataGridViewRow In CType(f, frmUploadXML).GridData.Rows
                                    ' Column 1 is the file name and column 2 its status. A later
                                    ' row for the same file overwrites an earlier one.
                                    statuses(r.Cells(1).Value) = r.Cells(2).Value
                                Next
                                Return True
                            End Function
        screen.btnUpload.PerformClick()
        Return statuses
    End Function

    <Fact>
    Public Sub ListsTheXmlFolder()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            MakeXmlFolder("form4_ok.xml", "form1_ok.xml")
            Dim screen As New frmXMLFileCreated
            screen.ShowForm(Nothing)
            Dim form4 As DataGridViewRow = Row(screen.GridData, "form4_ok.xml")
            ' Checks the form name, invoice list, form type and number columns that were read from
            ' the file.
            Assert.Equal({"ฟอร์ม ดี (ATIGA)", "INV-001, INV-002", "FORM4", "3100100123456"}, {form4.Cells(2).Value, form4.Cells(3).Value, form4.Cells(6).Value, form4.Cells(7).Value})
            Assert.Equal("ฟอร์ม เอ", Row(screen.GridData, "form1_ok.xml").Cells(2).Value)
            ' The count covers both copied files.
            Assert.Equal("2", screen.lblTotalFile.Text)
            screen.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SignsAndUploadsTheTickedFiles()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            ' form4_ok.xml attaches invoice1.pdf. form4_noattach.xml names missing.pdf, which is
            ' not copied, so it must fail.
            Dim folder As String = MakeXmlFolder("form4_noattach.xml", "form4_ok.xml", "invoice1.pdf")
            Dim screen As New frmXMLFileCreated
            screen.ShowForm(Nothing)
            Dim statuses As Dictionary(Of String, String) = SendAll(screen, dialogs)

            Assert.Contains("ทำงานเสร็จเรียบร้อยแล้ว จำนวนที่ส่งได้ = 1 รายการ /ส่งไม่ได้ = 1 รายการ", dialogs.All())
            Assert.StartsWith("Error: File not found (missing.pdf", statuses("form4_noattach.xml"))
            Assert.Equal("Success", statuses("form4_ok.xml"))
            ' This message is expected among the dialogs even though one file was sent.
            Assert.Contains("Crypt component unlock failed", dialogs.All())
            ' A sent file's signed copy goes to DestSent, and the file and its attachment go to
            ' Sent. The failed file stays in place, so one file is left in the list.
            Assert.True(File.Exists(folder & "DestSent/form4_ok.signed.xml"))
            Assert.True(File.Exists(folder & "Sent/form4_ok.xml"))
            Assert.True(File.Exists(folder & "Sent/invoice1.pdf"))
            Assert.True(File.Exists(folder & "form4_noattach.xml"))
            Assert.Equal("1", screen.lblTotalFile.Text)
            Dim log As String = New Logger(GlobalConfig.LogPath).Read()
            ' Log entries put the file name and its status apart with a tab.
            Assert.Contains("form4_ok.xml" & vbTab & "Success", log)
            Assert.Contains("form4_noattach.xml" & vbTab & "Error: File not found", log)

            Dim today As String = Date.Today.ToString("yyyyMMdd")
            ' Asks the service for today's headers, from today up to tomorrow in yyyyMMdd form, to
            ' confirm the sent invoices passed its check.
            Dim sent As DataTable = New BackgroundWorkerService.XmlDataServiceCO().LoadHeaderListAll(GlobalConfig.TaxId, today, Date.Today.AddDays(1).ToString("yyyyMMdd"), "demo", "demo123").Tables(0)
            Assert.Contains(sent.Rows.Cast(Of DataRow), Function(r) r("Invoice_No") = "INV-001, INV-002" AndAlso r("DESCRIPTION") = "ผ่านการตรวจสอบ")
            screen.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FilesThatFailWhileSendingShowTheirErrorOnTheirRow()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            Dim folder As String = MakeXmlFolder("form1_ok.xml")
            ' A file of 10 MB is signed but not sent.
            File.WriteAllText(folder & "big.xml", File.ReadAllText(folder & "form1_ok.xml").Replace("<card_id>", "<!--" & New String("x"c, 10000000) & "--><card_id>"))
            ' The copy is made before listing so that it appears in the grid, and it is
            ' overwritten afterwards.
            File.Copy(folder & "form1_ok.xml", folder & "late.xml")
            Dim screen As New frmXMLFileCreated
            screen.ShowForm(Nothing)
            ' A listed file that is no longer well-formed when it is sent.
            File.WriteAllText(folder & "late.xml", "<FORM1>")
            ' The grid may only be touched on the thread that made it.
            Dim checked As Boolean = Control.CheckForIllegalCrossThreadCalls
            ' With this flag set, touching a control from another thread throws. It is shared by
            ' the whole process, so the old value is restored in Finally.
            Control.CheckForIllegalCrossThreadCalls = True
            Dim statuses As Dictionary(Of String, String)
            Try
                statuses = SendAll(screen, dialogs)
            Finally
                Control.CheckForIllegalCrossThreadCalls = checked
            End Try

            ' form1_ok.xml is sent; big.xml and late.xml are not.
            Assert.Contains("จำนวนที่ส่งได้ = 1 รายการ /ส่งไม่ได้ = 2 รายการ", dialogs.All())
            Assert.Equal("Success", statuses("form1_ok.xml"))
            Assert.Equal("Error", statuses("big.xml"))
            Assert.StartsWith("Error: ", statuses("late.xml"))
            screen.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SendingWithoutCertificateAsksForIt()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            MakeXmlFolder("form4_ok.xml")
            Dim screen As New frmXMLFileCreated
            screen.ShowForm(Nothing)
            screen.GridData.Rows(0).Cells(0).Value = True
            ' The tax id is changed after listing, so the upload must ask for a certificate.
            ' CloseWhen closes any upload window that does open, so the test still ends.
            GlobalConfig.TaxId = "0000000000000"
            dialogs.CloseWhen = Function(f) TypeOf f Is frmUploadXML
            screen.btnUpload.PerformClick()
            Assert.True(Pump(Function() dialogs.All().Contains("Certificate ต้องไม่หมดอายุ"), 5), dialogs.All())
            Assert.False(Application.OpenForms.OfType(Of frmUploadXML).Any())
            screen.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AttachmentsMustStayInsideTheXmlFolderAndUnder4MB()
        Dim folder As String = MakeXmlFolder("form4_ok.xml", "invoice1.pdf")
        Dim upload As New frmUploadXML
        ' The three cases are a file in the folder, which is accepted; a path that climbs out
        ' through "..", which is refused; and a sibling folder whose name starts with the folder's
        ' own, such as "…abc2/a.pdf" beside "…abc", which is refused.
        Assert.True(CallPrivate(upload, "IsInsideFolder", folder, folder & "invoice1.pdf"))
        Assert.False(CallPrivate(upload, "IsInsideFolder", folder, folder & "../x.pdf"))
        Assert.False(CallPrivate(upload, "IsInsideFolder", folder.TrimEnd("/"c), folder.TrimEnd("/"c) & "2/a.pdf"))

        ' New Byte(4000000) makes 4,000,001 bytes because the bound is the last index, so this is
        ' refused. New Byte(3999999) makes exactly 4,000,000 bytes, which is accepted.
        File.WriteAllBytes(folder & "invoice1.pdf", New Byte(4000000) {})
        Assert.False(CallPrivate(upload, "GetAndSignPDFFile", folder & "form4_ok.xml"))
        File.WriteAllBytes(folder & "invoice1.pdf", New Byte(3999999) {})
        ' Dialogs is made only for the accepted case, where signing the PDF may show message
        ' boxes.
        Using dialogs As New Dialogs
            Assert.True(CallPrivate(upload, "GetAndSignPDFFile", folder & "form4_ok.xml"))
        End Using
    End Sub

    <Fact>
    Public Sub XmlFilesOf10MBAreNotSent()
        Dim folder As String = MakeXmlFolder()
        ' New Byte(9999999) makes exactly 10,000,000 bytes. The upload is refused and the file is
        ' left where it was.
        File.WriteAllBytes(folder & "big.signed.xml", New Byte(9999999) {})
        Dim upload As New frmUploadXML
        Assert.False(CallPrivate(upload, "UploadFile", folder & "big.signed.xml", "0105551234567"))
        Assert.True(File.Exists(folder & "big.signed.xml"))
    End Sub
End Class
