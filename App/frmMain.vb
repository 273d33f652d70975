''' <summary>
''' The main window after sign-in: the certificate status and a button for each screen. The
''' screens are borderless and open inside this window, each in place of the one before.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        USBToken.IsUSBTokenValidate()
    End Sub

    Public Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        OpenScreen(New frmXMLFileCreated)
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        OpenScreen(New frmXMLFileTransfer)
    End Sub

    Private Sub btnDraft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDraft.Click
        OpenScreen(New frmXMLDraft)
    End Sub

    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click
        OpenScreen(New frmConfig)
    End Sub

    Private Sub OpenScreen(ByVal screen As BaseForm)
        While pnlContent.Controls.Count > 0
            pnlContent.Controls(0).Dispose()
        End While
        screen.TopLevel = False
        screen.Dock = DockStyle.Fill
        pnlContent.Controls.Add(screen)
        screen.ShowForm(Nothing)
    End Sub

    ''' <summary>
    ''' The login window is only hidden, so closing this window ends the program.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub
End Class
