Imports System.Configuration

''' <summary>
''' Signs in as the demo user, then drives frmConfig only through its buttons. It checks the text
''' boxes the screen fills and the appSettings it writes to the exe's configuration file.
''' </summary>
Public Class ConfigTests
    <Fact>
    Public Sub SavesTheFoldersDerivedFromTheXmlFolder()
        Using dialogs As New Dialogs
            ' Every assertion passes dialogs.All() as its message, so a failing step reports the
            ' dialog text gathered so far.
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            Dim folder As String = NewTempFolder()
            Dim screen As New frmConfig
            screen.ShowForm(Nothing)
            ' The prefix shows that ShowForm filled the token box before any button is pressed.
            Assert.StartsWith("SerialNo.: ", screen.txtTokenInfo.Text)

            ' Save is pressed straight after Clear, so every folder box is empty and the save must
            ' be refused with the fill-every-box message.
            screen.btnClear.PerformClick()
            screen.btnSave.PerformClick()
            Assert.True(Pump(Function() dialogs.All().Contains("กรุณากำหนดชื่อโฟลเดอร์ให้ครบทุกช่องก่อนบันทึกข้อมูล")), dialogs.All())

            ' The function answers OK on any modal form whose type lies in the
            ' System.Windows.Forms namespace, so the folder button goes on with SelectedPath. It
            ' returns False for every form.
            dialogs.CloseWhen = Function(f)
                                    If f.GetType().Namespace = "System.Windows.Forms" AndAlso f.Modal Then f.DialogResult = DialogResult.OK
                                    Return False
                                End Function
            ' A folder on a network share keeps its leading "\\".
            screen.FolderBrowserDialog1.SelectedPath = "\\srv\xml"
            screen.btnOutboxFolder.PerformClick()
            ' The chosen folder gets a trailing backslash and then Sender\Log\, so \\srv\xml gives
            ' \\srv\xml\Sender\Log\ with both leading backslashes kept.
            Assert.Equal("\\srv\xml\Sender\Log\", screen.txtLogFolder.Text)
            ' Clears the network-share values so the next pick starts from empty boxes.
            screen.btnClear.PerformClick()

            screen.FolderBrowserDialog1.SelectedPath = folder
            screen.btnOutboxFolder.PerformClick()
            ' The expected values append "\" to folder, so the test needs NewTempFolder to return
            ' a path without a trailing separator. For folder X the boxes become X\, X\Sender\Log\
            ' and X\Sender\Destination\Sent\.
            Assert.Equal(folder & "\", screen.txtXMLFolder.Text)
            Assert.Equal(folder & "\Sender\Log\", screen.txtLogFolder.Text)
            Assert.Equal(folder & "\Sender\Destination\Sent\", screen.txtDestSent.Text)

            screen.btnSave.PerformClick()
            Assert.True(Pump(Function() dialogs.All().Contains("Save Configuration Was Successfully")), dialogs.All())
            ' Reopens the exe configuration from disk, so the asserted value is what Save wrote
            ' rather than what the form holds.
            Dim saved As KeyValueConfigurationCollection = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).AppSettings.Settings
            Assert.Equal(folder & "\Sender\Log\", saved("LogPath").Value)
            ' Save also sets an error path that is not on the screen, derived the same way:
            ' X\Sender\Source\Error\.
            Assert.Equal(folder & "\Sender\Source\Error\", GlobalConfig.LogTargetErrorPath)
            ' Besides writing settings, Save creates the Outbox folder on disk.
            Assert.True(Directory.Exists(folder & "/Sender/Destination/Outbox"))
            screen.Close()
        End Using
    End Sub
End Class

Public Class SchemaTests
    <Fact>
    Public Sub ValidatesTheFolderAgainstTheSchemas()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            ' File names are joined to the returned folder with no separator, so MakeXmlFolder
            ' returns a path that ends in one.
            Dim folder As String = MakeXmlFolder("form1_ok.xml", "form1_invalid.xml")
            ' An unclosed root makes a third file that cannot be parsed. Expected totals: one
            ' valid file (form1_ok) and two invalid ones (form1_invalid and this one).
            File.WriteAllText(folder & "broken.xml", "<FORM1>")
            Dim valid As String = "", invalid As String = ""
            ' When frmSchemaValidate appears, the function runs the validation and copies both
            ' totals into locals before pressing Button2. The assertions after ShowForm read those
            ' locals.
            dialogs.CloseWhen = Function(f)
                                    If Not TypeOf f Is frmSchemaValidate Then Return False
                                    Dim check As frmSchemaValidate = f
                                    check.btnValidate.PerformClick()
                                    valid = check.lblTotalValid.Text
                                    invalid = check.lblTotalInvalid.Text
                                    check.Button2.PerformClick()
                                    Return False
                                End Function
            Dim screen As New frmConfig
            screen.ShowForm(Nothing)
            ' Button2 on frmConfig is what brings up frmSchemaValidate, which the function above
            ' handles.
            screen.Button2.PerformClick()
            Assert.Equal({"1", "2"}, {valid, invalid})
            ' The config screen must still accept focus after the validation screen is gone.
            Assert.True(screen.CanFocus)
            Assert.Contains("form1_invalid.xml", dialogs.All())
            screen.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SchemaAndAttachmentChecksNameWhatIsWrong()
        StartService()
        Dim folder As String = MakeXmlFolder("form4_ok.xml", "form4_noattach.xml", "form1_invalid.xml", "invoice1.pdf")
        ' An empty string means the file passed. A failure names the offending element, as card_id
        ' does for form1_invalid.
        Assert.Equal("", USBToken.IsSchemaValidate(folder & "form4_ok.xml"))
        Assert.Contains("card_id", USBToken.IsSchemaValidate(folder & "form1_invalid.xml"))
        Assert.StartsWith("File not found!", USBToken.IsSchemaValidate(folder & "none.xml"))
        Assert.Equal("", USBToken.IsAttachFileValidate(folder & "form4_ok.xml"))
        ' Each missing attachment is followed by ", " inside the brackets, so a single missing
        ' file still leaves the trailing separator.
        Assert.Equal("File not found (missing.pdf, ).", USBToken.IsAttachFileValidate(folder & "form4_noattach.xml"))
    End Sub
End Class

Public Class SignatureTests
    <Fact>
    Public Sub SignedFileVerifiesAndNamesItsSigner()
        Dim folder As String = MakeXmlFolder("form4_ok.xml")
        ' The tax id is set before signing, because GetCertByTaxId and SignXmlFile pick the
        ' certificate by it.
        GlobalConfig.TaxId = "0105551234567"
        Dim cert As New Certificate
        Dim token As Security.Cryptography.X509Certificates.X509Certificate2 = cert.GetCertByTaxId("0105551234567")
        Assert.True(cert.SignXmlFile(folder & "form4_ok.xml", folder & "signed.xml"))
        Dim view As New frmViewSignXML
        Assert.True(view.VerifyXmlFile(folder & "signed.xml"))
        Dim info As New Certificate
        info.SignedXMLInfo(folder & "signed.xml")
        ' SignedXMLInfo reads the signer back out of the signed file, and it must match the
        ' certificate chosen by tax id.
        Assert.Equal({token.SerialNumber, token.Subject}, {info.SerialNumber, info.Subject})

        ' Editing an invoice number after signing changes the digest, so verification must fail.
        ' The unsigned original must fail too.
        File.WriteAllText(folder & "spoilt.xml", File.ReadAllText(folder & "signed.xml").Replace("INV-002", "INV-003"))
        Assert.False(view.VerifyXmlFile(folder & "spoilt.xml"))
        Assert.False(view.VerifyXmlFile(folder & "form4_ok.xml"))

        ' The screen's own signing uses the token's key, whatever key it is handed.
        view.SignXmlFile(folder & "form4_ok.xml", folder & "view.xml", New Security.Cryptography.RSACryptoServiceProvider)
        Assert.True(view.VerifyXmlFile(folder & "view.xml"))

        ' A file signed with another key that it carries itself is not valid.
        Dim forged As New Xml.XmlDocument With {.PreserveWhitespace = True}
        forged.Load(folder & "form4_ok.xml")
        Dim key As New Security.Cryptography.RSACryptoServiceProvider
        Dim signer As New Security.Cryptography.Xml.SignedXml(forged) With {.SigningKey = key}
        Dim reference As New Security.Cryptography.Xml.Reference("")
        reference.AddTransform(New Security.Cryptography.Xml.XmlDsigEnvelopedSignatureTransform())
        signer.AddReference(reference)
        signer.KeyInfo.AddClause(New Security.Cryptography.Xml.RSAKeyValue(key))
        signer.ComputeSignature()
        forged.DocumentElement.AppendChild(forged.ImportNode(signer.GetXml(), True))
        forged.Save(folder & "forged.xml")
        Assert.False(view.VerifyXmlFile(folder & "forged.xml"))
    End Sub
End Class

Public Class RuleTests
    <Fact>
    Public Sub TaxIdComesFromTheSubjectOfAKnownCA()
        ' The tax id is taken from the "OU=TAX ID:" part with its spaces removed, here 0105
        ' 551234567 becoming 0105551234567, and only when the issuer's O names a known CA. Cases
        ' that give "": an unknown issuer, an OU placed before CN, and "TAXID123" without the "TAX
        ' ID:" prefix.
        Assert.Equal("0105551234567", USBToken.GetTaxIdFromSubject("CN=X, OU=TAX ID:0105 551234567, O=Co, C=TH", "CN=R, O=CAT, C=TH"))
        Assert.Equal("123", USBToken.GetTaxIdFromSubject("C=TH, OU=TAX ID:123", "C=TH, O=THAI DIGITAL ID"))
        Assert.Equal("", USBToken.GetTaxIdFromSubject("CN=X, OU=TAX ID:123", "CN=R, O=Other CA"))
        Assert.Equal("", USBToken.GetTaxIdFromSubject("OU=TAX ID:123, CN=X", "CN=R, O=CAT"))
        Assert.Equal("", USBToken.GetTaxIdFromSubject("CN=X, OU=TAXID123", "CN=R, O=TOT"))
        Assert.True(USBToken.IsCAProvider("TOT Public CA"))
        Assert.False(USBToken.IsCAProvider("Unknown CA"))
    End Sub

    <Fact>
    Public Sub CertificateIsValidOnlyWhileNotExpired()
        ' IsExpired is True for a date one day ahead and False for one day back. It therefore
        ' answers whether the date is still to come.
        Assert.True(USBToken.IsExpired(Date.Now.AddDays(1)))
        Assert.False(USBToken.IsExpired(Date.Now.AddDays(-1)))
        GlobalConfig.TaxId = "0105551234567"
        ' isValidCert follows GlobalConfig.TaxId: the demo tax id has a certificate and the other
        ' tax id does not.
        Assert.True(GlobalConfig.isValidCert)
        GlobalConfig.TaxId = "0000000000000"
        Assert.False(GlobalConfig.isValidCert)
        Assert.NotNull(USBToken.GetUSBTokenCertificate("0105551234567"))
    End Sub

    <Fact>
    Public Sub LoggerAppendsLinesToTheDaysFile()
        Dim folder As String = MakeXmlFolder()
        Dim log As New Logger(GlobalConfig.LogPath)
        log.Write("a.xml" & vbTab & "Success")
        log.Write("b.xml" & vbTab & "Error")
        ' The day's file is named yyyyMMdd.log and joined to LogPath with no separator.
        Assert.True(File.Exists(GlobalConfig.LogPath & Date.Now.ToString("yyyyMMdd") & ".log"))
        ' Splitting on both CRLF and LF and dropping empty entries makes the count independent of
        ' the line ending. Two writes give two lines, and each line ends with a tab and the
        ' written text.
        Dim lines As String() = log.Read().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, lines.Length)
        Assert.EndsWith(vbTab & "b.xml" & vbTab & "Error", lines(1))

        ' A log folder that cannot be made loses the line without failing.
        File.WriteAllText(folder & "taken", "")
        Dim blocked As New Logger(folder & "taken/")
        blocked.Write("c.xml")
        Assert.Equal("", blocked.Read())

        ' With no folder the file is in the current one.
        Dim current As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = folder
            Dim here As New Logger()
            here.Write("d.xml")
            Assert.EndsWith(vbTab & "d.xml", File.ReadAllText(folder & Date.Now.ToString("yyyyMMdd") & ".log").TrimEnd())
        Finally
            ' The current directory belongs to the whole process, so it is put back even if the
            ' assertion fails.
            Environment.CurrentDirectory = current
        End Try
    End Sub
End Class

Public Class PreviewTests
    Private Shared ReadOnly Source As String = Path.Combine(Root, "App")

    <Fact>
    Public Sub EachFormTypeHasATemplateWithEveryPlaceholder()
        Dim preview As String = Path.Combine(Source, "bin", "Debug", "net48", "Preview")
        ' Lines whose trimmed text starts with ' are dropped, so a placeholder that appears only
        ' in a comment of frmPreview2.vb is not required of the templates.
        Dim code As String = String.Join(vbLf, File.ReadAllLines(Path.Combine(Source, "frmPreview2.vb")).Where(Function(l) Not l.Trim().StartsWith("'")))
        ' A placeholder is a brace pair around lower-case letters, digits or underscores, such as
        ' {box13}. Duplicates are removed.
        Dim placeholders = Text.RegularExpressions.Regex.Matches(code, "\{[a-z0-9_]+\}").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value).Distinct().ToList()
        Assert.Contains("{box13}", placeholders)
        ' Every Case "FORM..." in frmXMLFileCreated.vb must have FORM....htm in the built Preview
        ' folder. Each such template must hold every placeholder and the showproduct function.
        For Each form As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(File.ReadAllText(Path.Combine(Source, "frmXMLFileCreated.vb")), "Case ""(FORM\w+)""")
            Dim template As String = Path.Combine(preview, form.Groups(1).Value & ".htm")
            Assert.True(File.Exists(template), template)
            Dim html As String = File.ReadAllText(template)
            Assert.All(placeholders, Sub(p) Assert.Contains(p, html))
            Assert.Contains("function showproduct(id)", html)
        Next
    End Sub

    <Fact>
    Public Sub ViewColumnOpensThePreviewOfTheFile()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            Dim folder As String = MakeXmlFolder("form4_ok.xml")
            Dim screen As New frmXMLFileCreated
            screen.ShowForm(Nothing)
            Dim preview As frmPreview2 = Nothing
            ' Keeps the frmPreview2 instance so its properties can be read, and returns True only
            ' once one has been seen.
            dialogs.CloseWhen = Function(f)
                                    If TypeOf f Is frmPreview2 Then preview = f
                                    Return preview IsNot Nothing
                                End Function
            screen.GridData.CurrentCell = screen.GridData.Rows(0).Cells(1)
            ' The private click handler is called through reflection with column 1 and row 0,
            ' matching the current cell set just above.
            CallPrivate(screen, "GridData_CellContentClick", screen.GridData, New DataGridViewCellEventArgs(1, 0))
            Assert.Equal({"FORM4", folder & "form4_ok.xml"}, {preview.FormType, preview.XmlFilename})
            screen.Close()
        End Using
    End Sub
End Class

Public Class StartTests
    <Fact>
    Public Sub ProgramStartsAtTheLoginWindow()
        ' Runs the built App.exe under mono with no shell, so standard error can be redirected and
        ' read.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(Root, "App", "bin", "Debug", "net48", "App.exe") & """") With {.UseShellExecute = False, .RedirectStandardError = True}
        ' Now and then Mono cannot open the X display just after another client has gone; that
        ' start is tried once more.
        For attempt As Integer = 1 To 2
            Using program As Process = Process.Start(info)
                ' A program that is still running after eight seconds counts as started and is
                ' then killed. Standard error is read only once the process has ended.
                Threading.Thread.Sleep(8000)
                Dim running As Boolean = Not program.HasExited
                If running Then program.Kill()
                Dim errors As String = program.StandardError.ReadToEnd()
                ' Only a first attempt that exited with "Could not open display" in its errors
                ' goes round again. Every other outcome is asserted and ends the test.
                If running OrElse attempt = 2 OrElse Not errors.Contains("Could not open display") Then
                    Assert.True(running, errors)
                    Return
                End If
            End Using
        Next
    End Sub
End Class
