' Lists the *.xml files in a chosen folder and checks each one against an XSD schema. Load and
' Browse put a folder in txtXmlPath and call RetrivedXMLFile, which lists the files and enables
' Validate only when there are some. Validate runs XMLSchemaValidation, which passes each file to
' IsSchemaValidate and tallies the results into txtMsg and the count labels. IsSchemaValidate uses
' GetFormName to read the root element's name, then builds the schema path as
' GlobalConfig.XMLSchemaUrl & name & ".xsd".
Imports System.IO
Imports System.Xml

Public Class frmSchemaValidate

    Private XMLPath, SentItem As String
    Private FileSelected As Integer = 0

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtXmlPath.Text = FolderBrowserDialog1.SelectedPath
            ' Re-listing here updates the file count and sets whether Validate is enabled for the
            ' new folder.
            Call RetrivedXMLFile()
        End If
    End Sub

    Private Sub frmSchemaValidate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtXmlPath.Text = GlobalConfig.XMLPath
        ' This label shows the same prefix that IsSchemaValidate puts in front of each schema file
        ' name.
        lblSchemaUrl.Text = GlobalConfig.XMLSchemaUrl
        Call RetrivedXMLFile()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The form has no control box, so this button is the only way to close it. Close, not Hide,
        ' ends its ShowDialog under Mono too.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        ' Validation runs on the UI thread, so the form does not respond until every file has been
        ' read.
        Me.Cursor = Cursors.WaitCursor
        Call XMLSchemaValidation()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub XMLSchemaValidation()
        ' An empty path only shows a message; the counts and the file list keep their old values.
        If txtXmlPath.Text <> String.Empty Then
            If Directory.Exists(txtXmlPath.Text) = False Then
                MsgBox("Folder XML=" & txtXmlPath.Text & " not found!", MsgBoxStyle.Exclamation, "Error")
                Exit Sub
            End If
            Dim di As New IO.DirectoryInfo(txtXmlPath.Text)
            Dim aryFi As IO.FileInfo() = di.GetFiles("*.xml")
            txtMsg.Text = ""
            lblTotalSelected.Text = aryFi.Length.ToString
            Dim SourceFile As String = ""
            Dim cn_valid As Integer = 0, cn_invalid As Integer = 0
            If aryFi.Length > 0 Then
                txtMsg.Text = "ค้นพบไฟล์ข้อมูล xml ในโฟลเดอร์ " & txtXmlPath.Text & " ทั้งหมด = " & aryFi.Length.ToString & vbCrLf & _
                    "======================================" & vbCrLf
                For i As Integer = 0 To aryFi.Length - 1
                    ' A folder that already ends in "\" gets no second one, e.g. "C:\xml\" gives
                    ' "C:\xml\a.xml"; a network path keeps its leading "\\".
                    SourceFile = txtXmlPath.Text.TrimEnd("\"c) & "\" & aryFi(i).Name

                    ' A failing file does not stop the loop, because IsSchemaValidate catches its
                    ' own exceptions. Each failure shows its own message box, so a folder with
                    ' many bad files opens many dialogs.
                    If IsSchemaValidate(SourceFile) = True Then
                        txtMsg.Text &= aryFi(i).Name & "........... VALID" & vbCrLf
                        cn_valid += 1
                    Else
                        txtMsg.Text &= aryFi(i).Name & "........... ERROR: INVALID" & vbCrLf
                        cn_invalid += 1
                    End If
                Next
                txtMsg.Text &= vbCrLf & "ผลการตรวจสอบ XML Schema:" & vbCrLf & "======================================" & vbCrLf
                txtMsg.Text &= "ผ่านการตรวจสอบ  = " & cn_valid.ToString & vbCrLf
                lblTotalValid.Text = cn_valid.ToString
                txtMsg.Text &= "ไม่ผ่านการตรวจสอบ  = " & cn_invalid.ToString & vbCrLf
                lblTotalInvalid.Text = cn_invalid.ToString

                ' Validate stays enabled, so the folder can be checked again after files change.
                btnValidate.Enabled = True
            Else
                txtMsg.Text = "ไม่พบไฟล์ข้อมูล xml"
                lblTotalValid.Text = "0"
                lblTotalInvalid.Text = "0"
                btnValidate.Enabled = False
            End If
        Else
            MessageBox.Show("ไม่พบโฟลเดอร์ XML ข้อมูล: " & txtXmlPath.Text, "No XML Folder")
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without an open form. It returns True only when the whole file
    ''' was read with no exception. A missing file returns False before any schema is loaded.
    ''' </summary>
    Public Shared Function IsSchemaValidate(ByVal xmlfile As String) As Boolean
        Dim myResult As Boolean = False
        Dim reader As System.Xml.XmlReader
        ' The prefix is joined as plain text, so it must end with its own separator. For example,
        ' "xsd\" and root "Order" give "xsd\Order.xsd".
        Dim SchemaUrl As String = GlobalConfig.XMLSchemaUrl
        If IO.File.Exists(xmlfile) = False Then
            MsgBox("File not found!" & vbCrLf & xmlfile, MsgBoxStyle.Exclamation, "File Not Found")
            Return False
        End If

        Dim sc As System.Xml.Schema.XmlSchema

        ' Set the ValidationType to Schema.
        Dim readerSettings As New XmlReaderSettings
        readerSettings.ValidationType = ValidationType.Schema

        Try
            ' A file that is not well-formed XML fails here and is reported invalid.
            Dim SchemaFile As String = GetFormName(xmlfile)
            Dim SchemaFileFullPath As String = SchemaUrl & SchemaFile & ".xsd"
            ' Add the schema to the collection.
            sc = readerSettings.Schemas.Add(SchemaFileFullPath, SchemaFileFullPath)
            ' No ValidationEventHandler is attached, so the first validation error throws and is
            ' caught below.
            reader = System.Xml.XmlReader.Create(xmlfile, readerSettings)

            ' Validate the file.
            While reader.Read

            End While

            ' The result is set to True only after Read has reached the end of the file without
            ' throwing.
            reader.Close()
            myResult = True
        Catch ex As Exception
            ' reader is still Nothing if GetFormName or Add threw before Create ran.
            If reader IsNot Nothing Then reader.Close()
            reader = Nothing
            sc = Nothing
            myResult = False
            MsgBox("Xml File: " & xmlfile & vbCrLf & _
                   "========================================" & vbCrLf & _
                   ex.Message)
        End Try

        Return myResult
    End Function

    Public Shared Function GetFormName(ByVal file_name As String) As String
        Dim doc As New Xml.XmlDocument
        ' With no resolver, any external DTD or entity that the file refers to is not fetched
        ' while the file loads.
        doc.XmlResolver = Nothing
        doc.PreserveWhitespace = False
        ' Load is outside the Try, so a file that cannot be parsed throws to the caller.
        doc.Load(file_name)

        ' Name includes any prefix. A root element "<ns:Order>" gives "ns:Order", and that becomes
        ' the schema file name.
        Dim FormName As String = doc.DocumentElement.Name
        Try
            doc = Nothing
            Return FormName
        Catch ex As Exception
            Return ""
        End Try

    End Function

    Private Sub RetrivedXMLFile()
        FileSelected = 0
        ' The count is reset first, so if the folder is missing the label still shows 0.
        lblTotalSelected.Text = 0
        If txtXmlPath.Text <> String.Empty Then
            If Directory.Exists(txtXmlPath.Text) = False Then
                MsgBox("Folder XML=" & txtXmlPath.Text & " not found!", MsgBoxStyle.Exclamation, "Error")
                Exit Sub
            End If
            Dim di As New IO.DirectoryInfo(txtXmlPath.Text)
            Dim aryFi As IO.FileInfo() = di.GetFiles("*.xml")
            txtMsg.Text = ""
            lblTotalSelected.Text = aryFi.Length.ToString
            If aryFi.Length > 0 Then
                txtMsg.Text = "ค้นพบไฟล์ข้อมูล xml ในโฟลเดอร์ " & txtXmlPath.Text & " ทั้งหมด = " & aryFi.Length.ToString & vbCrLf & _
                    "======================================" & vbCrLf
                For i As Integer = 0 To aryFi.Length - 1
                    txtMsg.Text &= aryFi(i).Name & vbCrLf
                Next
                btnValidate.Enabled = True
            Else
                txtMsg.Text = "ไม่พบไฟล์ข้อมูล xml"
                lblTotalValid.Text = "0"
                lblTotalInvalid.Text = "0"
                btnValidate.Enabled = False
            End If
        Else
            MessageBox.Show("ไม่พบโฟลเดอร์ XML ข้อมูล: " & txtXmlPath.Text, "No XML Folder")
        End If
    End Sub

End Class
