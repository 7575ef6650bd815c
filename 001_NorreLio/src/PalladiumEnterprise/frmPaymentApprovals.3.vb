' Drives a payment approval through its steps: ClearForm resets the form, RefreshForm loads the
' vendor's details and unsettled documents into flxPayments, the user enters approved amounts in
' column 10, and FileRecord writes the approval. Every edit and prepayment change reaches CalcIT,
' which recomputes each row's withholding and net amount and the footer totals. blnLoading is the
' shared guard: while it is True, CalcIT and the tax handlers return at once, so programmatic
' value changes do not cascade. After a successful record, LockDownAfterRecord sets blnPosted,
' which then blocks reloading, recalculating from the grid and recording again.
' strVendCurrencyCode, set by RefreshForm, decides whether amounts are treated as foreign.
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The approval's clearing, the vendor's open items, its totals and its recording. The grid's
''' columns are those LoadDocument fills: 0 number, 1 document, 2 date, 3 currency, 4 exchange
''' rate, 5 outstanding, 6 outstanding (home), 7 withholding, 8 net amount, 9 discount, 10 the
''' amount approved, 11 the transaction's line (tblVendTransDT.lngID), 12 the approval line.
''' </summary>
Partial Public Class frmPaymentApprovals

    ''' <summary>
    ''' Resets the form for a new approval. Returns False only when the user refuses to discard
    ''' the amounts entered.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean

        ' The prompt is skipped when the approval is already posted or ForceClear is set. It is
        ' asked at most once, at the first row with a non-zero approved amount. Answering No
        ' returns False with the form untouched.
        If (blnPosted = False) And (ForceClear = False) Then
            For intRow As Integer = 1 To flxPayments.Rows.Count - 1
                If CDec(flxPayments(intRow, 10)) <> 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                    Exit For
                End If
            Next
        End If

        ' Raised first so the value changes below do not trigger CalcIT or the withholding tax
        ' handlers, which all return while it is True.
        blnLoading = True
        blnRecordInProgress = False
        blnWTChanged = False
        ' 0 means no approval has been recorded on this form since the reset.
        lngPaymentApprovalIDLoaded = 0
        blnAllowAdjusting = True

        lblExchange.Visible = False
        nudExchange.Visible = False
        cmdExchange.Visible = False
        lblLocalAmount.Visible = False
        nudLocalAmount.Visible = False
        nudExchange.Enabled = True
        cmdExchange.Enabled = True
        ' A rate of 1 suits a home-currency vendor; RefreshForm loads a real rate for a foreign
        ' one.
        nudExchange.Value = 1
        lblTotalAmt.Text = "Total:"

        cmdVendLookup.Enabled = True
        dtpDocDate.Enabled = True
        Call ResetDateCombo()
        ' The bounds are set before the value because a DateTimePicker throws when Value falls
        ' outside MinDate to MaxDate.
        dtpDocDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed
        dtpDocDate.Value = Settings.mSysVariables.dteSessionDate

        txtComment.ReadOnly = False
        txtComment.Clear()

        ' Leaves only the header row; every loop over the grid starts at row 1.
        flxPayments.Rows.Count = 1
        flxPayments.AllowEditing = True

        nudPrePayment.ReadOnly = False
        nudPrePayment.Value = 0
        nudPayment.Value = 0
        nudWithholdTax.Value = 0
        nudWithholdTaxAmt.Value = 0
        nudLocalAmount.Value = 0
        nudTotal.Value = 0

        blnWithHoldTaxVendor = False
        cboWTTaxCodeHidden.SelectedIndex = -1
        cboWTTaxCode.SelectedIndex = -1
        ' blnWithHoldTaxVendor was just cleared, so the code combo stays disabled until
        ' RefreshForm reads the vendor.
        cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor

        blnPosted = False
        strVendCurrencyCode = ""
        btnRecord.Enabled = True
        mnuFileRecord.Enabled = True

        txtVendNumber.Clear()
        txtVendName.Clear()
        blnLoading = False

        ' An existing GUID is kept across clears, so files attached under it stay linked. A new
        ' one is generated only when the current value does not parse as a GUID.
        If Not Guid.TryParse(strTempGuid, Nothing) Then
            strTempGuid = Guid.NewGuid().ToString()
        End If

        Return True

    End Function

    ''' <summary>Lists the vendor's unsettled documents, each with what is still owed on it.</summary>
    Friend Sub RefreshForm()

        ' A posted approval keeps its grid as recorded.
        If blnPosted Then Exit Sub

        ' Rows are cleared before the vendor check, so an empty vendor number leaves an empty
        ' grid.
        flxPayments.Rows.Count = 1
        If Len(txtVendNumber.Text) = 0 Then Exit Sub

        Dim cs As CellStyle = flxPayments.Styles.Add("Deposits")
        cs.Font = New Drawing.Font(Me.Font, FontStyle.Regular)
        cs.ForeColor = Color.Red
        Dim strWHT As String = ""
        Dim blnForeign As Boolean
        ' Keeps CalcIT and the tax handlers from running on a half-filled grid. The Finally block
        ' resets it even when a query fails.
        blnLoading = True
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdVendor As New SqlCommand("SELECT strCurrency, bitWithholdTax, strWithholdTaxCode, strVendDesc FROM tblVendors WHERE strVendName = @SQVendName", cn)
            cmdVendor.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
            Using rdr As SqlDataReader = cmdVendor.ExecuteReader
                If rdr.Read() Then
                    strVendCurrencyCode = Convert.ToString(rdr(0))
                    ' A null withholding flag counts as not withholding.
                    blnWithHoldTaxVendor = Not rdr.IsDBNull(1) AndAlso CBool(rdr(1))
                    If Not rdr.IsDBNull(2) Then strWHT = CStr(rdr(2))
                    If Not rdr.IsDBNull(3) Then txtVendName.Text = CStr(rdr(3))
                End If
            End Using
            cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor

            ' Foreign needs both multicurrency enabled and a vendor currency different from home,
            ' compared ignoring case. For example, a USD vendor with CAD as home currency and
            ' multicurrency on is foreign.
            blnForeign = StrComp(strVendCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled
            lblExchange.Visible = blnForeign
            nudExchange.Visible = blnForeign
            cmdExchange.Visible = blnForeign
            lblLocalAmount.Visible = blnForeign
            nudLocalAmount.Visible = blnForeign
            If blnForeign Then
                lblTotalAmt.Text = "Total (" & strVendCurrencyCode & "):"
                ' LoadExchangeRate reads dtpDocDate, so the rate is the one in force at the
                ' approval's current date.
                LoadExchangeRate()
            Else
                lblTotalAmt.Text = "Total:"
                nudExchange.Value = 1
            End If

            ' The document's first line is the one an approval line points to (tblVendTransDT.lngID).
            Dim cmdOpen As New SqlCommand("SELECT T.strInvDepNumber, ISNULL(T.strInvPDocID, ''), T.dteJournalDate, ISNULL(T.strCurrency, ''), ISNULL(T.decExchange, 1), SUM(D.decAmount), SUM(D.decAmountF), T.intTransType, MIN(D.lngID) " &
                                          "FROM tblVendTrans T INNER JOIN tblVendTransDT D ON T.lngVendTrID = D.lngVendTrID " &
                                          "WHERE T.strVendName = @SQVendor AND D.bitReversed = 0 AND T.bitSettled = 0 " &
                                          "GROUP BY T.lngVendTrID, T.strInvDepNumber, T.strInvPDocID, T.dteJournalDate, T.strCurrency, T.decExchange, T.intTransType " &
                                          "ORDER BY T.intTransType, T.strInvDepNumber", cn)
            ' Each unsettled transaction becomes one row, with its unreversed lines summed. Rows
            ' come ordered by transaction type, then by number.
            cmdOpen.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
            Using rdr As SqlDataReader = cmdOpen.ExecuteReader
                While rdr.Read()
                    Dim r As Row = flxPayments.Rows.Add()
                    r(0) = CStr(rdr(0))
                    r(1) = CStr(rdr(1))
                    r(2) = CDate(rdr(2))
                    ' A document with no currency is shown in the home currency.
                    r(3) = If(CStr(rdr(3)).Length > 0, CStr(rdr(3)), mSystemVariables.PL_HomeCurrencyCode)
                    r(4) = CDec(rdr(4))
                    ' Column 5 is in the vendor's currency when foreign (the sum of decAmountF)
                    ' and in home currency otherwise; column 6 is always home. For example, a USD
                    ' invoice of 100.00 booked at 1.35 shows 100.00 and 135.00.
                    r(5) = If(blnForeign, CDec(rdr(6)), CDec(rdr(5)))
                    r(6) = CDec(rdr(5))
                    r(7) = 0D
                    ' The net amount starts equal to the outstanding amount; CalcIT replaces it
                    ' once withholding is applied.
                    r(8) = r(5)
                    r(9) = 0D
                    r(10) = 0D
                    r(11) = CLng(rdr(8))
                    ' 0 marks a row that is not yet tied to a recorded approval line.
                    r(12) = 0L
                    ' Type 2 transactions use the red style.
                    If CInt(rdr(7)) = 2 Then r.Style = cs
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Cleared here so a failed load does not leave CalcIT disabled.
            blnLoading = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' The code is found in the hidden combo and its index applied to the visible one. With
        ' blnLoading now False, the selection change loads the code's rate, which in turn
        ' recalculates the withheld amount. A code not found gives -1, which means no selection.
        If strWHT.Length > 0 Then cboWTTaxCode.SelectedIndex = cboWTTaxCodeHidden.FindStringExact(strWHT)
        ' CalcIT runs only after blnLoading is cleared, so the new rows are totalled.
        CalcIT()

    End Sub

    ''' <summary>
    ''' Totals the amounts approved; each line's withholding is the rate on its approved amount
    ''' and its net amount what is outstanding less that withholding.
    ''' </summary>
    Private Sub CalcIT()

        ' Skipped during loads and during CalcIT's own updates to the footer values.
        If blnLoading Then Exit Sub

        Dim decApproved As Decimal = 0D
        Dim decWT As Decimal = 0D
        For intRow As Integer = 1 To flxPayments.Rows.Count - 1
            ' For example, 1,000.00 approved at a rate of 2 gives 20.00 withholding. Against
            ' 1,500.00 outstanding, the net amount is 1,480.00.
            Dim decLineWT As Decimal = Math.Round(CDec(flxPayments(intRow, 10)) * nudWithholdTax.Value / 100, 2)
            flxPayments(intRow, 7) = decLineWT
            flxPayments(intRow, 8) = CDec(flxPayments(intRow, 5)) - decLineWT
            decApproved += CDec(flxPayments(intRow, 10))
            decWT += decLineWT
        Next

        ' Guards the footer updates so value-changed handlers, including nudPrePayment's call back
        ' into CalcIT, return instead of recursing.
        blnLoading = True
        nudPayment.Value = decApproved
        ' When blnWTChanged is set, the withheld amount is left as it is. Otherwise it is the line
        ' sum made negative. For example, 20.00 becomes -20.00, and the total is 1,000.00 - 20.00
        ' + 0 prepayment = 980.00.
        If Not blnWTChanged Then nudWithholdTaxAmt.Value = decWT * -1
        nudTotal.Value = Math.Round(nudPayment.Value + nudWithholdTaxAmt.Value + nudPrePayment.Value, 2)
        ' The home-currency equivalent. The rate stays 1 for home vendors, so it equals the total.
        nudLocalAmount.Value = Math.Round(nudTotal.Value * nudExchange.Value, 2)
        blnLoading = False

    End Sub

    Private Sub LockDownAfterRecord()

        ' blnPosted stops RefreshForm and FileRecord, and suppresses the discard prompt in
        ' ClearForm.
        blnPosted = True
        btnRecord.Enabled = False
        mnuFileRecord.Enabled = False
        cmdVendLookup.Enabled = False
        dtpDocDate.Enabled = False
        txtComment.ReadOnly = True
        flxPayments.AllowEditing = False
        nudPrePayment.ReadOnly = True
        nudExchange.Enabled = False
        cmdExchange.Enabled = False
        cboWTTaxCode.Enabled = False

    End Sub

    ''' <summary>The vendor currency's latest rate on or before the approval's date.</summary>
    Private Sub LoadExchangeRate()

        ' Returns at once when no vendor currency has been loaded.
        If Len(strVendCurrencyCode) = 0 Then Exit Sub
        If StrComp(strVendCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
            nudExchange.Value = 1
            Exit Sub
        End If

        ' The connection is closed only if this method opened it. RefreshForm calls this method
        ' with cn already open and closes it itself.
        Dim blnWasClosed As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnWasClosed = True
            End If
            ' Picks the most recent rate dated on or before the approval date. With no such rate,
            ' no row comes back and the current rate stays.
            Dim cmdGetRate As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)
            cmdGetRate.Parameters.AddWithValue("@SQCurrency", strVendCurrencyCode)
            cmdGetRate.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)
            Using rdr As SqlDataReader = cmdGetRate.ExecuteReader
                If rdr.Read() Then nudExchange.Value = CDec(rdr(0))
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If blnWasClosed Then
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try

    End Sub

    Private Sub cmdExchange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExchange.Click
        LoadExchangeRate()
    End Sub

    ''' <summary>The amount approved takes the sign of what is outstanding and goes no further than it.</summary>
    Private Sub flxPayments_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPayments.AfterEdit
        ' For example, with -300.00 outstanding, typing 500 gives -500, which is capped to
        ' -300.00. With 200.00 outstanding, typing -100 gives 100.00. With zero outstanding, any
        ' amount becomes 0.
        If e.Col = 10 Then
            Dim decOwing As Decimal = CDec(flxPayments(e.Row, 5))
            Dim decApproved As Decimal = Math.Abs(CDec(flxPayments(e.Row, 10))) * If(decOwing < 0, -1, 1)
            If Math.Abs(decApproved) > Math.Abs(decOwing) Then decApproved = decOwing
            flxPayments(e.Row, 10) = decApproved
        End If
        ' Runs after every cell edit, so derived columns and totals stay current.
        CalcIT()
    End Sub

    Private Sub nudPrePayment_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPrePayment.ValueChanged
        CalcIT()
    End Sub

    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' A second click or menu choice while a record is running is ignored. Finally releases the
        ' guard even if FileRecord throws.
        If blnRecordInProgress Then Exit Sub
        blnRecordInProgress = True
        Try
            FileRecord()
        Finally
            blnRecordInProgress = False
        End Try
    End Sub

    ''' <summary>
    ''' Records the approval (tblVendPayApproval) and a line for each document with an amount
    ''' approved (tblVendPayApprovalDT, unpaid until the payment converted from it).
    ''' </summary>
    Private Sub FileRecord()
        If blnPosted Then Exit Sub
        ' Recalculated first so the values written match the grid.
        CalcIT()

        Dim trn As SqlTransaction = Nothing
        Try
            If txtVendNumber.Text.Length = 0 Then Throw New InvalidUserOperationException("Please select the " & mSystemVariables.PL_NameVendors & " the payment is to.")
            ' Rejects an approval with no approved amounts and no prepayment.
            If nudPayment.Value = 0 AndAlso nudPrePayment.Value = 0 Then Throw New InvalidUserOperationException("There is nothing to approve: enter the amounts approved against the documents, or a prepayment.")

            ' Unlike RefreshForm, this test also requires that the vendor has a currency code.
            Dim blnForeign As Boolean = mSystemVariables.PL_MulticurrencyEnabled AndAlso Len(strVendCurrencyCode) > 0 AndAlso StrComp(strVendCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            Dim decRate As Decimal = If(blnForeign, nudExchange.Value, 1D)
            ' Home converts at the approval's rate, rounded to 2 places; Foreign keeps the amount
            ' only for a foreign vendor and gives 0 otherwise. For example, at 1.35 an amount of
            ' 100.00 stores 135.00 home and 100.00 foreign. A home vendor stores 100.00 home and 0
            ' foreign.
            Dim Home As Func(Of Decimal, Decimal) = Function(decAmount) Math.Round(decAmount * decRate, 2)
            Dim Foreign As Func(Of Decimal, Decimal) = Function(decAmount) If(blnForeign, decAmount, 0D)

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The header and all lines share one transaction, so a failed line also undoes the
            ' header.
            trn = cn.BeginTransaction()

            ' SCOPE_IDENTITY returns the new header's identity from this batch; the cast to bigint
            ' lets CLng read it.
            Dim cmd As New SqlCommand("INSERT INTO tblVendPayApproval (strUserName, dteJournalDate, strCurrency, strVendName, decTotal, bitIsForeign, decTotalF, decExchange, bitPrepaymentUsed, decPrepayment, decPrepaymentF, bitVoided, strWTTaxCode, decWithholdTax, decWithholdTaxAmt, decWithholdTaxAmtF, strComment) " &
                                      "VALUES (@SQUser, @SQDate, @SQCurrency, @SQVendor, @SQTotal, @SQForeign, @SQTotalF, @SQExchange, 0, @SQPrepayment, @SQPrepaymentF, 0, @SQWTCode, @SQWTRate, @SQWTAmt, @SQWTAmtF, @SQComment); SELECT CAST(SCOPE_IDENTITY() AS bigint)", cn, trn)
            cmd.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@SQDate", dtpDocDate.Value.Date)
            cmd.Parameters.AddWithValue("@SQCurrency", If(blnForeign, strVendCurrencyCode, mSystemVariables.PL_HomeCurrencyCode))
            cmd.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
            cmd.Parameters.AddWithValue("@SQTotal", Home(nudTotal.Value))
            cmd.Parameters.AddWithValue("@SQForeign", blnForeign)
            cmd.Parameters.AddWithValue("@SQTotalF", Foreign(nudTotal.Value))
            cmd.Parameters.AddWithValue("@SQExchange", decRate)
            cmd.Parameters.AddWithValue("@SQPrepayment", Home(nudPrePayment.Value))
            cmd.Parameters.AddWithValue("@SQPrepaymentF", Foreign(nudPrePayment.Value))
            ' The visible combo's index reads the code from the hidden combo. With no code
            ' selected, NULL is stored.
            cmd.Parameters.AddWithValue("@SQWTCode", If(cboWTTaxCode.SelectedIndex >= 0, CObj(cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex)), DBNull.Value))
            cmd.Parameters.AddWithValue("@SQWTRate", nudWithholdTax.Value)
            ' The withheld amount is negative as CalcIT leaves it, so it is stored negative.
            cmd.Parameters.AddWithValue("@SQWTAmt", Home(nudWithholdTaxAmt.Value))
            cmd.Parameters.AddWithValue("@SQWTAmtF", Foreign(nudWithholdTaxAmt.Value))
            cmd.Parameters.AddWithValue("@SQComment", txtComment.Text)
            Dim lngApprovalID As Long = CLng(cmd.ExecuteScalar())

            For intRow As Integer = 1 To flxPayments.Rows.Count - 1
                ' Only rows with an approved amount get an approval line.
                If CDec(flxPayments(intRow, 10)) = 0 Then Continue For
                cmd = New SqlCommand("INSERT INTO tblVendPayApprovalDT (lngID, lngVendPayApprovalID, strInvDepNumber, strInvPDocID, dteJournalDate, strCurrency, decExchange, decOrgAmount, decLocalAmount, decAmount, decWithholdTax, bitIsForeign, decAmountF, decWithholdTaxF, bitPaid, decDiscount, decDiscountF) " &
                                     "VALUES (@SQLineID, @SQApprovalID, @SQNumber, @SQDocID, @SQDate, @SQCurrency, @SQExchange, @SQOrgAmount, @SQLocalAmount, @SQAmount, @SQWT, @SQForeign, @SQAmountF, @SQWTF, 0, @SQDiscount, @SQDiscountF)", cn, trn)
                ' Column 11 holds the document's first transaction line, which is the line an
                ' approval line points to.
                cmd.Parameters.AddWithValue("@SQLineID", CLng(flxPayments(intRow, 11)))
                cmd.Parameters.AddWithValue("@SQApprovalID", lngApprovalID)
                cmd.Parameters.AddWithValue("@SQNumber", CStr(flxPayments(intRow, 0)))
                cmd.Parameters.AddWithValue("@SQDocID", If(CStr(flxPayments(intRow, 1)).Length > 0, CObj(CStr(flxPayments(intRow, 1))), DBNull.Value))
                cmd.Parameters.AddWithValue("@SQDate", CDate(flxPayments(intRow, 2)))
                cmd.Parameters.AddWithValue("@SQCurrency", CStr(flxPayments(intRow, 3)))
                cmd.Parameters.AddWithValue("@SQExchange", CDec(flxPayments(intRow, 4)))
                ' decOrgAmount is column 5, which is in the vendor's currency when foreign and in
                ' home currency otherwise; decLocalAmount is always home.
                cmd.Parameters.AddWithValue("@SQOrgAmount", CDec(flxPayments(intRow, 5)))
                cmd.Parameters.AddWithValue("@SQLocalAmount", CDec(flxPayments(intRow, 6)))
                ' The approved amount is converted at the approval's rate, not at the document's
                ' own rate in column 4.
                cmd.Parameters.AddWithValue("@SQAmount", Home(CDec(flxPayments(intRow, 10))))
                cmd.Parameters.AddWithValue("@SQWT", Home(CDec(flxPayments(intRow, 7))))
                cmd.Parameters.AddWithValue("@SQForeign", blnForeign)
                cmd.Parameters.AddWithValue("@SQAmountF", Foreign(CDec(flxPayments(intRow, 10))))
                cmd.Parameters.AddWithValue("@SQWTF", Foreign(CDec(flxPayments(intRow, 7))))
                cmd.Parameters.AddWithValue("@SQDiscount", Home(CDec(flxPayments(intRow, 9))))
                cmd.Parameters.AddWithValue("@SQDiscountF", Foreign(CDec(flxPayments(intRow, 9))))
                cmd.ExecuteNonQuery()
            Next

            trn.Commit()
            ' Cleared after commit so the Catch block never rolls back a transaction that was
            ' already committed.
            trn = Nothing
            ' Keeps the new approval's ID on the form.
            lngPaymentApprovalIDLoaded = lngApprovalID
        Catch ex As Exception
            If trn IsNot Nothing Then
                Try
                    ' A failing rollback is ignored so the original error is still shown.
                    trn.Rollback()
                Catch
                End Try
            End If
            ErrorDialog.Show(ex, Me, False)
            ' Leaving here skips the lockdown, so the form stays editable and can be recorded
            ' again; Finally still closes the connection.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Reached only after a successful commit.
        LockDownAfterRecord()

    End Sub

End Class
End Namespace
