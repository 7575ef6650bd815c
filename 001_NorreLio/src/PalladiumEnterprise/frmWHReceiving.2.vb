' Submits a recorded GRV to the vendor's eCommerce endpoint, and handles the revision-number
' picker on the receiving form. On submit, the vendor's endpoint and credentials are read from
' tblVendECom and decrypted. The GRV header, lines and serial rows are then written to a
' timestamped XML file under the user's application data folder, and that file's text is POSTed to
' the endpoint; the reply text decides between success and the error shown. Both handlers share
' the form's connection cn, opening it when needed and closing it afterwards. Picking any revision
' other than the last one in the combo box opens that revision in a modal frmGRVReceiving.
Imports System.IO
Imports Palladium.Common.Shared
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the GRV XML from the database, posts it and reports the outcome. Failures before the
    ''' upload, including the InvalidUserOperationException thrown for a missing vendor setup, end
    ''' in the outer Catch, which closes the progress dialog and shows the error dialog; Finally
    ''' always tries to close cn.
    ''' </summary>
    Private Sub btnSubmit_Click(sender As Object, e As EventArgs)
        ' An enabled Record button is taken to mean the GRV is not recorded yet, so submission
        ' stops here before any database or file work.
        If btnRecord.Enabled = True Then
            MessageBox.Show("The GRV needs to be recorded first before submitting can be done.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Created before the Try so that both Catch blocks can close it.
        Dim progressDialog As New frmProgressDialog
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            progressDialog.proStatusBar.Value = 0
            progressDialog.lblStatus.Text = "Fetching URL Details...."
            progressDialog.Show()
            ' DoEvents lets the dialog repaint, since all of this work runs on the UI thread.
            Application.DoEvents()

            Dim strIP As String = ""
            Dim strERPPartNumber As String = ""
            Dim strCustPassword As String = ""
            Dim strERPPassword As String = ""
            ' Endpoint details are looked up by the vendor number in txtVendNumber; only the first
            ' matching row is read.
            Dim sqlComGetURLInfo As New SqlClient.SqlCommand("SELECT strURL, strERPAccountNo, strERPPassword, strCustPassword FROM tblVendECom WHERE " & _
                                                             "strVendName = @SQVendName", cn)
            sqlComGetURLInfo.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
            Using sqlRdrGetURLInfo As SqlClient.SqlDataReader = sqlComGetURLInfo.ExecuteReader
                ' No row means the vendor has no eCommerce setup; the exception goes to the outer
                ' Catch, and nothing is written or sent.
                If sqlRdrGetURLInfo.HasRows = False Then Throw New InvalidUserOperationException(String.Concat("eCommerce not setup for the vendor."))
                sqlRdrGetURLInfo.Read()
                ' The URL and both passwords are stored encrypted and decrypted with the same
                ' ownership key; column 1 is used as stored.
                strIP = EncryptionHelper.DecryptString(sqlRdrGetURLInfo.Item(0), SystemVariables.PL_EncryptKeyOwnership)
                strERPPartNumber = sqlRdrGetURLInfo.Item(1)
                strERPPassword = EncryptionHelper.DecryptString(sqlRdrGetURLInfo.Item(2), SystemVariables.PL_EncryptKeyOwnership)
                strCustPassword = EncryptionHelper.DecryptString(sqlRdrGetURLInfo.Item(3), SystemVariables.PL_EncryptKeyOwnership)
                sqlRdrGetURLInfo.Close()
            End Using

            progressDialog.lblStatus.Text = "Fetching GRV Data...."
            Application.DoEvents()
            ' Header query: one row per GRV document, with a literal type 'GR' and an empty
            ' location so the XML always carries those elements.
            Dim sqlComGRV As New SqlClient.SqlCommand("SELECT tblOrderDocPG.strOrdPGDocID, 'GR' strType, tblOrderDocPG.strOrdPDocID, " & _
                                                      "tblOrderDocPG.dteJournalDate, tblOrderDocPG.strUserName, '' strLocation FROM " & _
                                                      "tblOrderDocPG WHERE strOrdPGDocID = @SQDocNumber", cn)
            sqlComGRV.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' Lines are joined by line number to the lines of the purchase order that this GRV
            ' header points to, so qty2 carries the order's remaining buy quantity beside the
            ' received quantity. Rows flagged bitDiscountTax are left out.
            Dim sqlComGRVDT As New SqlClient.SqlCommand("SELECT tblOrderDocPGDT.strOrdPGDocID, tblOrderDocPGDT.intLineNo, " & _
                                                        "tblOrderDocPGDT.strPartNumber, tblOrderDocPGDT.decBuyQty , " & _
                                                        "tblOrderDocPDT.decBuyQtyRemain FROM tblOrderDocPGDT " & _
                                                        "INNER JOIN tblOrderDocPDT ON tblOrderDocPGDT.intLineNo = tblOrderDocPDT.intLineNo " & _
                                                        "AND tblOrderDocPDT.strOrdPDocID = (SELECT strOrdPDocID FROM tblOrderDocPG WHERE " & _
                                                        "strOrdPGDocID = @SQDocNumber) WHERE tblOrderDocPGDT.bitDiscountTax = 0 AND " & _
                                                        "strOrdPGDocID = @SQDocNumber", cn)
            sqlComGRVDT.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' Uses the same bitDiscountTax filter as the line query, so the count matches the rows
            ' the lines loop will step through.
            Dim sqlComGRVDTRowCount As New SqlClient.SqlCommand("SELECT COUNT(intLineNo) FROM " & _
                                                                "tblOrderDocPGDT WHERE bitDiscountTax = 0 AND strOrdPGDocID = @SQDocNumber", cn)
            sqlComGRVDTRowCount.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' Serial rows take the part number from the GRV line and the remaining quantity from
            ' the matching order line; unlike the line query, there is no bitDiscountTax filter
            ' here.
            Dim sqlComGRVSerial As New SqlClient.SqlCommand("SELECT tblOrderDocPGDTSerial.strOrdPGDocID, tblOrderDocPGDTSerial.intLineNo, " & _
                                                            "tblOrderDocPGDT.strPartNumber, tblOrderDocPGDTSerial.strSerialNumber, " & _
                                                            "tblOrderDocPGDTSerial.decQty, tblOrderDocPDT.decBuyQtyRemain FROM " & _
                                                            "tblOrderDocPGDTSerial INNER JOIN tblOrderDocPGDT ON tblOrderDocPGDTSerial.strOrdPGDocID = " & _
                                                            "tblOrderDocPGDT.strOrdPGDocID AND tblOrderDocPGDTSerial.intLineNo = " & _
                                                            "tblOrderDocPGDT.intLineNo INNER JOIN tblOrderDocPDT ON " & _
                                                            "tblOrderDocPGDT.intLineNo = tblOrderDocPDT.intLineNo AND " & _
                                                            "tblOrderDocPDT.strOrdPDocID = (SELECT strOrdPDocID FROM tblOrderDocPG WHERE " & _
                                                            "strOrdPGDocID = @SQDocNumber) WHERE tblOrderDocPGDTSerial." & _
                                                            "strOrdPGDocID = @SQDocNumber", cn)
            sqlComGRVSerial.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim iRowCount As Integer = sqlComGRVDTRowCount.ExecuteScalar
            progressDialog.proStatusBar.Value = 0
            ' Allows one tick per header row plus one per line. For a GRV with 3 eligible lines
            ' the maximum is 4; serial rows do not advance the bar.
            progressDialog.proStatusBar.Maximum = iRowCount + 1

            progressDialog.lblStatus.Text = "Generating GRV File...."
            Application.DoEvents()

            Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Palladium\XML\"
            ' The name is the document number, an underscore, then the year, month, day, hour,
            ' minute, second and two fraction digits, so that each run gets a different name.
            Dim strFile As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Palladium\XML\" & _
                                    txtDocNumber.Text & "_" & Format(Now(), "yyyyMMddhhmmssff") & ".xml"

            ' CreateDirectory also creates any missing parent folders.
            If Directory.Exists(strPath) = False Then Directory.CreateDirectory(strPath)

            Dim XWTransactions As Xml.XmlTextWriter = Nothing
            ' Passing Nothing for the encoding makes XmlTextWriter write UTF-8 and leave the
            ' encoding attribute out of the declaration.
            XWTransactions = New Xml.XmlTextWriter(strFile, Nothing)
            ' If writing fails, the writer is closed, the partial file is deleted and the error is
            ' rethrown to the outer Catch, so a half-written file is never sent.
            Try

            XWTransactions.Formatting = Xml.Formatting.Indented
            XWTransactions.Indentation = 4
            XWTransactions.IndentChar = " "c
            XWTransactions.WriteStartDocument(False)
            ' The root element xdoc holds three sections in order (transactions, lines, serialno);
            ' each section is closed by the WriteEndElement that follows its reader loop.
            XWTransactions.WriteStartElement("xdoc")
            XWTransactions.WriteStartElement("transactions")
            Using sqlRdrGRV As SqlClient.SqlDataReader = sqlComGRV.ExecuteReader
                While sqlRdrGRV.Read
                    progressDialog.proStatusBar.Value += 1
                    Application.DoEvents()
                    XWTransactions.WriteStartElement("transaction")
                    XWTransactions.WriteStartElement("docno")
                    XWTransactions.WriteValue(CStr(sqlRdrGRV(0)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("type")
                    XWTransactions.WriteValue(CStr(sqlRdrGRV(1)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("ponumber")
                    XWTransactions.WriteValue(CStr(sqlRdrGRV(2)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("docdate")
                    XWTransactions.WriteValue(CDate(sqlRdrGRV(3)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("username")
                    XWTransactions.WriteValue(CStr(sqlRdrGRV(4)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("location")
                    XWTransactions.WriteValue(CStr(sqlRdrGRV(5)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteEndElement()
                End While
                sqlRdrGRV.Close()
            End Using
            XWTransactions.WriteEndElement()

            XWTransactions.WriteStartElement("lines")
            Using sqlRdrGRVDT As SqlClient.SqlDataReader = sqlComGRVDT.ExecuteReader
                While sqlRdrGRVDT.Read
                    progressDialog.proStatusBar.Value += 1
                    Application.DoEvents()
                    XWTransactions.WriteStartElement("line")
                    XWTransactions.WriteStartElement("docno")
                    XWTransactions.WriteValue(CStr(sqlRdrGRVDT(0)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("lineno")
                    XWTransactions.WriteValue(CInt(sqlRdrGRVDT(1)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("partnumber")
                    XWTransactions.WriteValue(CStr(sqlRdrGRVDT(2)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("qty1")
                    XWTransactions.WriteValue(CDec(sqlRdrGRVDT(3)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("qty2")
                    XWTransactions.WriteValue(CDec(sqlRdrGRVDT(4)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteEndElement()
                End While
                sqlRdrGRVDT.Close()
            End Using
            XWTransactions.WriteEndElement()

            ' The name serialno is used both for this section and for the field inside each of its
            ' line elements.
            XWTransactions.WriteStartElement("serialno")
            Using sqlRdrGRVSerial As SqlClient.SqlDataReader = sqlComGRVSerial.ExecuteReader
                While sqlRdrGRVSerial.Read
                    Application.DoEvents()
                    XWTransactions.WriteStartElement("line")
                    XWTransactions.WriteStartElement("docno")
                    XWTransactions.WriteValue(CStr(sqlRdrGRVSerial(0)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("lineno")
                    XWTransactions.WriteValue(CInt(sqlRdrGRVSerial(1)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("partnumber")
                    XWTransactions.WriteValue(CStr(sqlRdrGRVSerial(2)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("serialno")
                    XWTransactions.WriteValue(CStr(sqlRdrGRVSerial(3)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("qty1")
                    XWTransactions.WriteValue(CDec(sqlRdrGRVSerial(4)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteStartElement("qty2")
                    XWTransactions.WriteValue(CDec(sqlRdrGRVSerial(5)))
                    XWTransactions.WriteEndElement()
                    XWTransactions.WriteEndElement()
                End While
                sqlRdrGRVSerial.Close()
            End Using
            XWTransactions.WriteEndElement()

            XWTransactions.WriteEndElement()
            ' Closing flushes the XML to disk before the file is read back below.
            XWTransactions.Close()
            Catch
                XWTransactions.Close()
                File.Delete(strFile)
                Throw
            End Try

            Dim strURL As String = ""
            ' Credentials go in the query string, each passed through Uri.EscapeDataString so that
            ' characters such as & or = in a password cannot split the query. The key comes from
            ' strCustPassword, and AmUser comes from the strERPAccountNo column.
            strURL = "http://" & strIP & "/AM_Process_grv.Am" & _
                    "?key=" & Uri.EscapeDataString(strCustPassword) & _
                    "&AmUser=" & Uri.EscapeDataString(strERPPartNumber) & _
                    "&AmPw=" & Uri.EscapeDataString(strERPPassword)

            Try
                progressDialog.proStatusBar.Value = 0
                ' The upload phase advances the bar twice, so a GRV with no eligible lines
                ' (maximum 1) is raised to 2; one or more lines already gives 2 or more.
                If progressDialog.proStatusBar.Maximum < 2 Then progressDialog.proStatusBar.Maximum = 2
                progressDialog.lblStatus.Text = "Connecting to URL...."
                Application.DoEvents()
                ' The XML is read back as text and sent as UTF-8 bytes; If(fileContents, "")
                ' guards against Nothing.
                Dim fileReader As StreamReader = File.OpenText(strFile)
                Dim fileContents As String = fileReader.ReadToEnd
                fileReader.Close()

                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(If(fileContents, ""))
                Dim request As Net.HttpWebRequest = Net.WebRequest.Create(strURL)

                progressDialog.lblStatus.Text = "Connected to URL...."
                progressDialog.proStatusBar.Value += 1
                Application.DoEvents()

                request.ContentType = "application/x-www-form-urlencoded"
                ' ContentLength must equal the number of bytes written to the request stream, so
                ' it is taken from the byte array, not from the string length.
                request.ContentLength = data.Length
                request.Method = "POST"
                request.AllowAutoRedirect = False
                ' Timeout is in milliseconds, so the request waits at most 10 seconds.
                request.Timeout = 10000

                progressDialog.lblStatus.Text = "Sending GRV File to URL...."
                progressDialog.proStatusBar.Value += 1
                Application.DoEvents()
                Dim newStream As Stream = request.GetRequestStream
                newStream.Write(data, 0, data.Length)
                ' Closing the request stream completes the body before GetResponse is called.
                newStream.Close()

                Dim webresponse As Net.HttpWebResponse = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
                Dim responseContent As String = New StreamReader(webresponse.GetResponseStream()).ReadToEnd
                webresponse.Close()
                ' Success is any reply that contains UPDATED anywhere; otherwise the first three
                ' characters choose the error message.
                If responseContent.Contains("UPDATED") Then
                Else
                    ' Codes are matched as three characters, so single-digit codes include their
                    ' trailing space. A reply starting "-10" matches the -10 case, while "-1 "
                    ' matches -1. Anything else, including an empty reply, falls to Case Else.
                    Select Case Mid(responseContent, 1, 3)
                        Case "-1 "
                            Throw New InvalidUserOperationException(String.Concat("Invalid Palladium Key"))
                        Case "-2 "
                            Throw New InvalidUserOperationException(String.Concat("Invalid ERP Account Number"))
                        Case "-3 "
                            Throw New InvalidUserOperationException(String.Concat("Invalid ERP Account Password"))
                        Case "-4 "
                            Throw New InvalidUserOperationException(String.Concat("Accountmate SQL Error"))
                        Case "-5 "
                            Throw New InvalidUserOperationException(String.Concat("No Such ERP Account Number on Accountmate"))
                        Case "-6 "
                            Throw New InvalidUserOperationException(String.Concat("Authentication Failure (Key Not Registered)"))
                        Case "-7 "
                            Throw New InvalidUserOperationException(String.Concat("No Record Found"))
                        Case "-8 "
                            Throw New InvalidUserOperationException(String.Concat("Invalid XML"))
                        Case "-9 "
                            Throw New InvalidUserOperationException(String.Concat("Accountmate is not Setup Correctly"))
                        Case "-10"
                            Throw New InvalidUserOperationException(String.Concat("GRV Already Processed"))
                        Case Else
                            Throw New InvalidUserOperationException(String.Concat("Unsuccessful - No File Returned From URL"))
                    End Select
                End If

160:            progressDialog.Close()
                ' Reached only when the reply contained UPDATED, since every other path throws.
                MessageBox.Show("GRV Submittion was Successfull", "GRV e-Submit", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                ' Upload errors are shown here rather than in the outer Catch, so execution
                ' carries on below and the temporary XML file is still deleted.
                progressDialog.Close()
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try

            XWTransactions.Close()
            XWTransactions = Nothing

            ' The temporary XML file is removed whether the upload succeeded or its error was
            ' shown above.
            File.Delete(strFile)
        Catch ex As Exception
            progressDialog.Close()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closing is wrapped so that a failure to close cannot replace an error already
                ' shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Owner-draw handler that draws each item's text and shows a tooltip with the highlighted
    ''' revision's label. e.Index is -1 when there is no item to draw, and then nothing is drawn.
    ''' </summary>
    Private Sub cboRevisionNumbers_DrawItem(sender As Object, e As DrawItemEventArgs)
        If e.Index <> -1 Then
            ' The tooltip sits 30 pixels right of the combo box and below it, 105 pixels plus 10
            ' per item index. For example, item 2 appears 125 pixels under the box's bottom edge.
            Dim location As New Point(cboRevisionNumbers.Location.X + 30, cboRevisionNumbers.Location.Y + cboRevisionNumbers.Height + (105 + (e.Index * 10)))
            '-- If the item is selected then we will display the revision number's description
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                '-- Display the revision numbers description if available
                If cboRevisionNumbers.Items(e.Index).ToString = "1" Then
                    ' Revision 1 is labelled as the original document; every other revision shows
                    ' its own number.
                    ToolTip.Show("Original Document", Me, location)
                Else
                    ToolTip.Show(cboRevisionNumbers.Items(e.Index).ToString, Me, location)
                End If
            Else
                ' Hiding the tooltip on any item that is not selected clears it as the highlight
                ' moves.
                ToolTip.Hide(cboRevisionNumbers)
            End If
            e.DrawBackground()
            ' The text is drawn in black at the item's top-left corner, after the background.
            e.Graphics.DrawString(cboRevisionNumbers.Items(e.Index).ToString, e.Font, Brushes.Black, New Point(e.Bounds.X, e.Bounds.Y))
        End If
    End Sub

    ''' <summary>
    ''' Opens a chosen earlier revision of this document; selecting the last item in the list opens
    ''' nothing.
    ''' </summary>
    Private Sub cboRevisionNumbers_SelectedIndexChanged(sender As Object, e As EventArgs)
        If cboRevisionNumbers.SelectedItem IsNot Nothing Then
            Dim strRevNumbers As New List(Of String)
            Dim bHigher As Boolean = False
            ' Any index except the last counts as an earlier revision.
            If cboRevisionNumbers.SelectedIndex <> cboRevisionNumbers.Items.Count - 1 Then bHigher = True
            ' Sets the form's intModule field, which stays set after this handler, and uses it to
            ' filter tblInvoiceDocREV.
            intModule = 11
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Loads every revision number recorded for this document and module into
            ' strRevNumbers.
            Dim sqlCom As New SqlClient.SqlCommand("SELECT intRevisionNumber FROM tblInvoiceDocREV WHERE strInvDocID = " & _
                                                   "@SQDocID AND intModule = @intModule", cn)
            sqlCom.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            sqlCom.Parameters.AddWithValue("@intModule", intModule)
            Using sqlRdr As SqlClient.SqlDataReader = sqlCom.ExecuteReader
                While sqlRdr.Read
                    strRevNumbers.Add(CType(sqlRdr(0), Integer))
                End While
                sqlRdr.Close()
            End Using
            ' The connection is closed before the modal form opens.
            If cn.State <> ConnectionState.Closed Then cn.Close()
            If bHigher Then
                ' The selected item's text must parse as an Integer. It is passed with the
                ' document number, "Receiving" and the vendor number to the GRV form, which is
                ' shown modally.
                Dim intSelBatch As Integer = CType(cboRevisionNumbers.SelectedItem.ToString, Integer)
                Dim frmGRV As New frmGRVReceiving(txtDocNumber.Text, intSelBatch, "Receiving", txtVendNumber.Text)
                frmGRV.ShowDialog()
            End If
        End If
    End Sub

End Class
End Namespace
