' Lets the user view and edit seven working folders (the XML root, sent, log, error, source
' outbox, destination outbox and destination sent) and check whether a signing certificate for the
' configured tax id can be found. On load, the text boxes are filled from GlobalConfig and the
' certificate lookup runs, which also updates the status label and icons on frmMain. Each browse
' button fills one box from FolderBrowserDialog1, and choosing the XML root also fills any
' still-empty box with a subfolder beneath it. Saving requires all seven boxes, writes them to
' appSettings, creates any missing folders and then copies the values back into GlobalConfig so
' other code sees them at once.
Imports System.Configuration
Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml.Signature
Imports Chilkat
Imports System.Net.Mail
Imports System.Configuration.ProtectedConfigurationSection

Public Class frmConfig : Inherits BaseForm

    Private hashTable As Hashtable = Nothing
    Private strConnection As String
    ''' <summary>
    ''' Keeps the caller's hashtable and shows the form modelessly, so Load fills the boxes and runs
    ''' the certificate lookup the first time the form appears.
    ''' </summary>
    Public Overrides Sub ShowForm(ByVal hashtable As Hashtable)
        Me.hashTable = hashtable
        Me.Show()
    End Sub

    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtXMLFolder.Text = GlobalConfig.XMLPath
        txtSentItemFolder.Text = GlobalConfig.LogTargetSentPath
        txtLogFolder.Text = GlobalConfig.LogPath
        txtErrorFolder.Text = GlobalConfig.LogTargetErrorPath
        txtSourceOutbox.Text = GlobalConfig.LogTargetOutboxPath
        txtDestOutbox.Text = GlobalConfig.LogDestPath
        txtDestSent.Text = GlobalConfig.LogDestSentPath

        GetUSBTokenInfo()

    End Sub
    ''' <summary>
    ''' The count is the array's GetUpperBound(0) plus one: three matching processes give 2 + 1 = 3,
    ''' and no matches give -1 + 1 = 0. Any exception while listing processes also yields 0.
    ''' </summary>
    Private Function ProcessesRunning(ByVal ProcessName As String) As Integer

        Dim intRunningProcess As Integer
        Try
            intRunningProcess = Process.GetProcessesByName(ProcessName).GetUpperBound(0) + 1
        Catch
            intRunningProcess = 0
        End Try
        Return intRunningProcess

    End Function

    ''' <summary>
    ''' Looks up a certificate for GlobalConfig.TaxId through USBToken and reports the result in two
    ''' places: the status label and picture pair on frmMain, where one of picUSBNo and picUSBOk is
    ''' shown and the other hidden, and txtTokenInfo on this form.
    ''' </summary>
    Private Sub GetUSBTokenInfo()
        Dim x509 As X509Certificate2 = Nothing

        x509 = USBToken.GetUSBTokenCertificate(GlobalConfig.TaxId)
        ' On a failed lookup, the user gets a modal warning naming the expected tax id, and the
        ' same text is also left in txtTokenInfo in red.
        If x509 Is Nothing Then
            frmMain.lblUsbTokenStatus.Text = "Certificate Not Ready"
            frmMain.lblUsbTokenStatus.ForeColor = Color.DarkRed
            frmMain.picUSBNo.Visible = True
            frmMain.picUSBOk.Visible = False

            MsgBox("ไม่พบ Certificate ที่สามารถนำมาใช้งานได้" + vbNewLine + "ให้ติดตั้ง Certificate ที่มี TAXID ตรงกับ " + GlobalConfig.TaxId + " ให้เรียบร้อยก่อน", MsgBoxStyle.Exclamation, "Error - Certificate Not Ready!")

            txtTokenInfo.Text = "ไม่พบ Certificate ที่สามารถนำมาใช้งานได้" + vbNewLine + "ให้ติดตั้ง Certificate ที่มี TAXID ตรงกับ " + GlobalConfig.TaxId + " ให้เรียบร้อยก่อน"
            txtTokenInfo.ForeColor = Color.Red
        Else
            frmMain.lblUsbTokenStatus.Text = "Certificate Ready"
            frmMain.lblUsbTokenStatus.ForeColor = Color.SteelBlue
            frmMain.picUSBNo.Visible = False
            frmMain.picUSBOk.Visible = True


            ' Shows serial number, subject, issuer, version, expiry and whether a private key is
            ' attached, one per line, so the user can confirm which certificate was matched.
            txtTokenInfo.Text = "SerialNo.: " + x509.SerialNumber + vbNewLine + _
                 "Issued To: " + x509.Subject + vbNewLine + _
                 "Issued By: " + x509.IssuerName.Name + vbNewLine + _
                 "Version: " + x509.Version.ToString + vbNewLine + _
                 "Expire Date: " + x509.GetExpirationDateString + vbNewLine + _
                 "Has Private Key: " + x509.HasPrivateKey.ToString + vbNewLine

        End If

    End Sub

    Private Sub btnOutboxFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutboxFolder.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Trimming and appending "\" leaves exactly one trailing backslash, so the derived
            ' paths below can be joined without a separator. For example, "D:\Data" becomes
            ' "D:\Data\", a drive root "C:\" stays "C:\", and a share "\\srv\xml" keeps its "\\".
            txtXMLFolder.Text = FolderBrowserDialog1.SelectedPath.TrimEnd("\"c) + "\"

            ' Each derived folder is filled only when its box is blank, so paths already typed or
            ' browsed are kept. For example, with root "D:\Data\" an empty log box becomes
            ' "D:\Data\Sender\Log\". To regenerate every path from a new root, clear the boxes
            ' first with btnClear.
            If txtSentItemFolder.Text.Trim = "" Then
                txtSentItemFolder.Text = txtXMLFolder.Text + "Sender\Source\Sent\"
            End If
            If txtLogFolder.Text.Trim = "" Then
                txtLogFolder.Text = txtXMLFolder.Text + "Sender\Log\"
            End If
            If txtErrorFolder.Text.Trim = "" Then
                txtErrorFolder.Text = txtXMLFolder.Text + "Sender\Source\Error\"
            End If
            If txtSourceOutbox.Text.Trim = "" Then
                txtSourceOutbox.Text = txtXMLFolder.Text + "Sender\Source\Outbox\"
            End If
            If txtDestOutbox.Text.Trim = "" Then
                txtDestOutbox.Text = txtXMLFolder.Text + "Sender\Destination\Outbox\"
            End If
            If txtDestSent.Text.Trim = "" Then
                txtDestSent.Text = txtXMLFolder.Text + "Sender\Destination\Sent\"
            End If

        End If
    End Sub

    Private Sub btnInboxFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInboxFolder.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Changes only the sent item folder; the root and the other boxes are left as they
            ' are.
            txtSentItemFolder.Text = FolderBrowserDialog1.SelectedPath.TrimEnd("\"c) + "\"
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Text made only of spaces counts as blank, so every one of the seven boxes must hold real
        ' text before anything is written.
        If (txtXMLFolder.Text.Trim() = "" Or txtSentItemFolder.Text.Trim = "" Or txtLogFolder.Text.Trim = "" Or txtErrorFolder.Text.Trim = "" Or txtSourceOutbox.Text.Trim = "" Or txtDestOutbox.Text.Trim = "" Or txtDestSent.Text.Trim = "") Then
            MsgBox("กรุณากำหนดชื่อโฟลเดอร์ให้ครบทุกช่องก่อนบันทึกข้อมูล")
            Return
        End If

        ' Settings("key") returns Nothing for a key that is absent, so each of these seven keys
        ' must already exist in the exe's config file. Otherwise .Value throws here, before the
        ' Try, and the exception is not caught by the handler below.
        Dim configMgr As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        configMgr.AppSettings.Settings("XMLPath").Value = txtXMLFolder.Text
        configMgr.AppSettings.Settings("TargetErrorPath").Value = txtErrorFolder.Text.Trim
        configMgr.AppSettings.Settings("TargetOutboxPath").Value = txtSourceOutbox.Text.Trim
        configMgr.AppSettings.Settings("TargetSentPath").Value = txtSentItemFolder.Text.Trim
        configMgr.AppSettings.Settings("LogPath").Value = txtLogFolder.Text.Trim
        configMgr.AppSettings.Settings("DestPath").Value = txtDestOutbox.Text.Trim
        configMgr.AppSettings.Settings("DestSentPath").Value = txtDestSent.Text.Trim

        ' Force the section to be saved.
        configMgr.AppSettings.SectionInformation.ForceSave = True

        ' Any failure inside the block, whether saving, reloading, parsing the config file or
        ' creating folders, ends in a message box showing the exception text. In that case
        ' GlobalConfig keeps its old values.
        Try
            ' Save the application configuration file.
            configMgr.Save(ConfigurationSaveMode.Modified, True)
            ' Force a reload of the changed section. This 
            ' makes the new values available for reading.
            ConfigurationManager.RefreshSection("appSettings")
            ' Read the configuration file.
            Dim xmlConfigDoc As XmlDocument = New XmlDocument
            ' With no resolver, loading the file does not fetch external DTDs or entities that it
            ' references.
            xmlConfigDoc.XmlResolver = Nothing
            ' Throws if the config file is missing or is not well-formed XML, which sends control
            ' to the Catch below.
            xmlConfigDoc.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)

            ' SaveConfig opens the configuration again and writes the same seven keys, trimmed.
            ' Folders are created and GlobalConfig is updated only when it returns True.
            If SaveConfig() Then
                MessageBox.Show("Save Configuration Was Successfully")

                ' CreateDirectory also builds any missing parent folders, so nested defaults such
                ' as "...\Sender\Source\Sent\" work even when "Sender" does not exist yet.
                If Not Directory.Exists(txtXMLFolder.Text.Trim) Then
                    Directory.CreateDirectory(txtXMLFolder.Text.Trim)
                End If
                If Not Directory.Exists(txtSentItemFolder.Text.Trim) Then
                    Directory.CreateDirectory(txtSentItemFolder.Text.Trim)
                End If
                If Not Directory.Exists(txtLogFolder.Text.Trim) Then
                    Directory.CreateDirectory(txtLogFolder.Text.Trim)
                End If
                If Not Directory.Exists(txtErrorFolder.Text.Trim) Then
                    Directory.CreateDirectory(txtErrorFolder.Text.Trim)
                End If
                If Not Directory.Exists(txtSourceOutbox.Text.Trim) Then
                    Directory.CreateDirectory(txtSourceOutbox.Text.Trim)
                End If
                If Not Directory.Exists(txtDestOutbox.Text.Trim) Then
                    Directory.CreateDirectory(txtDestOutbox.Text.Trim)
                End If
                If Not Directory.Exists(txtDestSent.Text.Trim) Then
                    Directory.CreateDirectory(txtDestSent.Text.Trim)
                End If

                '== รีเฟรชค่าเพื่อให้นำไปใช้ได้เลย
                GlobalConfig.XMLPath = txtXMLFolder.Text
                ' GlobalConfig receives the box text as typed, while the config file and the
                ' directory calls use the trimmed text.
                GlobalConfig.LogTargetSentPath = txtSentItemFolder.Text
                GlobalConfig.LogPath = txtLogFolder.Text
                GlobalConfig.LogTargetErrorPath = txtErrorFolder.Text
                GlobalConfig.LogTargetOutboxPath = txtSourceOutbox.Text
                GlobalConfig.LogDestPath = txtDestOutbox.Text
                GlobalConfig.LogDestSentPath = txtDestSent.Text
            Else
                MessageBox.Show("Failed ,Can not save Configuration")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when Save completes without throwing. The key lookups run before the Try,
    ''' so an absent key throws to the caller, where btnSave's Catch shows the message.
    ''' </summary>
    Private Function SaveConfig() As Boolean
        Dim rtnBoolean As Boolean = False
        ' Opens the configuration belonging to the executable at Application.ExecutablePath.
        Dim objConfig As Configuration = ConfigurationManager.OpenExeConfiguration(Application.ExecutablePath)
        objConfig.AppSettings.Settings("XMLPath").Value = txtXMLFolder.Text.Trim()
        objConfig.AppSettings.Settings("TargetSentPath").Value = txtSentItemFolder.Text.Trim()
        objConfig.AppSettings.Settings("LogPath").Value = txtLogFolder.Text.Trim()
        objConfig.AppSettings.Settings("TargetErrorPath").Value = txtErrorFolder.Text.Trim()
        objConfig.AppSettings.Settings("TargetOutboxPath").Value = txtSourceOutbox.Text.Trim()
        objConfig.AppSettings.Settings("DestPath").Value = txtDestOutbox.Text.Trim()
        objConfig.AppSettings.Settings("DestSentPath").Value = txtDestSent.Text.Trim()

        Try
            objConfig.Save()
            rtnBoolean = True
        Catch ex As Exception
            rtnBoolean = False
        End Try
        Return rtnBoolean
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetUSBTokenInfo()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens the schema validation form modally; this form waits until it closes.
        frmSchemaValidate.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs the certificate lookup again, so a token inserted after this form opened can be picked
    ''' up without reopening the form.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GetUSBTokenInfo()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Buttons 3 to 7 each browse for a single folder and store it with one trailing
            ' backslash, in the same way as the root.
            txtLogFolder.Text = FolderBrowserDialog1.SelectedPath.TrimEnd("\"c) + "\"
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtErrorFolder.Text = FolderBrowserDialog1.SelectedPath.TrimEnd("\"c) + "\"
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSourceOutbox.Text = FolderBrowserDialog1.SelectedPath.TrimEnd("\"c) + "\"
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDestOutbox.Text = FolderBrowserDialog1.SelectedPath.TrimEnd("\"c) + "\"
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDestSent.Text = FolderBrowserDialog1.SelectedPath.TrimEnd("\"c) + "\"
        End If
    End Sub

    ''' <summary>
    ''' Only the boxes are cleared; the config file and GlobalConfig are unchanged until btnSave
    ''' runs. The next root browse will then fill every derived folder afresh.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtXMLFolder.Text = ""
        txtSentItemFolder.Text = ""
        txtLogFolder.Text = ""
        txtErrorFolder.Text = ""

        txtSourceOutbox.Text = ""
        txtDestOutbox.Text = ""
        txtDestSent.Text = ""

    End Sub

    Private Sub linkUpdate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkUpdate.LinkClicked
        ' Opens the update check dialog modally over this form.
        frmCheckUpdate.ShowDialog()

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmMain.btnUpload_Click(sender, e)
    End Sub
End Class
