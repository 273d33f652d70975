''' <summary>
''' Shows a web report in an embedded browser, selected by RefID and FormType, so callers must set
''' both before the form loads.
''' </summary>
Public Class frmDraft

    Public RefID As String
    Public FormType As String
    Private Sub frmDraft_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        wbsDraft.Url = New System.Uri("http://edi.dft.go.th/DesktopModules/DFT_eCO_EDI/View_Report.aspx?Type=Form&CellType=" & RefID & "&TypeForm=" & FormType)

        wbsDraft.Show()


    End Sub
End Class
