Imports System.Configuration

''' <summary>
''' Each test drives the real login and main windows on the runner's thread while a Dialogs instance
''' closes message boxes and keeps their text. That text is passed as the assertion message, so a
''' failed sign-in reports what the program showed.
''' </summary>
Public Class SignInTests
    <Fact>
    Public Sub SignsInAndShowsTheCertificateStatus()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            ' A successful sign-in of the demo account fills these three globals from the reply.
            Assert.Equal({"0105551234567", "demo", "127.0.0.1"}, {GlobalConfig.TaxId, GlobalConfig.UN, GlobalConfig.IP})
            Assert.True(GlobalConfig.isAuthenticated)
            ' MainWindow throws unless exactly one frmMain is open, so this also checks that the
            ' sign-in opened a single main window.
            Dim main As frmMain = MainWindow()
            Assert.True(main.Visible)
            Assert.Equal("Certificate Ready", main.lblUsbTokenStatus.Text)
            Assert.True(main.picUSBOk.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub MainWindowShowsCertificateNotReadyWithoutOne()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            ' The tax id is overwritten after sign-in, so no new sign-in is needed. The next
            ' assertion confirms that the token check then fails.
            GlobalConfig.TaxId = "0000000000000"
            Assert.False(USBToken.IsUSBTokenValidate())
            Assert.Equal("Certificate Not Ready", MainWindow().lblUsbTokenStatus.Text)
            Assert.True(MainWindow().picUSBNo.Visible)
            ' The message naming the tax id is awaited for up to five seconds rather than read at
            ' once, because it can appear after the label has changed.
            Assert.True(Pump(Function() dialogs.All().Contains("IDCard ตรงกับ 0000000000000"), 5), dialogs.All())
        End Using
    End Sub

    <Fact>
    Public Sub MainWindowButtonsOpenEachScreenInside()
        Using dialogs As New Dialogs
            Assert.True(SignIn("demo", "demo123", dialogs), dialogs.All())
            MakeXmlFolder("form1_ok.xml")
            Dim main As frmMain = MainWindow()
            ' Single throws if the content panel holds no control or more than one, so each click
            ' below must replace the previous screen rather than add to it.
            Dim opened = Function() main.pnlContent.Controls.Cast(Of Control).Single()
            main.btnUpload.PerformClick()
            Assert.IsType(Of frmXMLFileCreated)(opened())
            main.btnTransfer.PerformClick()
            Assert.IsType(Of frmXMLFileTransfer)(opened())
            main.btnDraft.PerformClick()
            Assert.IsType(Of frmXMLDraft)(opened())
            main.btnConfig.PerformClick()
            Assert.IsType(Of frmConfig)(opened())
            Assert.True(opened().Visible)
            ' The condition never holds, so this only runs the message loop for two seconds and
            ' lets the config screen's pending messages finish before the test ends.
            Pump(Function() False, 2)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordShowsTheServiceMessage()
        Using dialogs As New Dialogs
            ' SignIn returns False because the login window stays visible. It waits for a new
            ' dialog, so the refusal text is already in Seen when checked.
            Assert.False(SignIn("demo", "wrong", dialogs))
            Assert.Contains("รหัสผู้ใช้หรือรหัสผ่านไม่ถูกต้อง", dialogs.All())
        End Using
    End Sub

    <Fact>
    Public Sub CompanyNotRegisteredForXmlIsRefused()
        Using dialogs As New Dialogs
            ' This account's password is correct, so the refusal comes from the service's reply
            ' and not from the password check.
            Assert.False(SignIn("noxml", "noxml123", dialogs))
            Assert.Contains("ยังไม่มีการลงทะเบียนขอใช้การส่งไฟล์แบบ XML", dialogs.All())
        End Using
    End Sub

    <Fact>
    Public Sub EmptyPasswordIsAskedForWithoutACall()
        Using dialogs As New Dialogs
            ' The window is made here so that its state can still be checked after SignIn returns.
            Dim login As New frmLogin
            Assert.False(SignIn("demo", "", dialogs, login))
            Assert.Contains("กรุณาใส่ รหัสผ่าน", dialogs.All())
            ' An empty password must be caught before the worker starts. So the worker is idle,
            ' Start stays enabled and the busy message never appears.
            Assert.False(login.WebServiceBackgroundWorker.IsBusy)
            Assert.True(login.btnStart.Enabled)
            Assert.NotEqual("กำลังเข้าสู่ระบบ...", login.lblMsg.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartingAgainWhileASignInIsStillRunningWaitsForIt()
        Using dialogs As New Dialogs
            StartService()
            ' The first call goes through a proxy that never answers, so it is still running when
            ' Cancel is clicked, however fast the service is.
            Dim silent As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            ' Port 0 lets the system pick a free port. The listener accepts connections but never
            ' replies, so a request sent through it hangs.
            silent.Start()
            ' DefaultWebProxy is shared by the whole process, so the old value is kept and
            ' restored in Finally for the tests that follow.
            Dim before As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
            Dim login As New frmLogin
            Try
                Net.WebRequest.DefaultWebProxy = New ProxyTests.RefusingProxy With {.Address = New Uri("http://" & silent.LocalEndpoint.ToString())}
                Fill(login, "demo", "demo123")
                login.btnStart.PerformClick()
                ' Start, Cancel, then Start and Enter again, all while the first worker is still
                ' busy. Running the worker a second time while it is busy would throw, so the
                ' later starts must wait for it.
                login.btnStop.PerformClick()
                login.btnStart.PerformClick()
                CallPrivate(login, "txtPassword_KeyDown", login.txtPassword, New KeyEventArgs(Keys.Enter))
                Assert.True(login.WebServiceBackgroundWorker.IsBusy)
                ' Stopping the listener drops the hung connection, so the first request ends and
                ' the worker can finish.
                silent.Stop()
                Assert.True(Pump(Function() Not login.WebServiceBackgroundWorker.IsBusy))
            Finally
                Net.WebRequest.DefaultWebProxy = before
                silent.Stop()
            End Try
            ' Once the cancelled attempt has ended, the label holds the cancel message and not a
            ' sign-in result. A fresh Start through the restored proxy must then sign in and hide
            ' the window.
            Assert.Equal("ยกเลิกการเชื่อมต่อระบบ", login.lblMsg.Text)
            login.btnStart.PerformClick()
            Assert.True(Pump(Function() Not login.Visible), dialogs.All())
        End Using
    End Sub

    <Fact>
    Public Sub NoConnectionIsReported()
        Using dialogs As New Dialogs
            ' With the service process killed, nothing answers on port 8731, so the sign-in cannot
            ' connect.
            StopService()
            Dim login As New frmLogin
            Fill(login, "demo", "demo123")
            login.btnStart.PerformClick()
            Assert.True(Pump(Function() dialogs.All().Contains("ไม่สามารถเชื่อมต่อระบบได้!")), dialogs.All())
            Assert.True(login.Visible)
            ' Restarts the service for the tests that follow. SignIn would also start it when it
            ' is needed.
            StartService()
        End Using
    End Sub

    <Fact>
    Public Sub VersionLabelOpensTheAboutBox()
        Using dialogs As New Dialogs
            Dim shown As String = ""
            ' The Dialogs timer runs this on the form's thread. It records the about box's version
            ' label, closes only that box and leaves every other form alone.
            dialogs.CloseWhen = Function(f)
                                    If Not TypeOf f Is frmAbout Then Return False
                                    shown = CType(f, frmAbout).lblVersion.Text
                                    Return True
                                End Function
            Dim login As New frmLogin
            login.Show()
            CallPrivate(login, "lblFooter_Click", login.lblFooter, EventArgs.Empty)
            Assert.Equal("Version " & Application.ProductVersion, shown)
        End Using
    End Sub
End Class

''' <summary>
''' Checks the update window twice: once against a service that reports a newer version, then
''' against one that reports the program's own version.
''' </summary>
Public Class UpdateTests
    <Fact>
    Public Sub CheckForUpdatesShowsANewerVersionAndSavesTheBox()
        Using dialogs As New Dialogs
            Try
                StartService("--NewestVersion=2.0.0.0")
                Dim check As New frmCheckUpdate
                check.Show()
                Assert.Contains("(เวอร์ชั่น 2.0.0.0)", check.lblMessage.Text)
                ' OpenExeConfiguration rereads the config file on each call, so saved() shows what
                ' chkUpdate_Click wrote to disk.
                Dim saved = Function() ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).AppSettings.Settings("CheckUpdate").Value
                Dim was As Boolean = check.chkUpdate.Checked
                Assert.Equal(was.ToString(), saved())
                ' Sets the opposite value, then the original one. Each write is checked, and the
                ' check box and config end as they began.
                For Each value As Boolean In {Not was, was}
                    check.chkUpdate.Checked = value
                    CallPrivate(check, "chkUpdate_Click", check.chkUpdate, EventArgs.Empty)
                    Assert.Equal(value.ToString(), saved())
                Next
                check.Close()
            Finally
                ' Always puts the service back to reporting the program's own version, so later
                ' tests see no newer one.
                StartService("--NewestVersion=" & Application.ProductVersion)
            End Try
            Dim same As New frmCheckUpdate
            same.Show()
            ' With equal versions, the message has no version in parentheses.
            Assert.DoesNotContain("(เวอร์ชั่น ", same.lblMessage.Text)
            same.Close()
        End Using
    End Sub
End Class
