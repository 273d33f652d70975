''' <summary>
''' Shows a read-only preview of an XML data file by loading the HTML template
''' Preview/&lt;FormType&gt;.htm and filling its placeholders with values from the file named by
''' XmlFilename. Both public fields must be set before the form loads, because Load starts the
''' navigation straight away. When the template finishes loading, DocumentCompleted rewrites the
''' page text once, guarded by isReload. It replaces {tag} spans, builds the box 13 checkboxes for
''' FORM4, and builds the product, attachment and invoice tables, then assigns the result back to
''' the browser. The form is the page's scripting object, so page script can call the public
''' edit_data, and a second tab shows the raw XML file.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)> _
Public Class frmPreview2

    ''' <summary>
    ''' Selects the template: Load navigates to Preview/ plus this value plus ".htm" under the
    ''' startup path, so a value of "Form4" loads Preview/Form4.htm.
    ''' </summary>
    Public FormType As String = ""
    ''' <summary>
    ''' Path of the XML file that DocumentCompleted loads and that the second tab displays. Only
    ''' this field is read for the data; the file_name argument of Preview_Data is not.
    ''' </summary>
    Public XmlFilename As String = ""
    ''' <summary>
    ''' Gate for the fill in DocumentCompleted. Assigning DocumentText at the end of the fill raises
    ''' DocumentCompleted again, and a False value here stops that second event from parsing and
    ''' replacing a second time.
    ''' </summary>
    Private isReload As Boolean = True

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the gate before navigating, so the DocumentCompleted raised by this template load
    ''' performs the fill.
    ''' </summary>
    Private Sub Preview_Data(ByVal form_type As String, ByVal file_name As String)
        Me.isReload = True
        WebBrowser1.Navigate(Application.StartupPath & "/Preview/" & form_type & ".htm")
    End Sub

    ''' <summary>
    ''' Runs when the template has loaded. The page DOM is read only to find placeholder spans;
    ''' every change is made to the html_source string and applied at the end through DocumentText.
    ''' If anything in the Try fails, isReload stays True, so any later DocumentCompleted tries the
    ''' fill again.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        If Me.isReload Then
            Try
                Dim xmlDoc As New Xml.XmlDocument
                xmlDoc.PreserveWhitespace = False
                ' With no resolver, Load does not fetch external DTDs or entities that the file
                ' references.
                xmlDoc.XmlResolver = Nothing
                xmlDoc.Load(XmlFilename)

                Dim document_type As String = ""
                ' The root element name chooses the form branches below and also builds the
                ' product tag name. The branch tests compare it upper-cased, but the product tag
                ' name keeps its exact case, so a root of "Form4" matches "FORM4" and reads
                ' "Form4Product" elements.
                document_type = xmlDoc.DocumentElement.Name

                Dim html_source As String = Me.WebBrowser1.DocumentText
                ' Each non-empty SPAN is treated as a placeholder. Its braces are stripped to give
                ' an XML tag name, and the first element of that name anywhere in the file
                ' supplies the value. For example, a span "{invoice_no}" takes the text of the
                ' first <invoice_no>.
                For Each item As HtmlElement In Me.WebBrowser1.Document.GetElementsByTagName("SPAN")
                    ' String.Replace swaps every occurrence of the placeholder text in the whole
                    ' page source, including any outside spans. A second span with the same text
                    ' therefore finds nothing left to replace.
                    If item.InnerText <> "" Then
                        Try
                            ' Code-valued and date-valued tags go through the lookup and date
                            ' helpers. The lookup labels are inserted without HTML encoding, while
                            ' the default branch encodes the raw text.
                            If item.InnerText = "{ship_by}" Then
                                html_source = html_source.Replace(item.InnerText, GetShipBy(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            ElseIf item.InnerText = "{bill_type}" Then
                                html_source = html_source.Replace(item.InnerText, GetBillType(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            ElseIf item.InnerText = "{invoice_date1}" Then
                                ' All the date placeholders convert a yyyyMMdd value to d/M/yyyy
                                ' through GetDate, and an unparsable value yields an empty string
                                ' rather than "-".
                                html_source = html_source.Replace(item.InnerText, GetDate(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            ElseIf item.InnerText = "{invoice_date2}" Then
                                html_source = html_source.Replace(item.InnerText, GetDate(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            ElseIf item.InnerText = "{invoice_date3}" Then
                                html_source = html_source.Replace(item.InnerText, GetDate(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            ElseIf item.InnerText = "{invoice_date4}" Then
                                html_source = html_source.Replace(item.InnerText, GetDate(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            ElseIf item.InnerText = "{invoice_date5}" Then
                                html_source = html_source.Replace(item.InnerText, GetDate(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            ElseIf item.InnerText = "{bill_date}" Then
                                html_source = html_source.Replace(item.InnerText, GetDate(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            ElseIf item.InnerText = "{export_date}" Then
                                html_source = html_source.Replace(item.InnerText, GetDate(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            ElseIf item.InnerText = "{departure_date}" Then
                                html_source = html_source.Replace(item.InnerText, GetDate(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            Else
                                html_source = html_source.Replace(item.InnerText, System.Net.WebUtility.HtmlEncode(xmlDoc.GetElementsByTagName(item.InnerText.Replace("{", "").Replace("}", "")).Item(0).InnerText))
                            End If
                        Catch ex As Exception
                            html_source = html_source.Replace(item.InnerText, "-")
                        End Try
                    End If
                Next

                Dim realdata As String = ""
                Dim realdata_def As String = ""

                ' Box 13 is built only for FORM4. Other form types leave any {box13} text in their
                ' template untouched.
                If document_type.ToUpper = "FORM4" Then
                    Dim form4_box13 As String = ""
                    ' Takes the first AttachFile element. When none exists this is Nothing,
                    ' GetValueFromTag returns "" for every flag, and all six boxes render
                    ' unticked.
                    Dim AttachFiles As Xml.XmlNode = xmlDoc.GetElementsByTagName("AttachFile")(0)
                    ' Each box is ticked only when its flag text is exactly "1". Any other value,
                    ' or a missing tag, gives an unticked disabled box.
                    If GetValueFromTag(AttachFiles, "third_country_invoicing") = "1" Then
                        form4_box13 = "<input disabled=""true"" type=""checkbox"" checked=""true""/>"
                    Else
                        form4_box13 = "<input disabled=""true"" type=""checkbox""/>"
                    End If
                    ' Free-text companions such as third_country come through GetValueFromTag and
                    ' are therefore HTML-encoded before they are placed in the span.
                    form4_box13 = form4_box13 & " Third-Country Invoicing (ระบุชื่อ+ประเทศผู้ออก Invoice) <span>" & GetValueFromTag(AttachFiles, "third_country") & "</span><br />"


                    If GetValueFromTag(AttachFiles, "accumulation") = "1" Then
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox"" checked=""true""/>"
                    Else
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox""/>"
                    End If
                    form4_box13 = form4_box13 & " Accumulation<br />"

                    If GetValueFromTag(AttachFiles, "back_to_back_co") = "1" Then
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox"" checked=""true""/>"
                    Else
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox""/>"
                    End If
                    form4_box13 = form4_box13 & " Back-to-Back CO (ระบุประเทศต้นทาง) <span>" & GetValueFromTag(AttachFiles, "back_country") & "</span><br />"

                    If GetValueFromTag(AttachFiles, "partical_cumulation") = "1" Then
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox"" checked=""true""/>"
                    Else
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox""/>"
                    End If
                    form4_box13 = form4_box13 & " Partial Cumulation<br />"


                    ' The tag names exibition, partical_cumulation and de_mimimis are read exactly
                    ' as spelled here, so the XML must use the same spellings.
                    If GetValueFromTag(AttachFiles, "exibition") = "1" Then
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox"" checked=""true""/>"
                    Else
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox""/>"
                    End If
                    form4_box13 = form4_box13 & " Exibition (ระบุชื่องานและสถานที่จัดงาน) <span>" & GetValueFromTag(AttachFiles, "place_exibition") & "</span><br />"


                    If GetValueFromTag(AttachFiles, "de_mimimis") = "1" Then
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox"" checked=""true""/>"
                    Else
                        form4_box13 = form4_box13 & "<input disabled=""true"" type=""checkbox""/>"
                    End If
                    form4_box13 = form4_box13 & " De Minimis"
                    html_source = html_source.Replace("{box13}", form4_box13)
                End If

                realdata = ""

                ' Product elements are named after the root. For example, root "FORM4_2" reads
                ' every "FORM4_2Product" element in document order.
                Dim productNodes As Xml.XmlNodeList = xmlDoc.GetElementsByTagName(document_type & "Product")

                ' A 1-based counter that ties each product's view link to its hidden detail.
                ' Product 2 gets showproduct('product2'), a row with id tr_product2 and a div with
                ' id product2.
                Dim pc As Integer = 1
                For Each node As Xml.XmlNode In productNodes
                    Dim box8 As String = ""
                    ' Only "0" and "1" tick one of the two radios. Any other material_type leaves
                    ' box8 empty, and box8 is appended only in the FORM4_4 and default branches
                    ' below.
                    If GetValueFromTag(node, "material_type") = "0" Then
                        box8 = "<input disabled=""true"" checked=""true"" type=""radio""/> เป็นวัสดุที่นำเข้าจากต่างประเทศ  <input disabled=""true"" type=""radio""/> เป็นรายการวัสดุภายในประเทศ"
                    ElseIf GetValueFromTag(node, "material_type") = "1" Then
                        box8 = "<input disabled=""true"" type=""radio""/> เป็นวัสดุที่นำเข้าจากต่างประเทศ  <input disabled=""true"" checked=""true"" type=""radio""/> เป็นรายการวัสดุภายในประเทศ"
                    End If

                    If document_type.ToUpper = "FORM4" Then
                        ' The header is reassigned on every pass with the same text for the form
                        ' type, and only its last value is used when the table is assembled. The
                        ' FORM4 header has seven columns, matching colspan 7 on its detail row;
                        ' the others have six.
                        realdata_def = "<table border=""0"" cellpadding=""0"" cellspacing=""0"" style=""width:100%;margin:0px;margin-top:8px;""><tr>" & _
                                       "<td class=""head"" style=""width:30px;"">&nbsp;</td>" & _
                                       "<td style=""width:30px;"" class=""head"">ลำดับ</td>" & _
                                       "<td style=""min-width:300px;"" class=""head"">สินค้า</td>" & _
                                       "<td class=""head"" style=""min-width:100px;width:100px;"">พิกัดสินค้า</td>" & _
                                       "<td style=""min-width:80px;width:80px;"" class=""head"">ปริมาณ/น้ำหนักสุทธิ (กก.)</td>" & _
                                       "<td style=""min-width:80px;width:80px;"" class=""head"">มูลค่า US$ (FOB)</td>" & _
                                       "<td class=""head"">ประเภทของน้ำหนักรวม</td>" & _
                                       "</tr>"
                        ' The summary row cells come from GetValueFromTag and are therefore
                        ' HTML-encoded; a missing field shows as an empty cell.
                        realdata = realdata & "<tr><td style=""width:30px;color:Blue;""><a href=""javascript:showproduct('product" & pc.ToString & "');void(0);"">view</a></td><td style=""width:30px;text-align:center;"">" & pc.ToString & "</td><td>" & GetValueFromTag(node, "product_name") & "</td><td style=""width:100px;text-align:center;"">" & GetValueFromTag(node, "tariff_code") & "</td><td style=""width:80px;text-align:center;"">" & GetValueFromTag(node, "net_weight") & "</td><td style=""text-align:center;width:80px;"">" & GetValueFromTag(node, "fob_amt") & "</td><td>" & GetValueFromTag(node, "fobdisplay") & "</td></tr>"
                        ' Opens the hidden detail row, cell and div. Every branch leaves them open
                        ' for the box 8 text that follows, and they are closed once per product
                        ' after that text.
                        realdata = realdata & "<tr id=""tr_product" & pc.ToString & """ class=""hide""><td colspan=""7"">"
                        realdata = realdata & "<div id=""product" & pc.ToString & """ class=""hide""><b>ใบรายการสินค้า</b><br />" & _
                                   "พิกัดสินค้า <span>" & GetValueFromTag(node, "tariff_code") & "</span> ชื่อสินค้า <span>" & GetValueFromTag(node, "product_name") & "</span><br />" & _
                                   "รายละเอียดสินค้า <span>" & GetValueFromTag(node, "product_description") & "</span><br />" & _
                                   "น้ำหนักสุทธิ <span>" & GetValueFromTag(node, "net_weight") & "</span> หน่วย <span>" & GetValueFromTag(node, "unit_code2") & "</span><br />" & _
                                   "มูลค่า US$ (FOB) <span>" & GetValueFromTag(node, "fob_amt") & "</span><br />" & _
                                   "<input type=""checkbox"" /> แสดง Gross Weight แยกตามรายการสินค้า <span></span> หน่วย <span></span><br/>" & _
                                   "<input type=""checkbox"" /> กรณีใช้ Invoice ต่างประเทศ <font color=""#f00000"">(ถ้าไม่ได้เลือก แสดง Gross Weight แยกตามรายการสินค้า กรุณาป้อน มูลค่า USD ต่างประเทศรายการแรกรายการเดียว)</font><br/>" & _
                                   "มูลค่า USD ต่างประเทศ <font color=""#f00000"">(ไม่ต้องใส่เครื่องหมาย % และ USD)</font> เช่น 3,456.5 <span></span><br/>" & _
                                   "เลือกประเภทของน้ำหนักรวมที่จะแสดงในช่องที่ 9 <span></span><br/>" & _
                                   "<br/><u><b>กรณีใช้ต้นทุนตนเอง</b></u><br />" & _
                                   "ผลการตรวจคุณสมบัติต้นทุนเลขที่ <span>" & GetValueFromTag(node, "check_asset") & "</span><br />" & _
                                   "ประเทศ <span>" & GetValueFromTag(node, "check_asset_country") & "</span> วันที่ <span>" & GetDate(GetValueFromTag(node, "check_asset_date")) & "</span><br />" & _
                                   "<br/><u><b>กรณีใช้ต้นทุนร่วม หรือใช้ต้นทุนของผู้อื่น</b></u><br />" & _
                                   "เลขประจำตัวผู้เสียภาษี <span>" & GetValueFromTag(node, "asset_shares_tax") & "</span> เลขที่ <span>" & GetValueFromTag(node, "asset_shares") & "</span><br />" & _
                                   "ประเทศ <span>" & GetValueFromTag(node, "asset_shares_country") & "</span> วันที่ <span>" & GetDate(GetValueFromTag(node, "asset_shares_date")) & "</span><br />" & _
                                   "<br/>* Marks <span>" & GetValueFromTag(node, "mark") & "</span><br />"
                    ElseIf document_type.ToUpper = "FORM4_4" Then
                        realdata_def = "<table border=""0"" cellpadding=""0"" cellspacing=""0"" style=""width:100%;margin:0px;margin-top:8px;""><tr>" & _
                                       "<td class=""head"" style=""width:30px;"">&nbsp;</td>" & _
                                       "<td style=""width:30px;"" class=""head"">ลำดับ</td>" & _
                                       "<td style=""min-width:300px;"" class=""head"">สินค้า</td>" & _
                                       "<td class=""head"" style=""min-width:100px;width:100px;"">พิกัดสินค้า</td>" & _
                                       "<td style=""min-width:80px;width:80px;"" class=""head"">ปริมาณ/น้ำหนักสุทธิ (กก.)</td>" & _
                                       "<td style=""min-width:80px;width:80px;"" class=""head"">มูลค่า US$ (FOB)</td>" & _
                                       "</tr>"
                        realdata = realdata & "<tr><td style=""width:30px;color:Blue;""><a href=""javascript:showproduct('product" & pc.ToString & "');void(0);"">view</a></td><td style=""width:30px;text-align:center;"">" & pc.ToString & "</td><td>" & GetValueFromTag(node, "product_name") & "</td><td style=""width:100px;text-align:center;"">" & GetValueFromTag(node, "tariff_code") & "</td><td style=""width:80px;text-align:center;"">" & GetValueFromTag(node, "net_weight") & "</td><td style=""text-align:center;width:80px;"">" & GetValueFromTag(node, "fob_amt") & "</td></tr>"
                        realdata = realdata & "<tr id=""tr_product" & pc.ToString & """ class=""hide""><td colspan=""6"">"
                        realdata = realdata & "<div id=""product" & pc.ToString & """ class=""hide""><b>ใบรายการสินค้า</b><br />" & _
                                   "พิกัดสินค้า <span>" & GetValueFromTag(node, "tariff_code") & "</span> ชื่อสินค้า <span>" & GetValueFromTag(node, "product_name") & "</span><br />" & _
                                   "รายละเอียดสินค้า <span>" & GetValueFromTag(node, "product_description") & "</span><br />" & _
                                   "น้ำหนักสุทธิ <span>" & GetValueFromTag(node, "net_weight") & "</span> หน่วย <span>" & GetValueFromTag(node, "unit_code2") & "</span><br />" & _
                                   "มูลค่า US$ (FOB) <span>" & GetValueFromTag(node, "fob_amt") & "</span><br />" & _
                                   "แสดงมูลค่า <span></span><br/>" & _
                                   "<br/><u><b>กรณีใช้ต้นทุนตนเอง</b></u><br />" & _
                                   "ผลการตรวจคุณสมบัติต้นทุนเลขที่ <span>" & GetValueFromTag(node, "check_asset") & "</span><br />" & _
                                   "ประเทศ <span>" & GetValueFromTag(node, "check_asset_country") & "</span> วันที่ <span>" & GetDate(GetValueFromTag(node, "check_asset_date")) & "</span><br />" & _
                                   "<br/><u><b>กรณีใช้ต้นทุนร่วม หรือใช้ต้นทุนของผู้อื่น</b></u><br />" & _
                                   "เลขประจำตัวผู้เสียภาษี <span>" & GetValueFromTag(node, "asset_shares_tax") & "</span> เลขที่ <span>" & GetValueFromTag(node, "asset_shares") & "</span><br />" & _
                                   "ประเทศ <span>" & GetValueFromTag(node, "asset_shares_country") & "</span> วันที่ <span>" & GetDate(GetValueFromTag(node, "asset_shares_date")) & "</span><br />" & _
                                   "<br/>* Marks <span>" & GetValueFromTag(node, "mark") & "</span><br />"
                        ' For FORM4_4 the import/domestic radio pair follows the Marks line and
                        ' comes before the box 8 list added below.
                        realdata = realdata & box8
                    Else
                        ' Every root other than FORM4 and FORM4_4 uses this layout, including
                        ' FORM4_2 and FORM4_5 and any unrecognised type.
                        realdata_def = "<table border=""0"" cellpadding=""0"" cellspacing=""0"" style=""width:100%;margin:0px;margin-top:8px;""><tr>" & _
                                       "<td class=""head"" style=""width:30px;"">&nbsp;</td>" & _
                                       "<td style=""width:30px;"" class=""head"">ลำดับ</td>" & _
                                       "<td style=""min-width:300px;"" class=""head"">สินค้า</td>" & _
                                       "<td class=""head"" style=""min-width:100px;width:100px;"">พิกัดสินค้า</td>" & _
                                       "<td style=""min-width:80px;width:80px;"" class=""head"">ปริมาณ/น้ำหนักสุทธิ (กก.)</td>" & _
                                       "<td style=""min-width:80px;width:80px;"" class=""head"">มูลค่า US$ (FOB)</td>" & _
                                       "</tr>"
                        realdata = realdata & "<tr><td style=""width:30px;color:Blue;""><a href=""javascript:showproduct('product" & pc.ToString & "');void(0);"">view</a></td><td style=""width:30px;text-align:center;"">" & pc.ToString & "</td><td>" & GetValueFromTag(node, "product_name") & "</td><td style=""width:100px;text-align:center;"">" & GetValueFromTag(node, "tariff_code") & "</td><td style=""width:80px;text-align:center;"">" & GetValueFromTag(node, "net_weight") & "</td><td style=""text-align:center;width:80px;"">" & GetValueFromTag(node, "fob_amt") & "</td></tr>"
                        realdata = realdata & "<tr id=""tr_product" & pc.ToString & """ class=""hide""><td colspan=""6"">"
                        realdata = realdata & "<div id=""product" & pc.ToString & """ class=""hide""><b>ใบรายการสินค้า</b><br />" & _
                                   "พิกัดสินค้า <span>" & GetValueFromTag(node, "tariff_code") & "</span> ชื่อสินค้า <span>" & GetValueFromTag(node, "product_name") & "</span><br />" & _
                                   "รายละเอียดสินค้า <span>" & GetValueFromTag(node, "product_description") & "</span><br />" & _
                                   "น้ำหนักสุทธิ <span>" & GetValueFromTag(node, "net_weight") & "</span> หน่วย <span>" & GetValueFromTag(node, "unit_code2") & "</span><br />" & _
                                   "มูลค่า US$ (FOB) <span>" & GetValueFromTag(node, "fob_amt") & "</span><br />" & _
                                   "<br/><u><b>กรณีใช้ต้นทุนตนเอง</b></u><br />" & _
                                   "ผลการตรวจคุณสมบัติต้นทุนเลขที่ <span>" & GetValueFromTag(node, "check_asset") & "</span><br />" & _
                                   "ประเทศ <span>" & GetValueFromTag(node, "check_asset_country") & "</span> วันที่ <span>" & GetDate(GetValueFromTag(node, "check_asset_date")) & "</span><br />" & _
                                   "<br/><u><b>กรณีใช้ต้นทุนร่วม หรือใช้ต้นทุนของผู้อื่น</b></u><br />" & _
                                   "เลขประจำตัวผู้เสียภาษี <span>" & GetValueFromTag(node, "asset_shares_tax") & "</span> เลขที่ <span>" & GetValueFromTag(node, "asset_shares") & "</span><br />" & _
                                   "ประเทศ <span>" & GetValueFromTag(node, "asset_shares_country") & "</span> วันที่ <span>" & GetDate(GetValueFromTag(node, "asset_shares_date")) & "</span><br />" & _
                                   "<br/>* Marks <span>" & GetValueFromTag(node, "mark") & "</span><br />"
                        realdata = realdata & box8
                    End If

                    ' Appends the box 8 rule list inside the still-open div. For FORM4, FORM4_4
                    ' and FORM4_2 every radio is unticked and the empty spans stay blank; only
                    ' FORM4_5 ticks a choice from the data.
                    If document_type.ToUpper = "FORM4" Then
                        realdata = realdata & "<br/><br/>ข้อมูลแสดงในช่อง 8 ของหนังสือรับรอง<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""WO"" สำหรับสินค้าที่ได้มาทั้งหมด หรือผลิตโดยใช้วัตถุดิบในไทย<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> """ & "<span></span>" & "%"" กฎสัดส่วนมูลค่าเพิ่มในภูมิภาคไม่น้อยกว่า 40 %<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""CC"" เปลี่ยนแปลงในระดับตอน ระดับ 2 หลัก<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""CTH"" เปลี่ยนแปลงในระดับประเภทระดับ 4 หลัก<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""CTSH"" เปลี่ยนแปลงในระดับประเภทแยกย่อย ระดับ 6 หลัก<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""SP"" Specific Processes กระบวนการผลิตที่เฉพาะเจาะจง<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""PC" & "<span></span>%" & """ Partial Cumulation วัตถุดิบมีแหล่งกำเนิดจากประเทศสมาชิกนั้น<br/>" & _
                                              "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;สัดส่วนเท่ากับหรือมากกว่าร้อยละ 20 ไม่เกินร้อยละ 39"


                    ElseIf document_type.ToUpper = "FORM4_4" Then
                        realdata = realdata & "<br/><br/>ข้อมูลแสดงในช่อง 8 ของหนังสือรับรอง<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""WO"" สำหรับสินค้าที่ได้มาทั้งหมด หรือผลิตโดยใช้วัตถุดิบในไทย<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""PS"" เป็นวัสดุที่นำเข้าจากต่างประเทศ<br/>"

                    ElseIf document_type.ToUpper = "FORM4_2" Then
                        realdata = realdata & "<br/>ข้อมูลแสดงในช่อง 8 ของหนังสือรับรอง<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""X"" สำหรับสินค้าที่ได้มาทั้งหมดหรือผลิตโดยใช้วัตถุดิบในไทย<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> """ & "<span></span>" & "%"" กฎสัดส่วนมูลค่าเพิ่มในภูมิภาคไม่น้อยกว่าร้อยละ 40<br/>"
                        realdata = realdata & "<span></span> *** ช่องป้อน SINGLE COUNTRY CONTENT<br/>"
                        realdata = realdata & "<input disabled=""true"" type=""radio""/> ""Product Specific Rules"" กรณีใช้กระบวนการผลิตที่เฉพาะเจาะจง<br/>"
                    ElseIf document_type.ToUpper = "FORM4_5" Then
                        ' Only one of the three holds the checked attribute, and an unmatched
                        ' value leaves all three empty so that no radio is ticked.
                        Dim chk0 As String = ""
                        Dim chk1 As String = ""
                        Dim chk2 As String = ""
                        ' The value is upper-cased before matching, so "pe" ticks the PE radio.
                        ' Because FORM4_5 also passes through the default branch above, a WO/PE/PS
                        ' value leaves box8 empty there.
                        Select Case GetValueFromTag(node, "material_type").ToUpper
                            Case "WO"
                                chk0 = "checked=""true"""
                            Case "PE"
                                chk1 = "checked=""true"""
                            Case "PS"
                                chk2 = "checked=""true"""
                        End Select
                        realdata = realdata & "<br/><br/>ข้อมูลแสดงในช่อง 8 ของหนังสือรับรอง<br/>"
                        realdata = realdata & "<input disabled=""true"" " & chk0 & " type=""radio""/> ""WO"" สำหรับสินค้าที่ได้มาทั้งหมด หรือผลิตโดยใช้วัตถุดิบในไทย<br/>"
                        realdata = realdata & "<input disabled=""true"" " & chk1 & " type=""radio""/> ""PE"" สินค้าที่ผลิตโดยใช้วัตถุดิบนำเข้าที่มีการแปรสภาพในประเทศอย่างเพียงพอจนถือเป็นถิ่นกำเนิดในประเทศ<br/>"
                        realdata = realdata & "<input disabled=""true"" " & chk2 & " type=""radio""/> ""PS"" เป็นวัสดุที่นำเข้าจากต่างประเทศ"

                    End If

                    ' Closes the div, cell and row opened for this product, whichever branch ran.
                    realdata = realdata & "</div></td></tr>"
                    pc += 1
                Next

                ' An empty product list leaves realdata empty, so the template gets the red notice
                ' instead of a header-only table.
                If realdata <> "" Then
                    html_source = html_source.Replace("{product_detail}", realdata_def & realdata & "</table>")
                Else
                    html_source = html_source.Replace("{product_detail}", "<font color=""#f00000"">* ไม่พบข้อมูลรายการสินค้า</font>")
                End If

                'Display File attach pdf
                realdata = ""
                ' Attachment table header. Each non-blank AttachDetail file becomes one row with
                ' its type label, a link and its description.
                realdata_def = "<table border=""0"" cellpadding=""0"" cellspacing=""0""><tr><td class=""head"">ประเภท</td><td class=""head"">ชื่อไฟล์เอกสารแนบ</td><td class=""head""></td><td class=""head"">คำอธิบาย</td></tr>"

                Dim detailNodes As Xml.XmlNodeList = xmlDoc.GetElementsByTagName("AttachDetail")
                For Each node As Xml.XmlNode In detailNodes
                    ' A file_name made only of spaces is skipped. A missing file_name,
                    ' document_type or document_description child gives Nothing, and the resulting
                    ' exception aborts the whole fill through the outer Catch.
                    If node("file_name").InnerText.Replace(" ", "") <> "" Then
                        ' The link target is GlobalConfig.XMLPath joined directly to the file name
                        ' and HTML-encoded, and it opens in a new window.
                        realdata = realdata & "<tr><td>" & _
                                          GetDocType(node("document_type").InnerText) & "</td><td>" & _
                                          "<a title=""View"" target=""_blank"" href=""" & System.Net.WebUtility.HtmlEncode(GlobalConfig.XMLPath & node("file_name").InnerText) & """>" & System.Net.WebUtility.HtmlEncode(node("file_name").InnerText) & "</a>" & "</td><td>" & _
                                          "</td><td>" & System.Net.WebUtility.HtmlEncode(node("document_description").InnerText) & "</td></tr>"
                    End If
                Next

                If realdata <> "" Then
                    html_source = html_source.Replace("{file_pdf_attach}", realdata_def & realdata & "</table>")
                Else
                    html_source = html_source.Replace("{file_pdf_attach}", "<font color=""#f00000"">* ไม่พบไฟล์เอกสารแนบ</font>")
                End If

                realdata = ""
                realdata_def = "<table border=""0"" cellpadding=""0"" cellspacing=""0"" style=""margin:0px;margin-top:8px;""><tr>" & _
                               "<td class=""head"">รายการ</td>" & _
                               "<td class=""head"">ข้อมูล</td>" & _
                               "</tr>"
                ' Each InvoiceDetail becomes a numbered block, numbered from 1, that lists every
                ' child element as a name/value row, so new child tags appear without code
                ' changes.
                Dim InvoiceList As Xml.XmlNodeList = xmlDoc.GetElementsByTagName("InvoiceDetail")
                Dim InvoiceNo As Integer = 1
                For Each node As Xml.XmlNode In InvoiceList
                    realdata = realdata & "<tr><td colspan=""2"" align=""center""><b>รายการที่ " & InvoiceNo.ToString & "</b></td></tr>"
                    For Each child As Xml.XmlNode In node.ChildNodes
                        realdata = realdata & "<tr>" & _
                                              "<td>" & System.Net.WebUtility.HtmlEncode(child.Name) & "</td>" & _
                                              "<td>" & GetValueFromTag(child, child.Name) & "</td>" & _
                                              "</tr>"
                    Next
                    ' A grey blank row separates one invoice block from the next.
                    realdata = realdata & "<tr><td style=""background:#efefef"">&nbsp;</td><td style=""background:#efefef"">&nbsp;</td></tr>"
                    InvoiceNo += 1
                Next

                If realdata <> "" Then
                    html_source = html_source.Replace("{invoice_detail_ext}", realdata_def & realdata & "</table>")
                Else
                    html_source = html_source.Replace("{invoice_detail_ext}", "<font color=""#f00000"">* ไม่พบข้อมูลรายละเอียด Invoice</font>")
                End If

                ' Replaces the page with the filled source. This raises DocumentCompleted again,
                ' and that later event sees isReload already False.
                Me.WebBrowser1.DocumentText = html_source
                Me.WebBrowser1.Focus()

                xmlDoc = Nothing
                Me.isReload = False
            Catch ex As Exception
                ' Any failure while loading or filling reports its message, and the template stays
                ' on screen with its placeholders unfilled.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reparses the node's outer XML as its own document and returns the HTML-encoded text of the
    ''' first element named node_name, which may be the node itself. A Nothing node, a missing tag
    ''' or a parse failure all return "".
    ''' </summary>
    Private Function GetValueFromTag(ByVal node As Xml.XmlNode, ByVal node_name As String) As String
        Dim result As String = ""
        Try
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.LoadXml(node.OuterXml)
            result = System.Net.WebUtility.HtmlEncode(xmlDoc.GetElementsByTagName(node_name).Item(0).InnerText)
        Catch ex As Exception
            result = ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The value is expected as yyyyMMdd. A year below 1900 gets 543 added, so a year field of 1500
    ''' becomes 2043. Nothing, DBNull, a length other than 8, a non-numeric year or an unparsable
    ''' date give "". Parsing and the "d/M/yyyy" output use
    ''' the current culture, so the day/month order and the calendar come from it.
    ''' </summary>
    Private Function GetDate(ByVal obj As Object) As String
        Dim result As String
        If Not IsDBNull(obj) Then
            Dim str_date As String = Convert.ToString(obj)
            If (str_date.Trim.Length = 8) Then
                Dim y, m, d As String
                y = str_date.Substring(0, 4)
                m = str_date.Substring(4, 2)
                d = str_date.Substring(6, 2)
                Try
                    ' A CLng failure on a non-numeric year is caught below. For example,
                    ' "14560301" becomes year 1999 and is parsed from "01/03/1999".
                    If (CLng(y) < 1900) Then
                        Dim longYear As Int64 = (CLng(y) + 543)
                        y = longYear.ToString
                    End If
                    ' The text is assembled day/month/year, so the current culture must read that
                    ' order for the intended date to result.
                    Dim newDate As Date = Convert.ToDateTime(d & "/" & m & "/" & y)
                    result = newDate.ToString("d/M/yyyy")
                Catch ex As Exception
                    result = ""
                End Try
            Else
                result = ""
            End If
        Else
            result = ""
        End If
        Return result
    End Function

    ''' <summary>
    ''' Maps the attachment type code "0", "1" or "2" to its fixed label. Any other code, including
    ''' an empty one, returns the default error label.
    ''' </summary>
    Private Function GetDocType(ByVal value As String) As String
        Dim result As String = "--ประเภทเอกสารไม่ถูกต้อง--"
        Select Case value
            Case "0"
                result = "ใบกำกับสินค้า (Invoice)"
            Case "1"
                result = "หลักฐานแสดงการส่งสินค้า (B/L หรือ AWB)"
            Case "2"
                result = "อื่นๆ"
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Maps ship_by codes "0" to "4" to fixed labels; anything else returns the default error
    ''' label.
    ''' </summary>
    Private Function GetShipBy(ByVal value As String) As String
        Dim result As String = "--ประเภทไม่ถูกต้อง--"
        Select Case value
            Case "0"
                result = "เรือ"
            Case "1"
                result = "เครื่องบิน"
            Case "2"
                result = "ทางบก"
            Case "3"
                result = "ไปรษณีย์"
            Case "4"
                result = "นำติดตัว"
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Maps bill_type codes "0" to "3" to fixed labels; anything else returns the default error
    ''' label.
    ''' </summary>
    Private Function GetBillType(ByVal value As String) As String
        Dim result As String = "--ประเภทใบตราส่งสินค้าไม่ถูกต้อง--"
        Select Case value
            Case "0"
                result = "B/L"
            Case "1"
                result = "AWB"
            Case "2"
                result = "ใบรับไปรษณีย์"
            Case "3"
                result = "อื่นๆ"
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Public so that page script can call it through ObjectForScripting. It shows the value in a
    ''' modal frmEditValue and disposes the dialog when it closes, and nothing is read back from it.
    ''' </summary>
    Public Sub edit_data(ByVal value As String)
        Dim frmEdit As New frmEditValue
        frmEdit.txtXmlValue.Text = value
        frmEdit.ShowDialog()
        frmEdit.Dispose()
    End Sub

    Private Sub frmPreview_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape arrives as character 27, which equals Keys.Escape, so pressing Escape closes the
        ' form.
        If Asc(e.KeyChar) = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Exposes this form to the page's script, which needs the class to be COM-visible, before
        ' the template is loaded.
        WebBrowser1.ObjectForScripting = Me
        Preview_Data(Me.FormType, Me.XmlFilename)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab index 1 shows the raw XML file. The file is reloaded from XmlFilename each time that
        ' tab is selected.
        If TabControl1.SelectedIndex = 1 Then
            Me.WebBrowser2.Navigate(XmlFilename)
        End If
    End Sub

    Private Sub TabControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TabControl1.KeyDown
        If e.KeyData = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The browser controls take keystrokes before the form does, so each one checks for Escape
    ''' itself in order to close the form.
    ''' </summary>
    Private Sub WebBrowser1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles WebBrowser1.PreviewKeyDown
        If e.KeyData = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub WebBrowser2_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles WebBrowser2.PreviewKeyDown
        If e.KeyData = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
