' Steps to the next saved sales document of the current type, refreshes the revision list and
' attachment buttons, shows a price check for the selected grid row, and collects delivery-cost
' lines into a shared table. Navigation and delivery-cost reading both open the shared connection
' cn on demand and close it in a Finally block, so cn is always left closed afterwards, even if it
' was open before. Navigation looks up the next document id before clearing the form, loads it
' through LoadInv or LoadDocument, and only then reads revisions and attachments.
' FetchDeliveryCosts reads the document number from txtDocNumber and appends rows to
' dtDeliveryCosts.
Imports System.Data.SqlClient
Imports System.Management
Imports NorreLio.Palladium.Common.Settings
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Net.Mail
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled by FetchDeliveryCosts with one row per delivery-cost line: a True flag, then part
    ''' number, description, line total including tax, tax code and billing method as text. It must
    ''' already exist with at least six columns before that method runs.
    ''' </summary>
    Public dtDeliveryCosts As DataTable

    Private Sub GetRevisionDetails()

        'Gets the revision history
        Dim list As New List(Of String)
        ' Reads whatever document number txtDocNumber holds, so it must run after the new document
        ' has been loaded, as the navigation handler does.
        list = GetRevisionNumber(txtDocNumber.Text)

        cboRevisionNumbers.Items.Clear()
        For i As Integer = 0 To list.Count - 1
            cboRevisionNumbers.Items.Add(list(i))
        Next

        If cboRevisionNumbers.Items.Count > 0 Then
            ' Selects the last entry returned; when the list is empty, nothing is selected and the
            ' combo stays blank.
            cboRevisionNumbers.SelectedIndex = cboRevisionNumbers.Items.Count - 1
        End If

    End Sub

    Private Sub mnuNavNextNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click
        Try
            ' Opened only when needed; the Finally below closes it in every outcome, including an
            ' early Exit Sub.
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Moves to the next transaction - does not check if this customer has a debit balance though


            Dim cmCheckerCommand As SqlCommand
            Dim strNext As String
            ' A type with no matching case loads nothing, but the revision and attachment steps
            ' below still run.
            Select Case TransactionType
                Case SalesType.Invoice
                    cmCheckerCommand = New SqlCommand
                    cmCheckerCommand.Connection = cn
                    If PL_ARCreateReturn = 1 Then
                        ' Adds NOT LIKE 'CN%' so that, when PL_ARCreateReturn is 1, credit notes
                        ' are skipped while stepping through invoices. MIN of the ids greater than
                        ' the current one gives the immediate next, e.g. current 'INV0005' with
                        ' matches 'INV0007' and 'INV0009' yields 'INV0007'.
                        cmCheckerCommand.CommandText = "SELECT MIN(strInvDocID) FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE strInvDocID > @SQDocNumber AND strInvDocID NOT LIKE 'CN%' AND bitHistoryTrans = 0"
                    Else
                        cmCheckerCommand.CommandText = "SELECT MIN(strInvDocID) FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE strInvDocID > @SQDocNumber AND bitHistoryTrans = 0"
                    End If
                    If Not MainForm.blnBPToolsMode Then
                        ' Outside BPTools mode, only customers in a category with no rows in
                        ' tblCustomerCatSec, or with a row for the current user name, are
                        ' reachable.
                        cmCheckerCommand.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                        cmCheckerCommand.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If


                    cmCheckerCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    ' MIN over no matching rows gives NULL, which comes back as DBNull. Assigning
                    ' DBNull to a String throws, and the outer Catch turns that into the "No
                    ' further documents found." message. Any other error in this block is logged
                    ' and its own message is shown.
                    strNext = cmCheckerCommand.ExecuteScalar()
                    ' The next id is fetched before the form is cleared, so when no document
                    ' follows, the cast error fires first and the current document stays on
                    ' screen. If ClearForm returns False, the handler stops without loading or
                    ' refreshing revisions.
                    If ClearForm(False, True) = False Then Exit Sub
                    ClearPartNumbers()
                    LoadInv(strNext)
                Case SalesType.CreditNote
                    ' Only 'CN' ids are visited; a missing next id ends in the same "No further
                    ' documents found." path as invoices.
                    Dim cmCreditNote As New SqlCommand("SELECT MIN(strInvDocID) FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE strInvDocID > @SQDocNumber AND bitHistoryTrans = 0 AND strInvDocID LIKE 'CN%'", cn)
                    If Not MainForm.blnBPToolsMode Then
                        cmCreditNote.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                        cmCreditNote.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If


                    cmCreditNote.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim strCreditNoteNext As String = cmCreditNote.ExecuteScalar()
                    If ClearForm(False, True) = False Then Exit Sub
                    ClearPartNumbers()
                    LoadInv(strCreditNoteNext)
                Case SalesType.SalesOrder
                    ' intDocType 1 with bitCleared 0 picks open sales orders; ids starting 'CR'
                    ' with type 1 are not excluded here, so they also appear when stepping through
                    ' orders.
                    Dim cmOrder As New SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName WHERE strOrdDocID > @SQDocNumber AND intDocType = 1 and bitCleared = 0", cn)
                    If Not MainForm.blnBPToolsMode Then
                        cmOrder.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                        cmOrder.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If

                    cmOrder.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim strOrderNext As String = cmOrder.ExecuteScalar()
                    If ClearForm(False, True) = False Then Exit Sub
                    ClearPartNumbers()
                    LoadDocument(strOrderNext)
                Case SalesType.Quote
                    ' Same lookup as sales orders but restricted to intDocType 2, open quotes
                    ' only.
                    Dim cmQuote As New SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName WHERE strOrdDocID > @SQDocNumber AND intDocType = 2 and bitCleared = 0", cn)
                    If Not MainForm.blnBPToolsMode Then
                        cmQuote.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                        cmQuote.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If

                    cmQuote.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim strQuoteNext As String = cmQuote.ExecuteScalar()
                    If ClearForm(False, True) = False Then Exit Sub
                    ClearPartNumbers()
                    LoadDocument(strQuoteNext)
                Case SalesType.CreditRequest
                    ' Narrows the sales-order lookup to ids starting 'CR'.
                    Dim cmCreditRequest As New SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName WHERE strOrdDocID > @SQDocNumber AND strOrdDocID LIKE 'CR%' AND intDocType = 1 and bitCleared = 0", cn)
                    If Not MainForm.blnBPToolsMode Then
                        cmCreditRequest.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                        cmCreditRequest.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If

                    cmCreditRequest.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim strCreditRequestNext As String = cmCreditRequest.ExecuteScalar()
                    If ClearForm(False, True) = False Then Exit Sub
                    ClearPartNumbers()
                    LoadDocument(strCreditRequestNext)
                    ' Set only after a credit request has been loaded; the other cases leave this
                    ' button as ClearForm and the loaders leave it.
                    btnApplyToCreditNote.Enabled = True
            End Select

            'Get the revision info
            GetRevisionDetails()

            Try
                ' Uses strTempGuid and strPODGuid as they stand after the load, setting paperclip
                ' images on the files and proof-of-delivery buttons. A failure here is logged and
                ' does not undo the navigation.
                General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
                General.SetExistingPODFiles(strPODGuid, mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            Catch ex As Exception
                InteropHelper.LogError(ex)
            End Try

        Catch ex As InvalidCastException
            ' Any InvalidCastException raised anywhere in the outer Try that isn't caught deeper
            ' down, not only the DBNull one, ends up with this message.
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            InteropHelper.LogError(ex)
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Try
                ' Errors while closing are swallowed so that the handler never throws from its
                ' cleanup.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuViewPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewPrice.Click, btnViewPrice.Click
        Dim strPartNumber As String = ""
        ' Row 0 is the grid's header, so a part number is taken only from a data row, using column
        ' 1; otherwise the dialog opens with an empty part number.
        If flxSales.Row >= 1 Then strPartNumber = flxSales(flxSales.Row, 1)
        Dim frmPriceDialog As New frmPriceCheck(strPartNumber, "")
        frmPriceDialog.ShowDialog(Me)
    End Sub

    Private Sub btnCheckContainers_Click(sender As Object, e As EventArgs) Handles btnCheckContainers.Click
        ' Every click passes the same fixed arguments; their meaning lies in CheckContainersBtn.
        CheckContainersBtn(True, False, 0, False)
    End Sub

    ''' <summary>
    ''' The parameter hides the field of the same name. Only invoices, sales orders and quotes set a
    ''' query. For other types nothing is read and no rows are added.
    ''' </summary>
    Private Sub FetchDeliveryCosts(ByVal TransactionType As SalesType)
        'Checks if cost of delivery
        Try
            ' Opened here and always closed in the Finally, even when the Case Else returns early.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdDeliveryComments As New SqlCommand
            Select Case TransactionType
                Case SalesType.Invoice
                    ' Only lines flagged bitDelCost = 1 on the document numbered in txtDocNumber
                    ' are read, from the invoice detail table.
                    cmdDeliveryComments = New SqlCommand("SELECT strPartNumber, strPartDesc, decLineTotInc, strTaxCode, intBillingMethod FROM tblInvoiceDocDT WHERE bitDelCost = 1 AND strInvDocID = @SQstrInvDocID", cn)
                    cmdDeliveryComments.Parameters.AddWithValue("@SQstrInvDocID", txtDocNumber.Text)
                Case SalesType.SalesOrder, SalesType.Quote
                    ' Sales orders and quotes share the order detail table, keyed by strOrdDocID.
                    cmdDeliveryComments = New SqlCommand("SELECT strPartNumber, strPartDesc, decLineTotInc, strTaxCode, intBillingMethod FROM tblOrderDocDT WHERE bitDelCost = 1 AND strOrdDocID = @SQstrOrdDocID", cn)
                    cmdDeliveryComments.Parameters.AddWithValue("@SQstrOrdDocID", txtDocNumber.Text)
                Case Else
                    Return
            End Select

            Try
                Using rdr As SqlDataReader = cmdDeliveryComments.ExecuteReader
                    If rdr.HasRows Then
                        Do While rdr.Read
                            ' Rows are appended and the table is never cleared here, so calling
                            ' twice for the same document duplicates its delivery lines; the
                            ' caller must clear dtDeliveryCosts first if that matters.
                            Dim drRow As DataRow = dtDeliveryCosts.Rows.Add()
                            ' Every row read is marked True in the first column.
                            drRow.Item(0) = True
                            ' A NULL in any column is stored as an empty string.
                            drRow.Item(1) = rdr(0).ToString()
                            drRow.Item(2) = rdr(1).ToString()
                            drRow.Item(3) = rdr(2).ToString()
                            drRow.Item(4) = rdr(3).ToString()
                            drRow.Item(5) = rdr(4).ToString()
                        Loop
                    End If
                    rdr.Close()
                End Using
            Catch ex As Exception
                ' A read failure is logged, and any rows added before it stay in the table.
                InteropHelper.LogError(ex)
            End Try
        Catch ex As Exception
            ' Errors outside the reader block, such as failing to open cn, are neither logged nor
            ' shown; the method simply returns with the table unchanged.
            Return
        Finally
            Try
                ' Close errors are swallowed, so this method never throws to its caller.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try

        End Try
    End Sub

End Class
End Namespace
