' Sends approval-response and rejection notifications for a sales document by SMS and e-mail. Each
' message is built from a stored template and each e-mail carries a PDF of the document. Each
' notification routine walks the recipient rows of a DataTable and reads each row's preferred
' channel. It fills the template placeholders from the row and from the form's total, then hands
' SMS text to a queueing helper and e-mail text to clEmail with a freshly exported PDF. The SMS
' helper inserts the message into tblSMSMessages and then asks the gateway to send it at once. The
' shared connection cn is opened on demand by several methods and closed by the SMS helper after
' every insert attempt.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports C1.C1Excel
Imports C1.Win.C1Report
Imports C1.Win.C1FlexGrid

Imports Palladium.Controls
Imports DevExpress.XtraPrinting
Imports System.IO
Imports System.Math
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.BusinessService
Imports Microsoft.Office.Interop
Imports NorreLio.PalladiumEnterprise.clExportReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.Spreadsheet
Imports CrystalDecisions.ReportSource

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Notifies each recipient row in dt of the new document status. strDocStatus fills the *AA*
    ''' placeholder, and when it equals the Rejected status name the decline reason code and
    ''' description are appended to the text.
    ''' </summary>
    Private Sub SendNotificationForResponse(dt As DataTable, ByVal strDocStatus As String)
        ' Remembers whether this method opened cn, so it only closes a connection it opened
        ' itself.
        Dim blnCloseConnection As Boolean = False
        If cn.State <> ConnectionState.Open Then
            cn.Open()
            blnCloseConnection = True
        End If

        Dim objPOApprovers As New ClPOApprovers
        Dim dtEmailNotification As DataTable = objPOApprovers.GetNotificationMessages(ClPOApprovers.ApproverType.PurchaseOrder, ClPOApprovers.ApproverNotificationType.Response_Message)
        ' A template is used only when exactly one notification row comes back. With none or
        ' several, both texts stay empty and every send below is skipped.
        Dim strSMSMessage As String = If(Not IsNothing(dtEmailNotification) AndAlso dtEmailNotification.Rows.Count = 1, dtEmailNotification.Rows(0).Item("NotificationSMS").ToString(), String.Empty)
        Dim strEMAILMessage As String = If(Not IsNothing(dtEmailNotification) AndAlso dtEmailNotification.Rows.Count = 1, dtEmailNotification.Rows(0).Item("NotificationEMAIL").ToString(), String.Empty)

        For i As Integer = 0 To dt.Rows.Count - 1
            ' A blank or any-case "none" preference becomes "NONE", which contains neither "SMS"
            ' nor "EMAIL", so such a row gets no notification.
            If String.IsNullOrWhiteSpace(dt.Rows(i).Item("strPreferredNotification").ToString) Then
                dt.Rows(i).Item("strPreferredNotification") = "NONE"
            ElseIf dt.Rows(i).Item("strPreferredNotification").ToString.ToLower() = "none" Then
                dt.Rows(i).Item("strPreferredNotification") = "NONE"
            End If

            ' The test is case-sensitive and by substring, so a value holding both "SMS" and
            ' "EMAIL" gets both messages, while a lower-case "sms" gets none.
            If (dt.Rows(i).Item("strPreferredNotification").ToString.Contains("SMS")) Then
                Dim strCellNo As String = ""
                ' If the row has no strCellNumber column, Item throws and the Catch leaves the
                ' number empty, so no SMS is sent for that row.
                Try
                    strCellNo = Trim(dt.Rows(i).Item("strCellNumber").ToString())
                    If strCellNo Is Nothing Then
                        strCellNo = ""
                    End If
                Catch
                    strCellNo = ""
                End Try
                If strCellNo.Length > 0 Then
                    ' With no SMS template the SMS is skipped, and the e-mail branch below still
                    ' runs for an SMS+EMAIL row.
                    If Not String.IsNullOrWhiteSpace(strSMSMessage) Then
                    Dim strMessage As String = strSMSMessage
                    ' Each *XX* token is replaced wherever it occurs in the template; a token the
                    ' template lacks is simply left out, and a token not handled here stays in the
                    ' text as it is.
                    strMessage = Replace(strMessage, "*NN*", dt.Rows(i).Item("strDocNumber"))
                    strMessage = Replace(strMessage, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(i).Item("dteCreatedDateTime")), DateFormat.ShortDate))
                    strMessage = Replace(strMessage, "*UU*", dt.Rows(i).Item("strApprovedUserName"))
                    ' *TT* always shows the absolute total to two decimals. For example, a
                    ' nudTotal text of "-1234.5" gives "Total: " followed by 1234.50 formatted.
                    ' The home currency symbol goes in front only when the exchange-rate control
                    ' is hidden.
                    If nudExchange.Visible Then
                        strMessage = Replace(strMessage, "*TT*", "Total: " & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                    Else
                        strMessage = Replace(strMessage, "*TT*", "Total: " & mSystemVariables.PL_HomeCurrencySymbol & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                    End If
                    strMessage = Replace(strMessage, "*PP*", dt.Rows(i).Item("strCustNumber"))
                    strMessage = Replace(strMessage, "*MM*", dt.Rows(i).Item("strCustName"))
                    strMessage = Replace(strMessage, "*AA*", strDocStatus)
                    If strDocStatus = ClPOApprovers.PQUserApprovalStatus.Rejected.ToString() Then
                        strMessage = strMessage & " Reason Code is: " & strDeclineReasonCode
                        strMessage = strMessage & " and Reason is: " & strDeclineReasonDesc & "."
                    End If

                    ' The helper closes cn in its Finally block whatever state it was in before
                    ' the call. GeneratePDFForCR reopens cn on demand for a later e-mail.
                    SendSMSNotificationForPOApproval(strCellNo, strMessage)
                    End If
                End If
            End If

            ' Runs independently of the SMS branch and needs both a non-empty address and an
            ' e-mail template.
            If (dt.Rows(i).Item("strPreferredNotification").ToString.Contains("EMAIL")) Then
                Dim strEmail As String = ""
                Try
                    strEmail = Trim(dt.Rows(i).Item("strEmail").ToString())
                    If strEmail Is Nothing Then
                        strEmail = ""
                    End If
                Catch
                    strEmail = ""
                End Try

                If strEmail.Length > 0 Then
                    If Not String.IsNullOrWhiteSpace(strEMAILMessage) Then
                        Dim objEmail As New clEmail
                        Dim strMessage As String = strEMAILMessage
                        strMessage = Replace(strMessage, "*NN*", dt.Rows(i).Item("strDocNumber"))
                        strMessage = Replace(strMessage, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(i).Item("dteCreatedDateTime")), DateFormat.ShortDate))
                        strMessage = Replace(strMessage, "*UU*", dt.Rows(i).Item("strApprovedUserName"))
                        If nudExchange.Visible Then
                            strMessage = Replace(strMessage, "*TT*", "Total: " & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                        Else
                            strMessage = Replace(strMessage, "*TT*", "Total: " & mSystemVariables.PL_HomeCurrencySymbol & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                        End If
                        strMessage = Replace(strMessage, "*PP*", dt.Rows(i).Item("strCustNumber"))
                        strMessage = Replace(strMessage, "*MM*", dt.Rows(i).Item("strCustName"))
                        strMessage = Replace(strMessage, "*AA*", strDocStatus)
                        If strDocStatus = ClPOApprovers.PQUserApprovalStatus.Rejected.ToString() Then
                            strMessage = strMessage & " Reason Code is: " & strDeclineReasonCode
                            strMessage = strMessage & " and Reason is: " & strDeclineReasonDesc & "."
                        End If

                        ' A new PDF is exported for every e-mail recipient. On a report failure
                        ' the error is shown and the path comes back empty, and the mail is still
                        ' sent with that empty path.
                        Dim path As String = GeneratePDFForCR()

                        objEmail.SendMail(strEmail,
                                          "Credit Request Approval",
                                          strMessage,
                                          path,
                                          Nothing,
                                          True,
                                          False)
                    End If
                End If
            End If
        Next

        ' Only closes cn when this method opened it; a connection that was already open when
        ' called is left to its owner.
        If blnCloseConnection = True Then
            cn.Close()
        End If
    End Sub
    ''' <summary>
    ''' Sends the rejection notice to each row in dt from the same Response_Message templates. Here
    ''' *UU* is the creator's name, and the approver's name and date fill *AUU* and *ADD*. Unlike
    ''' the response method it neither opens nor closes cn itself.
    ''' </summary>
    Private Sub SendNotificationForRejection(dt As DataTable)
        Dim objPOApprovers As New ClPOApprovers
        Dim dtEmailNotification As DataTable = objPOApprovers.GetNotificationMessages(ClPOApprovers.ApproverType.PurchaseOrder, ClPOApprovers.ApproverNotificationType.Response_Message)
        ' Reads the first template row directly, so the lookup must return at least one row; with
        ' none, Rows(0) throws before any recipient is processed.
        Dim strSMSMessage As String = dtEmailNotification.Rows(0).Item("NotificationSMS")
        Dim strEMAILMessage As String = dtEmailNotification.Rows(0).Item("NotificationEMAIL")

        For i As Integer = 0 To dt.Rows.Count - 1
            ' A blank preference defaults to e-mail here, whereas the response method treats blank
            ' as no notification.
            If String.IsNullOrWhiteSpace(dt.Rows(i).Item("strPreferredNotification").ToString) Then
                dt.Rows(i).Item("strPreferredNotification") = "EMAIL"
            End If

            If (dt.Rows(i).Item("strPreferredNotification").ToString.Contains("SMS")) Then
                Dim strCellNo As String = ""
                Try
                    strCellNo = Trim(dt.Rows(i).Item("strCellNumber").ToString())
                    If strCellNo Is Nothing Then
                        strCellNo = ""
                    End If
                Catch
                    strCellNo = ""
                End Try
                If strCellNo.Length > 0 Then
                    Dim strMessage As String = strSMSMessage
                    strMessage = Replace(strMessage, "*NN*", dt.Rows(i).Item("strDocNumber"))
                    strMessage = Replace(strMessage, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(i).Item("dteCreatedDateTime")), DateFormat.ShortDate))
                    strMessage = Replace(strMessage, "*UU*", dt.Rows(i).Item("strCreatedUserName"))
                    If nudExchange.Visible Then
                        strMessage = Replace(strMessage, "*TT*", "Total: " & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                    Else
                        strMessage = Replace(strMessage, "*TT*", "Total: " & mSystemVariables.PL_HomeCurrencySymbol & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                    End If
                    ' dteApprovedDateTime must convert to a date; Convert.ToDateTime throws on a
                    ' DBNull value, which stops the loop for the remaining rows.
                    strMessage = Replace(strMessage, "*AUU*", dt.Rows(i).Item("strApprovedUserName"))
                    strMessage = Replace(strMessage, "*ADD*", FormatDateTime(Convert.ToDateTime(dt.Rows(i).Item("dteApprovedDateTime")), DateFormat.ShortDate))

                    SendSMSNotificationForPOApproval(strCellNo, strMessage)
                End If
            End If

            If (dt.Rows(i).Item("strPreferredNotification").ToString.Contains("EMAIL")) Then
                Dim strEmail As String = ""
                Try
                    strEmail = Trim(dt.Rows(i).Item("strEmail").ToString())
                    If strEmail Is Nothing Then
                        strEmail = ""
                    End If
                Catch
                    strEmail = ""
                End Try
                If strEmail.Length > 0 Then
                    Dim objEmail As New clEmail
                    Dim strMessage As String = strEMAILMessage
                    strMessage = Replace(strMessage, "*NN*", dt.Rows(i).Item("strDocNumber"))
                    strMessage = Replace(strMessage, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(i).Item("dteCreatedDateTime")), DateFormat.ShortDate))
                    strMessage = Replace(strMessage, "*UU*", dt.Rows(i).Item("strCreatedUserName"))
                    If nudExchange.Visible Then
                        strMessage = Replace(strMessage, "*TT*", "Total: " & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                    Else
                        strMessage = Replace(strMessage, "*TT*", "Total: " & mSystemVariables.PL_HomeCurrencySymbol & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                    End If
                    strMessage = Replace(strMessage, "*AUU*", dt.Rows(i).Item("strApprovedUserName"))
                    strMessage = Replace(strMessage, "*ADD*", FormatDateTime(Convert.ToDateTime(dt.Rows(i).Item("dteApprovedDateTime")), DateFormat.ShortDate))

                    Dim path As String = ""

                    ' As in the response method, each e-mail recipient triggers its own PDF
                    ' export, and a failed export yields an empty path.
                    path = GeneratePDFForCR()

                    objEmail.SendMail(strEmail,
                                      "Credit Request Approval",
                                      strMessage,
                                      path, Nothing, True, False)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Queues one SMS by inserting it into tblSMSMessages and then triggers the gateway so it goes
    ''' out without waiting for a later run. Database errors are shown to the user rather than
    ''' thrown, so a failed SMS never stops the caller's loop.
    ''' </summary>
    Private Sub SendSMSNotificationForPOApproval(ByVal strCellNo As String, ByVal strMessage As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The row is queued as unsent. dteEntered takes the server time via GetDate(), dteSent
            ' is NULL, strServerID is empty, and both bitProcessed and bitReply start False.
            Dim cmd As New SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", cn)
            cmd.Parameters.AddWithValue("@strCellNumber", strCellNo)
            cmd.Parameters.AddWithValue("@strMessage", strMessage)
            cmd.Parameters.AddWithValue("@strSentBy", "System")
            cmd.Parameters.AddWithValue("@dteSent", DBNull.Value)
            cmd.Parameters.AddWithValue("@strServerID", "")
            cmd.Parameters.AddWithValue("@bitProcessed", False)
            cmd.Parameters.AddWithValue("@bitReply", False)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally
            ' Errors while closing are swallowed so they cannot hide an error already shown from
            ' the insert.
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        'Try to send asap the sms notification
        Try
            ' This runs even when the insert above failed, and its own errors are shown
            ' separately.
            Dim clSMSGateway As New clSMSGateway
            clSMSGateway.uSendAndReceive()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Exports the current sales document to a PDF through a Crystal report and returns the file
    ''' path. On any failure it shows the error and returns an empty string.
    ''' </summary>
    Private Function GeneratePDFForCR() As String
        Dim RepDoc As ReportDocument = Nothing
        Try
            Dim objEmail As New clEmail
            Dim objForms As New clFormsSets
            Dim path As String

            path = objForms.CR

            If cn.State <> ConnectionState.Open Then cn.Open()

            RepDoc = New ReportDocument
            ' Loads the report template from the path held by clFormsSets.CR as a temporary copy
            ' of the file.
            RepDoc.Load(path, OpenReportMethod.OpenReportByTempCopy)

            Dim dsRecDetails As dsSales = uFillData(mSysVariables.PL_LogoAROrders)

            ' An empty first table raises NoDataFoundException, which the Catch below turns into
            ' an error dialog and an empty return value.
            If dsRecDetails.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            RepDoc.SetDataSource(dsRecDetails)
            Dim EmailPDF As String

            ' Only the first tblCompany row is read, and its values are taken by column position,
            ' so the report parameters depend on the table's column order.
            Using dtrCompany As DataTableReader = JSqlCommand.ExecuteReader(New SqlCommand("SELECT * FROM tblCompany", cn))
                If Not dtrCompany.HasRows Then
                    Throw New NoDataFoundException("Company Info is Missing.")
                End If
                dtrCompany.Read()

                Dim CoName As New ParameterValues
                ' Ordinals 0 to 5 fill name, address, city, province and postal code, then
                ' ordinals 7 to 12 fill phones, fax, e-mail, CK and VAT. Ordinal 6 is not used.
                CoName.AddValue(CStr(dtrCompany.Item(0)))
                RepDoc.ParameterFields("CoName").CurrentValues = CoName

                Dim Coaddr1 As New ParameterValues
                Coaddr1.AddValue(CStr(dtrCompany.Item(1)))
                RepDoc.ParameterFields("CoAddress1").CurrentValues = Coaddr1

                Dim Coaddr2 As New ParameterValues
                Coaddr2.AddValue(CStr(dtrCompany.Item(2)))
                RepDoc.ParameterFields("CoAddress2").CurrentValues = Coaddr2

                Dim Cocity As New ParameterValues
                Cocity.AddValue(CStr(dtrCompany.Item(3)))
                RepDoc.ParameterFields("CoCity").CurrentValues = Cocity

                Dim Cocity1 As New ParameterValues
                Cocity1.AddValue(CStr(dtrCompany.Item(4)))
                RepDoc.ParameterFields("CoProvince").CurrentValues = Cocity1

                Dim Cocity12 As New ParameterValues
                Cocity12.AddValue(CStr(dtrCompany.Item(5)))
                RepDoc.ParameterFields("CoPostal").CurrentValues = Cocity12

                Dim Cotel1 As New ParameterValues
                Cotel1.AddValue(CStr(dtrCompany.Item(7)))
                RepDoc.ParameterFields("CoPhone1").CurrentValues = Cotel1

                Dim Cotel2 As New ParameterValues
                Cotel2.AddValue(CStr(dtrCompany.Item(8)))
                RepDoc.ParameterFields("CoPhone2").CurrentValues = Cotel2

                Dim Cofax As New ParameterValues
                Cofax.AddValue(CStr(dtrCompany.Item(9)))
                RepDoc.ParameterFields("CoFax").CurrentValues = Cofax

                Dim Coemail As New ParameterValues
                Coemail.AddValue(CStr(dtrCompany.Item(10)))
                RepDoc.ParameterFields("CoEmail").CurrentValues = Coemail

                Dim Coreg As New ParameterValues
                Coreg.AddValue(CStr(dtrCompany.Item(11)))
                RepDoc.ParameterFields("CoCK").CurrentValues = Coreg

                Dim Covat As New ParameterValues
                Covat.AddValue(CStr(dtrCompany.Item(12)))
                RepDoc.ParameterFields("CoVAT").CurrentValues = Covat

                Dim custvat As New ParameterValues
                ' The customer VAT parameter comes from the form's strCustVATID field, not from
                ' the company row.
                custvat.AddValue(strCustVATID)
                RepDoc.ParameterFields("CustVAT").CurrentValues = custvat

                dtrCompany.Close()

            End Using

            ' The file is named from the cleaned company name, a space, and the document number,
            ' e.g. "<company> <doc number>.pdf" in the internet-cache folder. A later export for
            ' the same document overwrites it.
            EmailPDF = Environment.GetFolderPath((Environment.SpecialFolder.InternetCache)) & "\" &
                                       clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & " " & txtDocNumber.Text & ".pdf"
            RepDoc.ExportToDisk(ExportFormatType.PortableDocFormat, EmailPDF)

            ' When the customer-attachment password setting is on, the exported file is encrypted
            ' with a password derived from the customer number.
            If mSystemVariables.PL_IsCustAttchEmailPassword Then
                clExportReports.EncryptPDF(EmailPDF, txtCustNumber.Text, clExportReports.EnumPasswordType.Customer)
            End If

            Return EmailPDF

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return ""
        Finally
            ' The report document is closed and disposed on both success and failure, including
            ' when no data was found.
            If RepDoc IsNot Nothing Then
                RepDoc.Close()
                RepDoc.Dispose()
            End If
        End Try
    End Function
End Class
End Namespace
