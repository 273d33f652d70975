Imports System.Configuration

''' <summary>
''' Edits the basicProxy section of the exe's config, which Proxy.CustomProxy reads when the program
''' starts. The section's class is internal to the Proxy library, so its attributes are reached
''' through the configuration API.
''' </summary>
Public Class frmProxy
    Private config As Configuration
    Private section As ConfigurationSection

    Private Sub frmProxy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        section = config.GetSection("proxyGroup/basicProxy")
        txtHostAddress.Text = Attribute("proxyHostAddress").Value
        txtUserName.Text = Attribute("proxyUserName").Value
        txtUserPassword.Text = Attribute("proxyUserPassword").Value
        txtUserDomain.Text = Attribute("proxyUserDomain").Value
    End Sub

    Private Function Attribute(ByVal name As String) As PropertyInformation
        Return section.ElementInformation.Properties(name)
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Attribute("proxyHostAddress").Value = txtHostAddress.Text.Trim
        Attribute("proxyUserName").Value = txtUserName.Text.Trim
        Attribute("proxyUserPassword").Value = txtUserPassword.Text
        Attribute("proxyUserDomain").Value = txtUserDomain.Text.Trim
        Try
            config.Save(ConfigurationSaveMode.Modified)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Proxy settings")
        End Try
    End Sub
End Class
