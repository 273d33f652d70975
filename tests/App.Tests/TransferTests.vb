
''' <summary>
''' Each test uploads two signed copies of form1_ok.xml, one good and one spoiled, then opens the
''' transfer-status or draft screen and finds the rows by invoice number. Each copy gets a fresh
''' invoice number, so rows left by earlier tests or runs on the service cannot match. Loaded shows
''' a screen and waits until its show-data button is enabled again, which the tests take as the grid
''' being filled. The spoiled copy is changed after signing, so the service marks it as failed, and
''' the tests check how each screen shows the two rows.
''' </summary>
Public Class TransferTests
    ''' <summary>
    ''' Signs form1_ok.xml with a new invoice number as the program does, spoils it when asked, and
    ''' uploads it; answers the invoice number.
    ''' </summary>
    Private Shared Function UploadSigned(ByVal spoil As Boolean) As String
        Dim folder As String = MakeXmlFolder("form1_ok.xml")
        ' Gives "T-" plus the first 8 hex digits of a new GUID, a different invoice number on
        ' every call.
        Dim invoice As String = "T-" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' Only the temp copy is rewritten; the file in tests/data stays as it is.
        File.WriteAllText(folder & "form1_ok.xml", File.ReadAllText(folder & "form1_ok.xml").Replace("A-100", invoice))
        Dim cert As New Certificate
        Assert.NotNull(cert.GetCertByTaxId(GlobalConfig.TaxId))
        Assert.True(cert.SignXmlFile(folder & "form1_ok.xml", folder & "form1_ok.signed.xml"))
        ' Changing the invoice after signing breaks the signature while the XML stays well-formed.
        If spoil Then File.WriteAllText(folder & "form1_ok.signed.xml", File.ReadAllText(folder & "form1_ok.signed.xml").Replace(invoice, invoice & "X"))
        ' The upload answers "OK" for the spoiled file too, so its rejection is only seen later,
        ' on the screens.
        Assert.Equal("OK", New BackgroundWorkerService.XmlDataServiceCO().UploadFileDS(File.ReadAllBytes(folder & "form1_ok.signed.xml"), "form1_ok.signed.xml", GlobalConfig.TaxId, 1, GlobalConfig.UN, GlobalConfig.PW))
        ' The returned number carries the added X, so RowOf can find the spoiled row.
        Return invoice & If(spoil, "X", "")
    End Function

    Private Shared Function Loaded(ByVal screen As Form, ByVal grid As DataGridView, ByVal showData As Button) As DataGridView
        screen.Show()
        Assert.True(Pump(Function() showData.Enabled))
        grid.Refresh()
        Application.DoEvents()
        Return grid
    End Function

    Private Shared Function RowOf(ByVal grid As DataGridView, ByVal invoice As String) As DataGridViewRow
        ' Reads Invoice_No from the bound row by name through late binding. FirstOrDefault gives
        ' Nothing when no row matches, which the Assert.Null checks rely on.
        Return grid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) r.DataBoundItem("Invoice_No") = invoice)
    End Function

    <Fact>
    Public Sub TransferStatusListsTheDayAndShowsWhyARowFailed()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            Dim passed As String = UploadSigned(False)
            Dim failed As String = UploadSigned(True)
            Dim screen As New frmXMLFileTransfer
            Dim grid As DataGridView = Loaded(screen, screen.GridData, screen.btnShowData)
            Assert.Equal(Color.Red, RowOf(grid, failed).DefaultCellStyle.ForeColor)
            Assert.NotEqual(Color.Red, RowOf(grid, passed).DefaultCellStyle.ForeColor)
            ' Cell 8 holds the status text that the service gave the good upload.
            Assert.Equal("ผ่านการตรวจสอบ", RowOf(grid, passed).Cells(8).Value)

            ' Double-clicking the failed row must show the signature error and its code in a
            ' message box.
            CallPrivate(screen, "GridData_CellDoubleClick", grid, New DataGridViewCellEventArgs(1, RowOf(grid, failed).Index))
            Assert.True(Pump(Function() dialogs.All().Contains("The XML signature is not valid.")), dialogs.All())
            Assert.Contains("รหัส: E01", dialogs.All())

            ' Listing the previous day must leave out today's uploads.
            screen.dtpDate.Value = Date.Today.AddDays(-1)
            screen.btnShowData.PerformClick()
            Assert.True(Pump(Function() screen.btnShowData.Enabled))
            Assert.Null(RowOf(grid, passed))
            screen.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DraftsListOnlyPassedFilesAndOpenTheirPreview()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            Dim passed As String = UploadSigned(False)
            Dim failed As String = UploadSigned(True)
            Dim screen As New frmXMLDraft
            Dim grid As DataGridView = Loaded(screen, screen.GridData, screen.btnShowData)
            ' The draft list must leave out the upload that failed validation.
            Assert.Null(RowOf(grid, failed))
            Dim row As DataGridViewRow = RowOf(grid, passed)
            ' This reference must appear both in the row's message and in the preview window
            ' opened below.
            Dim reference As String = row.DataBoundItem("invh_run_auto").ToString()

            CallPrivate(screen, "GridData_CellDoubleClick", grid, New DataGridViewCellEventArgs(2, row.Index))
            Assert.True(Pump(Function() dialogs.All().Contains("เลขที่อ้างอิง: " & reference & vbCrLf & "ผ่านการตรวจสอบ")), dialogs.All())

            Dim draft As frmDraft = Nothing
            ' Keeps the first frmDraft that is shown and closes it. Other forms are left alone
            ' until one appears.
            dialogs.CloseWhen = Function(f)
                                    If TypeOf f Is frmDraft Then draft = f
                                    Return draft IsNot Nothing
                                End Function
            CallPrivate(screen, "GridData_CellContentClick", grid, New DataGridViewCellEventArgs(screen.Column1.Index, row.Index))
            Assert.Equal({reference, "FORM1"}, {draft.RefID, draft.FormType})
            screen.Close()
        End Using
    End Sub
End Class
