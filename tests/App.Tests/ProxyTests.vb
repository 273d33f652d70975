Imports System.Configuration
Imports System.Net

Public Class ProxyTests
    Private Shared Function ProxySetting(ByVal name As String) As String
        ' Reads one property of the proxyGroup/basicProxy section by name from the exe
        ' configuration on disk.
        Return ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).GetSection("proxyGroup/basicProxy").ElementInformation.Properties(name).Value
    End Function

    <Fact>
    Public Sub SignInGoesThroughTheProxySetAtTheLoginWindow()
        StartService()
        Dim folder As String = MakeXmlFolder()
        File.WriteAllText(folder & "tinyproxy.conf", "Port 8889" & vbLf & "Listen 127.0.0.1" & vbLf & "Timeout 30" & vbLf & "Allow 127.0.0.1" & vbLf &
                          "BasicAuth proxyuser proxypass" & vbLf & "LogLevel Connect" & vbLf & "LogFile """ & folder & "tinyproxy.log""" & vbLf)
        ' The current default proxy and the saved host are kept so the Finally block can restore
        ' both.
        Dim before As IWebProxy = WebRequest.DefaultWebProxy
        Dim host As String = ProxySetting("proxyHostAddress")
        ' -d keeps tinyproxy in the foreground, so the started process is the proxy itself and
        ' Kill stops it.
        Using dialogs As New Dialogs, tinyproxy As Process = Process.Start("tinyproxy", "-d -c " & folder & "tinyproxy.conf")
            Try
                Dim login As New frmLogin
                login.Show()
                login.chkProxy.Checked = True
                ' Setting Checked does not raise the private Click handler, so the handler is
                ' called directly. It must switch the proxy on and ask whether to restart.
                CallPrivate(login, "chkProxy_Click", login.chkProxy, EventArgs.Empty)
                Assert.True(GlobalConfig.IsUseProxyServer())
                Assert.True(Pump(Function() dialogs.All().StartsWith("Restart program?")), dialogs.All())

                ' Fills frmProxy with tinyproxy's address and credentials, then saves.
                ' LinkLabel1's handler is expected to show this form.
                dialogs.CloseWhen = Function(f)
                                        If Not TypeOf f Is frmProxy Then Return False
                                        Dim settings As frmProxy = f
                                        settings.txtHostAddress.Text = "http://127.0.0.1:8889"
                                        settings.txtUserName.Text = "proxyuser"
                                        settings.txtUserPassword.Text = "proxypass"
                                        settings.btnSave.PerformClick()
                                        Return False
                                    End Function
                CallPrivate(login, "LinkLabel1_LinkClicked", login.LinkLabel1, Nothing)
                Assert.Equal({"http://127.0.0.1:8889", "proxyuser", "proxypass"}, {ProxySetting("proxyHostAddress"), ProxySetting("proxyUserName"), ProxySetting("proxyUserPassword")})

                ' As at the next start: CustomProxy holds the saved section, and the start applies it.
                Dim saved As ConfigurationSection = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).GetSection("proxyGroup/basicProxy")
                ' The private static field must keep the name settings, or this reflection call
                ' fails.
                GetType(Proxy.CustomProxy).GetField("settings", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, saved)
                GlobalConfig.ApplyProxyServer()
                Dim client As New BackgroundWorkerService.XmlDataServiceCO With {.Url = "http://127.0.0.2:8731/XmlDataServiceCO.asmx"}
                ' A retStatus of "0" is a successful sign-in.
                Assert.Equal("0", client.RegLoginXmlDSCO("demo", "demo123").Rows(0)("retStatus"))
                ' The request must show up in tinyproxy's log by host and port.
                Assert.Contains("127.0.0.2:8731", File.ReadAllText(folder & "tinyproxy.log"))
            Finally
                tinyproxy.Kill()
                WebRequest.DefaultWebProxy = before
                GlobalConfig.EnableProxyServer(False)
                ' Restores the saved host and blanks the credentials, writing only modified
                ' values, so the exe configuration is left for other tests as before.
                Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                Dim section As ConfigurationSection = config.GetSection("proxyGroup/basicProxy")
                section.ElementInformation.Properties("proxyHostAddress").Value = host
                section.ElementInformation.Properties("proxyUserName").Value = ""
                section.ElementInformation.Properties("proxyUserPassword").Value = ""
                config.Save(ConfigurationSaveMode.Modified)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ProxyRefusalAtSignInOpensTheProxySettings()
        StartService()
        ' A proxy that reads each request and refuses it with 407.
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' Handles a single connection. It reads header lines up to the blank one, noting
        ' Content-Length, whose value starts after the 15 characters of "Content-Length:". A
        ' Nothing from ReadLine compares equal to "" in VB, so the loop also ends when the stream
        ' closes. Reading the body lets the client finish sending before the 407 goes back. Any
        ' exception is swallowed, and IsBackground keeps the thread from holding the process open.
        Dim refuse As New Threading.Thread(Sub()
                                                Try
                                                    Using client As Sockets.TcpClient = listener.AcceptTcpClient(), stream As Sockets.NetworkStream = client.GetStream()
                                                        Dim reader As New StreamReader(stream)
                                                        Dim length As Integer = 0, line As String = reader.ReadLine()
                                                        While line <> ""
                                                            If line.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then length = CInt(line.Substring(15))
                                                            line = reader.ReadLine()
                                                        End While
                                                        reader.ReadBlock(New Char(length - 1) {}, 0, length)
                                                        Dim reply As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 407 Proxy Authentication Required" & vbCrLf & "Content-Length: 0" & vbCrLf & vbCrLf)
                                                        stream.Write(reply, 0, reply.Length)
                                                    End Using
                                                Catch ex As Exception
                                                End Try
                                            End Sub) With {.IsBackground = True}
        refuse.Start()
        Dim before As IWebProxy = WebRequest.DefaultWebProxy
        Using dialogs As New Dialogs
            Try
                WebRequest.DefaultWebProxy = New RefusingProxy With {.Address = New Uri("http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)}
                Dim settingsOpened As Boolean = False
                ' Returns True for frmProxy, so the Dialogs helper can act on it, and records that
                ' the proxy settings were opened.
                dialogs.CloseWhen = Function(f)
                                        settingsOpened = settingsOpened OrElse TypeOf f Is frmProxy
                                        Return TypeOf f Is frmProxy
                                    End Function
                ' Sign-in must fail, and the refusal's status code must reach the dialog text.
                Assert.False(SignIn("demo", "demo123", dialogs))
                Assert.True(Pump(Function() settingsOpened), dialogs.All())
                Assert.Contains("(407)", dialogs.All())
            Finally
                WebRequest.DefaultWebProxy = before
                listener.Stop()
            End Try
        End Using
    End Sub

    ''' <summary>Sends every request, loopback too, to the refusing proxy.</summary>
    Friend Class RefusingProxy
        Implements IWebProxy
        Public Address As Uri
        Public Property Credentials As ICredentials Implements IWebProxy.Credentials

        ''' <summary>
        ''' The destination is ignored, so every request is sent to the one listener.
        ''' </summary>
        Public Function GetProxy(ByVal destination As Uri) As Uri Implements IWebProxy.GetProxy
            Return Address
        End Function

        Public Function IsBypassed(ByVal host As Uri) As Boolean Implements IWebProxy.IsBypassed
            Return False
        End Function
    End Class
End Class
