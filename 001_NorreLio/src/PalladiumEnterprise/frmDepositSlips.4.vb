' Runs navigation, e-submission and currency handling for the deposit slip form, and all of it
' shares the connection field cn. Each database method opens cn only if it is not already open and
' closes it in its Finally block, so no method leaves it open. Previous and next look up the
' neighbouring document ID, clear the form and load that document. Submit checks that the slip is
' recorded and that no invoice documents are still unsent. It then writes the slip's lines to a
' temporary XML file, posts that file and turns the reply's leading code into an error. The
' currency methods show or hide the exchange-rate controls and fill in the latest rate up to the
' slip date.
Imports System.Data.SqlClient
Imports System.Xml
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers
Imports Palladium.Common.Shared
Imports Palladium.Controls
Imports NorreLio.Palladium

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmDepositSlips
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the highest strDepDocID below the number shown, comparing as strings. For example,
    ''' "DS0011" steps back to "DS0010". When nothing is lower, MAX returns NULL, and assigning
    ''' DBNull to a String throws InvalidCastException, which is reported as "No further documents
    ''' found".
    ''' </summary>
    Private Sub mnuNavPreviousNumber_Click(sender As Object, e As EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdSQL As New SqlCommand

            cmdSQL.Connection = cn
            cmdSQL.CommandText = "SELECT MAX(strDepDocID) FROM tblDeposits WHERE (strDepDocID < @SQDocNumber)"
            cmdSQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim strDocNumber As String
            strDocNumber = cmdSQL.ExecuteScalar

            ' The neighbour is looked up before ClearForm, so the query uses the number still on
            ' screen. If ClearForm returns False, the move is abandoned and the current document
            ' stays loaded.
            If ClearForm(False) = False Then Exit Sub

            LoadDocument(strDocNumber)
        Catch ex As InvalidCastException
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors from closing are swallowed so they cannot hide the result or the error
                ' already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the previous-number handler: MIN over IDs greater than the current one. A NULL
    ''' result is reported as "No further documents found" in the same way.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(sender As Object, e As EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdSQL As New SqlCommand

            cmdSQL.Connection = cn
            ' For example, from "DS0010" this finds "DS0011", or the next ID in string order.
            cmdSQL.CommandText = "SELECT MIN(strDepDocID) FROM tblDeposits WHERE (strDepDocID > @SQDocNumber)"
            cmdSQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim strDocNumber As String
            strDocNumber = cmdSQL.ExecuteScalar

            If ClearForm(False) = False Then Exit Sub

            LoadDocument(strDocNumber)
        Catch ex As InvalidCastException
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub btnSubmit_EnabledChanged(sender As Object, e As EventArgs) Handles btnSubmit.EnabledChanged
        ' Keeps the File menu's Submit item enabled exactly when the toolbar button is.
        mnuFileSubmit.Enabled = btnSubmit.Enabled
    End Sub

    Private Sub btnSubmit_VisibleChanged(sender As Object, e As EventArgs) Handles btnSubmit.VisibleChanged
        ' One visibility flag drives the menu item, its toolbar twin and its separator together.
        mnuFileSubmit.Visible = btnSubmit.Visible
        tsmSubmit.Visible = btnSubmit.Visible
        tssSubmit.Visible = btnSubmit.Visible
    End Sub

    Private Sub mnuFileSubmit_Click(sender As Object, e As EventArgs) Handles mnuFileSubmit.Click, btnSubmit.Click
        ' An enabled Record button is taken to mean the slip has not been recorded yet, so
        ' submission is refused.
        If btnRecord.Enabled Then
            MessageBox.Show("The Deposit Slip Needs To Be Recorded First Before You Can Submit It To eCommerce.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim frmProgress As New frmProgressDialog

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqlcmd As SqlCommand

            Dim objSLCount As Object

            ' Counts rows in tblInvoiceDoc with intSentDoc = 0 and bitHistoryTrans = 0. Any
            ' positive count blocks the deposit submission.
            sqlcmd = New SqlCommand("SELECT COUNT(*) FROM tblInvoiceDoc WHERE intSentDoc = 0 AND bitHistoryTrans = 0", cn)

            objSLCount = sqlcmd.ExecuteScalar

            If IsNothing(objSLCount) = False And Len(CStr(objSLCount)) > 0 Then
                Dim intCount As Integer

                intCount = 0

                ' A count of 0 or a value that does not parse lets submission continue.
                If Integer.TryParse(objSLCount, intCount) = True AndAlso intCount > 0 Then
                    MessageBox.Show(String.Format("There Are Still {0} Documents That Needs To Be Submitted", intCount), "Outstanding Documents", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            frmProgress.proStatusBar.Value = 0
            frmProgress.lblStatus.Text = "Fetching URL Details...."
            frmProgress.Show()
            Application.DoEvents()

            Dim strURL As String
            Dim strCURL As String
            Dim strERPAccNumber As String
            Dim strERPAccPassword As String
            Dim strPDKey As String

            strURL = ""
            strERPAccNumber = ""
            strERPAccPassword = ""
            strPDKey = ""

            Dim sysClass As New clHDDInfo
            ' The key joins the GetSerialOrName result with the install key stripped of hyphens.
            ' For example, "AB12" with "1111-2222" gives "AB1211112222".
            strPDKey = sysClass.GetSerialOrName & Replace(mSysVariables.PL_InstallKey, "-", "")

            ' Only the first row of tblVendECom is used. The URL and the password are decrypted
            ' with the ownership key, while the account number is read as stored. An empty table
            ' raises "eCommerce not setup.", which the outer Catch shows.
            sqlcmd = New SqlCommand("SELECT TOP 1 strURL, strERPAccountNo, strERPPassword FROM tblVendECom", cn)

            Using sqlReader As SqlDataReader = sqlcmd.ExecuteReader
                If sqlReader.HasRows = False Then
                    Throw New InvalidUserOperationException("eCommerce not setup.")
                Else
                    sqlReader.Read()

                    strURL = EncryptionHelper.DecryptString(CType(sqlReader.Item(0), String), SystemVariables.PL_EncryptKeyOwnership)
                    strERPAccNumber = sqlReader.Item(1)
                    strERPAccPassword = EncryptionHelper.DecryptString(CType(sqlReader.Item(2), String), SystemVariables.PL_EncryptKeyOwnership)

                    sqlReader.Close()
                End If
            End Using

            frmProgress.lblStatus.Text = "Fetching Deposit Slip Data...."
            Application.DoEvents()

            Dim cmdSQL As New SqlCommand

            cmdSQL.CommandText = "SELECT tblDepositsA.intGLNumber, tblAccounts.strDesc, tblDepositsA.decAmount, tblDepositsA.intDept, tblAccounts.strField1 FROM tblAccounts INNER JOIN tblDepositsA ON tblAccounts.intGLNumber = tblDepositsA.intGLNumber WHERE tblDepositsA.strDepDocID = @SQDepDocID"
            cmdSQL.Connection = cn
            cmdSQL.Parameters.AddWithValue("@SQDepDocID", txtDocNumber.Text)

            Dim cmdSQL2 As New SqlCommand

            ' Uses the same join and filter as cmdSQL, so the count equals the number of lines the
            ' reader will return. It sizes the progress bar to that count plus one.
            cmdSQL2.CommandText = "SELECT COUNT(*) FROM tblAccounts INNER JOIN tblDepositsA ON tblAccounts.intGLNumber = tblDepositsA.intGLNumber WHERE tblDepositsA.strDepDocID = @SQDepDocID"
            cmdSQL2.Connection = cn
            cmdSQL2.Parameters.AddWithValue("@SQDepDocID", txtDocNumber.Text)

            Dim intLoop As Integer

            intLoop = cmdSQL2.ExecuteScalar

            frmProgress.proStatusBar.Value = 0
            frmProgress.proStatusBar.Maximum = intLoop + 1
            frmProgress.lblStatus.Text = "Generating Deposit Slip File...."
            Application.DoEvents()

            Dim strWorkPath As String

            strWorkPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Palladium\XML\"

            Dim strXMLFileName As String

            ' The file name is the document number plus a timestamp down to hundredths of a
            ' second. This keeps repeated submissions of one slip in separate files.
            strXMLFileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Palladium\XML\" & txtDocNumber.Text & "_" & Format(Now, "yyyyMMddhhmmssff") & ".xml"

            If IO.Directory.Exists(strWorkPath) = False Then
                IO.Directory.CreateDirectory(strWorkPath)
            End If

            Dim XDoc As XmlTextWriter

            XDoc = Nothing
            XDoc = New XmlTextWriter(strXMLFileName, Nothing)
            XDoc.Formatting = Formatting.Indented
            XDoc.Indentation = 4
            XDoc.IndentChar = " "

            Dim intRefNo As Integer

            ' Output shape: xdoc > deposit > one line element per deposit row, each holding
            ' bankno, refno, description, amount and date.
            XDoc.WriteStartDocument(False)

            XDoc.WriteStartElement("xdoc")
            XDoc.WriteStartElement("deposit")

            intRefNo = 0

            ' If any line fails to write, the writer is closed and the partial file deleted before
            ' the error is rethrown to the outer Catch.
            Try
                Using sqlReader As SqlDataReader = cmdSQL.ExecuteReader

                    Do While sqlReader.Read

                        frmProgress.proStatusBar.Value += 1
                        intRefNo += 1
                        Application.DoEvents()

                        XDoc.WriteStartElement("line")
                        XDoc.WriteStartElement("bankno")
                        ' bankno comes from tblAccounts.strField1 of the line's GL account.
                        XDoc.WriteValue(CStr(sqlReader.Item(4)))
                        XDoc.WriteEndElement()
                        XDoc.WriteStartElement("refno")
                        ' refno is the document number from its fifth character on, plus a running
                        ' line index. For example, "DS001234" gives "01234_1", then "01234_2". A
                        ' number shorter than four characters makes Substring throw, and the inner
                        ' Catch handles it.
                        XDoc.WriteValue(String.Format("{0}_{1}", txtDocNumber.Text.Substring(4), intRefNo))
                        XDoc.WriteEndElement()
                        XDoc.WriteStartElement("description")
                        XDoc.WriteValue(CStr(sqlReader.Item(1)))
                        XDoc.WriteEndElement()
                        XDoc.WriteStartElement("amount")
                        XDoc.WriteValue(CDec(sqlReader.Item(2)))
                        XDoc.WriteEndElement()
                        XDoc.WriteStartElement("date")
                        ' Every line carries the form's slip date, not a per-line date.
                        XDoc.WriteValue(dtpDate.Value)
                        XDoc.WriteEndElement()
                        XDoc.WriteEndElement()

                    Loop

                    sqlReader.Close()

                End Using
            Catch
                XDoc.Close()
                IO.File.Delete(strXMLFileName)
                Throw
            End Try

            ' These two calls close the deposit and xdoc elements, in that order.
            XDoc.WriteEndElement()

            XDoc.WriteEndElement()

            XDoc.Close()

            Dim strReply As String

            strCURL = ""

            ' The stored host and path get an http prefix. The key, account number and password
            ' travel as query-string parameters.
            strCURL = "http://" & strURL & "/AM_Process_banking.Am?key=" & strPDKey & "&AmUser=" & strERPAccNumber & "&AmPw=" & strERPAccPassword

            Try
150:
                frmProgress.proStatusBar.Value = 0
                frmProgress.lblStatus.Text = "Connecting to URL...."
                Application.DoEvents()

                Dim objRStreamReader As IO.StreamReader
                Dim strFData As String

                objRStreamReader = IO.File.OpenText(strXMLFileName)
                ' The whole XML text is sent as the value of a single form field named Deposit.
                strFData = objRStreamReader.ReadToEnd()
                objRStreamReader.Close()

                Dim strPostData As String = "Deposit=" & strFData
                Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
                Dim PostByteArray() As Byte = encoding.GetBytes(strPostData)

                Dim objWebReq As System.Net.HttpWebRequest
                Dim objWebResp As System.Net.HttpWebResponse
                Dim objReader As IO.StreamReader

                objWebReq = System.Net.WebRequest.Create(strCURL)

                frmProgress.lblStatus.Text = "Connected to URL...."
                frmProgress.proStatusBar.Value += 1
                Application.DoEvents()

                objWebReq.ContentType = "application/x-www-form-urlencoded"
                ' ContentLength must equal the UTF-8 byte count written below, not the character
                ' count.
                objWebReq.ContentLength = PostByteArray.Length
                objWebReq.Method = "POST"
                ' Redirects are not followed, and the request times out after 10 seconds.
                ' GetResponse throws for error statuses, and the inner Catch reports those.
                objWebReq.AllowAutoRedirect = False
                objWebReq.Timeout = 10000

                frmProgress.lblStatus.Text = "Sending Deposit Slip File to URL...."
                frmProgress.proStatusBar.Value += 1
                Application.DoEvents()

                Dim strWrite As IO.Stream = objWebReq.GetRequestStream()
                strWrite.Write(PostByteArray, 0, PostByteArray.Length)
                strWrite.Close()

                objWebResp = objWebReq.GetResponse()

                objReader = New IO.StreamReader(objWebResp.GetResponseStream())
                strReply = objReader.ReadToEnd()
                objReader.Close()
                objWebResp.Close()

                ' A reply containing "UPDATED" anywhere counts as success. Otherwise its first
                ' three characters pick the message. The codes are padded with a space, so "-1 "
                ' does not match "-10". A reply shorter than three characters falls to Case Else.
                If Not strReply.Contains("UPDATED") Then
                    Select Case Microsoft.VisualBasic.Mid(strReply, 1, 3)
                        Case "-1 "
                            Throw New InvalidUserOperationException("Invalid Palladium Key")
                        Case "-2 "
                            Throw New InvalidUserOperationException("Invalid ERP Account Number")
                        Case "-3 "
                            Throw New InvalidUserOperationException("Invalid ERP Account Password")
                        Case "-4 "
                            Throw New InvalidUserOperationException("Accountmate SQL Error")
                        Case "-5 "
                            Throw New InvalidUserOperationException("No Such ERP Account Number on Accountmate")
                        Case "-6 "
                            Throw New InvalidUserOperationException("Authentication Failure (Key Not Registered)")
                        Case "-7 "
                            Throw New InvalidUserOperationException("No Record Found")
                        Case "-8 "
                            Throw New InvalidUserOperationException("Invalid XML")
                        Case "-9 "
                            Throw New InvalidUserOperationException("Deposit Slip Already Processed")
                        Case "-10"
                            ' For code -10, the reply's errorinfo block supplies the detailed
                            ' messages.
                            Throw New InvalidUserOperationException(GetXMLMessage("Deposit upload errors", strReply))
                        Case Else
                            Throw New InvalidUserOperationException("Unsuccessful - No File Returned From URL")
                    End Select
                End If

160:
                frmProgress.Close()

                MessageBox.Show("Deposit Slip Submission is Successful", "Deposit Slip e-Submit", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch exb As Exception
                ' The error is shown here and execution continues below, so the temporary file is
                ' deleted after both success and failure of the post.
                frmProgress.Close()
                ErrorDialog.Show(exb, Me, False)
            End Try

            XDoc.Close()
            XDoc = Nothing

            ' The generated XML file is removed once the post has been attempted.
            IO.File.Delete(strXMLFileName)
        Catch ex As Exception
            ' This covers failures before the post, such as database reads, missing setup and XML
            ' generation. It closes the progress dialog that may already be open.
            frmProgress.Close()
            ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns Message unchanged when the reply has no "&lt;errorinfo&gt;" or when parsing fails.
    ''' Otherwise it appends the text of each errormessage element. For example, "Deposit upload
    ''' errors" with errorinfo holding messages A and B gives "Deposit upload errors", a blank line,
    ''' then "Message: A B ".
    ''' </summary>
    Private Function GetXMLMessage(ByVal Message As String, ByVal ErrorXML As String) As String
        Try
            If ErrorXML.Contains("<errorinfo>") = False Then
                Return Message
            End If

            Dim s As String
            ' Text before the first "<errorinfo>" is dropped, such as the "-10" code. Any text
            ' after the closing tag makes LoadXml fail, and the Catch then returns plain Message.
            s = ErrorXML.Substring(ErrorXML.IndexOf("<errorinfo>"))
            s = "<?xml version=""1.0"" encoding=""UTF-8""?>" & s

            GetXMLMessage = Message

            Dim xmlDoc As XmlDocument = New XmlDocument()
            ' With no resolver, external references inside the reply are not fetched while
            ' loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(s)

            GetXMLMessage &= Environment.NewLine & Environment.NewLine & "Message: "

            Dim errormessages = xmlDoc.GetElementsByTagName("errormessage")

            For Each Info As XmlElement In errormessages
                GetXMLMessage &= Info.InnerText & " "
            Next

        Catch ex As Exception
            Return Message
        End Try

    End Function

    Private Sub dtpDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpDate.ValueChanged
        ' Changing the slip date recomputes the daily sales amount through GetDailySalesAmount.
        GetDailySalesAmount()
    End Sub

    Private Sub btnRecord_EnabledChanged(sender As Object, e As EventArgs) Handles btnRecord.EnabledChanged
        ' Refreshes the attachment button for the shown document number whenever the Record
        ' button's enabled state changes.
        General.SetExistingFiles(txtDocNumber.Text, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
    End Sub

    ''' <summary>
    ''' Reads the currency of the GL account parsed from txtAcct1 into strAccountCurrency. When no
    ''' account matches, the previous currency value is kept.
    ''' </summary>
    Private Sub GetAccountCurrency()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdSQL As New SqlCommand

            cmdSQL.Connection = cn

            cmdSQL.CommandText = "SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber"
            cmdSQL.Parameters.AddWithValue("@SQintGLNumber", NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(txtAcct1.Text))

            Using sqlReader As SqlDataReader = cmdSQL.ExecuteReader
                If sqlReader.HasRows = True Then
                    sqlReader.Read()
                    strAccountCurrency = sqlReader.Item(0)
                End If
                sqlReader.Close()
            End Using

            ' The comparison ignores case. Home currency forces a rate of 1 and hides the rate
            ' controls. Any other currency loads the latest rate and shows the controls for
            ' editing.
            If StrComp(mSystemVariables.PL_HomeCurrencyCode, strAccountCurrency, CompareMethod.Text) = 0 Then
                nudExchange.Value = 1
                lblExchange.Visible = False
                nudExchange.Visible = False
                nudExchange.Enabled = False
                cmdExchange.Visible = False
                cmdExchange.Enabled = False
            Else
                ' LoadExchangeRate opens and closes cn itself, which is why nothing here uses cn
                ' after this call.
                LoadExchangeRate()
                lblExchange.Visible = True
                nudExchange.Visible = True
                nudExchange.Enabled = True
                cmdExchange.Visible = True
                cmdExchange.Enabled = True
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub LoadExchangeRate()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdSQL As New SqlCommand

            cmdSQL.Connection = cn

            ' Picks the rate on the latest rate date on or before the slip date. For example, with
            ' rates 1.10 on day 1 and 1.20 on day 15, a slip dated day 10 gets 1.10. When no rate
            ' exists, nudExchange keeps its current value.
            cmdSQL.CommandText = "SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)"
            cmdSQL.Parameters.AddWithValue("@SQCurrency", strAccountCurrency)
            cmdSQL.Parameters.AddWithValue("@SQTransDate", dtpDate.Value)


            Using sqlReader As SqlDataReader = cmdSQL.ExecuteReader

                If sqlReader.HasRows = True Then
                    sqlReader.Read()
                    ' A rate outside the control's Minimum and Maximum throws, and ErrorDialog
                    ' reports it.
                    nudExchange.Value = sqlReader.Item(0)
                End If

                sqlReader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub


    Private Sub ToolStrip1_EnabledChanged(sender As Object, e As EventArgs) Handles ToolStrip1.EnabledChanged
        ' Disabling the toolbar also disables the menu, both panels and the tabs, so the whole
        ' form locks and unlocks as one.
        MenuStrip1.Enabled = ToolStrip1.Enabled
        Panel1.Enabled = ToolStrip1.Enabled
        tabMain.Enabled = ToolStrip1.Enabled
        Panel2.Enabled = ToolStrip1.Enabled
    End Sub

    Private Sub btnFiles_Click(sender As Object, e As EventArgs) Handles btnFiles.Click
        Dim frmFilesDialog As New frmFileBrowser
        With frmFilesDialog
            ' Attachments are keyed by strTempGuid under the GL deposit slip type, not by the
            ' document number.
            .TransactionType = frmFileBrowser.eTransactionTypes.GLDepositSlip
            .TransactionID = strTempGuid
            .ShowDialog(Me)
        End With
    End Sub

    Private Sub Panel1_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop, Panel2.DragDrop
        ' Dropping files on either panel attaches them under the same strTempGuid and updates
        ' btnFiles.
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel1_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter, Panel2.DragEnter
        ' The drop-effect decision for both panels is left to clCommonFunctions.FileDragEnter.
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

End Class
End Namespace
