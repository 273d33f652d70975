' Lists the XML files in the configured folder in a grid, with each file's root element name,
' invoice numbers, creation time and card_id. Load reads the folder path from GlobalConfig and
' calls RetrivedXMLFile, which clears the grid, refills it and resets the selection count.
' Clicking column 1 of a row opens a preview dialog built from that row's root-name cell 6 and
' file-name cell 4. Upload first checks the certificate, then copies the names of rows whose
' checkbox column 0 is True into an upload dialog, and rebuilds the grid after that dialog closes.
Imports System.IO
Imports System.Xml

<System.Runtime.InteropServices.ComVisible(True)> _
Public Class frmXMLFileCreated
    Inherits BaseForm

    ''' <summary>
    ''' Holds the hashtable handed to ShowForm.
    ''' </summary>
    Private m_hashTable As Hashtable = Nothing
    ''' <summary>
    ''' File paths are made by joining this value directly to a file name, so it must already end
    ''' with a path separator for GetFormInfo and the preview to find the files.
    ''' </summary>
    Private XMLPath As String
    Private SentItem As String
    ''' <summary>
    ''' Count of checked items, kept by clbXmlFile_ItemCheck and set back to 0 on every reload.
    ''' </summary>
    Private FileSelected As Integer = 0
    Private XmlFilename As String = ""

    Private isReload As Boolean = True
    Private isRefreshGrid As Boolean = False

    ''' <summary>
    ''' The hashtable is only stored; an exception from Show is shown in a message.
    ''' </summary>
    Public Overrides Sub ShowForm(ByVal hashtable As System.Collections.Hashtable)
        Try
            m_hashTable = hashtable
            Me.Show()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmXMLFileCreated_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The paths are read again on each Load, so changes to GlobalConfig show the next time the
        ' form opens.
        XMLPath = GlobalConfig.XMLPath
        SentItem = GlobalConfig.LogTargetSentPath
        lblXMLPath.Text = XMLPath

        RetrivedXMLFile()

    End Sub

    Private Sub RetrivedXMLFile()

        ' The send button starts disabled and is enabled here only when USBToken reports not
        ' ready; an empty folder disables it again below.
        btnSendXML.Enabled = False
        GridData.Rows.Clear()

        If (USBToken.IsUSBTokenReady = False) Then
            btnSendXML.Enabled = True
        End If

        ' The grid is rebuilt from scratch, so earlier checks are gone and the counter and label
        ' must start at zero.
        FileSelected = 0
        lblTotalSelected.Text = 0

        If XMLPath <> String.Empty Then

            ' A missing folder shows a message and returns with the grid empty, leaving the total
            ' label as it was.
            If (IO.Directory.Exists(XMLPath) = False) Then
                MsgBox("Folder XML=" & XMLPath & " not found!", MsgBoxStyle.Exclamation, "Error")
                Return
            End If

            Dim dir As New System.IO.DirectoryInfo(XMLPath)
            Dim ifile() As System.IO.FileInfo
            ' Only *.xml files directly in the folder are listed, not those in subfolders.
            ifile = dir.GetFiles("*.xml")

            lblTotalFile.Text = ifile.Length

            If ifile.Length > 0 Then
                Dim strArr As String()
                ' Row index i matches the row just added because the grid was cleared first. Cells
                ' 2 to 7 take the display name, invoices, file name, creation time, root name and
                ' card_id; strArr(2) is not used, because cell 4 takes the name from the FileInfo.
                For i As Integer = 0 To ifile.Length - 1

                    strArr = GetFormInfo(ifile(i).Name)

                    GridData.Rows.Add()
                    GridData.Rows(i).Cells(2).Value = strArr(0)
                    GridData.Rows(i).Cells(3).Value = strArr(1)
                    GridData.Rows(i).Cells(4).Value = ifile(i).Name
                    GridData.Rows(i).Cells(5).Value = strArr(3)
                    GridData.Rows(i).Cells(6).Value = strArr(4)
                    GridData.Rows(i).Cells(7).Value = strArr(5)

                Next
            Else
                btnSendXML.Enabled = False
            End If

        Else
            MessageBox.Show("ไม่พบโฟลเดอร์ XML ข้อมูล: " & XMLPath, "No XML Folder")
        End If

    End Sub


    ''' <summary>
    ''' Returns a six-element array, indexes 0 to 5. Elements are filled in order, so a failure
    ''' partway leaves the rest as Nothing. For example, with no card_id element, Item(0) gives
    ''' Nothing, InnerText throws, a message shows, and elements 0 to 4 are still returned, so the
    ''' row is added with an empty card_id cell.
    ''' </summary>
    Private Function GetFormInfo(ByVal file_name As String) As String()
        Dim strArr(5) As String
        Dim xmldoc As New XmlDocument

        Dim fileXML As String = XMLPath & file_name

        Try
            If File.Exists(fileXML) Then

                xmldoc.PreserveWhitespace = False
                xmldoc.Load(fileXML)

                ' The upper-cased root element name selects the display label; the raw upper-cased
                ' name is also kept in element 4 for the preview's FormType.
                strArr(0) = GetFormName(xmldoc.DocumentElement.Name.ToUpper)
                strArr(1) = getInvoice(xmldoc)
                strArr(2) = file_name
                strArr(3) = System.IO.File.GetCreationTime(fileXML).ToString
                strArr(4) = xmldoc.DocumentElement.Name.ToUpper
                strArr(5) = xmldoc.GetElementsByTagName("card_id").Item(0).InnerText

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        xmldoc = Nothing

        Return strArr
    End Function


    ''' <summary>
    ''' Joins the first occurrence of invoice_no1 to invoice_no5 with ", ", skipping empty or
    ''' missing tags. For example, no1 "A1", no2 missing and no3 "B3" give "A1, B3". Each tag is
    ''' looked up twice, once to test it and once to append it.
    ''' </summary>
    Private Function getInvoice(ByRef xmldoc As XmlDocument) As String
        Dim str As String = ""

        If GetNodeValue(xmldoc.GetElementsByTagName("invoice_no1")) <> "" Then
            str = GetNodeValue(xmldoc.GetElementsByTagName("invoice_no1"))
        End If

        If GetNodeValue(xmldoc.GetElementsByTagName("invoice_no2")) <> "" Then
            If str <> "" Then str += ", "
            str += GetNodeValue(xmldoc.GetElementsByTagName("invoice_no2"))
        End If

        If GetNodeValue(xmldoc.GetElementsByTagName("invoice_no3")) <> "" Then
            If str <> "" Then str += ", "
            str += GetNodeValue(xmldoc.GetElementsByTagName("invoice_no3"))
        End If

        If GetNodeValue(xmldoc.GetElementsByTagName("invoice_no4")) <> "" Then
            If str <> "" Then str += ", "
            str += GetNodeValue(xmldoc.GetElementsByTagName("invoice_no4"))
        End If

        If GetNodeValue(xmldoc.GetElementsByTagName("invoice_no5")) <> "" Then
            If str <> "" Then str += ", "
            str += GetNodeValue(xmldoc.GetElementsByTagName("invoice_no5"))
        End If

        Return str
    End Function

    ''' <summary>
    ''' Only the first matching node is used; an empty list makes Item(0) return Nothing, the
    ''' InnerText access throws, and the result is "".
    ''' </summary>
    Private Function GetNodeValue(ByVal objnode As XmlNodeList) As String
        Try
            Return objnode.Item(0).InnerText
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Select Case takes the first matching Case; any name not listed returns "-".
    ''' </summary>
    Private Function GetFormName(ByVal form_name As String) As String

        Select Case form_name.ToUpper
            Case "FORM1"
                Return "ฟอร์ม เอ"
            Case "FORM1_1"
                Return "ฟอร์ม เอ Certificate of Materials Imported from Japan"
            Case "FORM1_2"
                Return "ฟอร์ม เอ Cumulative Working/Processing Certificate"
            Case "FORM1_3"
                Return "ฟอร์ม เอ Cumulation Asean EU / TURKEY / SWITZERLAND / NORWAY"
            Case "FORM1_4"
                Return "ฟอร์ม เอ EC Cumulation"
            Case "FORM1_5"
                Return "ฟอร์ม เอ Cumulation Asean EU"

                ''2 ฟอร์ม ซี โอ (CO)
            Case "FORM2"
                Return "ฟอร์ม CO (ทั่วไป)"
            Case "FORM2_1"
                Return "ฟอร์ม ซีโอ (Textile)"
            Case "FORM2_2"
                Return "ฟอร์ม ซีโอ (ไก่)"
            Case "FORM2_3"
                Return "ฟอร์ม ซีโอ (มันสำปะหลัง)"
            Case "FORM2_4"
                Return "ฟอร์ม ซีโอ (แป้งมันสำปะหลัง)"
            Case "FORM3"
                Return "ฟอร์ม ซีโอ (เม็กซิโก)"
            Case "FORM3_1"
                Return "ฟอร์ม ซีโอ (เม็กซิโก) พิเศษ"

                ''3 ฟอร์ม ดี อี เค ช (FORM)
            Case "FORM4"
                Return "ฟอร์ม ดี (ATIGA)"
            Case "FORM44"
                Return "ฟอร์ม ดี (ATIGA) Car"
            Case "FORM4_1"
                Return "ฟอร์ม ดี AIGO"
            Case "FORM441"
                Return "ฟอร์ม ดี AIGO Car"
            Case "FORM4_2"
                Return "ฟอร์ม อี"
            Case "FORM4_3"
                Return "ฟอร์ม FTA (ไทย-อินเดีย)"
            Case "FORM4_4"
                Return "ฟอร์ม FTA (ไทย-ออสเตรเลีย)"
            Case "FORM4_5"
                Return "ฟอร์ม JTEPA"
            Case "FORM4_6"
                Return "ฟอร์ม AJCEP"
            Case "FORM4_8"
                Return "ฟอร์ม ASEAN-KOREA"
            Case "FORM4_9"
                Return "ฟอร์ม ASEAN-INDIA"
            Case "FORM4_91"
                Return "ฟอร์ม AANZ (อาเซียน-ออสเตรเลีย-นิวซีแลนด์)"
            Case "FORM44"
                Return "ฟอร์ม ดี (ATIGA)"
            Case "FORM5"
                Return "ฟอร์ม จี.เอส.ที.พี"
            Case "FORM6"
                Return "ฟอร์ม ใบยาสูบ"
            Case "FORM7"
                Return "ฟอร์ม สินค้าหัตถกรรมทั่วไป"
            Case "FORM8"
                Return "ฟอร์ม สินค้าหัตถกรรมหรือผ้าทอด้วยมือ"
            Case "FORM9"
                Return "ฟอร์ม สินค้าผ้าไหมและผ้าฝ้ายทอด้วยมือ"
            Case "FORMRUSSIA"
                Return "ฟอร์ม เอ RUSSIAN FEDERATION"
            Case Else
                Return "-"
        End Select

    End Function

    Private Sub btnSendXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendXML.Click
    End Sub


    ''' <summary>
    ''' GetUpperBound(0) of an empty array is -1, so adding 1 gives the count. For example, 3
    ''' processes give an upper bound of 2, so the result is 3. Any exception gives 0.
    ''' </summary>
    Private Function ProcessesRunning(ByVal ProcessName As String) As Integer
        Try
            Dim nWK As Integer = Process.GetProcessesByName(ProcessName).GetUpperBound(0)
            nWK += 1
            Return nWK
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' NewValue is the state the item is about to take; Indeterminate leaves the count unchanged.
    ''' </summary>
    Private Sub clbXmlFile_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        If e.NewValue = CheckState.Checked Then
            FileSelected += 1
        ElseIf e.NewValue = CheckState.Unchecked Then
            FileSelected -= 1
        End If

        ' Send is enabled only while at least one item is checked.
        If FileSelected > 0 Then
            btnSendXML.Enabled = True
        Else
            btnSendXML.Enabled = False
        End If

        lblTotalSelected.Text = FileSelected.ToString
    End Sub

    Private Sub lblXMLPath_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblXMLPath.LinkClicked
        ' Opens Explorer at the path from GlobalConfig, not the value cached in XMLPath at load.
        Process.Start("explorer.exe", GlobalConfig.XMLPath)
    End Sub

    Private Sub GridData_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridData.CellContentClick

        ' Header clicks have RowIndex -1 and are ignored; the column test reads the grid's current
        ' cell.
        If e.RowIndex >= 0 Then
            If GridData.CurrentCell.ColumnIndex = 1 Then
                Dim frmView As New frmPreview2
                ' FormType gets the upper-cased root element name, and the file path is the folder
                ' joined with the name in cell 4.
                frmView.FormType = GridData.Rows(e.RowIndex).Cells(6).Value
                frmView.XmlFilename = XMLPath & GridData.Rows(e.RowIndex).Cells(4).Value
                frmView.ShowDialog()
            End If
        End If

    End Sub

    Private Sub GridData_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridData.CellMouseMove
        ' The hand cursor marks column 1, the preview column; every other cell gets the default
        ' cursor.
        If e.ColumnIndex >= 0 And e.RowIndex >= 0 And e.ColumnIndex = 1 Then
            GridData.Cursor = Cursors.Hand
        Else
            GridData.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub GridData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridData.KeyDown

        ' Marking Enter as handled keeps the grid from taking its own action for that key.
        If (e.KeyData = Keys.Enter) Then
            e.Handled = True
        End If

    End Sub

    Private Sub GridData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridData.KeyPress

    End Sub

    Private Sub GridData_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridData.MouseLeave
        GridData.Cursor = Cursors.Default
    End Sub

    Private Sub StartUploadFile()

        Dim frm As New frmUploadXML

        Dim cc As Integer = 0
        For Each row As DataGridViewRow In GridData.Rows
            ' Column 0 is the checkbox; a cell that was never checked holds Nothing and compares
            ' as not True, so its row is skipped.
            If row.Cells(0).Value = True Then
                frm.GridData.Rows.Add()
                ' cc is both the count and the row index in the dialog's grid, because rows are
                ' appended there in order from 0.
                frm.GridData.Rows(cc).Cells(1).Value = row.Cells(4).Value
                cc += 1
            End If
        Next

        If cc > 0 Then

            isRefreshGrid = True
            frm.total_file = cc
            ' ShowDialog blocks until the upload form closes; the grid is rebuilt afterwards,
            ' which also clears every check.
            frm.ShowDialog()

            RetrivedXMLFile()
        Else
            MsgBox("กรุณาเลือกไฟล์ XML ที่ต้องการส่งข้อมูล ให้เรียบร้อยก่อน", MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click

        ' Upload starts only when GlobalConfig.isValidCert is True; otherwise a message is shown
        ' and nothing is sent.
        If (GlobalConfig.isValidCert) Then
            StartUploadFile()
        Else
            MsgBox("กรุณาตรวจสอบการติดตั้ง Certificate ให้พร้อมใช้งานก่อน/Certificate ต้องไม่หมดอายุ", MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reads row 0 directly, so an empty grid raises an exception here.
        MsgBox(GridData.Rows(0).Cells(0).Value)
    End Sub
End Class
