' Shows, for the date picked in dtpDate, a day's list of header records fetched from an XML data
' web service for the configured tax id, and lets the user inspect one record's check result.
' LoadHeaderListAll starts a BackgroundWorker whose DoWork calls the service, while a timer
' animates the progress bar; RunWorkerCompleted then stops the timer and either binds the returned
' DataSet to GridData or reports the failure. _UserLogStatus and _CancelLogin carry a
' failed-connection state from the worker thread to the completion handler. The button stays
' disabled while a load runs.
Imports System.ComponentModel

Public Class frmXMLFileTransfer

    Inherits BaseForm
    Private _hashTable As Hashtable
    Private Company_TaxNo As String
    ''' <summary>
    ''' Written by DoWork on the worker thread when the service call throws, and read by
    ''' RunWorkerCompleted to tell a connection failure from a plain cancellation.
    ''' </summary>
    Private _UserLogStatus As Integer
    ''' <summary>
    ''' Guards the connection-failure message box. It is cleared at the start of every load, so each
    ''' failed load can show it once.
    ''' </summary>
    Private _CancelLogin As Boolean
    ''' <summary>
    ''' Load later sets _hashTable back to Nothing, so the table passed here does not last beyond
    ''' the form's first Load.
    ''' </summary>
    Public Overrides Sub ShowForm(ByVal hashtable As System.Collections.Hashtable)
        Me._hashTable = hashtable
        Me.Show()
    End Sub
    Private Sub frmXMLFileTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        _hashTable = Nothing
        _UserLogStatus = LoginStatus.None
        _CancelLogin = False
        Company_TaxNo = GlobalConfig.TaxId

        LoadHeaderListAll()
    End Sub
    Private Sub LoadHeaderListAll()
        lblTotalText.Visible = False
        lblDataTotal.Visible = False
        ProgressBar.Visible = True
        lblMsg.Visible = True
        ' RunWorkerAsync throws if the worker is already busy. Keeping the button disabled until
        ' RunWorkerCompleted re-enables it stops a second start.
        btnShowData.Enabled = False
        ProgressBar.Value = 0

        lblMsg.Text = "สถานะ: กำลังอ่านข้อมูล..."
        ' Argument order (max, day, month, year, tax id) must match the indexes DoWork unpacks.
        WebServiceBackgroundWorker.RunWorkerAsync(New Object() {1000, dtpDate.Value.Day, dtpDate.Value.Month, dtpDate.Value.Year, Company_TaxNo})

        RemoteStatusTimer.Enabled = True
        _UserLogStatus = LoginStatus.None
        _CancelLogin = False
    End Sub
    Private Sub btnShowData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowData.Click
        Me.Cursor = Cursors.WaitCursor
        LoadHeaderListAll()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub RemoteStatusTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteStatusTimer.Tick
        ' The bar keeps cycling while the call runs and does not show real progress. Steps of 2
        ' reach 100 after 50 ticks, then wrap to 0.
        ProgressBar.Increment(2)

        If ProgressBar.Value = 100 Then
            ProgressBar.Value = 0
        End If
    End Sub
    Private Sub WebServiceBackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WebServiceBackgroundWorker.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim arguments As Object() = CType(e.Argument, Object())
        Dim Max As Integer = arguments(0)
        Dim Day As Integer = arguments(1)
        Dim Month As Integer = arguments(2)
        Dim Year As Integer = arguments(3)
        Dim Taxno As String = arguments(4).ToString()
        ' The query covers one day, from the chosen date to the next. AddDays handles month and
        ' year ends, so the 31st rolls over to the 1st of the next month.
        Dim chosen As New Date(Year, Month, Day)
        e.Result = Nothing

        Dim ds As DataSet = Nothing
        Dim ServiceClient As New BackgroundWorkerService.XmlDataServiceCO
        Try
            ds = ServiceClient.LoadHeaderListAll(Taxno, GetYMDDate(chosen), GetYMDDate(chosen.AddDays(1)), GlobalConfig.UN, GlobalConfig.PW)
        Catch ex As Exception
            _UserLogStatus = LoginStatus.Cancel
            worker.CancelAsync()
            e.Cancel = True
        End Try
        ' After CancelAsync this flag is true, so the result stays Nothing on the failure path.
        If worker.CancellationPending Then
            e.Cancel = True
        Else
            e.Result = ds
        End If
    End Sub
    Private Function GetYMDDate(ByVal dateValue As Date) As String
        ' Builds a yyyyMMdd string. For example, month 3 and day 15 give the year followed by
        ' "0315".
        Return dateValue.Year.ToString() + FillZero(dateValue.Month) + FillZero(dateValue.Day)
    End Function
    Private Function FillZero(ByVal value As Integer) As String
        ' Pads single digits only: 7 becomes "07", while 12 stays "12".
        If value < 10 Then
            Return "0" + value.ToString()
        Else
            Return value.ToString()
        End If
    End Function
    Private Sub WebServiceBackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles WebServiceBackgroundWorker.ProgressChanged
        ProgressBar.Value = e.ProgressPercentage

    End Sub
    Private Sub WebServiceBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WebServiceBackgroundWorker.RunWorkerCompleted
        RemoteStatusTimer.Enabled = False
        btnShowData.Enabled = True

        If e.Cancelled Then
            ' Only a cancellation caused by a failed service call shows the network message box.
            ' Any other cancellation just updates the status label.
            If _UserLogStatus = LoginStatus.Cancel And _CancelLogin = False Then
                _CancelLogin = True
                _UserLogStatus = LoginStatus.None
                lblMsg.Text = "สถานะ: ไม่สามารถเชื่อมต่อระบบได้"
                MsgBox("ไม่สามารถเชื่อมต่อระบบได้!" + vbNewLine + "กรุณาตรวจสอบการเชื่อมต่อเครือข่ายอินเทอร์เน็ตให้เรียบร้อยก่อน")
            Else
                lblMsg.Text = "สถานะ: ยกเลิกการเชื่อมต่อระบบ"
            End If
            ProgressBar.Value = 0
        Else
            ' RunWorkerCompletedEventArgs.Result throws when the run was cancelled or failed, so
            ' it is read only in this branch.
            If e.Error Is Nothing Then
                lblMsg.Text = "สถานะ: อ่านข้อมูลเสร็จเรียบร้อยแล้ว"
                Try
                    Dim ds As DataSet = e.Result
                    GridData.RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    GridData.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
                    GridData.RowTemplate.Height = 70
                    ' Columns are defined in the designer and configured by index (0, 1, 2, 8, 9).
                    ' They must exist before binding, because automatic generation is off.
                    GridData.AutoGenerateColumns = False
                    GridData.AutoSize = True
                    GridData.Columns(0).Visible = False
                    GridData.Columns(0).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    GridData.Columns(1).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    GridData.Columns(2).Width = 130
                    GridData.Columns(2).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    GridData.Columns(8).Width = 85
                    GridData.Columns(9).Width = 140
                    GridData.Columns(9).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


                    GridData.DataSource = ds.Tables(0)
                    GridData.ClearSelection()
                    ' The total counts grid rows after binding. If binding throws, the catch sets
                    ' it to 0 and shows the exception text.
                    lblDataTotal.Text = GridData.RowCount.ToString
                Catch ex As Exception
                    lblDataTotal.Text = 0
                    System.Windows.Forms.MessageBox.Show(ex.Message)
                End Try

            Else
                lblMsg.Text = "สถานะ: Remote Task threw an exception "
                lblMsg.Text = e.Error.Message

            End If
            ProgressBar.Value = 0
        End If
        ' Runs after every outcome, swapping the progress display for the totals.
        ProgressBar.Visible = False
        lblDataTotal.Visible = True
        lblTotalText.Visible = True
        lblMsg.Visible = False
    End Sub

    Private Sub GridData_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            ' Row index -1 is the column header, which is ignored.
            If e.RowIndex > -1 Then
                Dim ServiceClient As New BackgroundWorkerService.XmlDataServiceCO
                ' Column 2 holds the reference number used as the lookup key. Any exception,
                ' whether from an empty cell or the service, ends in the catch's message box.
                Dim ds As DataSet = ServiceClient.GetResultMsgError(GridData.Rows(e.RowIndex).Cells(2).Value.ToString)
                If ds.Tables(0).Rows.Count > 0 Then

                    Dim msg As String = "เลขที่อ้างอิง: " + GridData.Rows(e.RowIndex).Cells(2).Value.ToString + vbNewLine
                    ' Only the first returned row is reported, built from its check fields.
                    msg = msg + ds.Tables(0).Rows(0)("checking_by_desc").ToString() + vbNewLine
                    msg = msg + "รหัส: " + ds.Tables(0).Rows(0)("error_code").ToString() + vbNewLine
                    msg = msg + "ผลการตรวจ: " + ds.Tables(0).Rows(0)("error_message").ToString() + vbNewLine
                    msg = msg + "รายละเอียดการตรวจสอบ: " + ds.Tables(0).Rows(0)("error_information").ToString() + vbNewLine
                    MsgBox(msg, MsgBoxStyle.Information, "สถานะข้อมูลที่ไม่ผ่านการตรวจสอบ")
                Else
                    Dim msg As String = "เลขที่อ้างอิง: " + GridData.Rows(e.RowIndex).Cells(2).Value.ToString + vbNewLine
                    ' With no stored check result, the row's own status text from column 8 is
                    ' shown instead.
                    msg = msg + GridData.Rows(e.RowIndex).Cells(8).Value.ToString() + vbNewLine
                    MsgBox(msg, MsgBoxStyle.Information, "สถานะ")
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GridData_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs)
        ' Rows whose column 8 status contains this marker text are painted red.
        If GridData.Rows(e.RowIndex).Cells(8).Value.ToString().Contains("ไม่ผ่านการตรวจสอบ") Then
            GridData.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GridData.Location = New Point(15, 120)

    End Sub
End Class
