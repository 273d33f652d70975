Imports System.Configuration
Imports System.Net.Configuration

''' <summary>
''' Values shared by every screen: the folders from appSettings, read when the program starts, and
''' the signed-in company that frmLogin sets.
''' </summary>
Public Class GlobalConfig
    Public Shared XMLPath As String = ConfigurationManager.AppSettings("XMLPath")
    Public Shared LogTargetSentPath As String = ConfigurationManager.AppSettings("TargetSentPath")
    Public Shared LogPath As String = ConfigurationManager.AppSettings("LogPath")
    Public Shared LogTargetErrorPath As String = ConfigurationManager.AppSettings("TargetErrorPath")
    Public Shared LogTargetOutboxPath As String = ConfigurationManager.AppSettings("TargetOutboxPath")
    Public Shared LogDestPath As String = ConfigurationManager.AppSettings("DestPath")
    Public Shared LogDestSentPath As String = ConfigurationManager.AppSettings("DestSentPath")
    Public Shared XMLSchemaUrl As String = My.Resources.XMLSchemaUrl
    Public Shared UnlockComponent As String = ConfigurationManager.AppSettings("UnlockComponent")

    Public Shared isAuthenticated As Boolean = False
    Public Shared UN As String = ""
    Public Shared PW As String = ""
    Public Shared UserName As String = ""
    Public Shared TaxId As String = ""
    Public Shared Company As String = ""
    Public Shared IP As String = ""

    ''' <summary>
    ''' A certificate for TaxId is in the store and has not expired.
    ''' </summary>
    Public Shared ReadOnly Property isValidCert() As Boolean
        Get
            Dim cert As System.Security.Cryptography.X509Certificates.X509Certificate2 = USBToken.GetUSBTokenCertificate(TaxId)
            Return cert IsNot Nothing AndAlso USBToken.IsExpired(cert.NotAfter)
        End Get
    End Property

    ''' <summary>
    ''' Whether the default proxy (system.net/defaultProxy, whose module is Proxy.CustomProxy) is
    ''' enabled in the exe's config.
    ''' </summary>
    Public Shared Function IsUseProxyServer() As Boolean
        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        Return CType(config.GetSection("system.net/defaultProxy"), DefaultProxySection).Enabled
    End Function

    ''' <summary>
    ''' Makes Proxy.CustomProxy the default web proxy when the config enables it. Mono ignores the
    ''' module element of system.net/defaultProxy, so the program's start calls this.
    ''' </summary>
    Public Shared Sub ApplyProxyServer()
        If IsUseProxyServer() Then System.Net.WebRequest.DefaultWebProxy = New Proxy.CustomProxy()
    End Sub

    ''' <summary>
    ''' Writes the default proxy's enabled flag to the exe's config; False when it was not saved.
    ''' </summary>
    Public Shared Function EnableProxyServer(ByVal flag As Boolean) As Boolean
        Try
            Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
            CType(config.GetSection("system.net/defaultProxy"), DefaultProxySection).Enabled = flag
            config.Save(ConfigurationSaveMode.Modified)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
