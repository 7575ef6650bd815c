' Posts the customer-ledger side of a sales document within a caller-supplied SQL transaction.
' WriteToTblCustTrans inserts the invoice row into tblCustTrans, with home and foreign amounts, a
' settled flag, a settlement discount with its expiry, and a due date worked out from the terms.
' ProcessReceipt inserts a payment row into tblCustPay and links it to the invoice's tblCustTrans
' row through a negative tblCustTransDT line. It then stores lngNextRCNumber in tblLastIDs and,
' for deposits, recalculates the customer's balance columns. Both methods read the customer, date,
' totals and exchange rate straight from the form's controls, so these must be filled in before
' either is called. For a non-deposit receipt, ProcessReceipt finds the invoice row by document
' number, so that row must already exist and be visible inside the same transaction.
Option Explicit On
Option Strict On
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.BusinessServices
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class frmSales
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Used as the due date, as it stands, whenever blnIsISTerm is set; in every other case the
        ''' due date is calculated from the terms.
        ''' </summary>
        Friend WithEvents dtpDueDate As System.Windows.Forms.DateTimePicker

        ''' <summary>
        ''' Must be set by the caller before ProcessReceipt runs, which writes it to
        ''' tblLastIDs.lngRCNumber after the receipt rows are inserted.
        ''' </summary>
        Private lngNextRCNumber As Long


        ''' <summary>
        ''' Becomes the invoice's sales order number only when blnSONumberInv is set and neither the
        ''' quote nor the existing sales order flag is set.
        ''' </summary>
        Private strSONumberInv As String

#Region " Member Variables "

        ' Form Variables
        ''' <summary>
        ''' Set True when a receipt insert hits a duplicate key; ProcessReceipt then returns False.
        ''' </summary>
        Private blnDuplicateReceiptNumber As Boolean

#End Region


#Region " Sales (Cust Ledger) "


        ''' <summary>
        ''' Inserts one tblCustTrans row of type Invoice under the caller-supplied key lngCustTrans,
        ''' on cn within Trans. The terms arguments only affect the discount amount, the discount
        ''' expiry date and the due date.
        ''' </summary>
        Private Sub WriteToTblCustTrans(ByRef cn As SqlClient.SqlConnection, ByRef Trans As SqlClient.SqlTransaction, _
                    ByVal lngCustTrans As Long, _
                    ByVal blnIsForeign As Boolean, _
                    ByVal CalNetCalcBy As mEntEnums.PL_TermsCalNetCalculatedBy, _
                    ByVal decSettleDiscPct As Decimal, ByVal intNetDue As Integer, ByVal intSettleDays As Integer, _
                    ByVal NetCalcBy As mEntEnums.PL_TermsNetCalculatedFrom, ByVal SettleCalcBy As mEntEnums.PL_TermsSettleCalculatedFrom, _
                    ByVal StatementCalcBy As mEntEnums.PL_TermsStatementDateIs, ByVal TermType As mEntEnums.PL_TermType)

            ' The INSERT has no column list, so the placeholders must stay in the exact column
            ' order of tblCustTrans; adding or reordering a table column breaks this statement.
            Dim SQLCommand As New SqlClient.SqlCommand("INSERT INTO tblCustTrans VALUES (@lngCustTrID," & _
                    "@strCustID,@dteSystemDate,@dteJournalDate,@strUserName,@strInvDocID,@strInvDepNumber," & _
                    "@strSoNumber,@intTransType,@decInvAmount,@SQdecInvAmountF,@SQstrCurrency,@SQbitIsForeign," & _
                    "@SQdecExchange,@SQbitDocReRated,@SQdteReRated," & _
                    "@SQdecReRateCumltveValue,@SQbitSettled,@SQdecDiscAvail,@SQdecDiscAvailF,@SQdteDiscExpires,@SQdteDueDate,@SQstrJEDocID,@SQstrOrdDocID)", cn, Trans)

            'Fill out all the parameters for the tblCustTrans record
            SQLCommand.Parameters.AddWithValue("@lngCustTrID", lngCustTrans)
            SQLCommand.Parameters.AddWithValue("@strCustID", txtCustNumber.Text)
            ' System date is the day of posting, while the journal date is the document date
            ' chosen on the form.
            SQLCommand.Parameters.AddWithValue("@dteSystemDate", Date.Today)
            SQLCommand.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
            SQLCommand.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
            SQLCommand.Parameters.AddWithValue("@strInvDocID", txtDocNumber.Text)
            SQLCommand.Parameters.AddWithValue("@strInvDepNumber", txtReference.Text)
            'Check if Invoicing from an Existing Sales Order
            If blnQuoteToInvoice Then
                ' Precedence is quote, then existing sales order, then strSONumberInv; with none
                ' of them set an empty string is stored, not NULL.
                SQLCommand.Parameters.AddWithValue("@strSoNumber", strExistingQuoteNumber)
            ElseIf blnSoToInvoice Then
                SQLCommand.Parameters.AddWithValue("@strSoNumber", strExistingSoNumber)
            ElseIf blnSONumberInv Then
                SQLCommand.Parameters.AddWithValue("@strSoNumber", strSONumberInv)
            Else
                SQLCommand.Parameters.AddWithValue("@strSoNumber", "")
            End If

            SQLCommand.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransType.Invoice)

            'Check if document is in foreign currency
            Dim decDiscAvail As Decimal

            ' A home-currency invoice stores nudTotal as the amount, a zero foreign amount, the
            ' home currency code and an exchange rate of 1.
            If Not blnIsForeign Then
                SQLCommand.Parameters.AddWithValue("@decInvAmount", nudTotal.Value)
                SQLCommand.Parameters.AddWithValue("@SQdecInvAmountF", Decimal.Zero)
                SQLCommand.Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                SQLCommand.Parameters.AddWithValue("@SQbitIsForeign", False)
                SQLCommand.Parameters.AddWithValue("@SQdecExchange", 1D)
            Else
                Dim decSub As Decimal = 0, decVAT As Decimal, decDisc As Decimal, decTot As Decimal

                ' The home amount is rebuilt by converting and rounding subtotal, discount and VAT
                ' separately, then adding them, discount included, so it can differ from nudTotal
                ' times the rate. Example: subtotal 0.01, VAT 0.01, rate 1.5: each part is 0.015,
                ' which Math.Round (half to even) makes 0.02, giving 0.04, whereas 0.02 × 1.5
                ' rounds to 0.03.
                decSub = Math.Round((nudSubTotal.Value * nudExchange.Value), 2)
                decDisc = Math.Round((nudDiscount.Value * nudExchange.Value), 2)
                decVAT = Math.Round((nudVAT.Value * nudExchange.Value), 2)

                decTot = decSub + decDisc + decVAT

                SQLCommand.Parameters.AddWithValue("@decInvAmount", decTot)
                'V103 add foreign total to field for free store.
                SQLCommand.Parameters.AddWithValue("@SQdecInvAmountF", nudTotal.Value)
                SQLCommand.Parameters.AddWithValue("@SQstrCurrency", strCustCurrencyCode)
                SQLCommand.Parameters.AddWithValue("@SQbitIsForeign", True)
                SQLCommand.Parameters.AddWithValue("@SQdecExchange", nudExchange.Value)
            End If
            ' A new invoice starts un-re-rated, with no re-rate date and a zero cumulative re-rate
            ' value.
            SQLCommand.Parameters.AddWithValue("@SQbitDocReRated", False)
            SQLCommand.Parameters.AddWithValue("@SQdteReRated", DBNull.Value)
            SQLCommand.Parameters.AddWithValue("@SQdecReRateCumltveValue", Decimal.Zero)
            'V108 add in check for on account checkbox.
            If Not blnOnAccount Or cboPayment.Text = "Split Payment" Or blnIsISTerm Then
                If blnIsSplitPmtUsed Then
                    If formSplitPayment.PaymentAccount <> 0 Then    'not settled
                        SQLCommand.Parameters.AddWithValue("@SQbitSettled", False)
                    Else    'V111
                        SQLCommand.Parameters.AddWithValue("@SQbitSettled", formPaymentPlanDeposit.OrderTotalNonAccountPayment >= nudTotal.Value)
                    End If
                Else    'not split payment
                    SQLCommand.Parameters.AddWithValue("@SQbitSettled", True)
                End If
            Else    'else on account selected
                SQLCommand.Parameters.AddWithValue("@SQbitSettled", False)
            End If
            'V1053 remove 251010
            decDiscAvail = Decimal.Multiply(nudTotal.Value, decSettleDiscPct)
            decDiscAvail = Math.Round(decDiscAvail, 2)

            If Not blnIsForeign Then
                SQLCommand.Parameters.AddWithValue("@SQdecDiscAvail", decDiscAvail)
                SQLCommand.Parameters.AddWithValue("@SQdecDiscAvailF", Decimal.Zero)
            Else
                ' For a foreign invoice the discount above is in the customer's currency. It is
                ' kept as the foreign discount and also converted to home: 6.25 at a rate of 1.2
                ' gives 7.50.
                Dim decFC As Decimal
                decFC = Decimal.Multiply(decDiscAvail, nudExchange.Value)
                decFC = Math.Round(decFC, 2)
                SQLCommand.Parameters.AddWithValue("@SQdecDiscAvail", decFC)
                SQLCommand.Parameters.AddWithValue("@SQdecDiscAvailF", decDiscAvail)
            End If
            Dim dteSettleDate As Date

            ' The discount expires intSettleDays after either the document date or the statement
            ' date that GetStatementDate derives from the document date. For example, 10 settle
            ' days from the invoice date gives the document date plus 10 days.
            If SettleCalcBy = mEntEnums.PL_TermsSettleCalculatedFrom.FromInvoiceDate Then
                dteSettleDate = DateAdd(DateInterval.Day, intSettleDays, dtpDocDate.Value)
                SQLCommand.Parameters.AddWithValue("@SQdteDiscExpires", dteSettleDate)
            Else
                Dim dteStatementDate As Date = mSysFunctions.GetStatementDate(dtpDocDate.Value, StatementCalcBy)
                dteSettleDate = DateAdd(DateInterval.Day, intSettleDays, dteStatementDate)
                SQLCommand.Parameters.AddWithValue("@SQdteDiscExpires", dteSettleDate)
            End If

            Dim dteDueDate As Date

            ' An IS term takes the due date typed in dtpDueDate and ignores every terms argument.
            If blnIsISTerm Then
                dteDueDate = dtpDueDate.Value
                SQLCommand.Parameters.AddWithValue("@SQdteDueDate", dteDueDate)
            Else
                'Custom term PAL039
                If txtAddInfo.Text = mSystemVariables.PL_HPAddInfoOverdueInterest Then
                    ' When the additional info matches the overdue-interest marker, the invoice is
                    ' due on its own document date (zero days added).
                    Dim dteAdd As Date = DateAdd(DateInterval.Day, 0, dtpDocDate.Value)
                    SQLCommand.Parameters.AddWithValue("@SQdteDueDate", dteAdd)
                ElseIf TermType = mEntEnums.PL_TermType.Net Then
                    ' Net terms add intNetDue days to either the document date or the statement
                    ' date. The statement date is calculated from StatementCalcBy, as for the
                    ' discount expiry.
                    If NetCalcBy = mEntEnums.PL_TermsNetCalculatedFrom.FromInvoiceDate Then
                        Dim dteAdd As Date = DateAdd(DateInterval.Day, intNetDue, dtpDocDate.Value)
                        SQLCommand.Parameters.AddWithValue("@SQdteDueDate", dteAdd)
                    Else
                        Dim dteStatementDate As Date = mSysFunctions.GetStatementDate(dtpDocDate.Value, StatementCalcBy)
                        Dim dteAdd As Date = DateAdd(DateInterval.Day, intNetDue, dteStatementDate)
                        SQLCommand.Parameters.AddWithValue("@SQdteDueDate", dteAdd)
                    End If
                Else    'else net by not selected
                    'V1065 add in end of month due calculation, addition to v1053
                    Select Case CalNetCalcBy
                        ' CalNetCalcBy must be one of these three cases; with any other value
                        ' @SQdteDueDate is never added and the insert fails with a SqlException.
                        ' Each case gives the last day of the document month, of the month after,
                        ' or of two months after.
                        Case mEntEnums.PL_TermsCalNetCalculatedBy.EndCurrentMonth
                            Dim endDate As New Date(dtpDocDate.Value.Year, dtpDocDate.Value.Month, Date.DaysInMonth(dtpDocDate.Value.Year, dtpDocDate.Value.Month))
                            SQLCommand.Parameters.AddWithValue("@SQdteDueDate", endDate)
                        Case mEntEnums.PL_TermsCalNetCalculatedBy.EndNextMonth
                            ' DateAdd may clamp the day (the 31st moved into a 30-day month
                            ' becomes the 30th), which is harmless because only the year and month
                            ' are used to build the month-end date.
                            Dim datNetDate As Date = DateAdd(DateInterval.Month, 1, dtpDocDate.Value)
                            Dim endDate As New Date(datNetDate.Year, datNetDate.Month, Date.DaysInMonth(datNetDate.Year, datNetDate.Month))
                            SQLCommand.Parameters.AddWithValue("@SQdteDueDate", endDate)
                        Case mEntEnums.PL_TermsCalNetCalculatedBy.EndNext2Month
                            Dim datNetDate As Date = DateAdd(DateInterval.Month, 2, dtpDocDate.Value)
                            Dim endDate As New Date(datNetDate.Year, datNetDate.Month, Date.DaysInMonth(datNetDate.Year, datNetDate.Month))
                            SQLCommand.Parameters.AddWithValue("@SQdteDueDate", endDate)
                    End Select
                End If
            End If

            ' Journal-entry and order document IDs stay NULL for an invoice posted here.
            SQLCommand.Parameters.AddWithValue("@SQstrJEDocID", DBNull.Value)
            SQLCommand.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value)

            'Execute the Sql Command
            SQLCommand.ExecuteNonQuery()

        End Sub

        ''' <summary>
        ''' Returns True once the payment row, its detail line and the receipt-number update are
        ''' written. It returns False, with the transaction rolled back, only when the payment
        ''' insert breaks a unique key. Other SQL errors are rethrown, and a missing invoice
        ''' transaction raises an Exception. Most amounts are converted with the form's nudExchange
        ''' rather than a passed rate.
        ''' </summary>
        Private Function ProcessReceipt(ByVal lngJourID As Long, ByVal lngCustTrans As Long, _
                ByVal blnIsForeign As Boolean, ByVal intAccountNumber As String, _
                ByVal decPaidTotal As Decimal, ByVal decAccumulatedPayment As Decimal, _
                ByVal decTotal As Decimal, ByVal intTenderTypeIndex As Integer, _
                ByVal strTenderTypeName As String, ByVal Trans As SqlClient.SqlTransaction, _
                ByVal strReceiptNumber As String, Optional ByVal strComment As String = "", _
                Optional ByVal blnHPDeposit As Boolean = False, _
                Optional ByVal blnBankIsForiegn As Boolean = False, _
                Optional ByVal strBankCurrencyCode As String = "", _
                Optional ByVal decBankExchange As Decimal = 1D, _
                Optional ByVal decBankAmount As Decimal = 0D) As Boolean

            Dim SQLCommand As SqlClient.SqlCommand
            Dim NumberCommand As SqlClient.SqlCommand
            Dim lngCustPayID As Long

            'Now create the tblCustPay Record
            NumberCommand = New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustPayID),0) + 1 FROM tblCustPay", mSystemVariables.cn, Trans)
            lngCustPayID = CType(NumberCommand.ExecuteScalar, Long)

            ' Only the tblCustPay insert is inside this Try, so the duplicate-key handling below
            ' covers that row alone.
            Try
                'Get tblCustPayID Command
                SQLCommand = New SqlClient.SqlCommand("INSERT INTO tblCustPay VALUES (@lngCustPayID, @dteSystemDate, " & _
                            "@dteJournalDate, @strUserName, @lngJourID, @strCustID, @strSource, @intBankAcct, @decAmount," & _
                            " @bitReversed, @bitReversal, @SQstrComment, @SQintPayBy, @SQdecDeposit, @SQintDept,@SQstrCurrency,@SQbitIsForeign," & _
                            "@SQdecExchange,@SQdecAmountF,@SQdecDepositF,@SQbitFromInvPaymt,@SQblnForeignBank,@SQdecBankExchange,@SQstrBankCurrency,@SQdecBankAmount,@SQdecBankAmountF,NULL,0,0,0,@SQstrPaidBy, 0)", mSystemVariables.cn, Trans)

                'Fill in parameters
                SQLCommand.Parameters.AddWithValue("@lngCustPayID", lngCustPayID)
                SQLCommand.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                SQLCommand.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                SQLCommand.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                SQLCommand.Parameters.AddWithValue("@lngJourID", lngJourID)
                SQLCommand.Parameters.AddWithValue("@strCustID", txtCustNumber.Text)
                SQLCommand.Parameters.AddWithValue("@strSource", strReceiptNumber)
                ' intAccountNumber is declared as a String and passed through as it stands.
                SQLCommand.Parameters.AddWithValue("@intBankAcct", intAccountNumber)
                ' Without a split payment, a home-currency receipt stores decPaidTotal unchanged,
                ' while a foreign one stores it times nudExchange, rounded (100 at 1.25 gives
                ' 125.00). With a split payment the conversion is applied whether or not the
                ' document is foreign.
                If blnIsSplitPmtUsed = False Then
                    If blnIsForeign = False Then
                        SQLCommand.Parameters.AddWithValue("@decAmount", decPaidTotal)
                        ' The deposit column repeats the stored amount only for HP deposits and is
                        ' zero otherwise.
                        If blnHPDeposit Then
                            SQLCommand.Parameters.AddWithValue("@SQdecDeposit", decPaidTotal)
                        Else
                            SQLCommand.Parameters.AddWithValue("@SQdecDeposit", Decimal.Zero)
                        End If
                    Else
                        Dim decAmt As Decimal
                        decAmt = Math.Round((decPaidTotal * nudExchange.Value), 2)
                        SQLCommand.Parameters.AddWithValue("@decAmount", decAmt)
                        If blnHPDeposit Then
                            SQLCommand.Parameters.AddWithValue("@SQdecDeposit", decAmt)
                        Else
                            SQLCommand.Parameters.AddWithValue("@SQdecDeposit", Decimal.Zero)
                        End If
                    End If
                Else
                    Dim decAmt As Decimal
                    decAmt = Math.Round((decPaidTotal * nudExchange.Value), 2)
                    SQLCommand.Parameters.AddWithValue("@decAmount", decAmt)
                    If blnHPDeposit Then
                        SQLCommand.Parameters.AddWithValue("@SQdecDeposit", decAmt)
                    Else
                        SQLCommand.Parameters.AddWithValue("@SQdecDeposit", Decimal.Zero)
                    End If
                End If
                SQLCommand.Parameters.AddWithValue("@bitReversed", False)
                SQLCommand.Parameters.AddWithValue("@bitReversal", False)

                'Fill @sComment with the document number if HP deposit
                If blnHPDeposit Then
                    ' Deposits and foreign receipts prefix the comment with the document number;
                    ' other receipts prefix it with the reference field.
                    SQLCommand.Parameters.AddWithValue("@SQstrComment", txtDocNumber.Text + strComment)
                ElseIf blnIsForeign Then
                    'Fill @sComment with the document number if foreign currency 
                    SQLCommand.Parameters.AddWithValue("@SQstrComment", txtDocNumber.Text + strComment)
                Else    'else non HP deposit/non foreign
                    SQLCommand.Parameters.AddWithValue("@SQstrComment", txtReference.Text + strComment)
                End If

                SQLCommand.Parameters.AddWithValue("@SQintPayBy", CType(0, Integer))
                ' Department is NULL when the first list entry is chosen or departments are
                ' disabled. Otherwise the first four characters of the entry are parsed as an
                ' integer, so "0012 Sales" gives 12, and an entry without a numeric prefix throws.
                ' Or evaluates both tests.
                If cboDepartment.SelectedIndex = 0 Or Not mSystemVariables.PL_DepartmentsEnabled Then
                    SQLCommand.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                Else
                    SQLCommand.Parameters.AddWithValue("@SQintDept", CType(Mid$(cboDepartment.Text, 1, 4), Integer))
                End If

                'Check if document is in foreign currency
                If Not blnIsForeign Then
                    ' Home-currency receipts carry the home code, rate 1 and zero foreign amounts.
                    ' Foreign ones keep decPaidTotal as the foreign amount, and as the foreign
                    ' deposit for HP deposits.
                    SQLCommand.Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                    SQLCommand.Parameters.AddWithValue("@SQbitIsForeign", False)
                    SQLCommand.Parameters.AddWithValue("@SQdecExchange", 1D)
                    SQLCommand.Parameters.AddWithValue("@SQdecAmountF", Decimal.Zero)
                    SQLCommand.Parameters.AddWithValue("@SQdecDepositF", Decimal.Zero)
                Else
                    'V103 added foreign amount to receipt table. 200610
                    SQLCommand.Parameters.AddWithValue("@SQstrCurrency", strCustCurrencyCode)
                    SQLCommand.Parameters.AddWithValue("@SQbitIsForeign", True)
                    SQLCommand.Parameters.AddWithValue("@SQdecExchange", CType(nudExchange.Value, Decimal))
                    SQLCommand.Parameters.AddWithValue("@SQdecAmountF", decPaidTotal)
                    If blnHPDeposit Then
                        SQLCommand.Parameters.AddWithValue("@SQdecDepositF", decPaidTotal)
                    Else
                        SQLCommand.Parameters.AddWithValue("@SQdecDepositF", Decimal.Zero)
                    End If

                End If
                'Add HP Depsoit Value for Posting
                If blnHPDeposit Then
                    ' FromInvPaymt is simply the inverse of blnHPDeposit.
                    SQLCommand.Parameters.AddWithValue("@SQbitFromInvPaymt", False)
                Else
                    SQLCommand.Parameters.AddWithValue("@SQbitFromInvPaymt", True)
                End If
                'v1051 Add in banking hist value for currency
                SQLCommand.Parameters.AddWithValue("@SQblnForeignBank", blnBankIsForiegn)
                ' A foreign bank account records its own rate and currency, with home amount =
                ' decBankAmount × decBankExchange, rounded (200 at 0.9 gives 180.00). Otherwise
                ' the bank side is home currency at rate 1, and its amount is the paid total,
                ' converted by nudExchange when the document is foreign.
                If blnBankIsForiegn Then
                    SQLCommand.Parameters.AddWithValue("@SQdecBankExchange", decBankExchange)
                    SQLCommand.Parameters.AddWithValue("@SQstrBankCurrency", strBankCurrencyCode)
                    SQLCommand.Parameters.AddWithValue("@SQdecBankAmount", Math.Round((decBankAmount * decBankExchange), 2))
                    SQLCommand.Parameters.AddWithValue("@SQdecBankAmountF", decBankAmount)
                Else
                    If blnIsForeign Then
                        SQLCommand.Parameters.AddWithValue("@SQdecBankExchange", CType(1, Decimal))
                        SQLCommand.Parameters.AddWithValue("@SQstrBankCurrency", mSystemVariables.PL_HomeCurrencyCode)
                        SQLCommand.Parameters.AddWithValue("@SQdecBankAmount", Math.Round((decPaidTotal * nudExchange.Value), 2))
                        SQLCommand.Parameters.AddWithValue("@SQdecBankAmountF", Decimal.Zero)
                    Else
                        SQLCommand.Parameters.AddWithValue("@SQdecBankExchange", CType(1, Decimal))
                        SQLCommand.Parameters.AddWithValue("@SQstrBankCurrency", mSystemVariables.PL_HomeCurrencyCode)
                        SQLCommand.Parameters.AddWithValue("@SQdecBankAmount", Math.Round(decPaidTotal, 2))
                        SQLCommand.Parameters.AddWithValue("@SQdecBankAmountF", Decimal.Zero)
                    End If
                End If
                ' The tender type name, not its index, is stored as the paid-by value;
                ' intTenderTypeIndex is not read in this method.
                SQLCommand.Parameters.AddWithValue("@SQstrPaidBy", strTenderTypeName)

                'Execute the Sql Command
                SQLCommand.ExecuteNonQuery()
            Catch ex As SqlClient.SqlException When ex.Number = 2627
                ' Error 2627 is SQL Server's primary or unique key violation, raised here when the
                ' computed lngCustPayID or another unique column already exists. The flag tells
                ' the caller why False came back. Any exception from the rollback is swallowed, so
                ' after this branch the caller's transaction may already be finished and should
                ' not be committed.
                blnDuplicateReceiptNumber = True
                'V103 roll the transaction back. if not live transaction will not work.
                Try
                    If Trans IsNot Nothing Then
                        Trans.Rollback()
                    End If
                Catch
                End Try
                ProcessReceipt = False
                Exit Function
            Catch
                ' Any other failure is rethrown with the transaction left untouched, so rolling
                ' back is up to the caller.
                Throw
            End Try

            ' For ordinary receipts the lngCustTrans argument is replaced by the tblCustTrans key
            ' found for this document number; deposits keep the value passed in. With no matching
            ' row, ExecuteScalar returns Nothing, which CType turns into 0.
            If blnHPDeposit = False Then
                Dim SQLCustTransIDCommand As New SqlClient.SqlCommand("SELECT ISNULL(lngCustTrID,0) " & _
                            "FROM tblCustTrans WHERE strInvDocID = @SQDocID", mSystemVariables.cn, Trans)
                SQLCustTransIDCommand.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                lngCustTrans = CType(SQLCustTransIDCommand.ExecuteScalar, Long)
            End If

            ' Zero or a negative key means no usable invoice transaction, so the whole receipt is
            ' refused by throwing, before any detail line is written.
            If lngCustTrans <= 0 Then
                Throw New Exception("You cannot Credit this document as it was generated from a Cash Sale in POS.")
            End If

            ' One detail line ties the invoice transaction to the new payment, so the customer's
            ' balance is the sum of detail amounts for the invoice.
            Dim SQLTransDTCommand As New SqlClient.SqlCommand("INSERT INTO tblCustTransDT (dteJournalDate,lngCustTrID," & _
            "lngCustPayID,decAmount,intTransType,decAmtOwingAtTime,bitReversed,dteIntDate,decAmountF,decAmtOwingAtTimeF,bitIsForeign) VALUES (" & _
                        "@dteJournalDate,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@decAmtOwingAtTime,@bitReversed,NULL,@SQdecAmountF,@SQdecAmtOwingAtTimeF,@SQbitIsForeign)", mSystemVariables.cn, Trans)

            'create the transaction amount for the customer
            SQLTransDTCommand.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
            SQLTransDTCommand.Parameters.AddWithValue("@lngCustTrID", lngCustTrans)
            SQLTransDTCommand.Parameters.AddWithValue("@lngCustPayID", lngCustPayID)
            ' Insert the negative value for the receipt amount, then the amount owing
            ' at the time of the receipt.
            If Not blnIsForeign Then
                ' The receipt goes in as a negative amount so that it reduces the invoice's
                ' outstanding sum. The amount owing is nudTotal for a deposit and decTotal
                ' otherwise.
                SQLTransDTCommand.Parameters.AddWithValue("@decAmount", (decPaidTotal * -1D))
                If blnHPDeposit Then
                    SQLTransDTCommand.Parameters.AddWithValue("@decAmtOwingAtTime", nudTotal.Value)
                Else
                    SQLTransDTCommand.Parameters.AddWithValue("@decAmtOwingAtTime", decTotal)
                End If
                SQLTransDTCommand.Parameters.AddWithValue("@SQdecAmountF", Decimal.Zero)
                SQLTransDTCommand.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", Decimal.Zero)
                SQLTransDTCommand.Parameters.AddWithValue("@SQbitIsForeign", False)
            Else
                Dim decC As Decimal
                ' Foreign receipts store the converted, negated amount: 50 paid at 1.2 gives
                ' -60.00 home and -50 foreign. The owing column holds the converted document total
                ' for deposits, and the converted paid amount itself for other receipts.
                decC = Math.Round((decPaidTotal * nudExchange.Value), 2)
                SQLTransDTCommand.Parameters.AddWithValue("@decAmount", (decC * -1D))
                If blnHPDeposit Then
                    Dim decT As Decimal
                    decT = Math.Round((nudTotal.Value * nudExchange.Value), 2)
                    SQLTransDTCommand.Parameters.AddWithValue("@decAmtOwingAtTime", decT)
                Else
                    SQLTransDTCommand.Parameters.AddWithValue("@decAmtOwingAtTime", decC)
                End If
                SQLTransDTCommand.Parameters.AddWithValue("@SQdecAmountF", decPaidTotal * -1D)
                If blnHPDeposit Then
                    SQLTransDTCommand.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", nudTotal.Value)
                Else
                    SQLTransDTCommand.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", decPaidTotal)
                End If
                SQLTransDTCommand.Parameters.AddWithValue("@SQbitIsForeign", True)
            End If

            ' Detail type Payment is what separates this line from the invoice detail on the same
            ' transaction.
            SQLTransDTCommand.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransDTType.Payment)
            SQLTransDTCommand.Parameters.AddWithValue("@bitReversed", False)

            'Execute the Sql Command
            SQLTransDTCommand.ExecuteNonQuery()

            'update the last receiptnumber that was used 

            Try
                ' The UPDATE has no WHERE clause, so it sets lngRCNumber on every row of
                ' tblLastIDs. Errors are swallowed so that the receipt itself still returns True.
                Dim command As New SqlClient.SqlCommand("UPDATE tblLastIDs SET lngRCNumber = @SQNum", mSystemVariables.cn, Trans)
                command.Parameters.AddWithValue("@SQNum", lngNextRCNumber)
                command.ExecuteNonQuery()
            Catch
            End Try

            'v1051 Logic for HP Deposit update.
            If blnHPDeposit Then
                'V1113 add YTD purchase update
                If bitActivateERPIntegration And bitERPAR And TransactionType = SalesType.Invoice Then
                    ' ERP-integrated invoice deposits refresh only the year-to-date purchase
                    ' totals and the foreign balance. The customer is matched by strCustName
                    ' against the customer number field, and the year runs from
                    ' mSysVariables.dteCurrentYearBegan.
                    Dim cmdUpCustBal As New SqlClient.SqlCommand("UPDATE tblCustomers SET decYTDPurch = " & _
                        "(SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), " & _
                        "decBalDueF = (SELECT ISNULL(SUM(tblCustTransDT.decAmountF),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON " & _
                        "tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0)," & _
                        " decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName " & _
                        "AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strCustName = @SQCustName", mSystemVariables.cn, Trans)
                    cmdUpCustBal.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
                    cmdUpCustBal.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                    cmdUpCustBal.ExecuteNonQuery()
                Else
                    ' Otherwise both balances are recalculated from non-reversed detail lines. A
                    ' line counts when its transaction has no order document, when it has both an
                    ' invoice and an order document, or when it is an order line carrying a
                    ' payment. The year-to-date totals and dteUpdated are refreshed at the same
                    ' time.
                    Dim cmdUpCustBal As New SqlClient.SqlCommand("UPDATE tblCustomers SET decBalDue = " & _
                        "(SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                        "WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName " & _
                        "AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), decBalDueF = (SELECT ISNULL(SUM(tblCustTransDT.decAmountF),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                        "WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName " & _
                        "AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), dteUpdated = GetDate() WHERE strCustName = @SQCustName", mSystemVariables.cn, Trans)
                    cmdUpCustBal.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
                    cmdUpCustBal.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                    cmdUpCustBal.ExecuteNonQuery()
                End If
            End If

            ' Reached only after every insert has run; the tblLastIDs update and the balance
            ' refresh do not affect the result.
            Return True

        End Function

#End Region

    End Class
End Namespace
