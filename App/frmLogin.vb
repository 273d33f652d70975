' Runs the login form, which checks the entered user code and password against a remote service on
' a BackgroundWorker so the form stays responsive. Login validates the inputs, sets up the UI and
' starts the worker. DoWork makes the service call and returns its DataTable, or flags a cancel
' when the call fails. RunWorkerCompleted restores the UI, tells a failed connection apart from a
' Stop click using _UserLogStatus and _CancelLogin, and passes a successful result to
' CheckPermission. The timer only animates the progress bar while a run is in flight.
Imports System.ComponentModel

Public Class frmLogin


#Region " Private Methods "

    Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs)

        btnStart.Enabled = False
        ProgressBar.Value = 0
        lblMsg.Text = "กำลังเข้าสู่ระบบ..."

        WebServiceBackgroundWorker.RunWorkerAsync(New Object() {1000, txtUsername.Text, txtPassword.Text})
        btnStop.Enabled = True
        RemoteStatusTimer.Enabled = True

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

#End Region


#Region " Form Events "

    Private Sub LoginForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load


        ' Making the labels children of the logo picture lets Color.Transparent show the picture
        ' behind them instead of the form background.
        lblLoginForm.Parent = LogoPictureBox
        lblLoginForm.BackColor = Color.Transparent

        lblFooter.Parent = LogoPictureBox
        lblFooter.BackColor = Color.Transparent
        lblFooter.Text = String.Format("Version {0}", Application.ProductVersion)
        ' Any error while reading the proxy setting is ignored, so the checkbox and proxy link
        ' keep their designer defaults.
        Try
            If GlobalConfig.IsUseProxyServer() Then
                chkProxy.Checked = True
                LinkLabel1.Enabled = True
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Holds a LoginStatus value; DoWork sets it to Cancel when the service call throws, and
    ''' RunWorkerCompleted reads it to pick the error message.
    ''' </summary>
    Private _UserLogStatus As Integer = 0
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click

        Login()

    End Sub

    ''' <summary>
    ''' True once the user has pressed Stop, or once a connection error has been reported for the
    ''' current run.
    ''' </summary>
    Private _CancelLogin As Boolean = False
    Private _ErrMsg As String = ""
    ''' <summary>
    ''' The username is checked before the password, so only one empty-field message is shown at a
    ''' time.
    ''' </summary>
    Private Sub Login()
        ' A run that is still busy, even one the Cancel button gave up on, must end first.
        If WebServiceBackgroundWorker.IsBusy Then Exit Sub
        _ErrMsg = ""
        If txtUsername.Text = "" Then
            MsgBox("กรุณาใส่ รหัสบัตรผู้นำเข้า - ส่งออก " & vbCrLf & "  หรือ รหัสบัตรผู้รับมอบอำนาจ  ให้เรียบร้อยก่อน", MsgBoxStyle.Exclamation, "Log in")
            Exit Sub

        ElseIf txtPassword.Text = "" Then
            MsgBox("กรุณาใส่ รหัสผ่าน ให้เรียบร้อยก่อน", MsgBoxStyle.Exclamation, "Log in")
            Exit Sub
        End If

        btnStart.Enabled = False
        ProgressBar.Value = 0
        lblMsg.Visible = True
        picLoading.Visible = True
        Me.picNoConnect.Visible = False
        lblMsg.Text = "กำลังเข้าสู่ระบบ..."

        ' Element 0 is a delay value; elements 1 and 2 are copied out of the text boxes here
        ' because DoWork runs off the UI thread.
        WebServiceBackgroundWorker.RunWorkerAsync(New Object() {1000, txtUsername.Text, txtPassword.Text})
        btnStop.Visible = True
        RemoteStatusTimer.Enabled = True
        _UserLogStatus = LoginStatus.None
        _CancelLogin = False
    End Sub

    ''' <summary>
    ''' The UI is reset at once, but the service call in progress is not interrupted. CancelAsync
    ''' only sets CancellationPending, which DoWork checks after the call returns. With _CancelLogin
    ''' set, RunWorkerCompleted then shows the plain cancel text and no error box.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click

        btnStop.Visible = False
        btnStart.Enabled = True
        picLoading.Visible = False
        Me.picNoConnect.Visible = True
        ProgressBar.Value = 0
        WebServiceBackgroundWorker.CancelAsync()
        lblMsg.Text = "ยกเลิกการเชื่อมต่อระบบ"
        Me.RemoteStatusTimer.Enabled = False
        _UserLogStatus = LoginStatus.None
        _CancelLogin = True
    End Sub

    Private Sub WebServiceBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WebServiceBackgroundWorker.DoWork
        '==== ไม่ต้อง Invoke ไปยัง all Controls ใน form การทำงานจะเป็นไปได้อย่างรวดเร็ว
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' The argument layout must match the array built in Login: delay, then username, then
        ' password.
        Dim arg As Object() = CType(e.Argument, Object())
        Dim delay As Integer = CType(arg(0), Integer)
        Dim username As String = arg(1).ToString
        Dim password As String = arg(2).ToString


        e.Result = Nothing
        ' Starts as an empty table, so a failed call still leaves dt non-null, but the run is
        ' marked cancelled and the table is not used.
        Dim dt As New DataTable()
        Dim UploadService As New BackgroundWorkerService.XmlDataServiceCO
        Try
            dt = UploadService.RegLoginXmlDSCO(username, password)
        Catch ex As Exception
            ' LoginStatus.Cancel together with e.Cancel makes RunWorkerCompleted take the Cancelled
            ' branch, where it reports a connection error rather than reading e.Result.
            _UserLogStatus = LoginStatus.Cancel
            worker.CancelAsync()
            e.Cancel = True
            _ErrMsg = vbCrLf & "=============================" & vbCrLf & ex.Message
        End Try

        ' This catches both a Stop click made during the call and the CancelAsync from the Catch
        ' above. Either way, no result is published.
        If worker.CancellationPending Then
            e.Cancel = True
        Else

            e.Result = dt
        End If


    End Sub

    Private Sub WebServiceBackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles WebServiceBackgroundWorker.ProgressChanged
        ' Only moves when the worker reports progress. While the service call runs, the bar is
        ' driven by RemoteStatusTimer.
        ProgressBar.Value = e.ProgressPercentage
    End Sub

    Private Sub WebServiceBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WebServiceBackgroundWorker.RunWorkerCompleted

        ' The UI is restored the same way for success, cancel or error, so Start is always usable
        ' again when the run ends.
        btnStop.Visible = False
        Me.RemoteStatusTimer.Enabled = False
        btnStart.Enabled = True
        picLoading.Visible = False
        Me.picNoConnect.Visible = True

        ' Cancelled is checked first because reading e.Result on a cancelled run throws
        ' InvalidOperationException.
        If e.Cancelled = True Then

            ' LoginStatus.Cancel without a user cancel means the service call itself failed, which is
            ' told apart from a Cancel click. Setting _CancelLogin here keeps the error box from
            ' showing twice for one run.
            If _UserLogStatus = LoginStatus.Cancel And Not _CancelLogin Then
                _CancelLogin = True
                _UserLogStatus = LoginStatus.None
                lblMsg.Text = "ไม่สามารถเชื่อมต่อระบบได้"
                MsgBox("ไม่สามารถเชื่อมต่อระบบได้!" & vbCrLf & "กรุณาตรวจสอบการเชื่อมต่อเครือข่ายอินเทอร์เน็ตให้เรียบร้อยก่อน" & _ErrMsg, MsgBoxStyle.Exclamation, "Internet connection error")

                ' A "(407)" in the exception text is the HTTP Proxy Authentication Required
                ' status, so the proxy settings dialog is offered straight away.
                If _ErrMsg.Contains("(407)") Then
                    Dim ProxyFrm As New frmProxy
                    ProxyFrm.ShowDialog()
                End If

            Else
                lblMsg.Text = "ยกเลิกการเชื่อมต่อระบบ"
            End If

            ProgressBar.Value = 0
        Else
            ' e.Error is set only by an exception that escaped DoWork. Failures of the service
            ' call itself are caught there and take the Cancelled branch instead.
            If (e.Error Is Nothing) Then
                lblMsg.Text = "เข้าสู่ระบบเรียบร้อยแล้ว "
                CheckPermission(e.Result)

            Else
                lblMsg.Text = e.Error.Message
            End If

            ProgressBar.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Reads only the first row. A retStatus of 0 means the service accepted the credentials; any
    ''' other value shows retMsg as the reason for refusal.
    ''' </summary>
    Private Sub CheckPermission(ByVal dt As DataTable)

        If Not dt Is Nothing Then
            ' The string is converted to Integer by VB's implicit conversion, which throws if
            ' retStatus is not numeric.
            Dim rtStatus As Integer = dt.Rows(0).Item("retStatus").ToString
            Dim rtmsg As String = dt.Rows(0).Item("retMsg").ToString

            If rtStatus = 0 Then

                Dim Permission As String
                ' Credentials and company details are stored in GlobalConfig before the XML
                ' permission is checked, so they stay set even when entry is later refused.
                GlobalConfig.isAuthenticated = True
                GlobalConfig.UN = txtUsername.Text
                GlobalConfig.PW = txtPassword.Text
                GlobalConfig.UserName = txtUsername.Text
                GlobalConfig.TaxId = dt.Rows(0).Item("company_taxno").ToString
                GlobalConfig.Company = dt.Rows(0).Item("company_thai").ToString

                ' Older result tables may lack this column; it then defaults to "N", which refuses
                ' entry.
                If dt.Columns.Contains("company_internet_xml_edi") Then
                    Permission = dt.Rows(0).Item("company_internet_xml_edi").ToString
                Else
                    Permission = "N"

                End If

                If dt.Columns.Contains("IP") Then
                    GlobalConfig.IP = dt.Rows(0).Item("IP").ToString
                End If

                If Permission.ToUpper = "Y" Then
                    Dim CheckUpdate As String = System.Configuration.ConfigurationManager.AppSettings("CheckUpdate")
                    ' The comparison ignores case, so "true" or "True" in app settings both turn
                    ' the update check on.
                    If CheckUpdate.ToUpper = "TRUE" Then

                        ' A failed update check is ignored so it never blocks a valid login. An
                        ' empty version string means no newer release is available.
                        Try
                            Dim ws As New BackgroundWorkerService.XmlDataServiceCO
                            Dim NewVersion As String = ws.CheckUpdate(Application.ProductVersion)
                            If Not NewVersion = "" Then
                                MsgBox("ขณะนี้มีการปรับปรุงโปรแกรมใหม่ (เวอร์ชั่น " & NewVersion & ")" & vbCrLf & "เพื่อการทำงานที่ถูกต้อง กรุณาดาวน์โหลดโปรแกรมเวอร์ชั่นใหม่จากเว็บไซต์" & vbCrLf & "จากนั้นให้ Uninstall โปรแกรมเดิมออกก่อนและทำการติดตั้งโปรแกรมใหม่แทนที่ของเดิม", MsgBoxStyle.Information, "Check for updates")
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    ' The login form is hidden, not closed, and the default frmMain instance is
                    ' shown.
                    Me.Hide()
                    Dim fm As frmMain = My.Forms.frmMain
                    fm.Show()
                Else
                    lblMsg.Text = "ยกเลิกการเชื่อมต่อระบบ"
                    MsgBox("ไม่สามารถเข้าสู่ระบบได้ !" & vbCrLf & "เนื่องจากยังไม่มีการลงทะเบียนขอใช้การส่งไฟล์แบบ XML", MsgBoxStyle.Exclamation, "Can't Log in")
                End If


            Else
                lblMsg.Text = "ยกเลิกการเชื่อมต่อระบบ"
                MsgBox("ไม่สามารถเข้าสู่ระบบได้ !" & vbCrLf & "เนื่องจาก" & rtmsg, MsgBoxStyle.Exclamation, "Can't Log in")
            End If
        Else
            MsgBox("ไม่สามารถล็อกอินเข้าสู่ระบบได้", MsgBoxStyle.Exclamation, "Log in")
        End If


    End Sub

    Private Sub RemoteStatusTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteStatusTimer.Tick
        ' Each tick adds 2 and the bar wraps to 0 on reaching 100. Starting from 0, that takes 50
        ' ticks per sweep, so the bar loops until the timer is disabled.
        ProgressBar.Increment(2)
        If ProgressBar.Value = 100 Then
            ProgressBar.Value = 0
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Ends the whole application, not just this form.
        Application.Exit()
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        ' Enter in the password box starts the same login path as the Start button, including its
        ' IsBusy guard.
        If e.KeyCode = Keys.Enter Then
            Login()
        End If
    End Sub

    Private Sub lblFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFooter.Click
        Dim frm As New frmAbout
        frm.ShowDialog()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim frm As New frmProxy
        frm.ShowDialog()

    End Sub

    Private Sub chkProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProxy.Click
        Dim ret As Boolean
        ' The checkbox state has already flipped when Click fires, so Checked holds the new choice
        ' to apply.
        If chkProxy.Checked Then
            LinkLabel1.Enabled = True
            ret = GlobalConfig.EnableProxyServer(True)
        Else
            LinkLabel1.Enabled = False
            ret = GlobalConfig.EnableProxyServer(False)

        End If
        ' A restart is offered only when GlobalConfig reports the setting was saved. Cancel keeps
        ' the current session running.
        If ret = True Then
            If MsgBox("เพื่อให้การแก้ไขค่าของระบบมีผลกับการทำงานของโปรแกรมทันที จำเป็นต้องทำการปิดโปรแกรม และทำการเปิดโปรแกรมขึ้นมาใหม่อีกครั้ง" & vbCrLf & "============================================" & vbCrLf & "คลิกที่ปุ่ม OK เพื่อทำการ Restart Program " & vbCrLf & "หรือคลิกปุ่ม Cancel เพื่อทำงานต่อไป แต่การแก้ไขค่าของระบบจะมีผลเมื่อทำการเข้าใช้งานโปรแกรมครั้งต่อไป", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Restart program?") = MsgBoxResult.Ok Then
                Application.Restart()
            End If
        End If

    End Sub
End Class
