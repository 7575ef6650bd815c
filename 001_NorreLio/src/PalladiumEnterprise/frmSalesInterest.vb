' Windows form for preparing interest billing runs on customer accounts. On load it sets the date
' pickers and default options, and it prefills the tax code and service item from the tracking
' table. Changing the run date or the HP checkbox reloads the customer grid with nonzero balances
' for that date. Selecting a customer lists its past runs, and double-clicking a run opens its
' details. ProcessIS works out the overdue instalment amount for one payment plan, using
' nAccountingPeriod for whole-month counting. Each database method opens the connection only when
' it is not already open, and closes it in its Finally block.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesInterest
    ''' <summary>
    ''' Holds one invoice's plan terms. ProcessIS reads the invoice number, instalment count,
    ''' regular and last instalment amounts, first instalment date and deposit.
    ''' </summary>
    Private Class clPaymentPlan
        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' This class is used to cache payment plan information during
        ' interest processing for improved efficiency and perfomance.
        '
        Friend strInvoiceNr As String
        Friend decInterestRate As Decimal
        Friend intInstalmentPeriod As Integer
        Friend decInstalmentAmount As Decimal
        Friend firstInstallmentDate As Date
        Friend decLastInstalmentAmount As Decimal
        Friend decFcPrtn As Decimal
        Friend decFcLastPrtn As Decimal
        Friend decOverdueInterest As Decimal
        Friend decDeposit As Decimal
    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase. Add stores entries in InnerList, and the default indexer
    ''' casts them back, so an index outside 0 to Count-1 throws from InnerList.
    ''' </summary>
    Private Class clInterestItems
        Inherits System.Collections.CollectionBase

        Friend Sub Add(ByVal Entry As clInterestItem)
            Me.InnerList.Add(Entry)
        End Sub

        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clInterestItem
            Get
                Entry = Me.InnerList.Item(Index)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Interest figures for one transaction line. The interest fields start at zero and DocNumber
    ''' starts empty until they are assigned.
    ''' </summary>
    Private Class clInterestItem
        Friend IDTransDT As Long
        Friend InterestDate As Date
        Friend Amount As Decimal
        Friend DocNumber As String = ""
        Friend InterestDays As Integer = 0
        Friend InterestAmount As Decimal = 0
        Friend InterestVAT As Decimal = 0
        Friend InterestAmtIncl As Decimal = 0
    End Class

    ''' <summary>
    ''' Kept between clicks so the InputBox opens with the previous note.
    ''' </summary>
    Private strInvNotes As String = ""
    ''' <summary>
    ''' Set during Load from the tblTaxCodes row count. When it is False, the tax picker button is
    ''' also disabled.
    ''' </summary>
    Private blnTaxesSetup As Boolean = True
    ''' <summary>
    ''' The original caption, captured once so chkIsHP_CheckedChanged can add a suffix without
    ''' repeating it.
    ''' </summary>
    Private strFormName As String
    Private Sub frmSalesInterest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strFormName = Me.Text
        cboDelMethod.Items.Item(0) = PL_NameCustomer & " Delivery Method"
        ColumnHeader1.Text = PL_NameCustomer

        Try
            ' Needs at least five entries in the delivery combo. Otherwise the assignment throws,
            ' and the Catch hides cmdRun.
            cboDelMethod.SelectedIndex = 4
            optDueDate.Checked = True
            dtpFromDate.Value = mSysVariables.dteSessionDate
            dtpFromDate.MinDate = mSysVariables.dteEarliestAllowed
            dtpFromDate.MaxDate = mSysVariables.dteMaximumAllowed
            dtpRunDate.Value = mSysVariables.dteSessionDate
            dtpRunDate.MinDate = mSysVariables.dteEarliestAllowed
            dtpRunDate.MaxDate = mSysVariables.dteMaximumAllowed
            cboType.SelectedIndex = 0

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlCmdP As New SqlClient.SqlCommand("SELECT COUNT(strTaxCode) FROM tblTaxCodes", cn)
            If CType(sqlCmdP.ExecuteScalar, Integer) > 0 Then
                blnTaxesSetup = True
            Else
                blnTaxesSetup = False
                cmdTax.Enabled = False
            End If
            ' Takes the tax code and service item from the tracking row with the highest ID
            ' overall, and only when that row belongs to the current user. Otherwise both text
            ' boxes stay as they are.
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT strTaxCode, strPartNumber FROM tblIntBillTracking WHERE " & _
                                                   "strUserName = @SQUserName AND lngIntBillTrackID IN (SELECT MAX(lngIntBillTrackID) FROM tblIntBillTracking)", cn)
            sqlCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            Using sdrReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                If sdrReader.HasRows Then
                    sdrReader.Read()
                    txtTaxCode.Text = sdrReader.Item(0)
                    txtServiceItem.Text = sdrReader.Item(1)
                End If
                sdrReader.Close()
            End Using
        Catch ex As Exception
            ' Any setup failure hides cmdRun, so a run cannot start from a half-initialised form.
            ' Exit Sub skips the font scaling, after Finally has closed the connection.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            cmdRun.Visible = False
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

        ' Check for max screen resolution
        Dim intDpiX As Integer
        Using CurrentScreen As Drawing.Graphics = Me.CreateGraphics()
            intDpiX = CurrentScreen.DpiX
        End Using
        ' Fonts are rescaled only for DPI values from 101 to 124. For example, 120 DPI (125%
        ' scaling) is resized, while 96 or 144 is left alone.
        If (intDpiX > 100) And (intDpiX < 125) Then
            Dim lstSkipControls As List(Of String) = New List(Of String)
            Call New FontResize().ChangeFontSize(Me, lstSkipControls)
        End If
    End Sub
    Private Sub cmdInvNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvNotes.Click
        strInvNotes = InputBox("Please enter note to appear on all invoices:", "Invoice Notes", strInvNotes)
        ' Cancelling the InputBox returns an empty string, which clears the note. Anything longer
        ' than 500 characters is cut to its first 500.
        If Len(strInvNotes) > 500 Then strInvNotes = Mid(strInvNotes, 1, 500)
    End Sub
    Private Sub cmdTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTax.Click
        Using frmPicker As New frmTaxCodePicker
        With frmPicker
            Try
                Dim cmd As SqlClient.SqlCommand
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Lists only tax codes whose intAllowedJournals is 0 or 1, sorted by code.
                cmd = New SqlClient.SqlCommand("SELECT strTaxCode, strDescription FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", cn)
                Using sdrReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While sdrReader.Read
                        .lvwTaxCode.Items.Add(CStr(sdrReader.Item(0))).SubItems.Add(CStr(sdrReader.Item(1)))
                    End While
                    sdrReader.Close()
                End Using
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                ' Leaving here still disposes the picker through Using and closes the connection
                ' through Finally.
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtTaxCode.Text = .lvwTaxCode.SelectedItems.Item(0).Text
            End If
        End With
        End Using
    End Sub

    Private Sub cmdItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdItem.Click
        ' Opens the picker in service-item mode and hides its multi-select controls, so a single
        ' part comes back in strPickedPart.
        Using frmPicker As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Service, "", "", False, "REGULAR", "", False, False, "", False, "")
        With frmPicker
            .tssMultipleSelect.Visible = False
            .cboMultipleSelect.Visible = False
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtServiceItem.Text = .strPickedPart
            End If
        End With
        End Using
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        If lvwCustomers.Items.Count = 0 Then Exit Sub
        ' Toggle: when every row is already checked, all are unchecked; otherwise all become
        ' checked.
        If lvwCustomers.CheckedItems.Count = lvwCustomers.Items.Count Then
            For Each lviItem As ListViewItem In lvwCustomers.Items
                lviItem.Checked = False
            Next
        Else
            For Each lviItem As ListViewItem In lvwCustomers.Items
                lviItem.Checked = True
            Next
            lvwCustomers.Focus()
        End If
    End Sub

    Private Sub dtpRunDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpRunDate.ValueChanged
        ' Runs first so the credit checkboxes are locked or unlocked to match HP mode before the
        ' list is rebuilt.
        HPCustomisation()

        Dim sqlCmd As SqlClient.SqlCommand

        Try
            lvwCustomers.BeginUpdate()
            lvwCustomers.Items.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' One row per customer whose term's bitIsHP matches chkIsHP, built from non-reversed
            ' lines journaled on or before the run date. The balance is the foreign-currency sum,
            ' falling back to the base-currency sum when the foreign sum is zero. The row also
            ' carries the latest interest date.
            sqlCmd = New SqlClient.SqlCommand("SELECT MASTERTABLE.strCustName, tblCustomers.strCustDesc, CASE SUM(tblCustTransDT.decAmountF) WHEN 0 THEN SUM(tblCustTransDT.decAmount) ELSE SUM(tblCustTransDT.decAmountF) END decAmount, MAX(tblCustTransDT.dteIntDate) AS dteIntDate " & _
                                              "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                                                "INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName " & _
                                                "AND tblCustomers.strTerm IN (SELECT strTerm FROM tblTerms WHERE bitIsHP = @SQbitHPCheck) " & _
                                              "WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt " & _
                                              "GROUP BY MASTERTABLE.strCustName, tblCustomers.strCustDesc ORDER BY MASTERTABLE.strCustName", cn)
            sqlCmd.Parameters.AddWithValue("@SQbitHPCheck", chkIsHP.Checked)
            sqlCmd.Parameters.AddWithValue("@SQAsAt", dtpRunDate.Value)
            sqlCmd.Parameters.AddWithValue("@SQAsAt2", dtpRunDate.Value)

            ' Allows up to 600 seconds, since the query aggregates every transaction line.
            sqlCmd.CommandTimeout = 600

            Using sdrReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                While sdrReader.Read
                    ' Customers with a zero balance are skipped. The columns are code,
                    ' description, balance, an empty column, the status "Ready" and the last
                    ' interest date, left blank when it is NULL.
                    If CDec(sdrReader.Item(2)) <> 0 Then
                        With lvwCustomers.Items.Add(CStr(sdrReader.Item(0)), 0)
                            .SubItems.Add(CStr(sdrReader.Item(1)))    ' Cust Name
                            .SubItems.Add(Format(CDec(sdrReader.Item(2)), "#,##0.00")) ' balance due
                            .SubItems.Add("")
                            .SubItems.Add("Ready")
                            If sdrReader.IsDBNull(3) Then
                                .SubItems.Add("")
                            Else
                                .SubItems.Add(Format(CDate(sdrReader.Item(3)), "SHORT DATE"))
                            End If
                        End With
                    End If
                End While
                sdrReader.Close()
            End Using

            ' Selecting the first row raises SelectedIndexChanged, which loads that customer's run
            ' history.
            If lvwCustomers.Items.Count > 0 Then lvwCustomers.Items.Item(0).Selected = True
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Clears partly loaded rows on error. EndUpdate in Finally still runs, so the grid
            ' repaints.
            lvwCustomers.Items.Clear()
            Exit Sub
        Finally
            lvwCustomers.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Counts whole months from date1 to date2. A month counts only once date2's day reaches
    ''' date1's day. For example, 15 Jan to 14 Mar gives 2 minus 1 = 1, while 15 Jan to 15 Mar gives
    ''' 2. A date2 earlier than date1 gives a negative result.
    ''' </summary>
    Private Function nAccountingPeriod(date1 As Date, date2 As Date)
        Dim nPeriod As Integer = 0

        'take the Number of months difference between both dates
        nPeriod = (date2.Year - date1.Year) * 12 + (date2.Month - date1.Month)
        'Compensate for the day part. Eg Leap years and month-end night stays
        If date2.Day < date1.Day Then nPeriod -= 1

        Return nPeriod
    End Function

    ''' <summary>
    ''' Returns the instalment amount still unpaid as at dtpRunDate. It takes the amount expected
    ''' after nP instalments, then subtracts the payments booked before the current due date, net of
    ''' the deposit. The result is never negative.
    ''' </summary>
    Private Function ProcessIS(pmntplan As clPaymentPlan, custName As String, lastRunDate As Date)
        ' Function to calculate payment plan interest. First do month with shortest period from the firstInstallmentDate
        ' nP = number of interest periods from "firstInstallDate" (as stored in pmntplan.firstInstallmentMonth)
        ' to "asAt" date. If nP < 1 or Installment Plan interest has terminated then return 0. If nP >= 1 Then
        ' Interest is calculated for the period from the startingMonth of the run period to the asMonth.
        ' If the  runMonth is to be processed for the first time then
        ' nF = (nP-1) * pmntplan.decInstalmentAmount + pmntplan.decLastInstalmentAmount
        ' in this case nF = nP (if the pmntplan has not terminated) * pmntPLan.decInstalmentAmount
        Dim nF As Decimal
        Dim sqlCmd As SqlClient.SqlCommand
        Dim nP As Integer

        nF = 0
        ' The period count comes from the run date picker, not from lastRunDate.
        nP = nAccountingPeriod(pmntplan.firstInstallmentDate, dtpRunDate.Value)

        ' Before one full month has passed since the first instalment date, nothing is due and 0
        ' is returned.
        If nP < 1 Then
            ProcessIS = nF
            Exit Function
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strCustTrId As String = ""
            Dim decFirstInstlmnts As Decimal
            Dim firstInstlDate As Date
            Dim decLastInstlmnt As Decimal
            Dim decTotPortion As Decimal
            Dim decPayments As Decimal
            Dim decDue As Decimal

            With pmntplan
                ' Copied into a Decimal so it can be compared with nP and multiplied.
                decFirstInstlmnts = .intInstalmentPeriod
                decTotPortion = .decInstalmentAmount
                decLastInstlmnt = .decLastInstalmentAmount
                firstInstlDate = .firstInstallmentDate
            End With

            sqlCmd = New SqlClient.SqlCommand("SELECT lngCustTrID FROM tblcusttrans WHERE strCustName = @SQcustName" & _
                                              " AND strInvDocID = @SQinvoiceNr", cn)
            sqlCmd.Parameters.AddWithValue("@SQcustName", custName)
            sqlCmd.Parameters.AddWithValue("@SQinvoiceNr", pmntplan.strInvoiceNr)

            ' Looks up the transaction header ID for this customer and invoice, which limits the
            ' payment query to that invoice.
            strCustTrId = CStr(sqlCmd.ExecuteScalar)

            Dim dteStartingDate As Date
            Dim dueDate As Date
            Dim dteLastDayOfMonth As Date
            Dim decCoveredAmount As Decimal = 0
            Dim decNetAmount As Decimal = 0

            dteStartingDate = DateAdd(DateInterval.Month, nP - 1, firstInstlDate)
            ' The due date is the first instalment date plus nP months. For example, a first
            ' instalment on 10 Jan and a run on 25 Apr give nP = 3, so the due date is 10 Apr.
            dueDate = DateAdd(DateInterval.Month, nP, firstInstlDate)
            dteLastDayOfMonth = DateAdd(DateInterval.Day, -1, dueDate)

            sqlCmd = New SqlClient.SqlCommand("", cn)
            ' Only negative line amounts count as payments, with their sign flipped; positive
            ' lines add 0. The date filter applies to the header's dteJournalDate, which must be
            ' strictly before the due date.
            sqlCmd.CommandText = "SELECT " & _
                           "Sum(" & _
                             "Case WHEN decAmount IS NULL THEN 0 " & _
                               "ELSE CASE WHEN decAmount < 0 THEN " & _
                               "-decAmount ELSE 0 END END) As [payments] FROM tblcusttransDT WHERE lngCustTrID IN " & _
                           "( Select lngCustTrID FROM tblcusttrans WHERE strCustName = @SQstrCustName" & _
                               " AND lngCustTrID = @SQlngCustTrID" & _
                               " AND dteJournalDate < @SQperiodEndDate)"

            sqlCmd.Parameters.AddWithValue("@SQstrCustName", custName)
            sqlCmd.Parameters.AddWithValue("@SQlngCustTrID", strCustTrId)
            sqlCmd.Parameters.AddWithValue("@SQperiodEndDate", dueDate)

            ' When no lines match, SUM yields NULL. CDec then throws, so the Catch shows the error
            ' and 0 is returned.
            decPayments = CDec(sqlCmd.ExecuteScalar)
            ' Takes the deposit out of the received total, so that only instalment payments count
            ' against the schedule.
            decNetAmount = decPayments - pmntplan.decDeposit

            ' Amount covered by RepPayments includes Unmatched Payments AND Overpayments(?)
            If CDec(nP) <= decFirstInstlmnts Then
                ' For example, with 12 instalments of 500 and a last one of 450: nP = 3 expects
                ' 1500, and nP = 14 expects 11 * 500 + 450 = 5950.
                decCoveredAmount = CDec(nP) * decTotPortion
            Else
                decCoveredAmount = (decFirstInstlmnts - 1) * decTotPortion + decLastInstlmnt
            End If

            ' Continuing the example: at nP = 3, payments of 1800 with a deposit of 1000 give a
            ' net of 800, so 700 is due.
            decDue = decCoveredAmount - decNetAmount

            ' Overpayment gives 0 rather than a credit.
            If decDue > 0 Then
                nF = decDue
            Else
                nF = 0
            End If
        Catch ex As Exception
            ' nF is assigned only after every query succeeds, so this returns 0.
            ProcessIS = nF
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

        ProcessIS = nF

    End Function

    Private Sub lvwRunTrans_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRunTrans.DoubleClick
        Dim strTitle As String = Me.Text
        Using frmView As New frmSalesInterestView
        With frmView
            .Text = strTitle
            ' The first column of the run grid holds lngIntBillTrackID, as added in
            ' lvwCustomers_SelectedIndexChanged.
            .lngTrackID = CLng(lvwRunTrans.SelectedItems.Item(0).Text)
            .ShowDialog(Me)
        End With
        End Using
    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        ' Index 1 uses an explicit From Date, which is reset to the run date each time it is
        ' chosen. Index 0 uses the last run date, and the picker is hidden.
        If cboType.SelectedIndex = 1 Then
            dtpFromDate.Visible = True
            dtpFromDate.Value = dtpRunDate.Value
        Else
            dtpFromDate.Visible = False
        End If
        ' Refreshes the tooltip so it names the date basis now in effect.
        FromDateChangeTT()
    End Sub

    Private Sub lvwCustomers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCustomers.SelectedIndexChanged
        ' The event also fires when the selection clears. The exit then leaves the previous
        ' history in place.
        If lvwCustomers.SelectedItems.Count = 0 Then Exit Sub
        Try
            lvwRunTrans.BeginUpdate()
            lvwRunTrans.Items.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Newest runs come first, and runs on the same date are ordered by descending ID.
            Dim sqlCMD As New SqlClient.SqlCommand("SELECT lngIntBillTrackID, dteIntRunDate, strUserName, decIntSubTotal, decIntVAT, decIntTotal FROM tblIntBillTracking " & _
                                                   "WHERE strCustName = @SQCustName ORDER BY dteIntRunDate DESC, lngIntBillTrackID DESC", cn)
            sqlCMD.Parameters.AddWithValue("@SQCustName", lvwCustomers.SelectedItems.Item(0).Text)
            Using sdrReader As SqlClient.SqlDataReader = sqlCMD.ExecuteReader
                While sdrReader.Read
                    ' The tracking ID is stored as the item text, so the double-click handler can
                    ' read it back with CLng.
                    With lvwRunTrans.Items.Add(CLng(sdrReader.Item(0)))
                        .SubItems.Add(Format(CDate(sdrReader.Item(1)), "SHORT DATE"))  'Run Date
                        .SubItems.Add(CStr(sdrReader.Item(2))) 'User Name
                        .SubItems.Add(Format(CDec(sdrReader.Item(3)), "#,##0.00"))  'Subtotal
                        .SubItems.Add(Format(CDec(sdrReader.Item(4)), "#,##0.00"))   'VAT
                        .SubItems.Add(Format(CDec(sdrReader.Item(5)), "#,##0.00"))   'Total
                    End With
                End While
                sdrReader.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            lvwRunTrans.Items.Clear()
            Exit Sub
        Finally
            lvwRunTrans.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDueDate.CheckedChanged, optInvDate.CheckedChanged
        ' A radio-button toggle raises this for both options, so the tooltip is rebuilt twice. The
        ' result is the same.
        FromDateChangeTT()
    End Sub

    Private Sub FromDateChangeTT()
        Dim strFromDate As String = ""
        Dim strType As String = ""
        If optDueDate.Checked Then
            strFromDate = "Invoice Due Date"
        Else
            strFromDate = "Invoice Date"
        End If
        If cboType.SelectedIndex = 0 Then
            strType = "Last Run Date"
        Else
            strType = "From Date"
        End If
        ' For example, with Due Date selected and type index 0, the tooltip reads "Later of
        ' Invoice Due Date or Last Run Date".
        ToolTip1.SetToolTip(cboType, "Calculate Interest on the Number of Days based from Later of " & strFromDate & " or " & strType & ".")
    End Sub

    Private Sub HPCustomisation()
        ' HP mode forces skip credits and ignore credit limit on and locks them. Leaving HP only
        ' unlocks them and keeps their checked state.
        If chkIsHP.Checked = True Then
            chkSkipCredits.Checked = True
            chkSkipCredits.Enabled = False
            chkIgnoreCreditLimit.Checked = True
            chkIgnoreCreditLimit.Enabled = False
        Else
            chkSkipCredits.Enabled = True
            chkIgnoreCreditLimit.Enabled = True
        End If
    End Sub

    Private Sub chkIsHP_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsHP.CheckedChanged
        ' The suffix depends on the PL_CompoundedInterest setting, not on the checkbox. Building
        ' it from strFormName keeps earlier suffixes from piling up.
        If PL_CompoundedInterest = True Then
            Me.Text = strFormName & " - Compounded"
        Else
            Me.Text = strFormName & " - Standard"
        End If
        ' The HP flag is a parameter of the customer query, so the list is reloaded through the
        ' run-date handler, which also reapplies HPCustomisation.
        dtpRunDate_ValueChanged(sender, e)
    End Sub

End Class
End Namespace
