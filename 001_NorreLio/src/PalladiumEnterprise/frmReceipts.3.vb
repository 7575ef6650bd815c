' Rebuilds the receipts grid for the customer in txtCustNumber. It reads that customer's currency,
' withholding-tax and consolidation settings and sets the exchange-rate and bank-amount controls
' by comparing them with the bank account's currency. It then loads the open transactions for that
' customer, and for its child customers when consolidated, into a new DataTable bound to
' flxReceipts. The SQL comes in one of two shapes chosen by blnAllowReceiptOnSalesOrder, and each
' reader row is copied by position into the table's 23 columns, using foreign or home amounts
' according to blnForeign. Fields such as strCustCurrencyCode, intNAConsolidated and
' lngNextRCNumber stay set for later methods, and the Finally block closes the connection, calls
' CalcIT and turns grid drawing back on whichever way the Try ends.
Imports PalRptC1 = NorreLio.Palladium.Common.Reports
Imports PalRptCr = NorreLio.Palladium.Common.Reports.CrystalReports
Imports PalRptAr = NorreLio.Palladium.Common.Reports.ActiveReports
Imports PalSysNum = NorreLio.Palladium.Common.Settings
Imports PalC1 = NorreLio.Palladium.Common.ControlExtenders.C1
Imports VB = Microsoft.VisualBasic
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Localization.ConvertNumbersToWords
Imports NorreLio.Palladium.BusinessService.HP
Imports NorreLio.Palladium.Entities

#Region "frmReceipts"
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called to reload the open items after the customer, bank account, document date, search text
    ''' or receipt values change. It returns early for posted receipts and for an empty customer.
    ''' All database work runs inside one Try so that errors go to the error dialog, not to the
    ''' caller.
    ''' </summary>
    Public Sub RefreshForm()
        Dim blnForeign As Boolean
        Dim cs As C1.Win.C1FlexGrid.CellStyle
        Dim strWithholdTaxCodeCust As String
        Dim blnIsHP As Boolean
        Dim cmd As SqlClient.SqlCommand
        Dim strAddCustID As String

        ' A posted receipt keeps the grid exactly as loaded, so nothing below is allowed to
        ' overwrite it.
        If blnPosted = True Then Return
        blnForeign = False
        blnFromRecord = False
        ' The old rows are discarded first, so a refresh that stops early (an empty customer, or
        ' the HP check) leaves an empty grid rather than the previous customer's items.
        dtReceiptsData.Clear()
        ' The table has just been emptied, so this normally reduces the grid to its single header
        ' row.
        If flxReceipts.Rows.Count > 1 Then
            If dtReceiptsData IsNot Nothing And dtReceiptsData.Rows.Count > 0 Then
                flxReceipts.DataSource = dtReceiptsData
            Else
                flxReceipts.Rows.Count = 1
            End If
        Else
            ' Setting Rows.Count on a bound grid can throw; the exception is swallowed because the
            ' grid is rebound further down anyway.
            Try
                flxReceipts.Rows.Count = 1
            Catch exp As Exception
            End Try
        End If
        flxReceipts.Select(0, 0)
        ' With no customer there is nothing to query; the grid stays at its header row and the
        ' connection is never opened.
        If VB.Len(txtCustNumber.Text) = 0 Then Return
        ' The "Deposits" style is applied further down to rows whose transaction type is 2, so
        ' those rows show in red.
        cs = flxReceipts.Styles.Add("Deposits")
        cs.Font = New System.Drawing.Font(Me.Font, FontStyle.Regular)
        cs.ForeColor = Color.Red
        strWithholdTaxCodeCust = ""
        ' A new table is built here and its columns are defined at the With block below, before
        ' any rows are added. The grid is bound to it only after every customer's rows have been
        ' loaded.
        dtReceiptsData = New DataTable()
        Try
            ' The connection is opened only when needed, and the Finally block closes it again on
            ' every path through the Try.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Painting is suspended while rows and styles change; Finally sets Redraw back to True
            ' even if an exception or Exit Sub occurs.
            flxReceipts.Redraw = False
            blnIsHP = False
            ' One query returns the customer's currency, withholding-tax flag and code, the terms'
            ' intNAPrintMethod (kept as intNAConsolidated) and the terms' HP flag. The join on
            ' tblTerms means a customer whose term has no match returns no row.
            cmd = New SqlClient.SqlCommand("SELECT " & _
                                           "strCurrency, " & _
                                           "bitWithholdTax, " & _
                                           "strWithholdTaxCode, " & _
                                           "intNAPrintMethod, " & _
                                           "bitIsHP " & _
                                           "FROM tblCustomers " & _
                                           "INNER JOIN tblTerms " & _
                                           "ON tblCustomers.strTerm = tblTerms.strTerm " & _
                                           "WHERE strCustName = @SQCustName", cn)
            cmd.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
            Using reader = cmd.ExecuteReader()
                ' When no row comes back, strCustCurrencyCode, blnWithHoldTaxCust and
                ' intNAConsolidated keep whatever values they held before this call.
                If reader.HasRows Then
                    reader.Read()
                    strCustCurrencyCode = CStr(reader.Item(0))
                    blnWithHoldTaxCust = CBool(reader.Item(1))
                    ' The tax code is optional, so a NULL leaves strWithholdTaxCodeCust empty and
                    ' the combo selection below is skipped.
                    If Not reader.IsDBNull(2) Then strWithholdTaxCodeCust = CStr(reader.Item(2))
                    intNAConsolidated = CInt(reader.Item(3))
                    blnIsHP = CBool(reader.Item(4))
                End If
                reader.Close()
            End Using
            ' A value of 1 in intNAConsolidated turns on consolidated receipting, which pulls in
            ' child customers below. HP customers are refused in that mode. Exit Sub still runs
            ' the Finally block, so the connection is closed and CalcIT runs on the cleared form.
            If blnIsHP And intNAConsolidated = 1 Then
                MessageBox.Show("HP " & PL_NameCustomer & " (" & txtCustNumber.Text & ") can't be selected for Consolidated Receipting.",
                                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Call ClearForm(False)
                Exit Sub
            End If
            GridColumnResize()
            ' Withholding tax can be entered only when it is enabled both system-wide and for this
            ' customer.
            cboWTTaxCode.Enabled = (blnWithHoldTaxEnabled And blnWithHoldTaxCust)
            cmdChangeWT.Enabled = (blnWithHoldTaxEnabled And blnWithHoldTaxCust)
            flxReceipts.Cols.Item(9).Visible = (blnWithHoldTaxEnabled And blnWithHoldTaxCust)
            ' FindStringExact searches the hidden combo and uses the index it returns on the
            ' visible one. Both combos must therefore hold the same items in the same order. A
            ' code that is not found returns -1, which clears the selection.
            If strWithholdTaxCodeCust.Length > 0 Then cboWTTaxCode.SelectedIndex = cboWTTaxCodeHidden.FindStringExact(strWithholdTaxCodeCust)
            Try
                ' Grosses the receipt up by the withholding rate. For example, a receipt of 950 at
                ' 5% gives 950 / 0.95 = 1000. A 100% rate makes the divisor zero; the Decimal
                ' division then throws and the value falls back to 0.
                decReceiptAmtWHT = nudReceiptAmt.Value / (1 - (nudWithholdTax.Value / 100))
            Catch
                decReceiptAmtWHT = 0D
            End Try
            ' A customer counts as foreign only when multicurrency is on and its currency differs
            ' from the home currency, ignoring case. For example, "usd" against a home of "USD" is
            ' treated as home.
            If StrComp(strCustCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then
                blnForeign = True
                lblTotalAmt.Text = "Total (" & strCustCurrencyCode & "):"
                lblCustExchange.Visible = True
                lblCustExchange.Text = String.Format("{0} Exchange:", strCustCurrencyCode)
                nudCustExchange.Visible = True
                nudCustExchange.Enabled = True
                cmdCustExchange.Visible = True
                cmdCustExchange.Enabled = True
            Else
                blnForeign = False
                lblCustExchange.Visible = False
                nudCustExchange.Visible = False
                nudCustExchange.Enabled = False
                cmdCustExchange.Visible = False
                cmdCustExchange.Enabled = False
                lblTotalAmt.Text = "Total:"
                ' In home currency there is no separate bank amount to carry over, so it starts at
                ' zero here and may be set again below.
                nudBankAmount.Value = 0
            End If
            If cn.State <> ConnectionState.Open Then cn.Open()
            cmd = New SqlClient.SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn)
            ' The bank account's GL number is taken from txtAcct1 through GetAccountNumber, and
            ' its currency decides whether the bank exchange-rate controls are shown.
            cmd.Parameters.AddWithValue("@SQintGLNumber", PalSysNum.mSysFunctions.GetAccountNumber(txtAcct1.Text))
            strBankCurrencyCode = CStr(cmd.ExecuteScalar())
            If StrComp(strBankCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then
                lblBankExchange.Visible = True
                lblBankExchange.Text = String.Format("{0} Exchange:", strBankCurrencyCode)
                nudBankExchange.Visible = True
                cmdBankExchange.Visible = True
            Else
                lblBankExchange.Visible = False
                nudBankExchange.Visible = False
                cmdBankExchange.Visible = False
                ' A home-currency bank account is fixed at a rate of 1.
                nudBankExchange.Value = 1
            End If
            ' String.Compare is case-sensitive, unlike the StrComp with CompareMethod.Text above,
            ' so currency codes that differ only in case take the Else branch here.
            If String.Compare(strCustCurrencyCode, strBankCurrencyCode) = 0 Then
                nudBankAmount.Enabled = False
                ' When the customer and bank share a currency, the bank amount mirrors the receipt
                ' amount and the bank rate copies the customer rate, and neither can be edited.
                nudBankAmount.Value = nudReceiptAmt.Value
                nudBankExchange.Enabled = False
                nudBankExchange.Value = nudCustExchange.Value
                cmdBankExchange.Enabled = False
            Else
                nudBankAmount.Enabled = True
                nudBankExchange.Enabled = True
                cmdBankExchange.Enabled = True
            End If
            ' The selected customer always comes first. In consolidated mode every customer whose
            ' strParentCust names it is appended, and each customer in the list is queried
            ' separately in the loop below.
            strCustomersList = New List(Of String)()
            strCustomersList.Add(txtCustNumber.Text)
            If intNAConsolidated = 1 Then
                cmd = New SqlClient.SqlCommand("SELECT strCustName FROM tblCustomers WHERE strParentCust = @SQCustName", cn)
                cmd.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        strCustomersList.Add(CStr(reader.Item(0)))
                    End While
                    reader.Close()
                End Using
            End If

            ' Rows are filled by ordinal, so the position of each column matters. Columns 0 to 12
            ' are for display, 13 to 22 are working values read elsewhere, and GUID gives each row
            ' its own key.
            With dtReceiptsData
                .Columns.Add("Customer", System.Type.GetType("System.String"))
                .Columns.Add("Reference", System.Type.GetType("System.String"))
                .Columns.Add("Document Number", System.Type.GetType("System.String"))
                .Columns.Add("Date", System.Type.GetType("System.DateTime"))
                .Columns.Add("Order Number", System.Type.GetType("System.String"))
                .Columns.Add("Orig Amount(Excl)", System.Type.GetType("System.Decimal"))
                .Columns.Add("Orig Amount(Incl)", System.Type.GetType("System.Decimal"))
                .Columns.Add("Due Amount(Excl)", System.Type.GetType("System.Decimal"))
                .Columns.Add("Due Amount(Incl)", System.Type.GetType("System.Decimal"))
                .Columns.Add("Withholding Tax", System.Type.GetType("System.Decimal"))
                .Columns.Add("Disc Available", System.Type.GetType("System.Decimal"))
                .Columns.Add("Disc Taken", System.Type.GetType("System.Decimal"))
                .Columns.Add("Receipt Amount", System.Type.GetType("System.Decimal"))
                .Columns.Add("LngID", System.Type.GetType("System.Int64"))
                .Columns.Add("TransType", System.Type.GetType("System.Int32"))
                .Columns.Add("OrigHome", System.Type.GetType("System.Decimal"))
                .Columns.Add("OwingHome", System.Type.GetType("System.Decimal"))
                .Columns.Add("DiscAvailHome", System.Type.GetType("System.Decimal"))
                .Columns.Add("ActHomeAmt", System.Type.GetType("System.Decimal"))
                .Columns.Add("ActPrePayAmt", System.Type.GetType("System.Decimal"))
                .Columns.Add("Variance", System.Type.GetType("System.Decimal"))
                .Columns.Add("ReceiptsAmt", System.Type.GetType("System.Decimal"))
                .Columns.Add("GUID", System.Type.GetType("System.Object"))
            End With

            For Each strAddCustID In strCustomersList
                ' Each customer in the list is checked again through its terms. A customer with no
                ' matching row yields Nothing, which CBool turns into False. In consolidated mode
                ' a single HP child aborts the whole refresh and clears the form.
                cmd = New SqlClient.SqlCommand("SELECT bitIsHP FROM tblTerms WHERE strTerm = (SELECT strTerm FROM tblCustomers WHERE strCustName = @SQstrCustName)", cn)
                cmd.Parameters.AddWithValue("@SQstrCustName", strAddCustID)
                If CBool(cmd.ExecuteScalar()) And intNAConsolidated = 1 Then
                    MessageBox.Show("HP " & PL_NameCustomer & " (" & strAddCustID & ") can't be selected for Consolidated Receipting.",
                                     Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Call ClearForm(False)
                    Exit Sub
                End If
                cmd = New SqlClient.SqlCommand()
                cmd.Connection = cn
                ' Both query shapes return the same 17 columns in the same order, and the reader
                ' loop below depends on it: 0 reference, 1 document id, 2 date, 3 order number, 4
                ' and 5 original amount in home and foreign currency, 6 and 7 summed due amount, 8
                ' transaction type, 9 and 10 discount, 11 discount expiry, 12 transaction id, 13
                ' and 14 VAT, 15 customer and 16 journal document id.
                If Not blnAllowReceiptOnSalesOrder Then
                    ' Lists unsettled transactions with non-reversed detail lines dated up to the
                    ' last second of the document date's month; a 15 March date, for example,
                    ' includes everything up to 23:59:59 on 31 March. Transactions that have an
                    ' order but no invoice are left out, and the search text is matched against
                    ' the reference, document, order number and amounts. A row is dropped only
                    ' when it has a payment plan and its reference contains "OVERDUE INTEREST (".
                    cmd.CommandText = "SELECT Z.strInvDepNumber " & _
                        ",Z.strInvDocID " & _
                        ",Z.dteJournalDate " & _
                        ",Z.strSoNumber " & _
                        ",Z.decInvAmount " & _
                        ",Z.decInvAmountF " & _
                        ",Z.decAmount " & _
                        ",Z.decAmountF " & _
                        ",Z.intTransType " & _
                        ",Z.decDiscAvail " & _
                        ",Z.decDiscAvailF " & _
                        ",Z.dteDiscExpires " & _
                        ",Z.lngCustTrID " & _
                        ",ISNULL(tblInvoiceDoc.decVAT, 0) AS decVAT " & _
                        ",ISNULL(tblInvoiceDoc.decVATF, 0) AS decVATF " & _
                        ",Z.strCustName " & _
                        ",Z.strJEDocID " & _
                        "FROM " & _
                        "(SELECT " & _
                        "tblCustTrans.strInvDepNumber " & _
                        ",tblCustTrans.strInvDocID " & _
                        ",tblCustTrans.dteJournalDate " & _
                        ",tblCustTrans.strSoNumber " & _
                        ",tblCustTrans.decInvAmount " & _
                        ",tblCustTrans.decInvAmountF " & _
                        ",SUM(tblCustTransDT.decAmount) AS decAmount " & _
                        ",SUM(tblCustTransDT.decAmountF) AS decAmountF " & _
                        ",tblCustTrans.intTransType " & _
                        ",tblCustTrans.decDiscAvail " & _
                        ",tblCustTrans.decDiscAvailF " & _
                        ",tblCustTrans.dteDiscExpires " & _
                        ",tblCustTrans.lngCustTrID " & _
                        ",tblCustTrans.strCustName " & _
                        ",ISNULL(( " & _
                        "SELECT COUNT(strInvDocID) FROM tblPaymentPlan WHERE tblPaymentPlan.strInvDocId = tblCustTrans.strInvDocID " & _
                        "), 0) AS intPaymentPlan " & _
                        ",tblCustTrans.strJEDocID " & _
                        "FROM " & _
                        "tblCustTrans INNER JOIN tblCustTransDT " & _
                        "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                            "WHERE " & _
                        "(tblCustTrans.strCustName = @SQCustID) " & _
                        "AND tblCustTransDT.bitReversed = 0 " & _
                        "AND tblCustTrans.bitSettled = 0 " & _
                        "AND (tblCustTrans.dteJournalDate <= ( SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0)) ) ) " & _
                        "AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & vbTab & _
                        "AND (tblCustTrans.strInvDocID LIKE ('%' + @SQDocNumber + '%') OR tblCustTrans.strInvDepNumber LIKE ('%' + @SQDocNumber + '%') OR tblCustTrans.strSoNumber LIKE ('%' + @SQDocNumber + '%') OR tblCustTrans.decInvAmount LIKE ('%' + @SQDocNumber + '%') OR decAmount LIKE ('%' + @SQDocNumber + '%')) " & _
                        "GROUP BY " & _
                         "tblCustTrans.strCustName," & _
                        "tblCustTrans.lngCustTrID " & _
                        ",tblCustTrans.strInvDepNumber " & _
                        ",tblCustTrans.dteJournalDate " & _
                        ",tblCustTrans.strInvDocID " & _
                        ",tblCustTrans.strSoNumber " & _
                        ",tblCustTrans.decInvAmount" & _
                        ",tblCustTrans.decInvAmountF " & _
                        ",tblCustTrans.intTransType " & _
                        ",tblCustTrans.decDiscAvail " & _
                        ",tblCustTrans.decDiscAvailF" & _
                        ",tblCustTrans.dteDiscExpires" & _
                        ",tblCustTrans.strJEDocID) Z " & _
                    "LEFT JOIN tblInvoiceDoc ON Z.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                    "WHERE Z.intPaymentPlan = 0 OR Z.strInvDepNumber NOT LIKE ('%OVERDUE INTEREST (%') " & _
                    "ORDER BY Z.strCustName,Z.intTransType ,Z.strInvDocID"
                Else
                    ' This shape lets receipts go against sales orders. It combines invoiced
                    ' transactions, order-only transactions from tblCustTrans, and uncleared
                    ' type-1 order documents that have no transaction yet. The search text is not
                    ' applied here. UNION removes rows that are identical across the three sets,
                    ' and ordering by the DocID alias keeps the list grouped by customer and then
                    ' by type.
                    cmd.CommandText = ";WITH cteInvoices AS ( "
                    cmd.CommandText += " SELECT Z.strInvDepNumber," & _
                                        "Z.strInvDocID AS DocID," & _
                                        "Z.dteJournalDate," & _
                                        "Z.strSoNumber," & _
                                        "Z.decInvAmount," & _
                                        "Z.decInvAmountF," & _
                                        "Z.decAmount," & _
                                        "Z.decAmountF," & _
                                        "Z.intTransType," & _
                                        "Z.decDiscAvail," & _
                                        "Z.decDiscAvailF," & _
                                        "Z.dteDiscExpires," & _
                                        "Z.lngCustTrID," & _
                                        "ISNULL(tblInvoiceDoc.decVAT, 0) AS decVAT," & _
                                        "ISNULL(tblInvoiceDoc.decVATF, 0) AS decVATF," & _
                                        "Z.strCustName," & _
                                        "Z.strJEDocID " & _
                            "FROM (SELECT tblCustTrans.strInvDepNumber," & _
                                    "tblCustTrans.strInvDocID," & _
                                    "tblCustTrans.dteJournalDate," & _
                                    "tblCustTrans.strSoNumber," & _
                                    "tblCustTrans.decInvAmount," & _
                                    "tblCustTrans.decInvAmountF," & _
                                    "SUM(tblCustTransDT.decAmount) AS decAmount," & _
                                    "SUM(tblCustTransDT.decAmountF) AS decAmountF," & _
                                    "tblCustTrans.intTransType," & _
                                    "tblCustTrans.decDiscAvail," & _
                                    "tblCustTrans.decDiscAvailF," & _
                                    "tblCustTrans.dteDiscExpires," & _
                                    "tblCustTrans.lngCustTrID," & _
                                    "tblCustTrans.strCustName," & _
                                    "ISNULL((SELECT COUNT(strInvDocID) FROM tblPaymentPlan WHERE tblPaymentPlan.strInvDocId = tblCustTrans.strInvDocID), 0) AS intPaymentPlan," & _
                                    "tblCustTrans.strJEDocID " & _
                               "FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                               "WHERE (tblCustTrans.strCustName = @SQCustID) AND tblCustTransDT.bitReversed = 0 AND tblCustTrans.bitSettled = 0 AND (tblCustTrans.dteJournalDate <= (SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0)))) AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL)) " & _
                               "GROUP BY tblCustTrans.strCustName" & vbTab & _
                                    ",tblCustTrans.lngCustTrID," & _
                                    "tblCustTrans.strInvDepNumber," & _
                                    "tblCustTrans.dteJournalDate," & _
                                    "tblCustTrans.strInvDocID," & _
                                    "tblCustTrans.strSoNumber," & _
                                    "tblCustTrans.decInvAmount," & _
                                    "tblCustTrans.decInvAmountF," & _
                                    "tblCustTrans.intTransType," & _
                                    "tblCustTrans.decDiscAvail," & _
                                    "tblCustTrans.decDiscAvailF," & _
                                    "tblCustTrans.dteDiscExpires," & _
                                    "tblCustTrans.strJEDocID) Z" & vbTab & _
                            "LEFT JOIN tblInvoiceDoc ON Z.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                            "WHERE Z.intPaymentPlan = 0" & vbTab & _
                            "OR Z.strInvDepNumber NOT LIKE ('%OVERDUE INTEREST (%') "
                    ' Order-only transactions take their VAT from tblOrderDoc instead of
                    ' tblInvoiceDoc, and they are not subject to the payment-plan test used for
                    ' invoices.
                    cmd.CommandText += " ), "
                    cmd.CommandText += " cteOrders AS ( "
                    cmd.CommandText += " SELECT Z.strInvDepNumber," & _
                                        "Z.strOrdDocID AS DocID," & _
                                        "Z.dteJournalDate," & _
                                        "Z.strSoNumber," & _
                                        "Z.decInvAmount," & _
                                        "Z.decInvAmountF," & _
                                        "Z.decAmount," & _
                                        "Z.decAmountF," & _
                                        "Z.intTransType," & _
                                        "Z.decDiscAvail," & _
                                        "Z.decDiscAvailF," & _
                                        "Z.dteDiscExpires," & _
                                        "Z.lngCustTrID," & _
                                        "ISNULL(tblOrderDoc.decVAT, 0) AS decVAT," & _
                                        "ISNULL(tblOrderDoc.decVATF, 0) AS decVATF," & _
                                        "Z.strCustName," & _
                                        "Z.strJEDocID " & _
                            "FROM (SELECT tblCustTrans.strInvDepNumber," & _
                                    "tblCustTrans.strOrdDocID," & _
                                    "tblCustTrans.dteJournalDate," & _
                                    "tblCustTrans.strSoNumber," & _
                                    "tblCustTrans.decInvAmount," & _
                                    "tblCustTrans.decInvAmountF," & _
                                    "SUM(tblCustTransDT.decAmount) AS decAmount," & _
                                    "SUM(tblCustTransDT.decAmountF) AS decAmountF," & _
                                    "tblCustTrans.intTransType," & _
                                    "tblCustTrans.decDiscAvail," & _
                                    "tblCustTrans.decDiscAvailF," & _
                                    "tblCustTrans.dteDiscExpires," & _
                                    "tblCustTrans.lngCustTrID," & _
                                    "tblCustTrans.strCustName," & _
                                "tblCustTrans.strJEDocID " & _
                               "FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & vbTab & _
                               "WHERE (tblCustTrans.strCustName = @SQCustID) AND tblCustTransDT.bitReversed = 0" & vbTab & _
                               "AND tblCustTrans.bitSettled = 0" & vbTab & _
                               "AND (tblCustTrans.dteJournalDate <= (SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0))" & vbTab & ")) AND tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTrans.strInvDocID IS NULL " & _
                               "GROUP BY tblCustTrans.strCustName" & vbTab & _
                                    ",tblCustTrans.lngCustTrID," & _
                                    "tblCustTrans.strInvDepNumber," & _
                                    "tblCustTrans.dteJournalDate," & _
                                    "tblCustTrans.strOrdDocID," & _
                                    "tblCustTrans.strSoNumber," & _
                                    "tblCustTrans.decInvAmount," & _
                                    "tblCustTrans.decInvAmountF," & _
                                    "tblCustTrans.intTransType," & _
                                    "tblCustTrans.decDiscAvail," & _
                                    "tblCustTrans.decDiscAvailF," & _
                                    "tblCustTrans.dteDiscExpires," & _
                                    "tblCustTrans.strJEDocID) Z " & _
                            "LEFT JOIN tblOrderDoc ON Z.strOrdDocID = tblOrderDoc.strOrdDocID " & _
                            "WHERE Z.strInvDepNumber NOT LIKE ('%OVERDUE INTEREST (%') "
                    cmd.CommandText += " ), "
                    cmd.CommandText += " cteOrdersFromOrderDoc AS ( "
                    ' Order documents carry no transaction yet, so constants fill the transaction
                    ' columns: type 1, no discount and a transaction id of 0. Both the original
                    ' and the due amount take the order total. Orders whose total in their own
                    ' currency is zero are skipped.
                    cmd.CommandText += " SELECT tblOrderDoc.strReference AS strInvDepNumber," & _
                                        "tblOrderDoc.strOrdDocID AS DocID," & _
                                        "tblOrderDoc.dteJournalDate," & _
                                        "tblOrderDoc.strOrdDocID AS strSoNumber," & _
                                        "tblOrderDoc.decTotal AS decInvAmount," & _
                                        "tblOrderDoc.decTotalF AS decInvAmountF," & _
                                        "tblOrderDoc.decTotal AS decAmount," & _
                                        "tblOrderDoc.decTotalF AS decAmountF," & _
                                        "1 AS intTransType," & _
                                        "0 AS decDiscAvail," & _
                                        "0 AS decDiscAvailF," & _
                                        "0 AS dteDiscExpires," & _
                                        "0 AS lngCustTrID," & _
                                        "ISNULL(decVAT, 0) AS decVAT," & _
                                        "ISNULL(decVATF, 0) AS decVATF," & _
                                        "tblOrderDoc.strCustName," & _
                                        "null AS strJEDocID " & _
                            "FROM tblOrderDoc " & _
                            "WHERE intDocType = 1 AND bitCleared = 0 " & _
                            " AND tblOrderDoc.strCustName = @SQCustID " & _
                            " AND tblOrderDoc.strOrdDocID NOT IN (SELECT strOrdDocID FROM tblCustTrans WHERE strOrdDocID IS NOT NULL) AND (tblOrderDoc.dteJournalDate <= (SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0)))) AND (CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END  <> 0) "
                    cmd.CommandText += " ) "
                    cmd.CommandText += " SELECT * FROM cteInvoices  "
                    cmd.CommandText += " UNION  "
                    cmd.CommandText += " SELECT * FROM cteOrders  "
                    cmd.CommandText += " UNION  "
                    cmd.CommandText += " SELECT * FROM cteOrdersFromOrderDoc "
                    cmd.CommandText += " ORDER BY strCustName, intTransType, DocID "
                End If
                ' The same three parameters are added for either query shape, and each customer in
                ' the loop gets a new command.
                cmd.Parameters.AddWithValue("@SQCustID", strAddCustID)
                cmd.Parameters.AddWithValue("@SQJournalDate", dtpDocDate.Value)
                cmd.Parameters.AddWithValue("@SQDocNumber", txtDocumentSearch.Text)
                Using reader = cmd.ExecuteReader()
                    Dim drwRow As DataRow
                    Dim decAmount As Decimal

                    While reader.Read()
                        drwRow = dtReceiptsData.NewRow()
                        ' Reader ordinals map onto the table's column order as defined above.
                        ' Reader column 15, the customer name, goes first so consolidated rows
                        ' show which customer they belong to.
                        drwRow(0) = CStr(reader.Item(15))
                        drwRow(1) = CStr(reader.Item(0))
                        'Check to see if it is a journal entry. Then to see if there is a Source Doc value.
                        If CInt(reader.Item(8)) = 3 Then
                            If Not reader.IsDBNull(16) Then
                                drwRow(2) = CStr(reader.Item(16))
                            Else
                                drwRow(2) = ""
                            End If
                        Else
                            If Not reader.IsDBNull(1) Then
                                drwRow(2) = CStr(reader.Item(1))
                            Else
                                drwRow(2) = ""
                            End If
                        End If
                        drwRow(3) = CDate(reader.Item(2))
                        drwRow(4) = CStr(reader.Item(3))
                        ' Home-currency rows use the home amounts and leave the home-equivalent
                        ' columns (15 and 16) at zero. Foreign rows show foreign amounts and store
                        ' the home equivalents in those columns.
                        If Not blnForeign Then
                            Dim decVAT As Decimal = 0
                            If Not reader.IsDBNull(13) Then
                                decVAT = CDec(reader.Item(13))
                            End If
                            ' The exclusive amount is the original less VAT, and the due exclusive
                            ' amount is scaled by the share still owed. For example, a 1150
                            ' invoice with 150 VAT gives 1000 exclusive; with 575 due, that
                            ' becomes 1000 × 575 / 1150 = 500, and withholding at 5% is 25.
                            decAmount = CDec(reader.Item(4)) - decVAT
                            drwRow(5) = decAmount
                            drwRow(6) = CDec(reader.Item(4))
                            drwRow(15) = 0D
                            drwRow(8) = CDec(reader.Item(6))
                            ' A zero original amount would make the ratio divide by zero, so the
                            ' due exclusive amount and the withholding stay 0.
                            If CDec(reader.Item(4)) <> 0 Then
                                drwRow(7) = decAmount * (CDec(reader.Item(6)) / CDec(reader.Item(4)))
                                drwRow(9) = (nudWithholdTax.Value / 100) * (decAmount * (CDec(reader.Item(6)) / CDec(reader.Item(4))))
                            Else
                                drwRow(7) = 0D
                                drwRow(9) = 0D
                            End If
                            drwRow(16) = 0D
                        Else
                            Dim decVATF As Decimal = 0D
                            If Not reader.IsDBNull(14) Then
                                decVATF = CDec(reader.Item(14))
                            End If
                            Dim decAmountF As Decimal = CDec(reader.Item(5)) - decVATF
                            drwRow(5) = decAmountF
                            drwRow(6) = CDec(reader.Item(5))
                            drwRow(15) = CDec(reader.Item(4))
                            drwRow(8) = CDec(reader.Item(7))
                            If CDec(reader.Item(5)) <> 0 Then
                                drwRow(7) = decAmountF * (CDec(reader.Item(7)) / CDec(reader.Item(5)))
                                drwRow(9) = (nudWithholdTax.Value / 100) * (decAmountF * (CDec(reader.Item(7)) / CDec(reader.Item(5))))
                            Else
                                drwRow(7) = 0D
                                drwRow(9) = 0D
                            End If
                            drwRow(16) = CDec(reader.Item(6))
                        End If

                        drwRow(14) = CInt(reader.Item(8))
                        If Not blnForeign Then
                            ' A discount is offered only while its expiry date is on or after the
                            ' document date; otherwise column 10 is 0. The home-currency
                            ' equivalent in column 17 is filled only for foreign customers.
                            If CDate(reader.Item(11)) >= dtpDocDate.Value Then
                                drwRow(10) = CDec(reader.Item(9))
                                drwRow(17) = 0D
                            Else
                                drwRow(10) = 0D
                                drwRow(17) = 0D
                            End If
                        Else
                            If CDate(reader.Item(11)) >= dtpDocDate.Value Then
                                drwRow(10) = CDec(reader.Item(10))
                                drwRow(17) = CDec(reader.Item(9))
                            Else
                                drwRow(10) = 0D
                                drwRow(17) = 0D
                            End If
                        End If
                        drwRow(13) = CLng(reader.Item(12))
                        ' The amount actually received, the prepayment, the variance and the
                        ' discount taken all start at zero. They are meant to be filled as the
                        ' user allocates the receipt.
                        drwRow(18) = 0D
                        drwRow(19) = 0D
                        drwRow(20) = 0D
                        drwRow(11) = 0D
                        drwRow(12) = 0D
                        drwRow(21) = 0D
                        drwRow(22) = Guid.NewGuid()
                        dtReceiptsData.Rows.Add(drwRow)
                    End While
                    reader.Close()
                End Using
            Next


            ' Binding replaces the grid's columns with the table's. The styling, visibility and
            ' format settings below therefore have to come after this line.
            flxReceipts.DataSource = dtReceiptsData
            For Each drRowDetail As C1.Win.C1FlexGrid.Row In flxReceipts.Rows
                ' Row 0 is the header and is skipped. Grid column 14 is read as the transaction
                ' type, and rows of type 2 get the red "Deposits" style.
                If drRowDetail.Index > 0 Then
                    If CInt(drRowDetail(14)) = 2 Then
                        drRowDetail.Style = cs
                    End If
                End If
            Next
            For Each c As C1.Win.C1FlexGrid.Column In flxReceipts.Cols
                ' Grid columns past 12 are hidden, along with column 9, so the working values stay
                ' in the row without being displayed.
                If c.Index > 12 Or c.Index = 9 Then
                    c.Visible = False
                End If
            Next
            ' Columns 0 to 10 are read-only, which leaves 11 and 12 as the only editable columns
            ' among those shown.
            flxReceipts.Cols.Item(0).AllowEditing = False
            flxReceipts.Cols.Item(1).AllowEditing = False
            flxReceipts.Cols.Item(2).AllowEditing = False
            flxReceipts.Cols.Item(3).AllowEditing = False
            flxReceipts.Cols.Item(4).AllowEditing = False
            flxReceipts.Cols.Item(5).AllowEditing = False
            flxReceipts.Cols.Item(6).AllowEditing = False
            flxReceipts.Cols.Item(7).AllowEditing = False
            flxReceipts.Cols.Item(8).AllowEditing = False
            flxReceipts.Cols.Item(9).AllowEditing = False
            flxReceipts.Cols.Item(10).AllowEditing = False
            flxReceipts.Cols.Item(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            flxReceipts.Cols.Item(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            flxReceipts.Cols.Item(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            flxReceipts.Cols.Item(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            flxReceipts.Cols.Item(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            flxReceipts.Cols.Item(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            flxReceipts.Cols.Item(11).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            flxReceipts.Cols.Item(12).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            flxReceipts.Cols.Item(5).Format = "N2"
            flxReceipts.Cols.Item(6).Format = "N2"
            flxReceipts.Cols.Item(7).Format = "N2"
            flxReceipts.Cols.Item(8).Format = "N2"
            flxReceipts.Cols.Item(9).Format = "N2"
            flxReceipts.Cols.Item(10).Format = "N2"
            flxReceipts.Cols.Item(11).Format = "N2"
            flxReceipts.Cols.Item(12).Format = "N2"
            ' The next receipt number is one more than the highest stored; an empty tblLastIDs
            ' gives 1, and a maximum of 41 gives 42.
            cmd = New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngRCNumber), 0) + 1 FROM tblLastIDs", cn)
            Using reader = cmd.ExecuteReader()
                reader.Read()
                lngNextRCNumber = CLng(reader.Item(0))
                reader.Close()
            End Using
            ' The source document number is produced by GetNextDocNumber with argument 0 and shown
            ' in txtSourceDoc.
            txtSourceDoc.Text = GetNextDocNumber(0) 'Source document

            ' For an HP customer, applyHPAvailableDicounts adjusts the loaded rows, and the
            ' amount-due label shows HPGetAmountDue formatted to two decimals with thousands
            ' separators.
            If isHPCustomer Then
                applyHPAvailableDicounts()
                lblDueExclVal.Text = Format(CDec(HPGetAmountDue()), "#,##0.00")
            End If


        Catch ex As Exception
            ' Any failure, whether from SQL, a conversion or the grid, is shown to the user and
            ' not rethrown, so the grid may hold only part of the rows.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' A failure while closing is ignored so that the totals and grid-drawing steps below
            ' still run.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            ' Totals are recalculated from whatever the grid now holds, including an empty grid
            ' after an early exit or an error.
            CalcIT(False)
            flxReceipts.Redraw = True
            ' Columns are sized again after drawing resumes, because binding replaced the columns
            ' sized by the earlier call.
            GridColumnResize()
        End Try
    End Sub


End Class
End Namespace
#End Region
