' Upgrades an existing company database on a worker thread while a progress dialog stays open on
' the UI thread. The worker runs the clDBOpts upgrade steps and asks the user to set up currencies
' through a dialog marshalled back to the UI thread. It then reads the home currency and stamps it
' across the accounting tables, seeds default rows, and converts stored payment indices into
' tender names. Finally it reruns the database script steps and a DAL update. The calling thread
' pumps messages until a ManualResetEvent is signalled, then closes the dialog and rethrows any
' exception the worker captured.
Imports System.Text.RegularExpressions
Imports Palladium.DAL
Imports Palladium.BusinessService
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Database
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Taxman.Reports
Imports System.Threading

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain

#Region "Companies - New"

    ''' <summary>
    ''' Blocks its caller until the whole upgrade finishes, but keeps the UI responsive meanwhile.
    ''' a_strOldConnectionString is handed to clDBOpts as DBConnectSTR, while the direct SQL below
    ''' runs on mSystemVariables.cn. Any failure inside the worker is re-raised here on the caller's
    ''' thread, so callers handle it with an ordinary Try/Catch.
    ''' </summary>
    Private Sub PerformDBUpgradeInBackground(a_strOldConnectionString As String)

        Dim l_ProgressDialog As frmProgressDialog
        ' This event is the only completion signal between the worker and the wait loop below. The
        ' worker sets it on both the success and the failure path, so the loop always ends.
        Dim l_mreProcessFinished As Threading.ManualResetEvent
        ' Captured by the worker lambda as a closure variable. The worker writes it before setting
        ' the event, and the calling thread reads it only after the wait loop has seen the event
        ' set.
        Dim l_exceptionCurrentBG As Exception = Nothing
        l_mreProcessFinished = New Threading.ManualResetEvent(False)

        l_mreProcessFinished.Reset()

        ' The dialog is shown modelessly rather than with ShowDialog, so this method keeps control
        ' and can run its own wait loop. Its lblStatus label receives the step names near the end
        ' of the worker.
        l_ProgressDialog = New frmProgressDialog()
        l_ProgressDialog.Show()

        ' A thread is created directly, and IsBackground is left at its default of False.
        Dim t As Threading.Thread
        t = New Threading.Thread(
            Sub()
                Try
                    'Calling SQL upgrade script
                    Dim l_dbOpts As New clDBOpts(mSystemVariables.cn, clDBOpts.PalladiumApplication.Enterprise)
                    l_dbOpts.IsSqlAzure = _IsSqlAzure
                    l_dbOpts.DBConnectSTR = a_strOldConnectionString
                    ' Both clDBOpts calls run before the currency dialog and before any inline
                    ' UPDATE. Whatever they change is already in place when those later steps run.
                    l_dbOpts.UpgradeDBforPremiumCross()
                    l_dbOpts.UpgradeDBPremiumCross1Tables() 'This is to add any new tables or fields to the new version
                    ' The currency form must be created and shown on the UI thread, so Invoke
                    ' marshals it there. Invoke is synchronous, so the worker waits here until the
                    ' user closes the modal dialog. That wait only ends if the calling thread
                    ' keeps processing messages, which the DoEvents loop below does.
                    Me.Invoke(New Action(Sub()
                                             Dim fCurr As New frmCurrencies(True) With {.StartPosition = FormStartPosition.CenterScreen}
                                             fCurr.ShowDialog(Me)
                                         End Sub))
                    ' The connection may not be open after the clDBOpts calls and the dialog, and
                    ' ExecuteReader needs an open connection. It is opened only when it is not
                    ' already open.
                    If mSystemVariables.cn.State <> ConnectionState.Open Then
                        mSystemVariables.cn.Open()
                    End If
                    Dim strCurrencyCode As String = ""
                    Dim strCurrencyFormat As String = ""
                    ' Column 0 becomes the currency code used by every @SQCurrCode parameter, and
                    ' column 1 becomes the symbol used by @SQCurrFormat. If several rows have
                    ' bitHome = 1, only the first row returned is read.
                    Dim l_sqlcmd As New Data.SqlClient.SqlCommand("SELECT strCurrency, strCurrSymbol FROM tblCurrency WHERE bitHome = 1", mSystemVariables.cn)
                    Using l_sdrHomeCurrency As SqlDataReader = l_sqlcmd.ExecuteReader()
                        ' A missing home currency row raises an exception that the Catch below
                        ' stores. It then resurfaces on the calling thread after the progress
                        ' dialog closes.
                        If Not l_sdrHomeCurrency.HasRows Then
                            Throw New ArgumentException("Home Currency Must be Setup to Continue.")
                        Else
                            l_sdrHomeCurrency.Read()
                            ' CStr of a database NULL throws InvalidCastException, so a NULL code
                            ' or symbol also ends in the Catch.
                            strCurrencyCode = CStr(l_sdrHomeCurrency.Item(0))
                            strCurrencyFormat = CStr(l_sdrHomeCurrency.Item(1))
                            ' The reader is closed before the next command runs on the same
                            ' connection. Without MARS, a connection allows only one open reader
                            ' while other commands execute.
                            l_sdrHomeCurrency.Close()
                        End If
                    End Using
                    ' Covers the case where the home row exists but its code is an empty string.
                    ' An empty code would otherwise be written into every currency column below.
                    If Len(strCurrencyCode) = 0 Then
                        'Do not continue otherwise Palladium Enterprise may crash.
                        Throw New InvalidUserOperationException("Home Currency type not found. Data upgrade cannot continue.")
                    End If
                    ' Takes entry 3 of a new clAcctLegend. Its GLNumberFrom is the lower GL bound
                    ' used by the three bitAllowCenters updates below.
                    Dim acctCreditors As clAccountLegend = (New clAcctLegend(False, Nothing))(3)
                    'Add Default currency to first cheque no on all accounts
                    l_sqlcmd = New SqlCommand("UPDATE tblAccounts SET intCheqNumber = 1,strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()

                    ' Example: if GLNumberFrom were 5000, an account numbered 5200 in group 2 gets
                    ' bitAllowCenters = 1. An account numbered 4900, or one in group 3, is left
                    ' unchanged.
                    l_sqlcmd = New SqlCommand("UPDATE tblAccounts SET bitAllowCenters = 1 " &
                        "WHERE intGLNumber >= @SQintGLNumber AND (intGroupCode = 1 OR intGroupCode = 2)", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQintGLNumber", acctCreditors.GLNumberFrom)
                    l_sqlcmd.ExecuteNonQuery()

                    'Add Default currency to first cheque no on all history accounts
                    l_sqlcmd = New SqlCommand("UPDATE tblAccountsHist SET intCheqNumber = 1,strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()

                    l_sqlcmd = New SqlCommand("UPDATE tblAccountsHist SET bitAllowCenters = 1 " &
                        "WHERE intGLNumber >= @SQintGLNumber AND (intGroupCode = 1 OR intGroupCode = 2)", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQintGLNumber", acctCreditors.GLNumberFrom)
                    l_sqlcmd.ExecuteNonQuery()

                    'Add Default currency to first cheque no on all last year accounts
                    l_sqlcmd = New SqlCommand("UPDATE tblAccountsLY SET intCheqNumber = 1,strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()

                    l_sqlcmd = New SqlCommand("UPDATE tblAccountsLY SET bitAllowCenters = 1 " &
                        "WHERE intGLNumber >= @SQintGLNumber AND (intGroupCode = 1 OR intGroupCode = 2)", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQintGLNumber", acctCreditors.GLNumberFrom)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default Currency to tblCustPay
                    l_sqlcmd = New SqlCommand("UPDATE tblCustPay SET strCurrency = @SQCurrCode,decExchange = 1,strBankCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add default currency to any previous invoice details
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDocDT SET strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDocPDT SET strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDocREVDT SET strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default Currency to tblJournalEnt
                    l_sqlcmd = New SqlCommand("UPDATE tblJournalEnt SET strCurrency = @SQCurrCode,decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default Currency to tblJournalEntLY
                    l_sqlcmd = New SqlCommand("UPDATE tblJournalEntLY SET strCurrency = @SQCurrCode,decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default Currency to tblJournalEntHist
                    l_sqlcmd = New SqlCommand("UPDATE tblJournalEntHist SET strCurrency = @SQCurrCode,decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default currency to tblJournalEntryDoc
                    l_sqlcmd = New SqlCommand("UPDATE tblJournalEntryDoc SET strCurrency = @SQCurrCode, decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default currency to tblJournalEntryDocDT
                    l_sqlcmd = New SqlCommand("UPDATE tblJournalEntryDocDT SET strCurrency = @SQCurrCode, decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default currency to tblJournalEntryDocRE
                    l_sqlcmd = New SqlCommand("UPDATE tblJournalEntryDocRE SET strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default currency to tblJournalEntryDocCB
                    l_sqlcmd = New SqlCommand("UPDATE tblJournalEntryDocCB SET strCurrency = @SQCurrCode, decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default currency to tblJournalEntryDocCBRE
                    l_sqlcmd = New SqlCommand("UPDATE tblJournalEntryDocCBRE SET strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default currency to tblOrderDocDT
                    l_sqlcmd = New SqlCommand("UPDATE tblOrderDocDT SET strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblOrderDocPDT SET strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default currency and exchange to tblTax and DT
                    l_sqlcmd = New SqlCommand("UPDATE tblTax SET strCurrency = @SQCurrCode,decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblTaxDT SET strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add Default Currency to tblVendPay
                    l_sqlcmd = New SqlCommand("UPDATE tblVendPay SET strCurrency = @SQCurrCode,decExchange = 1,strBankCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    ' Rebuilds display strings as symbol, space, then the amount cast to text.
                    ' Example: symbol R and decSubTotal 150.00 give "R 150.00". If an amount is
                    ' NULL, the concatenation yields NULL under the default
                    ' CONCAT_NULL_YIELDS_NULL setting.
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDocP SET strSubFormated = @SQCurrFormat + ' ' + CAST(decSubTotal AS NVARCHAR(20))" & _
                                                ", strVATFormatted = @SQCurrFormat + ' ' + CAST(decVAT AS NVARCHAR(20))" & _
                                                ", strTotFormatted = @SQCurrFormat + ' ' + CAST(decTotal AS NVARCHAR(20))", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrFormat", strCurrencyFormat)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblOrderDocP SET strSubFormated = @SQCurrFormat + ' ' + CAST(decSubTotal AS NVARCHAR(20))" & _
                                                ", strVATFormatted = @SQCurrFormat + ' ' + CAST(decVAT AS NVARCHAR(20))" & _
                                                ", strTotFormatted = @SQCurrFormat + ' ' + CAST(decTotal AS NVARCHAR(20))", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrFormat", strCurrencyFormat)
                    l_sqlcmd.ExecuteNonQuery()
                    ' The non-P invoice and order headers also carry a formatted delivery cost, so
                    ' their statements add a fourth formatted column.
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDoc SET strSubFormated = @SQCurrFormat + ' ' + CAST(decSubTotal AS NVARCHAR(20))" & _
                                                ", strVATFormatted = @SQCurrFormat + ' ' + CAST(decVAT AS NVARCHAR(20))" & _
                                                ", strTotFormatted = @SQCurrFormat + ' ' + CAST(decTotal AS NVARCHAR(20))" & _
                                                ", strDeliveryCostFormatted = @SQCurrFormat + ' ' + CAST(decDeliveryCost AS NVARCHAR(20))", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrFormat", strCurrencyFormat)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblOrderDoc SET strSubFormated = @SQCurrFormat + ' ' + CAST(decSubTotal AS NVARCHAR(20))" & _
                                                ", strVATFormatted = @SQCurrFormat + ' ' + CAST(decVAT AS NVARCHAR(20))" & _
                                                ", strTotFormatted = @SQCurrFormat + ' ' + CAST(decTotal AS NVARCHAR(20))" & _
                                                ", strDeliveryCostFormatted = @SQCurrFormat + ' ' + CAST(decDeliveryCost AS NVARCHAR(20))", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrFormat", strCurrencyFormat)
                    l_sqlcmd.ExecuteNonQuery()
                    ' Writes fixed option values into every row of tblCoOpts, whatever values were
                    ' there before.
                    l_sqlcmd = New SqlCommand("UPDATE tblCoOpts SET decRecIntRate = 22, bitQSUseMarkup = 1, decQSPct = 30,intGLMode = 1", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()

                    'Insert 1 record in tblPOSOpts
                    l_sqlcmd = New SqlCommand("INSERT INTO tblPOSOpts VALUES (0,0,1,0,0,3,0,NULL,0,10,0,20,1,1,1,1,0,'',0,0,2,0,0,0,0,0,2,0,0,0,0,0,0,0,1,'',0,0,0,0,'','','','','',0,0,GetDate())", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    'Insert record for each user in tblUsersDocs
                    l_sqlcmd = New SqlCommand("INSERT INTO tblUsersDocs SELECT strUserName,'','','','','','','','','','','','','','','','','','','','','','','','','','','','','',GetDate(),'','','','' FROM tblUsers", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    '6.8.16 - set default admin user's permission (to avoid permission denied for the developer... setting) 
                    l_sqlcmd = New SqlCommand("UPDATE tblUsers SET blnSMS = 1,blnBusMgr = 1,blnPOS = 1,blnCashBook = 1,blnReminders = 1,blnMarketing = 1,blnCollection = 1,blnPOSCash = 1,blnSMSCredits = 1,blnPOSDrop = 1,blnBulkSMS = 1,blnGLExpense = 1,blnWHRec = 1,blnWHPick = 1,blnWHBatch = 1,blnFiles = 1,blnAPOrders = 1,blnAPReq = 1,blnAROrders = 1,blnARQuotes = 1,blnARQuSys = 1,blnWHStPick = 1,blnInvBrowser = 1,blnWHShp = 1,blnWHPrPack = 1,blnWHCont = 1,blnWHMani = 1,blnWHShBrow = 1,blnJobCost = 1,blnDept = 1,blnSubLedger = 1,blnCLetters = 1,blnTop20 = 1,blnTransTab = 1, blnARQuSysRemove = 1, blnWHStPickRemove = 1, blnWHRecRemove = 1, blnWHShpRemove = 1, blnWHContRemove = 1, blnARMatrixType = 1, blnARMatrixTypeEdit = 1, blnARMatrixTypeRemove = 1 WHERE blnIsAdmin = 1", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    '6.12.4 - Update customer discount
                    l_sqlcmd = New SqlCommand("UPDATE tblCustomers SET decIntRate = 21,strCustDesc = strCustName, strTerm = '30 Days From Invoice', strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblOrderDoc SET strCurrency = @SQCurrCode,decExchange = 1,strTerm = '30 Days From Invoice'", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDoc SET strCurrency = @SQCurrCode,decExchange = 1,strTerm = '30 Days From Invoice'", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    ' Adding an integer to a datetime column in SQL Server adds that many days.
                    ' Each transaction's due date therefore becomes its journal date plus 30 days,
                    ' and the discount expiry equals the journal date.
                    l_sqlcmd = New SqlCommand("UPDATE tblCustTrans SET strCurrency = @SQCurrCode,decExchange = 1,dteDiscExpires = dteJournalDate,dteDueDate = dteJournalDate + 30", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'It is possible that client may export pre-release order/sales settled as opening, so we need to use formula to determine settled flag
                    l_sqlcmd = New SqlCommand("UPDATE tblCustTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblCustTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblVendors SET strVendDesc = strVendName, strTerm = '30 Days From Invoice', strCurrency = @SQCurrCode", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblOrderDocP SET strCurrency = @SQCurrCode,decExchange = 1,strTerm = '30 Days From Invoice'", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDocP SET strCurrency = @SQCurrCode,decExchange = 1,strTerm = '30 Days From Invoice'", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    ' The reversal invoice header gets currency, terms and formatted strings in
                    ' one statement. That is why it carries both the code and the symbol
                    ' parameters.
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDocREV SET strCurrency = @SQCurrCode,decExchange = 1,strTerm = '30 Days From Invoice',strSubFormated = @SQCurrFormat + ' ' + CAST(decSubTotal AS NVARCHAR(20))" & _
                                                  ", strVATFormatted = @SQCurrFormat + ' ' + CAST(decVAT AS NVARCHAR(20))" & _
                                                  ", strTotFormatted = @SQCurrFormat + ' ' + CAST(decTotal AS NVARCHAR(20))", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrFormat", strCurrencyFormat)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblVendTrans SET strCurrency = @SQCurrCode,decExchange = 1,dteDiscExpires = dteJournalDate,dteDueDate = dteJournalDate + 30", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    'It is possible that client may export pre-release order/purchase settled as opening, so we need to use formula to determine settled flag
                    l_sqlcmd = New SqlCommand("UPDATE tblVendTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblVendTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    'INSERT On Account, Cash, Cheque, Visa - Customer as NOT APPLICABLE
                    l_sqlcmd = New SqlCommand("INSERT INTO tblTenderTypes values ('On Account', 'Account Payment', NULL, 0, 1, 1, 0, '', 0, 1, 1, 1, 0, 0, NULL, NULL, 0, NULL, GetDate(), 0, 10, 0, 0, NULL, NULL, NULL, 0, NULL, NULL, 0, 0, 0, 0)", mSystemVariables.cn) '15.5.26
                    l_sqlcmd.ExecuteNonQuery()
                    '13.9.2 - Added DefaultBank to Cash
                    l_sqlcmd = New SqlCommand("INSERT INTO tblTenderTypes values ('Cash', 'Cash Payment', (SELECT intGLNumber FROM tblAccounts WHERE bitIsLinkedAccount = 1 AND bitDefBank = 1), 0, 0, 2, 0, '', 0, 1, 1, 1, 1, 0, NULL, NULL, 0, NULL, GetDate(), 0, 10, 0, 0, NULL, NULL, NULL, 0, NULL, NULL, 0, 0, 0, 0)", mSystemVariables.cn) '24.1.28
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("INSERT INTO tblTenderTypes values ('Cheque', 'Cheque Payment', (SELECT intGLNumber FROM tblAccounts WHERE bitIsLinkedAccount = 1 AND bitDefBank = 1), 0, 0, 3, 0, '', 0, 1, 1, 1, 0, 0, NULL, NULL, 0, NULL, GetDate(), 0, 10, 0, 0, NULL, NULL, NULL, 0, NULL, NULL, 0, 0, 0, 0)", mSystemVariables.cn) '9.8.13
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("INSERT INTO tblTenderTypes values ('EFT', 'Electronic Transfer', (SELECT intGLNumber FROM tblAccounts WHERE bitIsLinkedAccount = 1 AND bitDefBank = 1), 0, 0, 4, 0, '', 0, 1, 1, 1, 0, 0, NULL, NULL, 0, NULL, GetDate(), 0, 10, 0, 0, NULL, NULL, NULL, 0, NULL, NULL, 0, 0, 0, 0)", mSystemVariables.cn) '9.8.13
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("INSERT INTO tblTenderTypes values ('Credit Card', 'Credit Card Payment', (SELECT intGLNumber FROM tblAccounts WHERE bitIsLinkedAccount = 1 AND bitDefBank = 1), 0, 0, 5, 0, '', 0, 1, 1, 1, 0, 0, NULL, NULL, 0, NULL, GetDate(), 0, 10, 0, 0, NULL, NULL, NULL, 0, NULL, NULL, 0, 0, 0, 0)", mSystemVariables.cn) '13.3.22
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("INSERT INTO tblTenderTypes values ('Split Payment', 'Split Payment', NULL, 0, 0, 13, 0, '', 0, 1, 1, 1, 0, 0, NULL, NULL, 0, NULL, GetDate(), 0, 10, 0, 0, NULL, NULL, NULL, 0, NULL, NULL, 0, 0, 0, 0)", mSystemVariables.cn) '13.3.22
                    l_sqlcmd.ExecuteNonQuery()
                    'Update tblUsersSets due to tblTenderTypes insert
                    l_sqlcmd = New SqlCommand("UPDATE tblUsersSets SET strSetting = 'On Account', intSetting = null WHERE strKey = 'm_SalesPayVia' and intSetting = 0", mSystemVariables.cn) '15.5.26
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblUsersSets SET strSetting = 'Cash', intSetting = null WHERE strKey = 'm_SalesPayVia' and intSetting = 1", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblUsersSets SET strSetting = 'Cheque', intSetting = null WHERE strKey = 'm_SalesPayVia' and intSetting = 2", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblUsersSets SET strSetting = 'EFT', intSetting = null WHERE strKey = 'm_SalesPayVia' and intSetting = 3", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblUsersSets SET strSetting = 'Credit Card', intSetting = null WHERE strKey = 'm_SalesPayVia' and intSetting = 4", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    'Add new fields in tblUsers
                    l_sqlcmd = New SqlCommand("UPDATE tblUsers set blnARCreditNotes = 1, blnARCNChangesAllowed = 1, blnARCNAdjAllowed = 1, " & _
                                                "blnARPriceChangeAllowed = 1, blnAPDNChangesAllowed = 1, blnARInvoiceAdjAllowed = 1", mSystemVariables.cn) 'ABN 402
                    l_sqlcmd.ExecuteNonQuery()

                    'Add strPaidBy into transaction
                    l_sqlcmd = New SqlCommand("UPDATE tblCustPay SET strPaidBy = Z.strName FROM (SELECT strName, intDisplayOrder, intDisplayOrder - 2 AS [intIndex] FROM tblTenderTypes) Z WHERE tblCustPay.intPayBy = Z.intIndex", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblVendPay SET strPaidBy = Z.strName FROM (SELECT strName, intDisplayOrder, intDisplayOrder - 2 AS [intIndex] FROM tblTenderTypes) Z WHERE tblVendPay.intPayBy = Z.intIndex", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    ' The document tables use intDisplayOrder minus 1 instead of minus 2. Example:
                    ' a tender with intDisplayOrder 4 matches intPayBy 2 on payments but intPaidBy
                    ' 3 on documents.
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDoc SET strPaidBy = Z.strName FROM (SELECT strName,intDisplayOrder,intDisplayOrder - 1 AS [intIndex] FROM tblTenderTypes) Z WHERE tblInvoiceDoc.intPaidBy = Z.intIndex", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDocP SET strPaidBy = Z.strName FROM (SELECT strName,intDisplayOrder,intDisplayOrder - 1 AS [intIndex] FROM tblTenderTypes) Z WHERE tblInvoiceDocP.intPaidBy = Z.intIndex", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblInvoiceDocREV SET strPaidBy = Z.strName FROM (SELECT strName,intDisplayOrder,intDisplayOrder - 1 AS [intIndex] FROM tblTenderTypes) Z WHERE tblInvoiceDocREV.intPaidBy = Z.intIndex", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblSalesRE SET strPaidBy = Z.strName FROM (SELECT strName,intDisplayOrder,intDisplayOrder - 1 AS [intIndex] FROM tblTenderTypes) Z WHERE tblSalesRE.intPaidBy = Z.intIndex", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblPurchRE SET strPaidBy = Z.strName FROM (SELECT strName,intDisplayOrder,intDisplayOrder - 1 AS [intIndex] FROM tblTenderTypes) Z WHERE tblPurchRE.intPaidBy = Z.intIndex", mSystemVariables.cn)
                    l_sqlcmd.ExecuteNonQuery()

                    'Add default currency to previous deposits
                    l_sqlcmd = New SqlCommand("UPDATE tblDeposits SET strCurrency = @SQCurrCode, decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblDepositsA SET strCurrency = @SQCurrCode, decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblDepositsCA SET strCurrency = @SQCurrCode, decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()
                    l_sqlcmd = New SqlCommand("UPDATE tblDepositsCK SET strCurrency = @SQCurrCode, decExchange = 1", mSystemVariables.cn)
                    l_sqlcmd.Parameters.AddWithValue("@SQCurrCode", strCurrencyCode)
                    l_sqlcmd.ExecuteNonQuery()

                    ' These steps run only after all the inline data changes have succeeded. The
                    ' dialog's status label is set before each step so the user can see which step
                    ' is running.
                    l_dbOpts.UpgradeDBPremiumCross2Relationships() 'Make sure relationships are upgraded correctly.
                    SetText("Running Script Triggers", l_ProgressDialog.lblStatus)
                    l_dbOpts.RunScriptTriggers()
                    SetText("Running Script Functions", l_ProgressDialog.lblStatus)
                    l_dbOpts.RunScriptFunctions()
                    SetText("Running Script Views", l_ProgressDialog.lblStatus)
                    l_dbOpts.RunScriptViews()
                    SetText("Running Script Types", l_ProgressDialog.lblStatus)
                    l_dbOpts.RunScriptTypes()
                    SetText("Running Script Stored Procedures", l_ProgressDialog.lblStatus)
                    l_dbOpts.RunScriptSPs()
                    'PremiumCross upgrade
                    Dim l_dal As DAL = New DAL(mSysVariables.PL_CurrentConnectionString)
                    l_dal.GLAccountNumberColumnRelatedTables_Update()

                    ' Reached only after every step has completed without an exception.
                    l_mreProcessFinished.Set()
                Catch ex As Exception
                    l_exceptionCurrentBG = ex
                    l_mreProcessFinished.Set()
                End Try

            End Sub
        )

        ' The worker starts only after the dialog is visible, so the user sees the dialog before
        ' any upgrade work begins.
        t.Start()

        'Do this while waiting for task to complete
        Do While Not l_mreProcessFinished.WaitOne(0, False)
            ' WaitOne(0) only polls the event, and the sleep keeps the loop from spinning the CPU
            ' between polls.
            Threading.Thread.Sleep(50)
            ' DoEvents lets the progress dialog repaint and lets the worker's Invoke run. A
            ' blocking wait here would leave the Invoke of the currency dialog unprocessed, and
            ' neither thread would proceed.
            Application.DoEvents()
        Loop

        'We are exiting now.
        l_ProgressDialog.Close()


        ' The worker's exception object is thrown on the calling thread after the dialog has
        ' closed. This is how failures such as a missing home currency reach the caller.
        If Not l_exceptionCurrentBG Is Nothing Then
            Throw l_exceptionCurrentBG
        End If

    End Sub

#End Region

End Class

End Namespace
