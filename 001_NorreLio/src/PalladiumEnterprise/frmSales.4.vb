' Moves the sales form to the next or previous document of the current transaction type, and opens
' the sales import/export window. Each navigation handler opens the shared connection
' mSystemVariables.cn and runs a MIN or MAX scalar query keyed on the text in txtDocNumber. It
' then clears the form and loads the found ID through LoadInv (invoice table) or LoadDocument
' (order table), before refreshing revision history and the two attachment buttons. A NULL scalar
' result becomes an InvalidCastException, which ends in a "no further documents" message. The
' Finally block closes the connection on every path, including early exits.
Option Strict On
Imports System.Data.SqlClient

Imports ml = Palladium.Controls.MessageLib

Imports NorreLio.Palladium.Common
Imports EmailHelper = NorreLio.Palladium.Common.Outlook
Imports Palladium.Controls
Imports mi = System.Drawing.Imaging

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class frmSales
        Inherits System.Windows.Forms.Form

        'transaction type

#Region "Records navigation"

        ''' <summary>
        ''' Finds the smallest document ID above the current one for the same customer
        ''' (txtCustNumber), so it only steps through that customer's documents. IDs are compared as
        ''' text, not numbers. Example: the current ID is INV0005 and the customer has INV0003,
        ''' INV0007 and INV0009; MIN gives INV0007.
        ''' </summary>
        Private Sub mnuNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavNext.Click
            ' When blnPosted is False the click does nothing and shows no message.
            If blnPosted = True Then
                Dim sqCommand As SqlCommand
                Dim strDocNo As String
                Try
                    ' The connection is opened only if it is not already open. It stays open
                    ' through the query and the load calls below, and the Finally block closes it
                    ' whatever the outcome.
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    ' The five cases differ only in table, ID prefix and type filter. Invoice and
                    ' CreditNote read tblInvoiceDoc and load with LoadInv. The order-based types
                    ' read tblOrderDoc and load with LoadDocument. Any other TransactionType skips
                    ' straight to the revision and attachment refresh.
                    Select Case TransactionType
                        Case SalesType.Invoice
                            sqCommand = New SqlCommand()
                            sqCommand.Connection = mSystemVariables.cn
                            'check if to include Credit notes
                            If mSystemVariables.PL_ARCreateReturn = 1 Then
                                ' With PL_ARCreateReturn = 1, IDs starting with CN are excluded,
                                ' so invoice navigation skips credit notes. Otherwise invoices and
                                ' CN documents are stepped through together in ID order.
                                sqCommand.CommandText = ("SELECT MIN(strInvDocID) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND strInvDocID > @SQDocNumber AND strInvDocID NOT LIKE 'CN%' AND bitHistoryTrans = 0")
                            Else
                                sqCommand.CommandText = ("SELECT MIN(strInvDocID) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND strInvDocID > @SQDocNumber AND bitHistoryTrans = 0")
                            End If
                            ' Both values are passed as parameters rather than joined into the SQL
                            ' text. The search therefore uses whatever is currently typed in the
                            ' two text boxes, not the last loaded document.
                            sqCommand.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                            sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                            'get result
                            strDocNo = CType(sqCommand.ExecuteScalar(), String)

                            'clear form
                            ClearForm(True, True)
                            ' Unlike the previous-document handler, the Boolean returned by
                            ' ClearForm is ignored here. The form is cleared and the next document
                            ' is loaded even if ClearForm returns False.
                            ClearPartNumbers()
                            'load the next document
                            LoadInv(strDocNo)
                        ' Restricted to IDs starting with CN, the mirror of the exclusion used in
                        ' the Invoice case when PL_ARCreateReturn is 1.
                        Case SalesType.CreditNote
                            'set prepstatement
                            sqCommand = New SqlCommand("SELECT MIN(strInvDocID) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND strInvDocID > @SQDocNumber AND bitHistoryTrans = 0 AND strInvDocID LIKE 'CN%'", mSystemVariables.cn)
                            sqCommand.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                            sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                            'get result
                            strDocNo = CType(sqCommand.ExecuteScalar(), String)
                            'clear form
                            ClearForm(True, True)
                            ClearPartNumbers()
                            'load the next document
                            LoadInv(strDocNo)
                        ' Sales orders are intDocType = 1 and not cleared. No prefix filter is
                        ' applied, so CR-prefixed documents of the same type are also reached from
                        ' here.
                        Case SalesType.SalesOrder
                            'set prepstatement
                            sqCommand = New SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID > @SQDocNumber AND intDocType = 1 and bitCleared = 0", mSystemVariables.cn)
                            sqCommand.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                            sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                            'get result
                            strDocNo = CType(sqCommand.ExecuteScalar(), String)
                            'clear form
                            ClearForm(True, True)
                            ClearPartNumbers()
                            'load the next document
                            LoadDocument(strDocNo)
                        ' Quotes use the same query as sales orders, except intDocType = 2.
                        Case SalesType.Quote
                            'set prepstatement
                            sqCommand = New SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID > @SQDocNumber AND intDocType = 2 and bitCleared = 0", mSystemVariables.cn)
                            sqCommand.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                            sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                            'get result
                            strDocNo = CType(sqCommand.ExecuteScalar(), String)
                            'clear form
                            ClearForm(True, True)
                            ClearPartNumbers()
                            'load the next document
                            LoadDocument(strDocNo)
                        ' Credit requests share intDocType = 1 with sales orders and are told
                        ' apart only by the CR ID prefix.
                        Case SalesType.CreditRequest
                            'set prepstatement
                            sqCommand = New SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID > @SQDocNumber AND strOrdDocID LIKE 'CR%' AND intDocType = 1 and bitCleared = 0", mSystemVariables.cn)
                            sqCommand.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                            sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                            'get result
                            strDocNo = CType(sqCommand.ExecuteScalar(), String)
                            'clear form
                            ClearForm(True, True)
                            ClearPartNumbers()
                            'load the next document
                            LoadDocument(strDocNo)
                    End Select
                    'Load revision history
                    GetRevisionDetails()
                    'set attachments
                    Try
                        ' The document just loaded is expected to have set strTempGuid and
                        ' strPODGuid, which key the attachment lookups. Failures here are only
                        ' logged, so a missing attachment store never blocks navigation.
                        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
                        Global.Palladium.Controls.General.SetExistingPODFiles(strPODGuid, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
                    Catch ex As Exception
                        Global.Palladium.Controls.InteropHelper.LogError(ex)
                    End Try
                Catch ex As InvalidCastException
                    ' Reached when MIN finds no row and returns NULL, which cannot be cast to
                    ' String. ClearForm and the load are skipped, so the current document stays on
                    ' screen.
                    MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    Global.Palladium.Controls.InteropHelper.LogError(ex)
                    MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    Try
                        ' The close is wrapped in its own empty Try, so a failure while closing
                        ' cannot replace an error already being reported.
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                    Catch
                    End Try
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Runs from both the menu item and btnPrev. Unlike the next handler it has no blnPosted
        ''' check and no customer filter: it takes the largest ID below the current one across all
        ''' customers. The INNER JOIN to tblCustomers drops documents whose strCustName has no
        ''' customer row.
        ''' </summary>
        Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click
            Dim sqCommand As SqlCommand
            Dim strDocNo As String
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Select Case TransactionType
                    Case SalesType.Invoice
                        sqCommand = New SqlCommand()
                        sqCommand.Connection = mSystemVariables.cn
                        'check if to include Credit notes
                        If mSystemVariables.PL_ARCreateReturn = 1 Then
                            ' The same CN exclusion as in the next handler applies, selected by
                            ' PL_ARCreateReturn.
                            sqCommand.CommandText = ("SELECT MAX(strInvDocID) FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE strInvDocID < @SQDocNumber AND strInvDocID NOT LIKE 'CN%' AND bitHistoryTrans = 0")
                        Else
                            sqCommand.CommandText = ("SELECT MAX(strInvDocID) FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE strInvDocID < @SQDocNumber AND bitHistoryTrans = 0")
                        End If

                        ' Outside blnBPToolsMode, only customers in visible categories are
                        ' searched. A category is visible when it has no rows in
                        ' tblCustomerCatSec, or when one of its rows names the current user.
                        ' Example: category A has no security rows and is visible to everyone;
                        ' category B has rows for two users and is visible only to those two.
                        If mSystemVariables.MainForm.blnBPToolsMode = False Then
                            sqCommand.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " &
                        "LEFT JOIN tblCustomerCatSec ON " &
                        "tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                        "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND " &
                        "tblCustomerCatSec.strUserName = @SQUserName)))"
                            ' @SQUserName is added only when the security clause is appended, so
                            ' the parameter list always matches the SQL text.
                            sqCommand.Parameters.AddWithValue("@SQUserName", (mSystemVariables.PL_oCurrentUser.UserName))
                        End If
                        ' @SQDocNumber is added after the optional clause. Order does not matter
                        ' for named SqlClient parameters, but the parameter must be present before
                        ' ExecuteScalar.
                        sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        'get result
                        strDocNo = CType(sqCommand.ExecuteScalar(), String)
                        'clear form
                        If ClearForm(False, True) = False Then Exit Sub
                        ' If ClearForm returns False the handler exits before loading. Because
                        ' Exit Sub is inside the Try, the Finally block still closes the
                        ' connection, and the revision and attachment refresh is skipped.
                        ClearPartNumbers()
                        'load the next document
                        LoadInv(strDocNo)
                    ' This case takes the previous CN document across all customers, subject to
                    ' the same optional category security clause.
                    Case SalesType.CreditNote
                        'set prepstatement
                        sqCommand = New SqlCommand("SELECT MAX(strInvDocID) FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE strInvDocID < @SQDocNumber AND bitHistoryTrans = 0 AND strInvDocID LIKE 'CN%'", mSystemVariables.cn)
                        If mSystemVariables.MainForm.blnBPToolsMode = False Then
                            sqCommand.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " &
                        "LEFT JOIN tblCustomerCatSec ON " &
                        "tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                        "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND " &
                        "tblCustomerCatSec.strUserName = @SQUserName)))"
                            sqCommand.Parameters.AddWithValue("@SQUserName", (mSystemVariables.PL_oCurrentUser.UserName))
                        End If
                        sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        'get result
                        strDocNo = CType(sqCommand.ExecuteScalar(), String)
                        'clear form

                        If ClearForm(False, True) = False Then Exit Sub
                        ClearPartNumbers()
                        'load the next document
                        LoadInv(strDocNo)
                    ' Sales-order query with the customer join. Like the next handler it filters
                    ' on intDocType = 1 and bitCleared = 0 with no prefix check.
                    Case SalesType.SalesOrder
                        'set prepstatement
                        sqCommand = New SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName WHERE strOrdDocID < @SQDocNumber AND intDocType = 1 and bitCleared = 0", mSystemVariables.cn)
                        If mSystemVariables.MainForm.blnBPToolsMode = False Then
                            sqCommand.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " &
                        "LEFT JOIN tblCustomerCatSec ON " &
                        "tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                        "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND " &
                        "tblCustomerCatSec.strUserName = @SQUserName)))"
                            sqCommand.Parameters.AddWithValue("@SQUserName", (mSystemVariables.PL_oCurrentUser.UserName))
                        End If
                        sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        'get result
                        strDocNo = CType(sqCommand.ExecuteScalar(), String)
                        'clear form
                        If ClearForm(False, True) = False Then Exit Sub
                        ClearPartNumbers()
                        'load the next document
                        LoadDocument(strDocNo)
                    ' Quote query: identical to the sales-order case except intDocType = 2.
                    Case SalesType.Quote
                        'set prepstatement
                        sqCommand = New SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName WHERE strOrdDocID < @SQDocNumber AND intDocType = 2 and bitCleared = 0", mSystemVariables.cn)
                        If mSystemVariables.MainForm.blnBPToolsMode = False Then
                            sqCommand.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " &
                        "LEFT JOIN tblCustomerCatSec ON " &
                        "tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                        "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND " &
                        "tblCustomerCatSec.strUserName = @SQUserName)))"
                            sqCommand.Parameters.AddWithValue("@SQUserName", (mSystemVariables.PL_oCurrentUser.UserName))
                        End If
                        sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        'get result
                        strDocNo = CType(sqCommand.ExecuteScalar(), String)
                        'clear form
                        If ClearForm(False, True) = False Then Exit Sub
                        ClearPartNumbers()
                        'load the next document
                        LoadDocument(strDocNo)
                    ' Credit requests combine the CR prefix with intDocType = 1, plus the same
                    ' security clause outside blnBPToolsMode.
                    Case SalesType.CreditRequest
                        'set prepstatement
                        sqCommand = New SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName WHERE strOrdDocID < @SQDocNumber AND strOrdDocID LIKE 'CR%' AND intDocType = 1 and bitCleared = 0", mSystemVariables.cn)
                        If mSystemVariables.MainForm.blnBPToolsMode = False Then
                            sqCommand.CommandText &= " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " &
                        "LEFT JOIN tblCustomerCatSec ON " &
                        "tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                        "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND " &
                        "tblCustomerCatSec.strUserName = @SQUserName)))"
                            sqCommand.Parameters.AddWithValue("@SQUserName", (mSystemVariables.PL_oCurrentUser.UserName))
                        End If
                        sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        'get result
                        strDocNo = CType(sqCommand.ExecuteScalar(), String)
                        'clear form

                        If ClearForm(False, True) = False Then Exit Sub
                        ClearPartNumbers()
                        'load the next document
                        LoadDocument(strDocNo)
                        ' Only this case enables btnApplyToCreditNote, and only after a credit
                        ' request has loaded. An empty result raises the cast error earlier, so
                        ' the button is then left unchanged.
                        btnApplyToCreditNote.Enabled = True
                End Select
                'Load revision history
                GetRevisionDetails()

                'set attachments
                Try
                    ' This is the same attachment refresh as in the next handler, run after
                    ' GetRevisionDetails. Errors are logged without a message box.
                    Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
                    Global.Palladium.Controls.General.SetExistingPODFiles(strPODGuid, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
                Catch ex As Exception
                    Global.Palladium.Controls.InteropHelper.LogError(ex)
                End Try
            Catch ex As InvalidCastException
                ' A NULL result (no earlier document) fails the conversion to String and ends
                ' with this message. Any other error is logged and its own message is shown.
                MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Errors other than the empty-result cast, such as connection or SQL failures, are
                ' logged and their message is shown as an error.
                Global.Palladium.Controls.InteropHelper.LogError(ex)
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Try
                    ' Closes the shared connection unless it is already closed; any exception from
                    ' Close is swallowed.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End Sub
#End Region

        ''' <summary>
        ''' A new import/export form is created on each click.
        ''' </summary>
        Private Sub mnuFileImport_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileImport.Click
            Dim fImportExport As frmSalesImportExport
            fImportExport = New frmSalesImportExport
            ' Show opens the form modeless, so the sales form stays usable and repeated clicks
            ' open further windows.
            fImportExport.Show()
        End Sub


    End Class

End Namespace
