' Imports customer opening balances from a spreadsheet chosen on the import form. Each data row
' becomes a history invoice document, a customer transaction header with one detail line, and a
' recalculated customer balance. The sheet is loaded into a C1FlexGrid that is never shown, and
' each named row is checked against the customer record and payment terms before its inserts run.
' All reads and writes share the connection mSystemVariables.cn and a single SqlTransaction, so
' every command must be given that transaction, and an exception on any row rolls back the rows
' already written. A progress dialog is pumped with DoEvents during the loop, and the connection
' is closed on the way out whether or not the import succeeded.
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain_Control
    Inherits Form

#Region " Imports "
    ''' <summary>
    ''' Sub to import customer balances
    ''' </summary>
    ''' <param name="SimplyExcelForm">The import form.</param>
    ''' <remarks></remarks>
    Private Sub ImportOpeningCustomer(ByVal SimplyExcelForm As frmImportOpeningBalances)

        ' Declared before the Try so the Catch block can test it for Nothing. A failure before
        ' BeginTransaction, such as while opening the connection, leaves nothing to roll back.
        Dim trnCheck As SqlTransaction = Nothing
        ' Created outside the Try so that both the Catch and the Finally blocks can close it on
        ' every exit path.
        Dim frmProgress As New frmProgressDialog()
        Try
            ' open connection 
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                ' The connection is shared through mSystemVariables and may already be open, so it
                ' is opened only when needed. The Finally block closes it again whatever state it
                ' was in before.
                mSystemVariables.cn.Open()
            End If

            ' One transaction spans the whole sheet. Every SqlCommand below is built with
            ' trnCheck, because SqlClient will not run a command on a connection with a pending
            ' local transaction unless the command is enlisted in it.
            trnCheck = mSystemVariables.cn.BeginTransaction
            Dim Controller As New C1FlexGrid
            ' Reads the workbook whose path is in the form's text box into a grid that is used
            ' only for its cell values. The loop below starts at row 1, so the sheet's first row
            ' is treated as a heading and never imported.
            Controller.LoadExcel(SimplyExcelForm.txtCoLoc.Text, FileFlags.AsDisplayed)

            ' Rows.Count includes the heading row and any skipped rows, so the bar can stop short
            ' of its maximum. It only reports progress and has no effect on what is imported.
            frmProgress.proStatusBar.Maximum = Controller.Rows.Count
            frmProgress.Show()

            ' Within each row, columns 1 to 6 are read as customer name, invoice or receipt
            ' number, journal date, transaction type, home-currency amount and foreign-currency
            ' amount.
            For r As Integer = 1 To Controller.Rows.Count - 1

                ' A row whose name cell holds nothing at all is skipped without any validation,
                ' which lets blank trailing rows through. A cell that yields an empty string is
                ' not Nothing, so it is not skipped here and goes on to the checks below.
                If Controller.Item(r, 1) Is Nothing Then
                    Continue For

                End If
                'do progress if something was successfull
                With frmProgress

                    ' The counter advances only for rows that get past the skip above. Its value
                    ' is therefore the number of non-blank rows handled so far, not the sheet row
                    ' index.
                    .proStatusBar.Value += 1

                    ' The label shows rows handled against the full grid row count, and that count
                    ' includes the heading row.
                    .lblStatus.Text = "Importing Item (" & .proStatusBar.Value & ") of (" & .proStatusBar.Maximum & ")"

                    ' DoEvents lets the dialog repaint during this long synchronous loop. It also
                    ' processes any other queued window messages while the transaction is still
                    ' open.
                    System.Windows.Forms.Application.DoEvents()
                End With

                ' ok we are good to go
                Dim cusname As String = Controller.Item(r, 1)

                ' Len of Nothing is 0 in VB, so an empty invoice cell is caught by the
                ' missing-number check below rather than failing here.
                Dim invNum As String = Controller.Item(r, 2)

                ' The cell's object value is converted to a Date implicitly. A value that cannot
                ' be read as a date throws here and aborts the whole import.
                Dim thedate As Date = Controller.Item(r, 3)

                Dim ttype As String = Controller.Item(r, 4)

                ' Math.Round on a Decimal to two places rounds midpoints to the even digit, so
                ' 2.345 becomes 2.34 and 2.355 becomes 2.36. CDec of an empty cell (Nothing)
                ' yields 0.
                Dim amtH As Decimal = Math.Round(CDec(Controller.Item(r, 5)), 2)

                Dim amtF As Decimal = Math.Round(CDec(Controller.Item(r, 6)), 2)

                'decide if need to insert into db
                'check that something has been entered
                If Len(cusname) = 0 And amtH + amtF <> 0 Then
                    ' The check tests the sum of the two amounts, so a row with a blank name and
                    ' amounts of 50 and -50 counts as zero. Such a row passes every branch without
                    ' throwing or writing anything. Both sides of And are always evaluated.
                    Throw New ImportArgumentException("" & mSystemVariables.PL_NameCustomer & " name missing but amount specified, please check import sheet.")
                ElseIf Len(cusname) > 0 And Len(invNum) = 0 Then
                    ' A named row must carry a document number, because that number becomes the
                    ' invoice document's key and the transaction's strInvDocID.
                    Throw New ImportArgumentException("Missing " & mSystemVariables.PL_NameCustomer & " Invoice / Receipt Number for " & mSystemVariables.PL_NameCustomer & ": " & cusname)
                Else
                    If Len(cusname) > 0 Then
                        Dim strPriceGroup As String = ""
                        Dim strTerm As String = ""
                        Dim intDept As Integer = 0
                        Dim strTradingPartner As String = ""
                        Dim bTradingInForeign As Boolean

                        ' A Select Case True whose only branch is Case Else always runs its body.
                        ' The block just scopes the lookup command and its reader.
                        Select Case True
                            Case Else
                                Using cmd As New SqlClient.SqlCommand("SELECT strTerm, " _
                                                                    & "intDept, " _
                                                                    & "strCurrency " _
                                                                    & "FROM tblCustomers " _
                                                                    & "WHERE strCustName = @SQCustName", mSystemVariables.cn, trnCheck)
                                    ' The customer is matched by exact name. The same string is
                                    ' later written as the customer on every inserted row and is
                                    ' used to recompute that customer's totals.
                                    cmd.Parameters.AddWithValue("@SQCustName", cusname)

                                    'get results
                                    Using dt As SqlClient.SqlDataReader = cmd.ExecuteReader()

                                        ' HasRows reports whether the name matched before Read is
                                        ' called. If several customers share the name, only the
                                        ' first row returned is used.
                                        Select Case dt.HasRows
                                            Case True

                                                dt.Read()
                                                strTerm = dt(0)
                                                ' Only intDept is guarded against DBNull. It stays 0
                                                ' when the column is null, and 0 is later written as
                                                ' a null department.
                                                If Not dt.IsDBNull(1) Then intDept = dt(1)
                                                ' The customer's currency code is kept in
                                                ' strTradingPartner, and that value decides below
                                                ' whether the row is home or foreign.
                                                strTradingPartner = dt(2)
                                                ' The reader is closed before any other command
                                                ' runs. Unless multiple active result sets are
                                                ' enabled, a SqlConnection allows only one open
                                                ' reader at a time.
                                                dt.Close()

                                            Case False
                                                ' This is thrown inside the Using blocks, so the
                                                ' reader and command are disposed before the outer
                                                ' Catch rolls back the transaction.
                                                Throw New ImportArgumentException("" & mSystemVariables.PL_NameCustomer & " name not found: " & cusname)
                                        End Select

                                    End Using

                                End Using
                        End Select

                        ' A customer whose currency code equals the home code, ignoring case, is
                        ' treated as home-currency, and any other code marks the row as foreign.
                        ' For home rows strTradingPartner therefore still holds the home code,
                        ' which the formatting calls below depend on.
                        If StrComp(strTradingPartner, mSystemVariables.PL_HomeCurrencyCode, vbTextCompare) = 0 Then bTradingInForeign = False Else bTradingInForeign = True

                        'Correct case check
                        If bTradingInForeign = False And amtH = 0 Then
                            ' Only the amount for the customer's own currency must be nonzero. A
                            ' home customer needs column 5 and a foreign customer needs column 6,
                            ' while the other column may be zero.
                            Throw New ImportArgumentException("Item home currency amount cannot be zero when transaction is in home currency.")
                        ElseIf bTradingInForeign = True And amtF = 0 Then
                            Throw New ImportArgumentException("Item foreign currency amount cannot be zero when transaction is in a foreign currency.")
                        Else
                            ' we have got this far so lets do the import
                            'first the invoice doc
                            Try
                                Dim strPaidBySetting As String = ""


                                ' The name of the tender type flagged bitAccount is stored on the
                                ' invoice as its paid-by text. ExecuteScalar returns Nothing when
                                ' there is no row, and TryCast turns both Nothing and DBNull into
                                ' Nothing, so either case falls back to an empty string.
                                Using cmd As New SqlClient.SqlCommand("SELECT strName FROM tblTenderTypes WHERE bitAccount = 1", mSystemVariables.cn, trnCheck)
                                    strPaidBySetting = If(TryCast(cmd.ExecuteScalar, String), "")
                                End Using


                                ' The INSERT has no column list, so each value must sit in the
                                ' same position as its column in tblInvoiceDoc. Adding, removing
                                ' or reordering one value here, or one column in the table, shifts
                                ' every later value. The literals fill columns this import sets to
                                ' fixed values, and @SQdteSystemDate is used twice.
                                Using cmd As New SqlClient.SqlCommand("INSERT INTO tblInvoiceDoc " _
                               & "VALUES (" _
                                    & "@SQstrInvDocID," _
                                    & "@SQlngInvTrackID," _
                                    & "@SQlngJourID," _
                                    & "@SQdteSystemDate," _
                                    & "@SQdteJournalDate," _
                                    & "@SQdteRequired," _
                                    & "@SQstrUserName," _
                                    & "@SQstrCustName," _
                                    & "@SQstrSoldTo," _
                                    & "@SQstrShipTo," _
                                    & "@SQstrReference," _
                                    & "@SQdecSubTotal," _
                                    & "@SQdecVAT," _
                                    & "@SQdecTotal," _
                                    & "@SQbitFromSO," _
                                    & "@SQstrOrdDocID," _
                                    & "@SQbitHistoryTrans," _
                                    & "@SQstrNotes," _
                                    & "@SQbitPrinted," _
                                    & "@SQbitEmailed," _
                                    & "@SQintPaidBy," _
                                    & "@SQintAccount," _
                                    & "@SQstrSalesName," _
                                    & "@SQstrAddInfo," _
                                    & "0," _
                                    & "@SQstrCurrency," _
                                    & "@SQbitIsForeign," _
                                    & "@SQdecSubTotalF," _
                                    & "@SQdecVATF," _
                                    & "@SQdecTotalF," _
                                    & "@SQdecExchange," _
                                    & "@SQstrTerm," _
                                    & "@SQintDept," _
                                    & "@SQstrField1," _
                                    & "@SQstrField2," _
                                    & "@SQstrField3," _
                                    & "@SQstrField4," _
                                    & "@SQstrField5," _
                                    & "@SQstrField6," _
                                    & "@SQstrField7," _
                                    & "@SQstrField8," _
                                    & "@SQstrField9," _
                                    & "@SQstrField10," _
                                    & "@SQstrField11," _
                                    & "@SQstrField12," _
                                    & "@SQstrSubFormated," _
                                    & "@SQstrVATFormatted," _
                                    & "@SQstrTotFormatted," _
                                    & "@SQdteField13," _
                                    & "@SQdteField14," _
                                    & "0," _
                                    & "0," _
                                    & "0," _
                                    & "''," _
                                    & "NULL," _
                                    & "NULL," _
                                    & "NULL," _
                                    & "0," _
                                    & "@SQdteSystemDate," _
                                    & "@SQstrPaidBy," _
                                    & "0," _
                                    & "N''," _
                                    & "@SQstrDelMethodCode," _
                                    & "0," _
                                    & "0," _
                                    & "0," _
                                    & "0," _
                                    & "@SQstrDeliveryCostFormatted," _
                                    & "@SQbitShipmentsAuditTrail," _
                                    & "1," _
                                    & "NULL," _
                                    & "NULL," _
                                    & "0," _
                                    & "1," _
                                    & "0," _
                                    & "NULL," _
                                    & "NULL," _
                                    & "NULL," _
                                    & "NULL," _
                                    & "NULL" _
                                & ")", mSystemVariables.cn, trnCheck)


                                    ' invNum becomes the document ID. If it clashes with an
                                    ' existing document, SQL Server raises error 2627, which is
                                    ' caught below.
                                    cmd.Parameters.AddWithValue("@SQstrInvDocID", invNum)

                                    ' The tracking and journal IDs are left null, because this
                                    ' method writes no journal rows.
                                    cmd.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value)
                                    cmd.Parameters.AddWithValue("@SQlngJourID", DBNull.Value)
                                    ' The system date is today's date, while the journal, required
                                    ' and two custom date fields all take the date from the sheet.
                                    cmd.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                                    cmd.Parameters.AddWithValue("@SQdteJournalDate", thedate)
                                    cmd.Parameters.AddWithValue("@SQdteRequired", thedate)
                                    cmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                                    cmd.Parameters.AddWithValue("@SQstrCustName", cusname)
                                    cmd.Parameters.AddWithValue("@SQstrSoldTo", "")
                                    cmd.Parameters.AddWithValue("@SQstrShipTo", "")
                                    cmd.Parameters.AddWithValue("@SQstrReference", "")

                                    ' No VAT is split out: the subtotal and total both carry the
                                    ' home amount, and VAT is zero.
                                    cmd.Parameters.AddWithValue("@SQdecSubTotal", amtH)
                                    cmd.Parameters.AddWithValue("@SQdecVAT", 0D)
                                    cmd.Parameters.AddWithValue("@SQdecTotal", amtH)

                                    cmd.Parameters.AddWithValue("@SQbitFromSO", False)
                                    cmd.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value)
                                    ' The document is flagged as a history transaction. That flag
                                    ' keeps it out of the year-to-date purchase sums recalculated
                                    ' at the end of each row.
                                    cmd.Parameters.AddWithValue("@SQbitHistoryTrans", True)
                                    cmd.Parameters.AddWithValue("@SQstrNotes", "History Transaction")
                                    cmd.Parameters.AddWithValue("@SQbitPrinted", True)
                                    cmd.Parameters.AddWithValue("@SQbitEmailed", True)
                                    ' The integer paid-by value is 0 and the account is null. The
                                    ' tender name read earlier goes into the separate @SQstrPaidBy
                                    ' text column instead.
                                    cmd.Parameters.AddWithValue("@SQintPaidBy", 0)

                                    cmd.Parameters.AddWithValue("@SQintAccount", DBNull.Value)
                                    cmd.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                                    cmd.Parameters.AddWithValue("@SQstrAddInfo", "")
                                    ' set the currency to be correct home currency
                                    If bTradingInForeign = False Then

                                        ' Home rows store zero foreign amounts. Foreign rows store
                                        ' the foreign amount and the customer's currency code. The
                                        ' exchange rate is written as 1 in both branches, and the
                                        ' home subtotal above is column 5 either way.
                                        cmd.Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                                        cmd.Parameters.AddWithValue("@SQbitIsForeign", False)
                                        cmd.Parameters.AddWithValue("@SQdecSubTotalF", 0D)
                                        cmd.Parameters.AddWithValue("@SQdecVATF", 0D)
                                        cmd.Parameters.AddWithValue("@SQdecTotalF", 0D)
                                        cmd.Parameters.AddWithValue("@SQdecExchange", 1D)
                                    Else
                                        cmd.Parameters.AddWithValue("@SQstrCurrency", strTradingPartner)
                                        cmd.Parameters.AddWithValue("@SQbitIsForeign", True)
                                        cmd.Parameters.AddWithValue("@SQdecSubTotalF", amtF)
                                        cmd.Parameters.AddWithValue("@SQdecVATF", 0D)
                                        cmd.Parameters.AddWithValue("@SQdecTotalF", amtF)
                                        cmd.Parameters.AddWithValue("@SQdecExchange", 1D)
                                    End If

                                    cmd.Parameters.AddWithValue("@SQstrTerm", strTerm)
                                    ' The department is stored as null when the customer has none
                                    ' (0) or when departments are turned off in settings. Or
                                    ' evaluates both conditions.
                                    If intDept = 0 Or mSystemVariables.PL_DepartmentsEnabled = False Then
                                        cmd.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                                    Else : cmd.Parameters.AddWithValue("@SQintDept", intDept)
                                    End If

                                    cmd.Parameters.AddWithValue("@SQstrField1", "")
                                    cmd.Parameters.AddWithValue("@SQstrField2", "")
                                    cmd.Parameters.AddWithValue("@SQstrField3", "")
                                    cmd.Parameters.AddWithValue("@SQstrField4", "")
                                    cmd.Parameters.AddWithValue("@SQstrField5", "")
                                    cmd.Parameters.AddWithValue("@SQstrField6", "")
                                    cmd.Parameters.AddWithValue("@SQstrField7", "")
                                    cmd.Parameters.AddWithValue("@SQstrField8", "")
                                    cmd.Parameters.AddWithValue("@SQstrField9", "")
                                    cmd.Parameters.AddWithValue("@SQstrField10", "")
                                    cmd.Parameters.AddWithValue("@SQstrField11", "")
                                    cmd.Parameters.AddWithValue("@SQstrField12", "")

                                    If bTradingInForeign = False Then
                                        ' Each formatted string uses the same currency as its
                                        ' stored amount: the home amount with the home code, or
                                        ' the foreign amount with the customer's currency.
                                        cmd.Parameters.AddWithValue("@SQstrSubFormated", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(amtH, strTradingPartner))
                                        cmd.Parameters.AddWithValue("@SQstrVATFormatted", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(0, strTradingPartner))
                                        cmd.Parameters.AddWithValue("@SQstrTotFormatted", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(amtH, strTradingPartner))
                                    Else
                                        cmd.Parameters.AddWithValue("@SQstrSubFormated", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(amtF, strTradingPartner))
                                        cmd.Parameters.AddWithValue("@SQstrVATFormatted", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(0, strTradingPartner))
                                        cmd.Parameters.AddWithValue("@SQstrTotFormatted", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(amtF, strTradingPartner))
                                    End If
                                    ' Show Shipping charges in correct currency and format 
                                    cmd.Parameters.AddWithValue("@SQstrDeliveryCostFormatted", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(0, strTradingPartner))

                                    cmd.Parameters.AddWithValue("@SQdteField13", thedate)
                                    cmd.Parameters.AddWithValue("@SQdteField14", thedate)

                                    cmd.Parameters.AddWithValue("@SQstrPaidBy", strPaidBySetting)
                                    cmd.Parameters.AddWithValue("@SQstrDelMethodCode", DBNull.Value)
                                    cmd.Parameters.AddWithValue("@SQbitShipmentsAuditTrail", False)
                                    ' The insert runs inside the inner Try so that a unique-key
                                    ' violation can be reported in terms of the sheet's invoice
                                    ' number.
                                    cmd.ExecuteNonQuery()
                                End Using
                            Catch sqlEx As SqlException When sqlEx.Number = 2627
                                ' Error 2627 is SQL Server's primary key or unique constraint
                                ' violation, and here it means the invoice number already exists.
                                ' The clash can be with an existing document or with an earlier
                                ' row of this same sheet, since earlier rows are already inserted
                                ' in the open transaction.
                                Throw New ImportArgumentException(mSystemVariables.PL_NameCustomer & " Invoice Number: " & invNum & " is not unique in the list.")
                            Catch ex As Exception
                                ' Any other exception is passed on to the outer Catch, which rolls
                                ' back the import.
                                Throw ex
                            End Try

                            ' The payment-term values drive the discount expiry and due date
                            ' below. The enum-typed variables receive integer columns through
                            ' implicit conversion.
                            Dim intNetDue As Integer = 0, intNetCalcBy As PL_TermsNetCalculatedFrom
                            Dim decSettleDisc As Decimal = 0.0, intSettleDays As Integer = 0, intSettleCalcBy As PL_TermsSettleCalculatedFrom
                            Dim intStatDays As Integer = 0
                            Dim intStatCalculated As PL_TermsStatementDateIs
                            Dim intTermType As PL_TermType, intCalCalcBy As PL_TermsCalNetCalculatedBy


                            Using cmd As New SqlClient.SqlCommand("SELECT intNetDue, intNetCalcBy, decSettleDisc, intSettleDays, intSettleCalcBy, intStatCalculated, intTermType, " _
                                                                & "intCalCalcBy FROM tblTerms WHERE strTerm = @SQTermName", mSystemVariables.cn, trnCheck)
                                ' strTerm comes from the customer record. A term name with no row
                                ' in tblTerms stops the entire import.
                                cmd.Parameters.AddWithValue("@SQTermName", strTerm)
                                'get results
                                Using dt As SqlClient.SqlDataReader = cmd.ExecuteReader()

                                    If dt.HasRows = False Then
                                        ' This is a different exception type from the sheet
                                        ' checks, but the outer Catch still catches it and rolls
                                        ' back.
                                        Throw New InvalidUserOperationException("Payment terms not found. Please check it and try again.")
                                    End If
                                    dt.Read()
                                    ' The columns are read by position, so they must stay in the
                                    ' order of the SELECT list above.
                                    intNetDue = dt(0)
                                    intNetCalcBy = dt(1)
                                    decSettleDisc = dt(2)
                                    intSettleDays = dt(3)
                                    intSettleCalcBy = dt(4)
                                    intStatCalculated = dt(5)
                                    intTermType = dt(6)
                                    intCalCalcBy = dt(7)
                                    dt.Close()
                                End Using
                            End Using

                            'make discount value

                            decSettleDisc = CDec(decSettleDisc * 0.01)


                            'Table 1 Section
                            Dim intTranID As Long
                            ' The next transaction ID is one above the current maximum, or 1 for
                            ' an empty table. The query runs inside the open transaction, so it
                            ' sees the rows this import has already added and each row gets a new
                            ' number.
                            Using cmd As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustTrID),0) + 1 FROM tblCustTrans", mSystemVariables.cn, trnCheck)
                                intTranID = cmd.ExecuteScalar()
                            End Using

                            ' Like the invoice insert, this one has no column list and depends on
                            ' the parameters being in tblCustTrans column order. The parameter
                            ' names do not have to match the column names.
                            Using drExists As New SqlClient.SqlCommand("INSERT INTO tblCustTrans " _
                                                                     & "VALUES (" _
                                                                     & "@lngCustTrID," _
                                                                     & "@strCustID," _
                                                                     & "@dteSystemDate," _
                                                                     & "@dteJournalDate," _
                                                                     & "@strUserName," _
                                                                     & "@strInvDocID," _
                                                                     & "@strInvDepNumber," _
                                                                     & "@strSoNumber," _
                                                                     & "@intTransType," _
                                                                     & "@decInvAmount," _
                                                                     & "@SQdecInvAmountF," _
                                                                     & "@SQstrCurrency," _
                                                                     & "@SQbitIsForeign," _
                                                                     & "@SQdecExchange," _
                                                                     & "@SQbitDocReRated," _
                                                                     & "@SQdteReRated," _
                                                                     & "@SQdecReRateCumltveValue," _
                                                                     & "@SQbitSettled," _
                                                                     & "@SQdecDiscAvail," _
                                                                     & "@SQdecDiscAvailF," _
                                                                     & "@SQdteDiscExpires," _
                                                                     & "@SQdteDueDate," _
                                                                     & "@SQstrJEDocID," _
                                                                     & "@SQstrOrdDocID" _
                                                                     & ")", mSystemVariables.cn, trnCheck)
                                With drExists
                                    'User Data
                                    .Parameters.AddWithValue("@lngCustTrID", intTranID)
                                    .Parameters.AddWithValue("@strCustID", cusname)

                                    .Parameters.AddWithValue("@dteSystemDate", Date.Today)
                                    .Parameters.AddWithValue("@dteJournalDate", thedate)
                                    .Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                                    .Parameters.AddWithValue("@strInvDocID", invNum)
                                    ' The deposit-number column is set to the literal History for
                                    ' every imported row.
                                    .Parameters.AddWithValue("@strInvDepNumber", "History")
                                    .Parameters.AddWithValue("@strSoNumber", "")


                                    ' The type cell is compared in lower case. Deposit and applied
                                    ' rows become credit notes in the header, and any other value,
                                    ' receipt included, becomes an invoice.
                                    Select Case LCase(ttype)

                                        Case Is = "deposit", "applied"
                                            .Parameters.AddWithValue("@intTransType", PL_CustTransType.CRNOTE)

                                        Case Else
                                            .Parameters.AddWithValue("@intTransType", PL_CustTransType.INV)
                                    End Select

                                    ' The home amount is always written from column 5, even for a
                                    ' foreign customer whose validation only required column 6.
                                    .Parameters.AddWithValue("@decInvAmount", amtH)
                                    If bTradingInForeign = False Then
                                        .Parameters.AddWithValue("@SQdecInvAmountF", 0D)
                                        .Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                                        .Parameters.AddWithValue("@SQbitIsForeign", False)
                                        .Parameters.AddWithValue("@SQdecExchange", 1D)
                                    Else
                                        .Parameters.AddWithValue("@SQdecInvAmountF", amtF)
                                        .Parameters.AddWithValue("@SQstrCurrency", strTradingPartner)

                                        .Parameters.AddWithValue("@SQbitIsForeign", True)
                                        .Parameters.AddWithValue("@SQdecExchange", 1D)
                                    End If
                                    'Not revalued yet
                                    .Parameters.AddWithValue("@SQbitDocReRated", False)
                                    ' The revaluation fields start empty: not re-rated, no re-rate
                                    ' date, and a zero cumulative value.
                                    .Parameters.AddWithValue("@SQdteReRated", DBNull.Value)
                                    .Parameters.AddWithValue("@SQdecReRateCumltveValue", 0D)

                                    ' Imported items start unsettled.
                                    .Parameters.AddWithValue("@SQbitSettled", False)
                                    ' decSettleDisc was turned from a percentage into a fraction
                                    ' just above. A 2.5 percent term therefore gives 0.025, and a
                                    ' home amount of 400 gives a discount of 10.00. The foreign
                                    ' discount is also computed but is stored only for foreign
                                    ' rows.
                                    Dim discAmt As Decimal = (amtH * decSettleDisc) ' get disc avail amount home & foreign
                                    discAmt = Math.Round(discAmt, 2)
                                    Dim discAmtF As Decimal = (amtF * decSettleDisc)
                                    discAmtF = Math.Round(discAmtF, 2)   ' set foreign currency
                                    If bTradingInForeign = False Then
                                        .Parameters.AddWithValue("@SQdecDiscAvail", discAmt)
                                        .Parameters.AddWithValue("@SQdecDiscAvailF", 0D)
                                    Else
                                        .Parameters.AddWithValue("@SQdecDiscAvail", discAmt)
                                        .Parameters.AddWithValue("@SQdecDiscAvailF", discAmtF)
                                    End If

                                    'Discount Calc
                                    If intSettleCalcBy = PL_TermsSettleCalculatedFrom.StrInvDate Then 'invoice date
                                        Dim tdisc As Date
                                        ' When the settlement discount counts from the invoice
                                        ' date, it expires intSettleDays after the sheet's journal
                                        ' date. With 10 settlement days, for example, it expires
                                        ' ten days after that date.
                                        tdisc = DateAdd(DateInterval.Day, intSettleDays, thedate)
                                        .Parameters.AddWithValue("@SQdteDiscExpires", tdisc)

                                    Else 'statement date
                                        ' Otherwise the days are added to the date that
                                        ' GetStatementDate derives from the journal date and the
                                        ' term's statement setting, so the discount period starts
                                        ' at that statement date.
                                        Dim tdisc As Date = GetStatementDate(thedate, intStatCalculated)
                                        tdisc = DateAdd(DateInterval.Day, intSettleDays, tdisc)
                                        .Parameters.AddWithValue("@SQdteDiscExpires", tdisc)
                                    End If


                                    'Due date calc
                                    If intTermType = PL_TermType.Normal Then
                                        ' Normal terms put the due date intNetDue days after
                                        ' either the journal date or the statement date, as chosen
                                        ' by intNetCalcBy, in the same way as the discount
                                        ' calculation above.
                                        If intNetCalcBy = PL_TermsNetCalculatedFrom.StrInvDate Then 'invoice date
                                            Dim tdue As Date = DateAdd(DateInterval.Day, intNetDue, thedate)
                                            .Parameters.AddWithValue("@SQdteDueDate", tdue)

                                        Else 'statement date
                                            Dim tdue As Date = GetStatementDate(thedate, intStatCalculated)
                                            tdue = DateAdd(DateInterval.Day, intNetDue, tdue)
                                            .Parameters.AddWithValue("@SQdteDueDate", tdue)
                                        End If
                                    Else
                                        ' Any other term type uses a calendar rule: the due date
                                        ' is the last day of the journal month, of the next month,
                                        ' or of the month after that.
                                        Select Case intCalCalcBy
                                            Case PL_TermsCalNetCalculatedBy.EndCurMonth
                                                Dim tdue As New Date(thedate.Year, thedate.Month, Date.DaysInMonth(thedate.Year, thedate.Month))
                                                .Parameters.AddWithValue("@SQdteDueDate", tdue)

                                            Case PL_TermsCalNetCalculatedBy.EndNextMonth
                                                ' DateAdd clamps the day to the target month's
                                                ' length before the month end is taken. A journal
                                                ' date on the 31st therefore still lands in the next
                                                ' month, and then moves to that month's last day.
                                                Dim tdue As Date = DateAdd(DateInterval.Month, 1, thedate)
                                                tdue = New Date(tdue.Year, tdue.Month, Date.DaysInMonth(tdue.Year, tdue.Month))
                                                .Parameters.AddWithValue("@SQdteDueDate", tdue)

                                            Case PL_TermsCalNetCalculatedBy.EndAfterNextMonth
                                                ' Adding two months first and then taking the month
                                                ' end gives the last day of the month after next,
                                                ' whatever the journal day.
                                                Dim tDateOne As Date = DateAdd(DateInterval.Month, 2, thedate)
                                                Dim tdue As Date = New Date(tDateOne.Year, tDateOne.Month, Date.DaysInMonth(tDateOne.Year, tDateOne.Month))
                                                .Parameters.AddWithValue("@SQdteDueDate", tdue)

                                        End Select
                                    End If


                                    ' The header links to neither a journal document nor an order.
                                    ' That places its detail line in the strOrdDocID IS NULL
                                    ' branch of the balance recalculation below.
                                    .Parameters.AddWithValue("@SQstrJEDocID", DBNull.Value)
                                    .Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value)

                                    ' The header is written once per sheet row, and the detail
                                    ' line below refers back to it through intTranID.
                                    .ExecuteNonQuery()
                                End With

                            End Using

                            ' ok now do tblCustTransDT incoice line invnum & its total
                            Using drExists As New SqlClient.SqlCommand("INSERT INTO tblCustTransDT " _
                                                                     & "(dteJournalDate,lngCustTrID,lngCustPayID,decAmount,intTransType,decAmtOwingAtTime,bitReversed,dteIntDate,decAmountF,decAmtOwingAtTimeF,bitIsForeign) " _
                                                                     & "VALUES (" _
                                                                     & "@dteJournalDate," _
                                                                     & "@lngCustTrID," _
                                                                     & "@lngCustPayID," _
                                                                     & "@decAmount," _
                                                                     & "@intTransType," _
                                                                     & "@decAmtOwingAtTime," _
                                                                     & "@bitReversed," _
                                                                     & "NULL," _
                                                                     & "@SQdecAmountF," _
                                                                     & "@SQdecAmtOwingAtTimeF," _
                                                                     & "@SQbitIsForeign)", mSystemVariables.cn, trnCheck)
                                ' Each header gets exactly one detail line for the full amount,
                                ' with no payment ID and an amount owing at the time equal to the
                                ' amount itself. Unlike the two inserts above, this one names its
                                ' columns, and dteIntDate is left null.
                                With drExists

                                    .Parameters.AddWithValue("@dteJournalDate", thedate)
                                    .Parameters.AddWithValue("@lngCustTrID", intTranID)
                                    .Parameters.AddWithValue("@lngCustPayID", DBNull.Value)
                                    ' The amount is stored with whatever sign the sheet gives it;
                                    ' the transaction type does not negate it.
                                    .Parameters.AddWithValue("@decAmount", amtH)
                                    .Parameters.AddWithValue("@decAmtOwingAtTime", amtH)
                                    If bTradingInForeign = False Then
                                        .Parameters.AddWithValue("@SQdecAmountF", 0D)
                                        .Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", 0D)
                                        .Parameters.AddWithValue("@SQbitIsForeign", False)
                                    Else
                                        .Parameters.AddWithValue("@SQdecAmountF", amtF)
                                        .Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", amtF)
                                        .Parameters.AddWithValue("@SQbitIsForeign", True)
                                    End If


                                    ' The detail type uses a different mapping from the header:
                                    ' receipt and applied rows become payment lines, and
                                    ' everything else becomes an invoice line. So a deposit row is
                                    ' a credit-note header with an invoice line, and a receipt row
                                    ' is an invoice header with a payment line.
                                    Select Case LCase(ttype)

                                        Case Is = "receipt", "applied"
                                            .Parameters.AddWithValue("@intTransType", PL_CustTransDTType.PAYMENT)


                                        Case Else
                                            .Parameters.AddWithValue("@intTransType", PL_CustTransDTType.InvoiceLine)

                                    End Select

                                    ' bitReversed is false, which the balance query below requires
                                    ' for the line to count.
                                    .Parameters.AddWithValue("@bitReversed", False)

                                    .ExecuteNonQuery()
                                End With
                            End Using

                            ' The totals are recalculated after every row rather than once at the
                            ' end, so within the transaction they already include this row. The
                            ' balance due sums the customer's non-reversed detail lines that match
                            ' the order-document filter. The year-to-date figures sum only
                            ' non-history invoice documents, so the imported history invoices add
                            ' to the balance but never to year-to-date purchases.
                            Using cnUpdateOverall As New SqlClient.SqlCommand("UPDATE tblCustomers " _
                                                                            & "SET decBalDue = " _
                                                                            & "(" _
                                                                                & "SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) " _
                                                                                & "FROM tblCustTrans " _
                                                                                    & "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " _
                                                                                & "WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0 " _
                                                                                & "AND (" _
                                                                                    & "tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) " _
                                                                                    & "OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL)" _
                                                                                & ")), " _
                                                                            & "decYTDPurch = " _
                                                                            & "(" _
                                                                                & "SELECT ISNULL(SUM(decTotal),0) " _
                                                                                & "FROM tblInvoiceDoc " _
                                                                                & "WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts" _
                                                                            & "), " _
                                                                            & "decBalDueF = " _
                                                                            & "(" _
                                                                                & "SELECT ISNULL(SUM(tblCustTransDT.decAmountF),0) " _
                                                                                & "FROM tblCustTrans " _
                                                                                    & "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " _
                                                                                & "WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0 " _
                                                                                & "AND (" _
                                                                                    & "tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) " _
                                                                                    & "OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL)" _
                                                                                & ")), " _
                                                                            & "decYTDPurchF = " _
                                                                            & "(" _
                                                                                & "SELECT ISNULL(SUM(decTotalF),0) " _
                                                                                & "FROM tblInvoiceDoc " _
                                                                                & "WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts" _
                                                                            & "), " _
                                                                            & "dteUpdated = GetDate() " _
                                                                            & "WHERE strCustName = @SQCustomer", mSystemVariables.cn, trnCheck)
                                cnUpdateOverall.Parameters.AddWithValue("@SQCustomer", cusname)
                                ' Only documents dated on or after this year-start value count
                                ' toward the year-to-date purchase totals.
                                cnUpdateOverall.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                                ' A single UPDATE sets all four totals and the updated time on the
                                ' customer row matching the name.
                                cnUpdateOverall.ExecuteNonQuery()
                            End Using
                        End If
                    End If

                End If

            Next
            'commit the invoice doc insert

            trnCheck.Commit()
            ' This point is reached only when every row has passed; the commit above is the single
            ' point at which the sheet's rows become permanent.
            frmProgress.Close()

            ' Other open forms are refreshed only after a successful commit, so they reload the
            ' new balances.
            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            ' Any exception from any row lands here, including the ImportArgumentException
            ' messages built above.
            frmProgress.Close()
            ' Rollback errors are swallowed so that the original exception, not a rollback
            ' failure, reaches the error dialog. trnCheck is Nothing when the failure came before
            ' BeginTransaction.
            Try
                If trnCheck IsNot Nothing Then

                    trnCheck.Rollback()
                End If
            Catch

            End Try
            ' The error is shown with this form as owner, and the method then returns normally, so
            ' the caller sees no exception.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' This runs on every path, so the dialog may already have been closed above.
            frmProgress.Close()
            Try
                ' Closing the shared connection ends the method's use of it, and any exception
                ' from closing is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
                ' ignore possibile transaction errors

            End Try


        End Try

    End Sub

#End Region

End Class
End Namespace
