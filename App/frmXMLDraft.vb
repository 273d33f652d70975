' Shows, for one chosen day, the draft documents stored for the company's tax number, and lets the
' user inspect each row's check result or open its report. LoadHeaderListAll starts a
' BackgroundWorker that calls the XML data web service off the UI thread, while a timer animates
' the progress bar. RunWorkerCompleted then binds the returned table to fixed designer columns of
' GridData. Failures in DoWork reach the UI thread through _UserLogStatus and e.Cancel, so that
' the connection message can be told apart from a plain cancel. Double-click and content-click
' handlers read the row's reference from column 3 for the follow-up lookups.
Imports System.ComponentModel
Imports System.Data.OleDb

Public Class frmXMLDraft
    Inherits BaseForm

    Dim _hashTable As Hashtable
    Dim Company_TaxNo As String


    Private _UserLogStatus As Integer
    Private _CancelLogin As Boolean


    Public Overloads Overrides Sub ShowForm(ByVal hashtable As Hashtable)
        Me._hashTable = hashtable
        Me.Show()
    End Sub


    ''' <summary>
    ''' Load resets the shared status flags and reads the tax number before the first query, because
    ''' LoadHeaderListAll sends Company_TaxNo to the worker as its last argument.
    ''' </summary>
    Private Sub frmXMLDraft_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _hashTable = Nothing
        _UserLogStatus = LoginStatus.None
        _CancelLogin = False
        Company_TaxNo = GlobalConfig.TaxId
        LoadHeaderListAll()
    End Sub



    ''' <summary>
    ''' The query button stays disabled until RunWorkerCompleted turns it back on. RunWorkerAsync
    ''' throws if the worker is still busy, so a second click cannot start an overlapping run.
    ''' </summary>
    Private Sub LoadHeaderListAll()
        lblTotalText.Visible = False
        lblDataTotal.Visible = False

        ProgressBar.Visible = True
        lblMsg.Visible = True
        btnShowData.Enabled = False

        ProgressBar.Value = 0
        lblMsg.Text = "สถานะ: กำลังอ่านข้อมูล..."
        ' The array order must match the unpacking in DoWork. Index 0 is read as Max, 1 to 3
        ' as the day, month and year of dtpDate, and 4 as the company tax number.
        Me.WebServiceBackgroundWorker.RunWorkerAsync(New Object() {1000, dtpDate.Value.Day, dtpDate.Value.Month, dtpDate.Value.Year, Company_TaxNo})
        Me.RemoteStatusTimer.Enabled = True

        ' These flags are reset on every load, so the connection-failure message box can appear
        ' again on each failed query.
        _UserLogStatus = LoginStatus.None
        _CancelLogin = False

    End Sub

    Private Sub btnShowData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowData.Click
        ' RunWorkerAsync returns at once, so the wait cursor is shown only while the worker is
        ' being started, not for the whole query.
        Cursor = Cursors.WaitCursor

        LoadHeaderListAll()
        Cursor = Cursors.Default
    End Sub


    Private Sub RemoteStatusTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteStatusTimer.Tick
        ' This fakes progress because the service gives none. Steps of 2 from 0 reach exactly 100
        ' after 50 ticks and then wrap to 0. The timer runs until RunWorkerCompleted disables it.
        Me.ProgressBar.Increment(2)
        If Me.ProgressBar.Value = 100 Then
            Me.ProgressBar.Value = 0
        End If
    End Sub

    Private Sub WebServiceBackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WebServiceBackgroundWorker.DoWork

        Dim worker As BackgroundWorker = DirectCast(sender, BackgroundWorker)
        Dim args() As Object = e.Argument

        Dim Max As Integer = CInt(args(0))
        Dim Day As Integer = CInt(args(1))
        Dim Month As Integer = CInt(args(2))
        Dim Year As Integer = CInt(args(3))
        Dim Company_Code As String = args(4).ToString()
        ' The query covers a half-open day from the chosen date to the next one. AddDays(1) rolls
        ' over month and year ends, so the last day of a month gives the first of the next month
        ' as the upper bound.
        Dim chosen As New Date(Year, Month, Day)
        e.Result = Nothing

        Dim dSet As DataSet = Nothing

        Dim _webservice As New BackgroundWorkerService.XmlDataServiceCO
        Try
            dSet = _webservice.LoadDraftListAll(Company_Code, GetYMDDate(chosen), GetYMDDate(chosen.AddDays(1)), GlobalConfig.UN, GlobalConfig.PW)
        Catch ex As Exception
            ' LoginStatus.Cancel tells RunWorkerCompleted to show the connection-failure message rather
            ' than the plain cancelled text.
            _UserLogStatus = LoginStatus.Cancel
            worker.CancelAsync()
            ' Setting e.Cancel makes e.Cancelled true in RunWorkerCompleted. That branch never
            ' reads e.Result, which would throw for a cancelled run.
            e.Cancel = True
        End Try
    
        If worker.CancellationPending Then
            e.Cancel = True
        Else
            e.Result = dSet
        End If


    End Sub

    ''' <summary>
    ''' Builds an eight-character yyyyMMdd key for the service. FillZero pads month and day, so 7
    ''' becomes "07" and 12 stays "12".
    ''' </summary>
    Private Function GetYMDDate(ByVal dateValue As Date) As String
        Return dateValue.Year.ToString() & FillZero(dateValue.Month) & FillZero(dateValue.Day)
    End Function

    Private Function FillZero(ByVal value As Integer) As String
        If value < 10 Then
            Return "0" & value.ToString()
        Else
            Return value.ToString()
        End If
    End Function

    Private Sub WebServiceBackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles WebServiceBackgroundWorker.ProgressChanged
        Me.ProgressBar.Value = e.ProgressPercentage
    End Sub


    Private Sub WebServiceBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WebServiceBackgroundWorker.RunWorkerCompleted
        Me.RemoteStatusTimer.Enabled = False
        Me.btnShowData.Enabled = True
        ' There are three outcomes: a cancelled run (connection failure or plain cancel), a
        ' finished run with a DataSet, or an exception that escaped DoWork, such as an invalid
        ' date from the unpacked parts.
        If e.Cancelled Then
            If _UserLogStatus = LoginStatus.Cancel And (Not _CancelLogin) Then

                ' _CancelLogin limits the failure dialog to once per load. It stays true until
                ' LoadHeaderListAll clears it.
                _CancelLogin = True
                _UserLogStatus = LoginStatus.None
                Me.lblMsg.Text = "สถานะ: ไม่สามารถเชื่อมต่อระบบได้"
                MsgBox("ไม่สามารถเชื่อมต่อระบบได้!" & vbCrLf & "กรุณาตรวจสอบการเชื่อมต่อเครือข่ายอินเทอร์เน็ตให้เรียบร้อยก่อน")
            Else
                Me.lblMsg.Text = "สถานะ: ยกเลิกการเชื่อมต่อระบบ"
            End If
            Me.ProgressBar.Value = 0
        Else
            If e.Error Is Nothing Then
                Me.lblMsg.Text = "สถานะ: อ่านข้อมูลเสร็จเรียบร้อยแล้ว"
                Dim d As DataSet

                Try
                    d = CType(e.Result, DataSet)


                    GridData.RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    GridData.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
                    GridData.RowTemplate.Height = 70
                    ' With AutoGenerateColumns off, only the designer's columns show, bound
                    ' through their DataPropertyName. The fixed indexes 0 to 9 here and in the
                    ' click handlers assume at least ten such columns.
                    GridData.AutoGenerateColumns = False
                    GridData.AutoSize = True

                    GridData.Columns(0).Visible = True
                    GridData.Columns(0).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    GridData.Columns(1).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    GridData.Columns(2).Width = 130
                    GridData.Columns(2).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    GridData.Columns(8).Width = 85
                    GridData.Columns(9).Width = 140
                    GridData.Columns(9).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    ' Only the first table of the DataSet is shown. If the result is missing, the
                    ' exception is caught below and the total falls back to 0.
                    GridData.DataSource = d.Tables(0)
                    GridData.ClearSelection()
                    Me.lblDataTotal.Text = GridData.RowCount.ToString()

                Catch ex As Exception
                    lblDataTotal.Text = 0
                    MessageBox.Show(ex.Message)
                End Try
            Else
                Me.lblMsg.Text = "สถานะ: Remote Task threw an exception "
                Me.lblMsg.Text = e.Error.Message
                MessageBox.Show(e.Error.Message)
            End If

            Me.ProgressBar.Value = 0
        End If

        ' Every outcome ends here: the progress bar and status label are hidden and the row total
        ' is shown.
        Me.ProgressBar.Visible = False
        Me.lblDataTotal.Visible = True
        Me.lblTotalText.Visible = True
        Me.lblMsg.Visible = False

    End Sub

    Private Sub GridData_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridData.CellDoubleClick

        Try
            ' RowIndex is -1 for the header row, which is skipped. The service call runs on the UI
            ' thread, so the form waits until it returns.
            If e.RowIndex > -1 Then
                Dim _webservice As New BackgroundWorkerService.XmlDataServiceCO

                ' Column indexes count the checkbox and image columns, so index 3 is the column
                ' bound to invh_run_auto. That value is the lookup key passed to GetResultMsgError.
                Dim dSet As DataSet = _webservice.GetResultMsgError(GridData.Rows(e.RowIndex).Cells(3).Value.ToString())

                ' Only the first returned row is shown. When the service has no error record for
                ' this reference, the row's own status text from column 9 is shown instead.
                If dSet.Tables(0).Rows.Count > 0 Then
                    Dim msg As String
                    msg = "เลขที่อ้างอิง: " & GridData.Rows(e.RowIndex).Cells(3).Value.ToString() & vbCrLf
                    msg += dSet.Tables(0).Rows(0)("checking_by_desc").ToString() & vbCrLf
                    msg += "รหัส: " & dSet.Tables(0).Rows(0)("error_code").ToString() & vbCrLf
                    msg += "ผลการตรวจ: " & dSet.Tables(0).Rows(0)("error_message").ToString() & vbCrLf
                    msg += "รายละเอียดการตรวจสอบ: " & dSet.Tables(0).Rows(0)("error_information").ToString() & vbCrLf
                    MsgBox(msg, MsgBoxStyle.Information, "สถานะข้อมูลที่ไม่ผ่านการตรวจสอบ")
                Else
                    Dim msg As String
                    msg = "เลขที่อ้างอิง: " & GridData.Rows(e.RowIndex).Cells(3).Value.ToString() & vbCrLf
                    msg += GridData.Rows(e.RowIndex).Cells(9).Value.ToString() & vbCrLf
                    MsgBox(msg, MsgBoxStyle.Information, "สถานะ")
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        
    End Sub

    ''' <summary>
    ''' The view column (Column1) opens the draft's report page for the row's reference and form.
    ''' </summary>
    Private Sub GridData_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridData.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = Column1.Index Then
            ' ShowDialog is modal, so the grid cannot be used until the report form closes.
            ' FormType comes from column 2 and RefID from column 3.
            Dim frm As New frmDraft
            frm.RefID = GridData.Rows(e.RowIndex).Cells(3).Value.ToString()
            frm.FormType = GridData.Rows(e.RowIndex).Cells(2).Value.ToString()
            frm.ShowDialog()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GridData_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles GridData.RowPrePaint
        ' Runs before each row is painted, so after every rebind a row turns red when its column 9
        ' status contains the same phrase used in the title of the double-click error dialog.
        If GridData.Rows(e.RowIndex).Cells(9).Value.ToString().Contains("ไม่ผ่านการตรวจสอบ") Then
            GridData.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GridData.Location = New Point(15, 120)

    End Sub
End Class
