' Works out instalment-plan figures for the account selected in gcBankManager: the
' early-settlement discount each invoice allocation can take, and the amount currently due on a
' plan. applyHPAvailableDicounts walks the allocations grid and loads each invoice's live plan
' into the shared paymentPlan field through RetreivePaymentPlan. It then sets a discount from the
' remaining months using nAccountingPeriod and AvailableDiscount. HPGetAmountDue reads paymentPlan
' as that pass left it, so it must run afterwards. Both database methods open the shared
' connection cn when it is not open and close it in Finally.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region "Bank Manager Variables"

#End Region

#Region "Bank Manager Methods"

    Public Function HPGetAmountDue() As Object
        Dim amount As Decimal = 0
        ' The selected account row supplies the customer name and the date that closes the period;
        ' activity up to that date counts.
        Dim knS As BMSetup = gcBankManager.CurrentItem
        ' Periods are rounded up, so on the day of the first instalment one instalment is already
        ' due, and before it none is and 0 comes back.
        Dim periods As Integer = nAccountingPeriodUP(paymentPlan.firstInstallmentDate, knS.Date)
        If periods < 1 Then
            Return amount
        End If
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim lngCustTrID As String = ""
            Dim command As New SqlCommand("SELECT lngCustTrID FROM tblcusttrans WHERE strCustName = @SQcustName AND strInvDocID = @SQinvoiceNr", cn)
            command.Parameters.AddWithValue("@SQcustName", knS.AccountName)
            command.Parameters.AddWithValue("@SQinvoiceNr", paymentPlan.strInvoiceNr)
            ' Links the invoice of the plan loaded last to its customer transaction, which scopes
            ' the payment query below.
            lngCustTrID = command.ExecuteScalar
            Dim instalments As Decimal = 0.0
            Dim tPayments As Decimal = 0.0
            Dim tDiscount As Decimal = 0.0
            Dim periodStartDate As Date = paymentPlan.firstInstallmentDate
            Dim periodEndDate As Date = knS.Date
            command = New SqlCommand("", cn)
            ' Only negative detail amounts count as payments, negated to positive, so charges on
            ' the same transaction do not reduce the total.
            command.CommandText = "SELECT Sum(Case WHEN decAmount IS NULL THEN 0 ELSE CASE WHEN decAmount < 0 THEN -decAmount ELSE 0 END END) As [payments] FROM tblcusttransDT WHERE lngCustTrID IN ( Select lngCustTrID FROM tblcusttrans WHERE strCustName = @SQstrCustName AND lngCustTrID = @SQlngCustTrID AND dteJournalDate <= @SQperiodEndDate)"
            command.Parameters.AddWithValue("@SQstrCustName", knS.AccountName)
            command.Parameters.AddWithValue("@SQlngCustTrID", lngCustTrID)
            command.Parameters.AddWithValue("@SQperiodEndDate", periodEndDate)
            Using dataReader1 As SqlDataReader = command.ExecuteReader()
                While dataReader1.Read
                    ' The aggregate yields a single row, so the loop reads one value.
                    tPayments = dataReader1(0)
                End While
                dataReader1.Close()
            End Using
            ' The deposit is taken out of the payment total, so only money paid beyond it counts
            ' against the instalments.
            tPayments -= paymentPlan.decDeposit
            command = New SqlCommand("", cn)
            ' Gathers unsettled overdue-interest transactions of the customer, one summed row per
            ' transaction, whatever invoice they belong to.
            command.CommandText = "Select SUM(t2.decAmount) FROM tblcusttrans t1 INNER JOIN tblcusttransdt t2 ON t1.lngCustTrID = t2.lngCustTrID WHERE t1.bitSettled = 0 AND t1.strInvDepNumber LIKE ('%OVERDUE INTEREST (%') AND t1.strCustName = @SQstrCustName AND t2.dteJournalDate <= @SQperiodEndDate GROUP BY t1.lngCustTrID"
            command.Parameters.AddWithValue("@SQstrCustName", knS.AccountName)
            command.Parameters.AddWithValue("@SQperiodEndDate", periodEndDate)
            Using dataReader2 As SqlDataReader = command.ExecuteReader()
                While dataReader2.Read
                    ' Totals the rows across all matching interest transactions.
                    tDiscount += dataReader2(0)
                End While
                dataReader2.Close()
            End Using
            ' With an instalment of 100, a last instalment of 120 and 12 periods, 13 or more periods
            ' give the whole contract, 11 * 100 + 120 = 1220.
            If periods <= paymentPlan.intInstalmentPeriod Then
                ' Fewer periods than the plan length: 3 periods of 100 gives 300.
                instalments = periods * paymentPlan.decInstalmentAmount
            Else
                instalments = ((paymentPlan.intInstalmentPeriod - 1) * paymentPlan.decInstalmentAmount) + paymentPlan.decLastInstalmentAmount
            End If
            ' For example, 1220 due minus 1000 paid plus 50 interest gives 270.
            amount = instalments - tPayments + tDiscount
        Catch ex As Exception
            ' Any failure shows a dialog and returns 0, because amount is only assigned after
            ' every query has succeeded.
            ErrorDialog.Show(ex, frmBankManager, False)
        Finally
            Try
                ' The connection is closed even after an error, so the next caller finds it closed
                ' and opens it again. A failure while closing is swallowed so it cannot hide the
                ' original error.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch localEx As Exception
            End Try
        End Try
        Return amount
    End Function

    ''' <summary>
    ''' This applies the DEPT for discount determining and calculation
    ''' </summary>
    Private Sub applyHPAvailableDicounts()
        ' The selected account's date is the point from which remaining months are counted.
        Dim selectedAccount As BMSetup = gcBankManager.CurrentItem
        'apply discount
        Dim allAllocations As Object =
            From dbs In CType(gcAllocations.ItemsSource, BindingList(Of BMAllocations))
            Where dbs.Reference.IndexOf("OVERDUE INTEREST (") < 0

        paymentPlan = New clPaymentPlan
        ' Overdue interest rows never get a discount. Each invoice reads its own plan. One with
        ' none keeps the plan last found, which HPGetAmountDue then uses.
        For Each item As BMAllocations In allAllocations
            If item.Reference.IndexOf("OVERDUE INTEREST (") < 0 Then
                Dim oPlanFound As clPaymentPlan = paymentPlan
                ' A fresh plan is needed because RetreivePaymentPlan fills the shared field only
                ' when a live plan exists, so a plan with no row keeps intInstalmentPeriod at 0.
                paymentPlan = New clPaymentPlan
                RetreivePaymentPlan(item.DocumentNumber)
                If paymentPlan.intInstalmentPeriod = 0 Then
                    paymentPlan = oPlanFound
                    Continue For
                End If
                Dim periods As Integer = 0
                ' Elapsed months are rounded down, so a 12-period plan five full months past its
                ' first instalment leaves 7 months to discount.
                periods = CInt(paymentPlan.intInstalmentPeriod - nAccountingPeriod(paymentPlan.firstInstallmentDate, selectedAccount.Date))
                If periods <= 0 Then
                    item.DiscountTaken = 0
                    Continue For
                End If
                ' The discount is the finance portion of the months still to run.
                item.DiscountTaken = AvailableDiscount(paymentPlan.decFcPrtn, paymentPlan.decFcLastPrtn, periods)
            End If
        Next
    End Sub

    Private Sub RetreivePaymentPlan(invoice As String)
        Dim command As Object = New SqlCommand()
        Dim sqlConnection As New SqlConnection
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Only a plan whose contract is still alive is used. The first matching row is read.
            command.CommandText = "SELECT * FROM tblPaymentPlan WHERE " +
                        "strInvDocId = @SQstrInvDocId AND bitPmntContractAlive = 1"
            command.Connection = cn
            command.Parameters.AddWithValue("@SQstrInvDocId", invoice)
            Using dataReader As SqlDataReader = command.ExecuteReader
                If dataReader.HasRows Then
                    dataReader.Read()
                    paymentPlan.strInvoiceNr = dataReader(0)

                    ' Column 14 selects between two sets of amount columns, 1 to 10 or 16 to 22.
                    ' Fields are read by ordinal, so this depends on the column order of
                    ' tblPaymentPlan.
                    If Not CBool(dataReader(14)) Then
                        paymentPlan.decTotal = dataReader(1)
                        paymentPlan.decInsurance = dataReader(2)
                        paymentPlan.decDeposit = dataReader(3)
                        paymentPlan.decInstalmentAmount = dataReader(6)
                        paymentPlan.decLastInstalmentAmount = dataReader(8)
                        paymentPlan.decFcPrtn = dataReader(9)
                        paymentPlan.decFcLastPrtn = dataReader(10)
                    Else
                        paymentPlan.decTotal = dataReader(16)
                        paymentPlan.decInsurance = dataReader(17)
                        paymentPlan.decDeposit = dataReader(18)
                        paymentPlan.decInstalmentAmount = dataReader(19)
                        paymentPlan.decLastInstalmentAmount = dataReader(20)
                        paymentPlan.decFcPrtn = dataReader(21)
                        paymentPlan.decFcLastPrtn = dataReader(22)
                    End If

                    ' Rate, plan length and first instalment date come from the same columns
                    ' whichever amount set was chosen.
                    paymentPlan.decInterestRate = dataReader(4)
                    paymentPlan.intInstalmentPeriod = dataReader(5)
                    paymentPlan.firstInstallmentDate = dataReader(7)
                End If
                dataReader.Close()
            End Using
        Catch ex As Exception
            ' On error the plan may be left partly filled, and callers still go on to use it.
            ErrorDialog.Show(ex, frmBankManager, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch localEx As Exception
            End Try
        End Try
    End Sub


    Private Function nAccountingPeriod(date1 As Date, date2 As Date)
        Dim nPeriods As Integer = 0
        ' Counts whole calendar months between the dates. One is dropped when the day of the month
        ' has not yet been reached: 15 Jan to 14 Mar gives 2 - 1 = 1. Negative results become 0.
        nPeriods = ((date2.Year - date1.Year) * 12) + (date2.Month - date1.Month)
        If date2.Day < date1.Day Then
            nPeriods -= 1
        End If
        If nPeriods < 0 Then nPeriods = 0
        Return nPeriods
    End Function

    Private Function nAccountingPeriodUP(date1 As Date, date2 As Date)
        Dim nPeriods As Integer = 0
        ' Counts a month as started once its day is reached: 15 Jan to 15 Mar gives 2 + 1 = 3, and
        ' 15 Jan to 14 Mar gives 2. Dates before date1 give 0.
        nPeriods = ((date2.Year - date1.Year) * 12) + (date2.Month - date1.Month)
        If date2.Day >= date1.Day Then
            nPeriods += 1
        End If
        If nPeriods < 0 Then nPeriods = 0
        Return nPeriods
    End Function

    Private Function AvailableDiscount(fcPrtn As Decimal, lastFcPrtn As Decimal, remainingMonths As Integer)
        Dim discount As Decimal = 0
        If remainingMonths = 1 Then
            ' For one month, only the last finance portion applies.
            discount = lastFcPrtn
        Else
            ' The last portion plus the regular portion for each other month: portions of 30, a
            ' last one of 25 and 4 months give 25 + 3 * 30 = 115.
            discount = lastFcPrtn + ((remainingMonths - 1) * fcPrtn)
        End If
        Return discount
    End Function

#End Region

End Class
End Namespace
