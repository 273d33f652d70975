''' <summary>
''' Dialog that asks a web service whether a newer version exists and lets the user toggle the
''' CheckUpdate app setting. On load it shows the service's result and mirrors the setting into the
''' checkbox; clicking the checkbox writes the new state back to the exe config file.
''' </summary>
Public Class frmCheckUpdate

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCheckUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim result As String
        Dim temp As String
        Dim objService As New BackgroundWorkerService.XmlDataServiceCO
        result = objService.CheckUpdate(Application.ProductVersion)
        ' Any non-empty result is treated as the newer version number and placed in the message;
        ' an empty result leaves the label unchanged.
        If Not result = "" Then
            lblMessage.Text = "ขณะนี้มีการปรับปรุงโปรแกรมใหม่ (เวอร์ชั่น " & result & ")" & vbCrLf & "เพื่อการทำงานที่ถูกต้อง กรุณาดาวน์โหลดโปรแกรมเวอร์ชั่นใหม่จากเว็บไซต์" & vbCrLf & "จากนั้นให้ Uninstall โปรแกรมเดิมออกก่อนและทำการติดตั้งโปรแกรมใหม่แทนที่ของเดิม"
        End If
        temp = System.Configuration.ConfigurationManager.AppSettings("CheckUpdate")
        ' The comparison ignores case, so "true" or "True" checks the box; any other value
        ' unchecks it.
        If temp.ToUpper = "TRUE" Then
            chkUpdate.Checked = True
        Else
            chkUpdate.Checked = False
        End If
    End Sub

    Private Sub chkUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpdate.Click
        Try
            Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None)
            ' ToString writes "True" or "False", which the upper-case check in Load reads back.
            config.AppSettings.Settings("CheckUpdate").Value = chkUpdate.Checked.ToString()
            config.Save(System.Configuration.ConfigurationSaveMode.Modified, True)
            ' Refreshing the section makes later AppSettings reads see the saved value rather than
            ' the cached one.
            System.Configuration.ConfigurationManager.RefreshSection("appSettings")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
