' Runs a one-shot sign-and-upload job for the XML files listed in the grid, started by the timer
' once the form has loaded. StartUploadXML picks a certificate from the current user store that
' matches GlobalConfig.TaxId and then launches BgWorker. On the worker thread, CheckXmlSchema
' fills the parallel lists XmlFiles and XmlRows with the rows that pass the checks, and
' SignAndUpload walks those lists to sign each XML, sign and upload its attachments, and upload
' the signed XML. Worker code touches the UI only through SetText and SetRow, which marshal onto
' the UI thread. The TotalOK and TotalError counters are shared with RunWorkerCompleted, which
' reports them and logs every row.
Imports System.IO
Imports System.ComponentModel

Public Class frmUploadXML
    ''' <summary>
    ''' Read only in frmUploadXML_Load, so a caller must set it before the form is shown.
    ''' </summary>
    Public total_file As Integer = 0
    Dim cert As New Certificate
    ''' <summary>
    ''' Chosen in StartUploadXML and used by SignPDFFile; while it is Nothing, every PDF signature
    ''' attempt returns an empty path.
    ''' </summary>
    Dim mycert As Chilkat.Cert = Nothing
    Dim Log As Logger
    Dim TotalXmlFileUploaded As Integer = 0
    Dim _hasFinished As Boolean = False
    ''' <summary>
    ''' When True, FormClosing closes without asking; StartUploadXML sets it only after the worker
    ''' has been launched.
    ''' </summary>
    Public _isCloseNoConfirm As Boolean = False


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any answer other than OK cancels the close; exceptions from the prompt are swallowed, so the
    ''' close then goes ahead.
    ''' </summary>
    Private Sub frmUploadXML_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not _isCloseNoConfirm Then
                If MsgBox("คุณแน่ใจว่าต้องการปิดหน้าต่างนี้ใช่หรือไม่ [OK=ใช่/Cancel=ยกเลิก]?", MsgBoxStyle.OkCancel, "ปิดหน้าต่าง") <> vbOK Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmUploadXML_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTotalFile.Text = total_file
        ' Log must exist before the worker finishes, because RunWorkerCompleted writes every grid
        ' row to it.
        Log = New Logger(GlobalConfig.LogPath)

        ' The upload starts on the first tick rather than in Load, so the form is already on
        ' screen when the long work begins.
        Timer1.Enabled = True
    End Sub
    Dim DateStart As Date = DateTime.Now
    Dim TotalFile As Integer = 0
    ''' <summary>
    ''' Incremented on the worker thread and read in RunWorkerCompleted, after the worker has ended.
    ''' </summary>
    Dim TotalError As Integer = 0
    Dim TotalOK As Integer = 0
    ''' <summary>
    ''' Parallel lists: XmlFiles(i) is a file name under XMLPath whose grid row index is XmlRows(i).
    ''' CheckXmlSchema must fill both before SignAndUpload reads them.
    ''' </summary>
    Private XmlFiles As New List(Of String)
    Private XmlRows As New List(Of Integer)
    Private Sub StartUploadXML()
        ' Disabled first so that later ticks cannot start a second run while the certificate store
        ' is scanned.
        Timer1.Enabled = False
        Try
            _hasFinished = False
            Me.Cursor = Cursors.WaitCursor
            cert.GetCertByTaxId(GlobalConfig.TaxId)
            Dim obj As New Chilkat.CreateCS
            Dim certStore As Chilkat.CertStore = obj.OpenCurrentUserStore
            Dim OU As String = ""
            Dim O As String = ""
            ' Takes the first certificate in the current user store whose subject OU and issuer O
            ' are both non-empty and whose derived tax ID equals GlobalConfig.TaxId in upper case.
            ' If none matches, mycert stays Nothing.
            For i As Integer = 0 To certStore.NumCertificates - 1
                OU = certStore.GetCertificate(i).SubjectOU
                O = certStore.GetCertificate(i).IssuerO
                ' The prefixes are added only to non-empty values, so the test below still
                ' requires both original fields to be non-empty.
                If O <> "" Then O = " O=" & O
                If OU <> "" Then OU = " OU=" & OU
                If O <> "" And OU <> "" Then
                    If USBToken.GetTaxIdFromSubject(OU, O) = GlobalConfig.TaxId.ToUpper Then
                        mycert = certStore.GetCertificate(i)
                        Exit For
                    End If
                End If

            Next
            ' The argument becomes e.Argument, which DoWork does not read.
            BgWorker.RunWorkerAsync(1000)
            _isCloseNoConfirm = True
        Catch ex As Exception
            ' If anything above throws, the worker never starts and _isCloseNoConfirm stays False,
            ' so closing still asks for confirmation.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' SignXML moves each original to LogTargetSentPath and writes "&lt;name&gt;.signed.xml" to
    ''' LogDestPath. That signed file then drives the attachment step and the XML upload. For
    ''' example, "inv01.xml" is read as XMLPath &amp; "inv01.xml" and signed to LogDestPath &amp;
    ''' "inv01.signed.xml".
    ''' </summary>
    Private Sub SignAndUpload()
        Dim i As Integer = 0
        For i = 0 To XmlFiles.Count - 1
            SignXML(GlobalConfig.XMLPath & XmlFiles(i))
            ' If signing failed, no signed file exists and GetAndSignPDFFile returns False, so the
            ' row is marked Error.
            If Not GetAndSignPDFFile(GlobalConfig.LogDestPath & XmlFiles(i).Replace(".xml", ".signed.xml")) Then
                TotalError = TotalError + 1
                SetRow(XmlRows(i), "Error", True)
                Try
                    ' The original is taken from LogTargetSentPath, where SignXML put it after
                    ' signing. If signing had failed, it is still in XMLPath and this Move throws
                    ' and is ignored.
                    File.Move(GlobalConfig.LogTargetSentPath & XmlFiles(i), GlobalConfig.LogTargetErrorPath & XmlFiles(i))
                Catch ex As Exception

                End Try
            Else
                ' A failed upload has already been counted as an error.
                If UploadSignXMLFile(GlobalConfig.LogDestPath & XmlFiles(i).Replace(".xml", ".signed.xml")) Then
                    SetRow(XmlRows(i), "Success", False)
                Else
                    SetRow(XmlRows(i), "Error", True)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Column 1 of each row holds a file name relative to XMLPath, and column 2 receives the
    ''' status. The schema is checked only when the attachment check returns an empty string, and an
    ''' empty string from either check means valid. A False result does not stop DoWork, which still
    ''' processes the rows that passed.
    ''' </summary>
    Private Function CheckXmlSchema() As Boolean
        Dim res As Boolean = True
        Dim attach_file As String = ""
        Dim schema As String = ""
        Dim i As Integer = 0
        SetText("Check Schema...")
        Threading.Thread.Sleep(300)
        For Each row As DataGridViewRow In GridData.Rows
            attach_file = CheckAttachFile(GlobalConfig.XMLPath & row.Cells(1).Value)
            If attach_file = "" Then
                schema = USBToken.IsSchemaValidate(GlobalConfig.XMLPath & row.Cells(1).Value)
                If schema = "" Then
                    SetRow(row.Index, "OK: File attach, Schema valid.", False)
                    XmlFiles.Add(row.Cells(1).Value)
                    XmlRows.Add(row.Index)
                    i = i + 1
                Else
                    SetRow(row.Index, "Error: " & schema & ", File attach valid.", True)
                    TotalError = TotalError + 1
                    res = False
                End If
            Else
                ' The last four characters of the attachment message are dropped and ")" is
                ' appended, so the message must be at least four characters long or Substring
                ' throws and the worker ends with e.Error.
                SetRow(row.Index, "Error: " & attach_file.Substring(0, attach_file.Length - 4) & ")", True)
                TotalError = TotalError + 1
                res = False
            End If
        Next
        Return res
    End Function
    Private Function CheckAttachFile(ByVal file_name As String) As String
        Return USBToken.IsAttachFileValidate(file_name)
    End Function
    ''' <summary>
    ''' Reads the whole file and sends it as type 1 with the configured credentials, ignoring the
    ''' returned string. Size is measured in decimal megabytes: 12,500,000 bytes is 12.5, so the
    ''' file is not sent and counts as an error. A success increments TotalOK and moves LogDestPath
    ''' &amp; Name into LogDestSentPath.
    ''' </summary>
    Private Function UploadFile(ByVal filename As String, ByVal Company_Taxno As String) As Boolean
        Dim Name As String = Path.GetFileName(filename)
        Try
            Dim XmlUploadCore As New BackgroundWorkerService.XmlDataServiceCO
            Dim fi As New IO.FileInfo(filename)
            Dim numBytes As Long = fi.Length
            Dim FileSizeMB As Double = fi.Length / 1000000.0
            SetText("Upload XML..." & fi.Name)
            Threading.Thread.Sleep(300)
            If FileSizeMB < 10 Then
                Dim result As String
                Dim fStream As New System.IO.FileStream(filename, IO.FileMode.Open, IO.FileAccess.Read)
                Dim br As New System.IO.BinaryReader(fStream)
                Dim data() As Byte
                data = br.ReadBytes(numBytes)
                br.Close()

                result = XmlUploadCore.UploadFileDS(data, Name, Company_Taxno, 1, GlobalConfig.UN, GlobalConfig.PW)

                fStream.Close()
                fStream.Dispose()
                SetText("Upload XML... OK")
                Threading.Thread.Sleep(300)
                TotalOK += 1
                Try
                    Dim file_from As String = GlobalConfig.LogDestPath & Name
                    Dim file_dest As String = GlobalConfig.LogDestSentPath & Name
                    If File.Exists(file_dest) Then
                        ' On a name clash the target becomes the four-digit year, then MMddHHmmss,
                        ' then "-" and the name. A second clash within the same second makes Move
                        ' throw, the exception is swallowed, and the file stays where it is.
                        file_dest = GlobalConfig.LogDestSentPath & DateTime.Now.Year.ToString & DateTime.Now.ToString("MMddHHmmss") & "-" & Name
                    End If
                    File.Move(file_from, file_dest)

                Catch ex As Exception
                End Try

                Return True
            Else
                TotalError += 1
                Return False
            End If

        Catch ex As Exception
            TotalError += 1
            Return False
        End Try
    End Function
    Private Function UploadSignXMLFile(ByVal filename As String) As Boolean
        Return UploadFile(filename, GlobalConfig.TaxId)
    End Function
    Private Function SignPDFFile(ByVal pdfFileName As String) As String

        If System.IO.File.Exists(pdfFileName) Then
            Dim crypt2 As New Chilkat.Crypt2
            Dim success As Boolean
            success = crypt2.UnlockComponent(GlobalConfig.UnlockComponent)
            If success <> True Then
                MsgBox("Crypt component unlock failed")
                Return ""
            End If
            If mycert Is Nothing Then
                MsgBox("ไม่พบ Digital Certificate ที่ต้องการใช้งาน", MsgBoxStyle.Critical, "กรุณาตรวจสอบความถูกต้องอีกครั้ง")
                Return ""
            End If

            crypt2.SetSigningCert(mycert)
            Dim dir As String = IO.Path.GetDirectoryName(pdfFileName)
            Dim filename As String = IO.Path.GetFileName(pdfFileName)
            success = crypt2.CreateDetachedSignature(pdfFileName, dir & "\" & filename & ".sig")
            If success Then
                Return dir & "\" & filename & ".sig"
            Else
                Return ""
            End If

        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Type 2 is an original attachment and type 3 is its signature. After upload, the source is
    ''' taken as XMLPath joined with the bare file name, then moved to LogTargetSentPath for type 2
    ''' or LogDestSentPath for type 3. Oversized files and all exceptions are silently skipped and
    ''' leave the counters unchanged.
    ''' </summary>
    Private Sub UploadPDFFile(ByVal filename As String, ByVal Company_Taxno As String, ByVal FileType As Integer)
        Dim Name As String = Path.GetFileName(filename)
        Try
            Dim XmlUploadCore As New BackgroundWorkerService.XmlDataServiceCO
            Dim fi As New IO.FileInfo(filename)
            Dim numBytes As Long = fi.Length
            Dim FileSizeMB As Double = fi.Length / 1000000.0
            SetText("Upload PDF..." & fi.Name)
            Threading.Thread.Sleep(300)
            If FileSizeMB < 10 Then
                Dim result As String
                Dim fStream As New System.IO.FileStream(filename, IO.FileMode.Open, IO.FileAccess.Read)
                Dim br As New System.IO.BinaryReader(fStream)
                Dim data() As Byte
                data = br.ReadBytes(numBytes)
                br.Close()

                result = XmlUploadCore.UploadFileDS(data, Name, Company_Taxno, FileType, GlobalConfig.UN, GlobalConfig.PW)

                fStream.Close()
                fStream.Dispose()
                SetText("Upload PDF...OK")
                Threading.Thread.Sleep(300)
                Try
                    If FileType = 2 Then
                        'Sign file
                        Try
                            Dim file_from As String = GlobalConfig.XMLPath & Name
                            Dim file_dest As String = GlobalConfig.LogTargetSentPath & Name
                            If File.Exists(file_dest) Then
                                file_dest = GlobalConfig.LogTargetSentPath & DateTime.Now.Year.ToString & DateTime.Now.ToString("MMddHHmmss") & "-" & Name
                            End If
                            File.Move(file_from, file_dest)
                        Catch ex As Exception
                        End Try

                    ElseIf FileType = 3 Then
                        'PDFFile ที่ถูก sign แล้ว
                        Try
                            Dim file_from As String = GlobalConfig.XMLPath & Name
                            Dim file_dest As String = GlobalConfig.LogDestSentPath & Name
                            If File.Exists(file_dest) Then
                                file_dest = GlobalConfig.LogDestSentPath & DateTime.Now.Year.ToString & DateTime.Now.ToString("MMddHHmmss") & "-" & Name
                            End If
                            File.Move(file_from, file_dest)
                        Catch ex As Exception

                        End Try
                    End If

                Catch ex As Exception

                End Try
            Else

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns False if the signed XML is missing or any attachment is rejected; PDF upload
    ''' failures do not affect the result. A rejection clears only the attachments collected so far,
    ''' and later accepted ones are still uploaded. All originals are sent before all signatures.
    ''' </summary>
    Private Function GetAndSignPDFFile(ByVal xmlFileName As String) As Boolean
        Dim res As Boolean = True
        Dim pdfFiles As New List(Of String)
        Dim pdfSignFiles As New List(Of String)
        Dim XMLPath As String = GlobalConfig.XMLPath
        If System.IO.File.Exists(xmlFileName) Then
            Dim xml As New Xml.XmlDocument
            ' With no resolver, external DTDs and entities referenced by the document are not
            ' fetched.
            xml.XmlResolver = Nothing
            xml.PreserveWhitespace = False
            xml.Load(xmlFileName)
            Dim xnFileDetail As Xml.XmlNodeList
            xnFileDetail = xml.GetElementsByTagName("AttachDetail")
            For Each node As Xml.XmlNode In xnFileDetail
                ' The first child's text is joined to XMLPath as a relative path, which is why
                ' IsInsideFolder checks the result.
                Dim path As String = XMLPath & node.ChildNodes(0).InnerText
                Dim fi As New IO.FileInfo(path)
                ' AndAlso evaluates File.Exists before fi.Length, so a missing file never reaches
                ' Length. A file of 4,200,000 bytes gives 4.2 and is rejected.
                If IsInsideFolder(XMLPath, path) AndAlso System.IO.File.Exists(path) AndAlso fi.Length / 1000000.0 <= 4.0 Then
                    pdfFiles.Add(path)
                    ' A signature that could not be made leaves no file to upload.
                    Dim signature As String = SignPDFFile(path)
                    If signature <> "" Then pdfSignFiles.Add(signature)
                Else
                    Dim msg As String = ""
                    If Not fi.Exists Then
                        msg = "The selected file can not found!"
                    ElseIf fi.Length / 1000000.0 > 10.0 Then
                        msg = "The file selected exceeds the size limit(10MB) for uploads"
                    End If
                    pdfFiles.Clear()
                    pdfSignFiles.Clear()
                    res = False
                End If
            Next
            Dim companyID As String = GlobalConfig.TaxId

            For i As Integer = 0 To pdfFiles.Count - 1
                UploadPDFFile(pdfFiles(i), companyID, 2)
            Next
            For i As Integer = 0 To pdfSignFiles.Count - 1
                UploadPDFFile(pdfSignFiles(i), companyID, 3)
            Next
        Else
            res = False
        End If
        Return res
    End Function
    ''' <summary>
    ''' Both paths are made absolute and the base is given a trailing separator, so base C:\xml
    ''' accepts C:\xml\a.pdf but not C:\xml2\a.pdf or C:\xml\..\a.pdf. The comparison ignores case,
    ''' an empty base means the current directory, and any path error returns False.
    ''' </summary>
    Private Function IsInsideFolder(ByVal baseFolder As String, ByVal filePath As String) As Boolean
        Try
            Dim baseFull As String = Path.GetFullPath(If(String.IsNullOrEmpty(baseFolder), ".", baseFolder))
            If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString) Then
                baseFull = baseFull & Path.DirectorySeparatorChar.ToString
            End If
            Dim fullPath As String = Path.GetFullPath(filePath)
            Return fullPath.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub SignXML(ByVal fileToSign As String)
        If File.Exists(fileToSign) Then
            Try
                Try
                    ' Replace changes every ".xml" in the name, so the name must match the pattern
                    ' SignAndUpload builds with the same Replace.
                    Dim fileSigned As String = GlobalConfig.LogDestPath & Path.GetFileName(fileToSign).Replace(".xml", ".signed.xml")
                    Dim fileSent As String = GlobalConfig.LogTargetSentPath & Path.GetFileName(fileToSign)
                    Dim FI As New System.IO.FileInfo(fileToSign)
                    SetText("SignXML..." & FI.Name & " => " & FI.Name.Replace(".xml", ".signed.xml"))
                    Threading.Thread.Sleep(300)
                    ' On success, an existing file of the same name in the sent folder is deleted
                    ' and replaced; on failure, the original stays in XMLPath. The inner Catch
                    ' swallows any exception from these steps.
                    If cert.SignXmlFile(fileToSign, fileSigned) Then
                        If File.Exists(fileSent) Then
                            File.Delete(fileSent)
                        End If
                        File.Move(fileToSign, fileSent)
                    Else
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
                Try
                    File.Move(fileToSign, GlobalConfig.LogTargetErrorPath & Path.GetFileName(fileToSign))
                Catch ex2 As Exception
                    Throw ex2
                End Try
                Throw ex
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opening with FileShare.None succeeds only when no other handle has the file open, so True
    ''' means the file is free.
    ''' </summary>
    Private Function CheckFileReady(ByVal fileName As String) As Boolean
        Dim res As Boolean = False
        Try
            Using fs As FileStream = File.Open(fileName, FileMode.Open, FileAccess.Read, FileShare.None)
                res = True
            End Using
        Catch ex As Exception
            res = False
        End Try
        Return res
    End Function
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        StartUploadXML()

    End Sub


    ''' <summary>
    ''' Row index -1 is the header row, which has no file to show; the box lists the file name from
    ''' column 1 and the status from column 2.
    ''' </summary>
    Private Sub GridData_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridData.CellDoubleClick
        If e.RowIndex < 0 Then Return
        MsgBox("ไฟล์ : " & GridData.CurrentRow.Cells(1).Value & vbCrLf & "===================================" & vbCrLf & GridData.CurrentRow.Cells(2).Value, MsgBoxStyle.Information, "สถานะ")
    End Sub
#Region "BgWorker"
    Delegate Sub SetTextCallback(ByVal [text] As String)
    Public boolStop As Boolean = False
    ''' <summary>
    ''' Invoke runs the update synchronously on the UI thread, so the worker waits until the label
    ''' has changed.
    ''' </summary>
    Private Sub SetText(ByVal [text] As String)
        If Me.lblStatus.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {[text]})
        Else
            Me.lblStatus.Text = [text]
        End If
    End Sub
    Delegate Sub SetRowCallback(ByVal index As Integer, ByVal [text] As String, ByVal isError As Boolean)
    ''' <summary>
    ''' Writes a row's status, red for an error, on the UI thread like SetText.
    ''' </summary>
    Private Sub SetRow(ByVal index As Integer, ByVal [text] As String, ByVal isError As Boolean)
        If Me.GridData.InvokeRequired Then
            Me.Invoke(New SetRowCallback(AddressOf SetRow), New Object() {index, [text], isError})
        Else
            GridData.Rows(index).Cells(2).Value = [text]
            If isError Then GridData.Rows(index).DefaultCellStyle.ForeColor = Color.Red
        End If
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and signs and uploads whatever passed validation, whatever
    ''' CheckXmlSchema returns. Any exception escaping here reaches RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub BgWorker_DoWork(ByVal sender As System.Object, ByVal e As DoWorkEventArgs) Handles BgWorker.DoWork
        Dim res As Boolean = True
        res = CheckXmlSchema()
        SignAndUpload()
    End Sub

    Private Sub BgWorker_ProgressChanged(ByVal sender As System.Object, ByVal e As ProgressChangedEventArgs) Handles BgWorker.ProgressChanged
        SetText("SignXML and Upload..." & e.ProgressPercentage.ToString)
        Threading.Thread.Sleep(300)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends and logs each row as name, tab, status. With 3 OK
    ''' and 1 error it shows the partial-success summary; with errors and none OK it shows the
    ''' invalid-data message. An empty grid leaves both counters at 0 and shows the success message.
    ''' </summary>
    Private Sub BgWorker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As RunWorkerCompletedEventArgs) Handles BgWorker.RunWorkerCompleted
        picLoading.Visible = False
        lblStatus.Text = "ส่งไฟล์เสร็จเรียบร้อยแล้ว"
        If e.Error IsNot Nothing Then lblStatus.Text = "Error: " & e.Error.Message
        lblOK.Text = TotalOK
        lblError.Text = TotalError
        For Each row As DataGridViewRow In GridData.Rows
            Log.Write(row.Cells(1).Value & ControlChars.Tab & row.Cells(2).Value)
        Next
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Critical, "Error")
        ElseIf TotalError > 0 Then
            If TotalOK > 0 Then
                MsgBox("ทำงานเสร็จเรียบร้อยแล้ว จำนวนที่ส่งได้ = " & TotalOK.ToString & " รายการ " & "/ส่งไม่ได้ = " & TotalError.ToString & " รายการ", MsgBoxStyle.Exclamation, "")
            Else
                MsgBox("ไฟล์ข้อมูล xml ไม่ถูกต้อง กรุณาตรวจสอบความถูกต้องของข้อมูลและทำการส่งไฟล์ใหม่อีกครั้ง", MsgBoxStyle.Critical, "Error")
            End If
        Else
            MsgBox("ทำการส่งไฟล์ XML เสร็จเรียบร้อยแล้ว", MsgBoxStyle.Information, "Finished")
        End If
    End Sub
#End Region
End Class
