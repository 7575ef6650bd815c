' Reads an opening-balance spreadsheet into a grid and turns each filled row into a vendor
' transaction header and one detail line. All work runs in one SQL transaction on the shared
' connection: every row is checked first, then looked up against the vendor, terms and next-ID
' queries, then inserted. After each row the vendor's balances are recomputed in full. Any failure
' rolls back every row already written, and the connection is closed on every path.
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
    ''' Imports vendor opening balances, the payables counterpart of ImportOpeningCustomer: the
    ''' sheet's columns 1 to 6 hold vendor name, invoice or payment number, date, type, home amount
    ''' and foreign amount. Each row becomes a vendor transaction with its detail line, written as
    ''' the vendor history entry on frmVendors writes them, and the vendor's balances are
    ''' recalculated. One transaction covers the whole sheet.
    ''' </summary>
    Private Sub ImportOpeningVendor(ByVal SimplyExcelForm As frmImportOpeningBalances)
        ' Starts as Nothing so the Catch block can tell whether a transaction was ever begun
        ' before it tries a rollback.
        Dim trnCheck As SqlTransaction = Nothing
        Dim frmProgress As New frmProgressDialog()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Every command below passes trnCheck. SqlClient rejects a command on a connection
            ' that has a pending transaction unless that command is enlisted in it.
            trnCheck = mSystemVariables.cn.BeginTransaction
            Dim Controller As New C1FlexGrid
            ' The grid only loads the file named in txtCoLoc. Row 0 is taken as the header, which
            ' is why the loop starts at 1.
            Controller.LoadExcel(SimplyExcelForm.txtCoLoc.Text, FileFlags.AsDisplayed)
            frmProgress.proStatusBar.Maximum = Controller.Rows.Count
            frmProgress.Show()

            For r As Integer = 1 To Controller.Rows.Count - 1
                ' A row whose first cell is Nothing is skipped without moving the progress bar, so
                ' the counter shows rows processed rather than row numbers.
                If Controller.Item(r, 1) Is Nothing Then Continue For
                With frmProgress
                    .proStatusBar.Value += 1
                    .lblStatus.Text = "Importing Item (" & .proStatusBar.Value & ") of (" & .proStatusBar.Maximum & ")"
                    ' DoEvents lets the progress dialog repaint during a long import, which would
                    ' otherwise freeze the UI thread.
                    System.Windows.Forms.Application.DoEvents()
                End With

                ' These are implicit conversions from the cell values. A non-date or non-numeric
                ' cell throws here and rolls back the whole import. Math.Round rounds to even by
                ' default, so 12.345 becomes 12.34.
                Dim venname As String = Controller.Item(r, 1)
                Dim invNum As String = Controller.Item(r, 2)
                Dim thedate As Date = Controller.Item(r, 3)
                Dim ttype As String = Controller.Item(r, 4)
                Dim amtH As Decimal = Math.Round(CDec(Controller.Item(r, 5)), 2)
                Dim amtF As Decimal = Math.Round(CDec(Controller.Item(r, 6)), 2)

                ' A row with an empty name and a zero total falls through every branch and is
                ' ignored. Because the check uses the sum, a row with home 5 and foreign -5 is
                ' also silently skipped.
                If Len(venname) = 0 And amtH + amtF <> 0 Then
                    Throw New ImportArgumentException("" & mSystemVariables.PL_NameVendors & " name missing but amount specified, please check import sheet.")
                ElseIf Len(venname) > 0 And Len(invNum) = 0 Then
                    Throw New ImportArgumentException("Missing " & mSystemVariables.PL_NameVendors & " Invoice / Payment Number for " & mSystemVariables.PL_NameVendors & ": " & venname)
                ElseIf Len(venname) > 0 Then
                    Dim strTerm As String = ""
                    Dim strTradingPartner As String = ""
                    ' The lookup uses the exact vendor name. If no vendor matches, the whole
                    ' import aborts, including rows already inserted earlier in the loop.
                    Using cmd As New SqlCommand("SELECT strTerm, strCurrency FROM tblVendors WHERE strVendName = @SQVendName", mSystemVariables.cn, trnCheck)
                        cmd.Parameters.AddWithValue("@SQVendName", venname)
                        Using dt As SqlDataReader = cmd.ExecuteReader()
                            If Not dt.Read Then Throw New ImportArgumentException("" & mSystemVariables.PL_NameVendors & " name not found: " & venname)
                            strTerm = dt(0)
                            strTradingPartner = dt(1)
                        End Using
                    End Using

                    ' The comparison ignores case, so a vendor currency of "usd" against a home
                    ' code of "USD" counts as home-currency trading.
                    Dim bTradingInForeign As Boolean = StrComp(strTradingPartner, mSystemVariables.PL_HomeCurrencyCode, vbTextCompare) <> 0
                    ' Only the amount column that matches the vendor's currency must be non-zero.
                    ' The other column may be zero.
                    If bTradingInForeign = False And amtH = 0 Then
                        Throw New ImportArgumentException("Item home currency amount cannot be zero when transaction is in home currency.")
                    ElseIf bTradingInForeign = True And amtF = 0 Then
                        Throw New ImportArgumentException("Item foreign currency amount cannot be zero when transaction is in a foreign currency.")
                    End If

                    Dim intNetDue As Integer = 0, intNetCalcBy As PL_TermsNetCalculatedFrom
                    Dim decSettleDisc As Decimal = 0.0, intSettleDays As Integer = 0, intSettleCalcBy As PL_TermsSettleCalculatedFrom
                    Dim intStatCalculated As PL_TermsStatementDateIs
                    Dim intTermType As PL_TermType, intCalCalcBy As PL_TermsCalNetCalculatedBy
                    Using cmd As New SqlCommand("SELECT intNetDue, intNetCalcBy, decSettleDisc, intSettleDays, intSettleCalcBy, intStatCalculated, intTermType, " _
                                                & "intCalCalcBy FROM tblTerms WHERE strTerm = @SQTermName", mSystemVariables.cn, trnCheck)
                        cmd.Parameters.AddWithValue("@SQTermName", strTerm)
                        Using dt As SqlDataReader = cmd.ExecuteReader()
                            If Not dt.Read Then Throw New InvalidUserOperationException("Payment terms not found. Please check it and try again.")
                            intNetDue = dt(0)
                            intNetCalcBy = dt(1)
                            ' The terms table stores the discount as a percentage. A value of 2
                            ' becomes 0.02, so a home amount of 1000 gives 20.00 discount
                            ' available.
                            decSettleDisc = CDec(dt(2) * 0.01)
                            intSettleDays = dt(3)
                            intSettleCalcBy = dt(4)
                            intStatCalculated = dt(5)
                            intTermType = dt(6)
                            intCalCalcBy = dt(7)
                        End Using
                    End Using

                    Dim intTranID As Long
                    ' The next ID is MAX+1 read inside the same transaction. Each row's insert
                    ' therefore raises the maximum seen by the next row.
                    Using cmd As New SqlCommand("SELECT ISNULL(MAX(lngVendTrID),0) + 1 FROM tblVendTrans", mSystemVariables.cn, trnCheck)
                        intTranID = cmd.ExecuteScalar()
                    End Using

                    ' The values are bound by position with no column list, so their order must
                    ' match the column order of tblVendTrans.
                    Using cmd As New SqlCommand("INSERT INTO tblVendTrans VALUES (@SQlngVendTrID,@SQstrVendName,@SQdteSystemDate,@SQdteJournalDate,@SQstrUserName,@SQstrInvPDocID,@SQstrInvDepNumber,@SQstrPoNumber,@SQintTransType,@SQdecInvAmount,@SQdecInvAmountF,@SQstrCurrency,@SQbitIsForeign,@SQdecExchange,@SQbitDocReRated,@SQdteReRated,@SQdecReRateCumltveValue,@SQbitSettled,@SQdecDiscAvail,@SQdecDiscAvailF,@SQdteDiscExpires,@SQdteDueDate,@SQstrJEDocID)", mSystemVariables.cn, trnCheck)
                        With cmd.Parameters
                            .AddWithValue("@SQlngVendTrID", intTranID)
                            .AddWithValue("@SQstrVendName", venname)
                            .AddWithValue("@SQdteSystemDate", Date.Today)
                            .AddWithValue("@SQdteJournalDate", thedate)
                            .AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                            .AddWithValue("@SQstrInvPDocID", invNum)
                            ' The marker "History" goes in the deposit-number column of every
                            ' imported header.
                            .AddWithValue("@SQstrInvDepNumber", "History")
                            .AddWithValue("@SQstrPoNumber", "")
                            ' Types are compared after LCase. Combined with the detail mapping
                            ' below, "applied" gives Credit/Payment, "deposit" gives
                            ' Credit/Invoice, "payment" gives Invoice/Payment, and any other text
                            ' gives Invoice/Invoice.
                            Select Case LCase(ttype)
                                Case Is = "deposit", "applied"
                                    .AddWithValue("@SQintTransType", PL_VendTransType.Credit)
                                Case Else
                                    .AddWithValue("@SQintTransType", PL_VendTransType.Invoice)
                            End Select
                            ' The home amount is always stored. The foreign amount is kept only
                            ' for foreign-currency vendors and is zero otherwise.
                            .AddWithValue("@SQdecInvAmount", amtH)
                            .AddWithValue("@SQdecInvAmountF", If(bTradingInForeign, amtF, 0D))
                            .AddWithValue("@SQstrCurrency", If(bTradingInForeign, strTradingPartner, mSystemVariables.PL_HomeCurrencyCode))
                            .AddWithValue("@SQbitIsForeign", bTradingInForeign)
                            ' The exchange rate is fixed at 1 for every imported row, whatever the
                            ' currency.
                            .AddWithValue("@SQdecExchange", 1D)
                            .AddWithValue("@SQbitDocReRated", False)
                            .AddWithValue("@SQdteReRated", DBNull.Value)
                            .AddWithValue("@SQdecReRateCumltveValue", 0D)
                            .AddWithValue("@SQbitSettled", False)
                            .AddWithValue("@SQdecDiscAvail", Math.Round(amtH * decSettleDisc, 2))
                            .AddWithValue("@SQdecDiscAvailF", If(bTradingInForeign, Math.Round(amtF * decSettleDisc, 2), 0D))
                            ' The discount expiry is either the invoice date plus the settle days,
                            ' or the statement date that GetStatementDate derives plus the same
                            ' days.
                            If intSettleCalcBy = PL_TermsSettleCalculatedFrom.StrInvDate Then
                                .AddWithValue("@SQdteDiscExpires", DateAdd(DateInterval.Day, intSettleDays, thedate))
                            Else
                                .AddWithValue("@SQdteDiscExpires", DateAdd(DateInterval.Day, intSettleDays, GetStatementDate(thedate, intStatCalculated)))
                            End If
                            ' Normal terms add intNetDue days to the invoice or statement date.
                            ' Any other term type uses a calendar month-end instead.
                            If intTermType = PL_TermType.Normal Then
                                If intNetCalcBy = PL_TermsNetCalculatedFrom.StrInvDate Then
                                    .AddWithValue("@SQdteDueDate", DateAdd(DateInterval.Day, intNetDue, thedate))
                                Else
                                    .AddWithValue("@SQdteDueDate", DateAdd(DateInterval.Day, intNetDue, GetStatementDate(thedate, intStatCalculated)))
                                End If
                            Else
                                ' With EndNextMonth, an invoice dated the 15th falls due on the
                                ' last day of the following month. Any other intCalCalcBy value
                                ' leaves intMonths at 0, which gives the last day of the invoice's
                                ' own month.
                                Dim intMonths As Integer = 0
                                Select Case intCalCalcBy
                                    Case PL_TermsCalNetCalculatedBy.EndNextMonth : intMonths = 1
                                    Case PL_TermsCalNetCalculatedBy.EndAfterNextMonth : intMonths = 2
                                End Select
                                Dim tdue As Date = DateAdd(DateInterval.Month, intMonths, thedate)
                                .AddWithValue("@SQdteDueDate", New Date(tdue.Year, tdue.Month, Date.DaysInMonth(tdue.Year, tdue.Month)))
                            End If
                            .AddWithValue("@SQstrJEDocID", DBNull.Value)
                        End With
                        cmd.ExecuteNonQuery()
                    End Using

                    ' The single detail line starts with the amount owing equal to the full
                    ' amount, in both home and foreign currency.
                    Using cmd As New SqlCommand("INSERT INTO tblVendTransDT (dteJournalDate,lngVendTrID,lngVendPayID,decAmount,intTransType,decAmtOwingAtTime,bitReversed,decAmountF,decAmtOwingAtTimeF,bitIsForeign) VALUES (@SQdteJournalDate,@SQlngVendTrID,@SQlngVendPayID,@SQdecAmount,@SQintTransType,@SQdecAmtOwingAtTime,@SQbitReversed,@SQdecAmountF,@SQdecAmtOwingAtTimeF,@SQbitIsForeign)", mSystemVariables.cn, trnCheck)
                        With cmd.Parameters
                            .AddWithValue("@SQdteJournalDate", thedate)
                            .AddWithValue("@SQlngVendTrID", intTranID)
                            .AddWithValue("@SQlngVendPayID", DBNull.Value)
                            .AddWithValue("@SQdecAmount", amtH)
                            .AddWithValue("@SQdecAmtOwingAtTime", amtH)
                            .AddWithValue("@SQdecAmountF", If(bTradingInForeign, amtF, 0D))
                            .AddWithValue("@SQdecAmtOwingAtTimeF", If(bTradingInForeign, amtF, 0D))
                            .AddWithValue("@SQbitIsForeign", bTradingInForeign)
                            Select Case LCase(ttype)
                                Case Is = "payment", "applied"
                                    .AddWithValue("@SQintTransType", PL_VendTransDTType.Payment)
                                Case Else
                                    .AddWithValue("@SQintTransType", PL_VendTransDTType.Invoice)
                            End Select
                            .AddWithValue("@SQbitReversed", False)
                        End With
                        cmd.ExecuteNonQuery()
                    End Using

                    ' The balances are rebuilt from every non-reversed detail line of the vendor,
                    ' not adjusted by the row's amount. Amounts are summed with the signs they
                    ' carry on the sheet. Because this runs inside the transaction, it sees the
                    ' row just inserted.
                    Using cmdReCalc As New SqlCommand("UPDATE tblVendors " & _
                                                         "SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                                         "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), " & _
                                                         "decBalDueF = (SELECT ISNULL(SUM(tblVendTransDT.decAmountF),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                                         "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0) " & _
                                                         "WHERE strVendName = @SQVendor", mSystemVariables.cn, trnCheck)
                        cmdReCalc.Parameters.AddWithValue("@SQVendor", venname)
                        cmdReCalc.ExecuteNonQuery()
                    End Using
                End If
            Next

            ' Nothing is committed until every row has passed. Other open forms are refreshed only
            ' after the commit.
            trnCheck.Commit()
            frmProgress.Close()
            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            frmProgress.Close()
            Try
                ' The rollback sits in an empty Try so that a rollback failure cannot replace the
                ' original exception shown to the user.
                If trnCheck IsNot Nothing Then trnCheck.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' The Finally block runs on both success and failure, so the progress dialog and the
            ' shared connection are closed on every path.
            frmProgress.Close()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

End Class
End Namespace
