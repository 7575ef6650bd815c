' Builds an instalment payment plan for one invoice, shows its figures in numeric boxes, writes it
' to tblPaymentPlan and prints, previews or emails it as a Crystal Reports document. A caller
' first passes the invoice lines, total and currency to LoadTheForm, then calls SetTermParameters
' and SetCategoryParameters; the second of these runs Recalculate, which fills the nested plan
' record and the display through SetDisplayFields. Later edits to the deposit or insurance box run
' Recalculate again. FileRecord stores the plan in one transaction. Print, preview and email first
' call FileRecord when nothing is recorded yet, and proceed only once blnRecorded is True. The
' closing handler reports through DialogResult whether the plan was committed.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The call order matters: LoadTheForm sets total and the deposit form, SetTermParameters sets the
''' instalment period, and SetCategoryParameters reads both before recalculating, so calling it
''' first gives a zero period and a division error that Recalculate reports in the error dialog.
''' </summary>
Public Class frmPaymentPlan

    ''' <summary>
    ''' Holds the figures of one plan. Recalculate, SetCategoryParameters, SetTermParameters and the
    ''' box handlers fill the schedule fields, FileRecord fills strInvoiceNr, decTotal and
    ''' decOverdueInterest only after its commit, and the Get_ functions at the end of the class
    ''' hand them back.
    ''' </summary>
    Private Class clPaymentPlan
        Friend strInvoiceNr As String
        Friend decTotal As Decimal
        Friend decInsurance As Decimal
        Friend decDeposit As Decimal
        Friend decInterestRate As Decimal
        Friend intInstalmentPeriod As Integer
        Friend decInstalmentAmount As Decimal
        Friend firstInstallmentDate As Date
        Friend decLastInstalmentAmount As Decimal
        ''' <summary>
        ''' decFcPrtn is the finance charge share of each of the first n − 1 instalments and
        ''' decFcLastPrtn the share of the last one, which absorbs rounding so that (n − 1) ×
        ''' decFcPrtn + decFcLastPrtn equals the processed interest rounded to two places.
        ''' </summary>
        Friend decFcPrtn As Decimal
        Friend decFcLastPrtn As Decimal
        Friend decOverdueInterest As Decimal
        Friend strISTaxCode As String
    End Class
    ''' <summary>
    ''' A single plan record that lives as long as the form; each recalculation overwrites its
    ''' fields in place.
    ''' </summary>
    Private paymentplan As New clPaymentPlan
    ''' <summary>
    ''' Supplied by LoadTheForm and shown modally by FileRecord; when it has not been set and
    ''' blnSalesQuote is False, FileRecord fails before any database work.
    ''' </summary>
    Private mPaymentPlanDeposit As frmPaymentPlanDeposit

    ''' <summary>
    ''' origTable is the caller's invoice line table, bound to the grid unchanged; rptTable is the
    ''' filtered, renumbered copy that GetPaymentPlanDs hands to the report.
    ''' </summary>
    Private origTable As DataTable
    Public rptTable As DataTable
    ''' <summary>
    ''' propperClose becomes True only after a successful commit and is turned into DialogResult OK
    ''' by the closing handler; blnRecorded gates printing, preview and email.
    ''' </summary>
    Private propperClose = False
    Private blnRecorded = False
    ''' <summary>
    ''' total is the invoice total from LoadTheForm; balance is total + insurance − deposit, the
    ''' amount on which interest is charged.
    ''' </summary>
    Private total As Decimal = 0
    Private balance As Decimal = 0

    ''' <summary>
    ''' Each report string starts as a single space until SetReportParameters replaces it;
    ''' rptInvNumber also keys the tblPaymentPlan rows and rptCustName drives the customer lookups
    ''' for penalty rate and email address.
    ''' </summary>
    Private rptSoldTo As String = " "
    Private rptShipTo As String = " "
    Private rptInvNumber As String = " "
    Private rptInvDate As String = " "
    Private rptReference As String = " "
    Private rptCustName As String = " "
    Private rptCustomerVat As String = " "
    Private rptSalesPerson As String = " "
    ''' <summary>
    ''' Set by LoadTheForm; when blnIsForeign is True, FileRecord multiplies the form's amounts by
    ''' decExchange to fill the main money columns.
    ''' </summary>
    Private blnIsForeign As Boolean = False
    Private strCurrency As String = ""
    Private decExchange As Decimal = 0
    ''' <summary>
    ''' Placed before every money parameter of the report with a space between; stays empty when the
    ''' tblCurrency lookup fails or finds no row.
    ''' </summary>
    Private strCurrSymbol As String = ""
    ''' <summary>
    ''' Together with btnRecord.Tag = "Record" this forms a busy guard that the record, print,
    ''' preview and email handlers check first, so a second click while FileRecord runs returns at
    ''' once.
    ''' </summary>
    Private blnRecordInProgress As Boolean = False

    ''' <summary>
    ''' Set by the caller; when True, FileRecord skips the deposit dialog and goes straight to the
    ''' database writes.
    ''' </summary>
    Friend blnSalesQuote As Boolean = False

    ''' <summary>
    ''' Shows the company name and the record button's label; an error there is reported and the
    ''' font step still runs.
    ''' </summary>
    Private Sub frmPaymentPlan_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim intScaleX As Integer = 0

        Try
            tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
            btnRecord.Text = mSystemVariables.PL_NameRecord

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        End Try

        ' Resize the fonts
        Using grfx As Graphics = CreateGraphics()

            ' Only the horizontal DPI of the form's Graphics is used afterwards; the Using block
            ' disposes the Graphics once it is read.
            intScaleX = CType(grfx.DpiX, Integer)
            Dim intScaleY As Integer = CType(grfx.DpiY, Integer)
        End Using

        ' The range is exclusive on both ends, so 120 DPI triggers the resize while 96 or 144 DPI
        ' leave the designed fonts.
        If intScaleX > 100 And intScaleX < 125 Then

            Dim lstControls As New List(Of String)
            Dim fntRsz As New FontResize
            FontResize.ChangeFontSize(Me, lstControls)
        End If


    End Sub
    ''' <summary>
    ''' Sums total, insurance and the rounded finance charge, less the deposit. With total 1000,
    ''' insurance 50, finance charge 130.41 and deposit 105 the contract value is 1075.41. Declared
    ''' without a return type, so callers receive an Object.
    ''' </summary>
    Public Function TotalContractVal()
        TotalContractVal = total + paymentplan.decInsurance + FinanceCharge() - paymentplan.decDeposit
    End Function
    ''' <summary>
    ''' Adds up the stored portions rather than calling GetProcessedInterest, so it needs no
    ''' database query; for 12 instalments of 10.87 with a last portion of 10.84 it gives 11 × 10.87
    ''' + 10.84 = 130.41.
    ''' </summary>
    Public Function FinanceCharge()
        FinanceCharge = (paymentplan.intInstalmentPeriod - 1) * paymentplan.decFcPrtn + paymentplan.decFcLastPrtn
    End Function
    ''' <summary>
    ''' Only stores the strings for the report parameters and recalculates nothing. The first
    ''' argument is ship-to and the second sold-to, the reverse of the field order above.
    ''' </summary>
    Public Sub SetReportParameters(ByVal _shipTo As String, ByVal _soldTo As String, ByVal _InvNumber As String, ByVal _InvDate As String, _
                                   ByVal _Reference As String, ByVal _CustName As String, ByVal _CustVat As String, ByVal _SalesPerson As String)

        rptInvDate = _InvDate
        rptCustName = _CustName
        rptSoldTo = _soldTo
        rptShipTo = _shipTo
        rptInvNumber = _InvNumber
        rptReference = _Reference
        rptCustomerVat = _CustVat
        rptSalesPerson = _SalesPerson

    End Sub
    ''' <summary>
    ''' Turns percentage rates into amounts based on total, then recalculates the whole plan; total
    ''' and the instalment period must already be set.
    ''' </summary>
    Public Sub SetCategoryParameters(ByVal decDepositRate As Decimal, ByVal decInsuranceRate As Decimal, ByVal decInterestRate As Decimal, _
                                     strISTaxCode As String)

        paymentplan.strISTaxCode = strISTaxCode
        ' With total 1000 and an insurance rate of 5 the insurance is 0.05 × 1000 = 50.
        paymentplan.decInsurance = (decInsuranceRate / 100) * total
        ' The deposit rate applies to total plus insurance: a rate of 10 on 1050 gives 105.
        paymentplan.decDeposit = (decDepositRate / 100) * (total + paymentplan.decInsurance)
        paymentplan.decInterestRate = decInterestRate

        ' For the example the balance is 1000 + 50 − 105 = 945; Recalculate computes the same
        ' value again from the plan fields.
        balance = total + paymentplan.decInsurance - paymentplan.decDeposit
        Recalculate()
    End Sub
    ''' <summary>
    ''' Stores the period and first date without recalculating; the new values show only at the next
    ''' Recalculate, run by SetCategoryParameters or a box edit.
    ''' </summary>
    Public Sub SetTermParameters(ByVal intPeriod As Integer, ByVal intStatCaculated As Integer)
        paymentplan.intInstalmentPeriod = intPeriod
        paymentplan.firstInstallmentDate = GetFirstInstalmentDate(intStatCaculated)
    End Sub

    ''' <summary>
    ''' Runs FileRecord under the busy guard. The bare Catch swallows anything FileRecord does not
    ''' handle itself, such as a failure in the deposit dialog, and the Finally releases the guard
    ''' and the wait cursor even then.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.Click
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Return

        Try

            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Cursor = Cursors.WaitCursor
            FileRecord()
        Catch
        Finally

            Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try
    End Sub
    ''' <summary>
    ''' Confirms the deposit, then in one transaction deletes any plan rows for the invoice number,
    ''' reads the customer's overdue penalty rate and inserts the new plan row. On commit it copies
    ''' key figures into the plan record and locks the form against another recording. On failure it
    ''' rolls back, shows the error and leaves blnRecorded False, which stops the print, preview and
    ''' email handlers.
    ''' </summary>
    Private Sub FileRecord()
        Dim I As Integer
        ' The text is the first instalment date as SetDisplayFields wrote it; with slashes
        ' replaced by dashes it is passed as a string to the Date parameter further down.
        Dim recinvdate = txtFirstInstalmentDate.Text.Replace("/", "-")

        Dim deposit As New DialogResult

        ' A sales quote needs no deposit confirmation, so the result is set to OK directly.
        If blnSalesQuote Then
            deposit = Windows.Forms.DialogResult.OK
        Else
            ' The deposit form receives the current deposit, total, invoice number, customer name
            ' and currency code; any result other than OK ends FileRecord without touching the
            ' database.
            mPaymentPlanDeposit.LoadTheForm(nudDeposit.Value, total, True, True, rptInvNumber, rptCustName, False, True, strCurrency, "", False)
            deposit = mPaymentPlanDeposit.ShowDialog(Me)

        End If

        If deposit = Windows.Forms.DialogResult.OK Then

            Dim scInsert As New SqlClient.SqlCommand
            Dim trnRecord As SqlClient.SqlTransaction = Nothing

            Try

                ' Uses the shared connection, opening it only when needed; the Finally below
                ' closes it whatever happens.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                I = 1
                'Start SQL-Transaction here
                trnRecord = mSystemVariables.cn.BeginTransaction
                ' Removing earlier rows for the same invoice inside the transaction makes a repeat
                ' recording replace the plan instead of adding a second one; if the insert fails
                ' the delete is rolled back too.
                scInsert = New SqlClient.SqlCommand("DELETE FROM tblPaymentPlan WHERE (strInvDocId = @SQstrInvDocId)", mSystemVariables.cn, trnRecord)
                scInsert.Parameters.AddWithValue("@SQstrInvDocId", CType(rptInvNumber, String)).SqlDbType = SqlDbType.VarChar
                scInsert.ExecuteNonQuery()


                ' Finds the penalty rate through the customer's category, matching the customer by
                ' name. When no row matches, ExecuteScalar returns Nothing and CDec turns that
                ' into 0.
                Dim cscOverdueInterest = New SqlClient.SqlCommand("SELECT decArrPenalty FROM tblCustomerCat WHERE strCustCategory = (SELECT strCustCategory FROM tblCustomers WHERE strCustName = @SQCustName)", mSystemVariables.cn, trnRecord)
                cscOverdueInterest.Parameters.AddWithValue("@SQCustName", CType(rptCustName, String))
                Dim decArrPenalty As Decimal = CDec(cscOverdueInterest.ExecuteScalar())

                ' The INSERT lists no column names, so its values must follow the column order of
                ' tblPaymentPlan, with the literal 1 in the twelfth place. Parameters are matched
                ' by name, so the order of the AddWithValue calls below does not matter.
                scInsert = New SqlClient.SqlCommand("INSERT INTO tblPaymentPlan VALUES (@SQstrInvDocId,@SQTotal,@SQInsurance,@SQDeposit,@SQInterestRate,@SQInstallmentPeriod,@SQInstallmentAmount,@SQFirstInstallmentDate,@SQLastInstallment,@SQFCPrtn,@SQFCLastPrtn,1,@SQOverdueInterestRate,@SQstrCurrency,@SQbitIsForeign,@SQdecExchange,@SQTotalF,@SQInsuranceF,@SQDepositF,@SQInstallmentAmountF,@SQLastInstallmentF,@SQFCPrtnF,@SQFCLastPrtnF)", mSystemVariables.cn, trnRecord)
                scInsert.Parameters.AddWithValue("@SQstrInvDocId", CType(rptInvNumber, String)).SqlDbType = SqlDbType.VarChar

                ' Home currency: the form's figures go to the main columns, every F column gets 0,
                ' the exchange rate is 1 and the currency is the home currency code.
                If blnIsForeign = False Then
                    scInsert.Parameters.AddWithValue("@SQTotal", CType(nudInvoiceTotal.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQInsurance", CType(nudInsurance.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQDeposit", CType(nudDeposit.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQInstallmentAmount", CType(nudInstalmentAmount.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQLastInstallment", CType(nudLastInstalmentAmount.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQFCPrtn", CType(paymentplan.decFcPrtn, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQFCLastPrtn", CType(paymentplan.decFcLastPrtn, Decimal)).SqlDbType = SqlDbType.Money

                    scInsert.Parameters.AddWithValue("@SQstrCurrency", CType(mSystemVariables.PL_HomeCurrencyCode, String)).SqlDbType = SqlDbType.NVarChar
                    scInsert.Parameters.AddWithValue("@SQbitIsForeign", CType(False, Boolean)).SqlDbType = SqlDbType.Bit
                    scInsert.Parameters.AddWithValue("@SQdecExchange", 1).SqlDbType = SqlDbType.Decimal
                    scInsert.Parameters.AddWithValue("@SQTotalF", CType(0.0, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQInsuranceF", CType(0.0, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQDepositF", CType(0.0, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQInstallmentAmountF", CType(0.0, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQLastInstallmentF", CType(0.0, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQFCPrtnF", CType(0.0, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQFCLastPrtnF", CType(0.0, Decimal)).SqlDbType = SqlDbType.Money
                Else

                    ' Foreign currency: the form's figures go to the F columns, and the main
                    ' columns get each figure times decExchange, rounded to two places with
                    ' Math.Round's default to-even rule. An instalment of 89.62 at an exchange
                    ' rate of 18.5 is stored as 1657.97.
                    Dim decTotalF As Decimal = Decimal.Multiply(nudInvoiceTotal.Value, decExchange)
                    decTotalF = Math.Round(decTotalF, 2)
                    Dim decInsuranceF As Decimal = Decimal.Multiply(nudInsurance.Value, decExchange)
                    decInsuranceF = Math.Round(decInsuranceF, 2)
                    Dim decDepositF As Decimal = Decimal.Multiply(nudDeposit.Value, decExchange)
                    decDepositF = Math.Round(decDepositF, 2)
                    Dim decInstallmentAmountF As Decimal = Decimal.Multiply(nudInstalmentAmount.Value, decExchange)
                    decInstallmentAmountF = Math.Round(decInstallmentAmountF, 2)
                    Dim decLastInstallmentF As Decimal = Decimal.Multiply(nudLastInstalmentAmount.Value, decExchange)
                    decLastInstallmentF = Math.Round(decLastInstallmentF, 2)
                    ' The finance charge portions come from the plan record rather than from a
                    ' box, but follow the same multiply-and-round rule.
                    Dim decFcPrtnF As Decimal = Decimal.Multiply(paymentplan.decFcPrtn, decExchange)
                    decFcPrtnF = Math.Round(decFcPrtnF, 2)
                    Dim decFcLastPrtnF As Decimal = Decimal.Multiply(paymentplan.decFcLastPrtn, decExchange)
                    decFcLastPrtnF = Math.Round(decFcLastPrtnF, 2)

                    scInsert.Parameters.AddWithValue("@SQTotal", CType(decTotalF, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQInsurance", CType(decInsuranceF, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQDeposit", CType(decDepositF, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQInstallmentAmount", CType(decInstallmentAmountF, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQLastInstallment", CType(decLastInstallmentF, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQFCPrtn", CType(decFcPrtnF, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQFCLastPrtn", CType(decFcLastPrtnF, Decimal)).SqlDbType = SqlDbType.Money

                    scInsert.Parameters.AddWithValue("@SQstrCurrency", CType(strCurrency, String)).SqlDbType = SqlDbType.NVarChar
                    scInsert.Parameters.AddWithValue("@SQbitIsForeign", CType(True, Boolean)).SqlDbType = SqlDbType.Bit
                    scInsert.Parameters.AddWithValue("@SQdecExchange", CType(decExchange, Decimal)).SqlDbType = SqlDbType.Decimal
                    scInsert.Parameters.AddWithValue("@SQTotalF", CType(nudInvoiceTotal.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQInsuranceF", CType(nudInsurance.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQDepositF", CType(nudDeposit.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQInstallmentAmountF", CType(nudInstalmentAmount.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQLastInstallmentF", CType(nudLastInstalmentAmount.Value, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQFCPrtnF", CType(paymentplan.decFcPrtn, Decimal)).SqlDbType = SqlDbType.Money
                    scInsert.Parameters.AddWithValue("@SQFCLastPrtnF", CType(paymentplan.decFcLastPrtn, Decimal)).SqlDbType = SqlDbType.Money

                End If
                ' These values are the same in both branches: the rate and period as shown in the
                ' boxes, the first date text and the penalty rate read above.
                scInsert.Parameters.AddWithValue("@SQInterestRate", CType(nudFinChargePerc.Value, Decimal)).SqlDbType = SqlDbType.Decimal
                scInsert.Parameters.AddWithValue("@SQInstallmentPeriod", CType(nudInstalmentPeriod.Value, Integer)).SqlDbType = SqlDbType.Int
                scInsert.Parameters.AddWithValue("@SQFirstInstallmentDate", recinvdate).SqlDbType = SqlDbType.Date
                scInsert.Parameters.AddWithValue("@SQOverdueInterestRate", CType(decArrPenalty, Decimal)).SqlDbType = SqlDbType.Decimal
                scInsert.ExecuteNonQuery()

                ' The plan record is updated only after the commit, so a failed insert leaves the
                ' Get_ values as they were before.
                trnRecord.Commit()
                paymentplan.strInvoiceNr = rptInvNumber
                paymentplan.decTotal = total
                paymentplan.decOverdueInterest = decArrPenalty

                ' Locks the result: the record button and deposit edits are disabled, and the two
                ' flags make later print, preview and email calls skip recording and let the form
                ' close with OK.
                btnRecord.Enabled = False
                nudDeposit.ReadOnly = True
                blnRecorded = True
                propperClose = True

            Catch ex As Exception
                Try
                    ' The rollback has its own Try so that a failing rollback cannot replace the
                    ' original exception, which is the one shown next.
                    If Not IsNothing(trnRecord) Then trnRecord.Rollback()
                Catch
                End Try
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Finally

                Try
                    ' Closes the shared connection after both commit and failure; a failing close
                    ' is ignored.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try


            End Try

        End If


    End Sub


    ''' <summary>
    ''' Entry point that must run before the form is used. It keeps the deposit form, builds
    ''' rptTable from the invoice lines, binds the grid, stores the total and currency data, looks
    ''' up the currency symbol and puts focus on the deposit box. Any error is shown and the
    ''' remaining steps are skipped.
    ''' </summary>
    Public Sub LoadTheForm(ByVal currentInvTable As DataTable, ByVal pmtDepositForm As frmPaymentPlanDeposit, ByVal invoiceTotal As Decimal, _
                           ByVal IsForeign As Boolean, ByVal CurrencyCode As String, ByVal ExchangeRate As Decimal)

        Dim ringItem As DataRow
        Dim rowItems(8) As Object
        Dim ordVal As Object = 1
        Try
            mPaymentPlanDeposit = pmtDepositForm
            origTable = currentInvTable

            ' The nine columns, in this order, match the indexes 0 to 8 of rowItems below and the
            ' columns that GetPaymentPlanDs copies into the report's item table.
            rptTable = New DataTable
            rptTable.Columns.Add("intLineNo", System.Type.GetType("System.Int32"))
            rptTable.Columns.Add("strPartNumber")
            rptTable.Columns.Add("strPartDesc")
            rptTable.Columns.Add("decQty", System.Type.GetType("System.Decimal"))
            rptTable.Columns.Add("strUnit")
            rptTable.Columns.Add("decPriceEaInc", System.Type.GetType("System.Decimal"))
            rptTable.Columns.Add("decLineDiscount", System.Type.GetType("System.Decimal"))
            rptTable.Columns.Add("decVat", System.Type.GetType("System.Decimal"))
            rptTable.Columns.Add("decLineTotalInc", System.Type.GetType("System.Decimal"))

            ' Only lines with an amount are copied: a zero or empty Amount compares equal to
            ' Nothing and the row is skipped.
            For Each ringItem In origTable.Rows

                If (ringItem("Amount") <> Nothing) Then
                    rowItems(0) = ordVal
                    rowItems(1) = Convert.ToString(ringItem("Code").ToString)
                    rowItems(2) = Convert.ToString(ringItem("Description").ToString)
                    ' Numbers pass through ToString and are parsed back with the current culture;
                    ' a blank numeric cell makes Convert.ToDecimal throw, and the outer Catch
                    ' reports it with total and the currency fields still unset.
                    rowItems(3) = Convert.ToDecimal(ringItem("Quantity").ToString)
                    rowItems(4) = Convert.ToString(ringItem("Unit").ToString)
                    rowItems(5) = Convert.ToDecimal(ringItem("Price").ToString)
                    rowItems(6) = Convert.ToDecimal(ringItem("Discount").ToString)
                    rowItems(7) = Convert.ToDecimal(ringItem("Tax").ToString)
                    rowItems(8) = Convert.ToDecimal(ringItem("Amount").ToString)

                    ordVal = ordVal + 1

                    ' Setting ItemArray copies the values into the new row, which is why the one
                    ' rowItems array can be reused for every line.
                    Dim rowAdd As DataRow = rptTable.NewRow()
                    rowAdd.ItemArray = rowItems
                    rptTable.Rows.Add(rowAdd)
                End If
            Next

            ' The grid shows all of origTable, including lines left out of the report; formatting
            ' runs after binding because it looks the columns up by name.
            dgvInvoiceItems.DataSource = origTable
            dgvFormatInvoiceItems()
            ' total is set only here; SetCategoryParameters and every later calculation depend on
            ' it.
            total = invoiceTotal

            blnIsForeign = IsForeign
            strCurrency = CurrencyCode
            decExchange = ExchangeRate

            Try

                ' The symbol lookup has its own Try, so a missing currency row or a query error
                ' gives an empty symbol instead of stopping the load.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Dim scSymbol As New SqlClient.SqlCommand("SELECT strCurrSymbol FROM tblCurrency WHERE strCurrency = @SQCurrency", mSystemVariables.cn)
                scSymbol.Parameters.AddWithValue("@SQCurrency", strCurrency)
                strCurrSymbol = CStr(scSymbol.ExecuteScalar)
            Catch ex As Exception
                strCurrSymbol = ""
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch

                End Try
            End Try

            ' Puts the cursor in the deposit box, the first value a user is expected to change.
            nudDeposit.Focus()
            nudDeposit.Select()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        End Try


    End Sub


    ''' <summary>
    ''' Reads the rate of the plan's tax code and multiplies the finance charge by it as a plain
    ''' factor, rounding away from zero to two places: a rate of 0.15 on 113.40 gives 17.01. An
    ''' unknown tax code yields a rate of 0. Query errors go up to the caller, whose Catch shows
    ''' them. Returns an Object.
    ''' </summary>
    Private Function GetFinChargeVat(ByVal finCharge As Decimal)
        Dim decVatRate As Decimal = 0
        Try
            Dim cscCalcVat As SqlClient.SqlCommand
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            cscCalcVat = New SqlClient.SqlCommand("SELECT decRate FROM tblTaxCodeExt where strTaxCode = @SQTaxCode", mSystemVariables.cn)
            cscCalcVat.Parameters.AddWithValue("@SQTaxCode", paymentplan.strISTaxCode)
            decVatRate = CDec(cscCalcVat.ExecuteScalar())
        Catch ex As Exception

            Throw ex

        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        GetFinChargeVat = Math.Round(decVatRate * finCharge, 2, MidpointRounding.AwayFromZero)


    End Function
    ''' <summary>
    ''' Yearly interest on the balance plus its tax, divided by 12 and multiplied by the period.
    ''' With balance 945, rate 12 and tax 17.01 over 12 instalments: (113.40 + 17.01) / 12 × 12 =
    ''' 130.41; over 6 instalments it is 65.205, unrounded. Each call runs one tax rate query.
    ''' </summary>
    Private Function GetProcessedInterest()
        Return ((((paymentplan.decInterestRate / 100) * balance) + GetFinChargeVat(paymentplan.decInterestRate / 100 * balance)) / 12) * paymentplan.intInstalmentPeriod
    End Function
    ''' <summary>
    ''' Sets the result that the caller's ShowDialog returns: OK only after a committed recording,
    ''' Abort for every other way of closing.
    ''' </summary>
    Private Sub frmProgramma_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If propperClose = False Then
            DialogResult = Windows.Forms.DialogResult.Abort
        Else

            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

#Region "Paymentplan"

    ''' <summary>
    ''' Order matters: balance first, then the finance charge portions, then instalments, then the
    ''' display.
    ''' </summary>
    Private Sub Recalculate()
        Try
            ' Recomputed here because the box handlers change deposit and insurance without
            ' touching balance.
            balance = total + paymentplan.decInsurance - paymentplan.decDeposit

            ' GetProcessedInterest runs twice here, each time with its own tax query. With 130.41
            ' over 12 instalments: 130.41 / 12 = 10.8675, rounded to 10.87; the last portion is
            ' 130.41 − 10.87 × 11 = 130.41 − 119.57 = 10.84.
            paymentplan.decFcPrtn = Math.Round(GetProcessedInterest() / paymentplan.intInstalmentPeriod, 2)
            paymentplan.decFcLastPrtn = Math.Round(GetProcessedInterest() - (paymentplan.decFcPrtn * (paymentplan.intInstalmentPeriod - 1)), 2)
            ' GetInstalment and GetLastInstalment read decFcPrtn and decFcLastPrtn through
            ' TotalContractVal, so they run after the portions are set.
            paymentplan.decInstalmentAmount = GetInstalment()
            ' The same split applies to the contract value 1075.41: 1075.41 / 12 = 89.6175,
            ' rounded to 89.62 for the first 11 instalments, and the last is 1075.41 − 985.82 =
            ' 89.59.
            paymentplan.decLastInstalmentAmount = GetLastInstalment()
            SetDisplayFields()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the plan into the boxes. Setting nudDeposit or nudInsurance raises ValueChanged when
    ''' the value differs, and those handlers call Recalculate again, so the first display can nest
    ''' recalculations until the boxes stop changing. A total of 0 or a value outside a box's
    ''' Minimum and Maximum throws; the Catch shows it and the boxes after that point keep their old
    ''' values.
    ''' </summary>
    Private Sub SetDisplayFields()
        Try
            nudInvoiceTotal.Value = total
            ' The percentage boxes are derived back from the amounts: 50 / 1000 × 100 = 5 for
            ' insurance and 105 / 1050 × 100 = 10 for the deposit.
            nudInsurancePerc.Value = (paymentplan.decInsurance / total) * 100
            nudDeposit.Value = paymentplan.decDeposit
            nudInsurance.Value = paymentplan.decInsurance
            nudDepositPerc.Value = (paymentplan.decDeposit / (total + paymentplan.decInsurance)) * 100

            nudFinancing.Value = balance
            nudFinChargePerc.Value = paymentplan.decInterestRate
            ' The finance charge box shows the unrounded processed interest, while the contract
            ' total uses the sum of the rounded portions; both are 130.41 in the example, but they
            ' can differ below the cent.
            nudFinanceCharge.Value = CDec(GetProcessedInterest())

            nudInstalmentPeriod.Value = paymentplan.intInstalmentPeriod

            ' GetInstalment has already rounded to two places, so rounding again away from zero
            ' leaves the value unchanged; nudInstalment just mirrors it.
            nudInstalmentAmount.Value = CDec(System.Math.Round(GetInstalment(), 2, MidpointRounding.AwayFromZero))
            nudInstalment.Value = nudInstalmentAmount.Value

            ' CStr formats the date in the current culture; FileRecord and the reports read this
            ' text back, so the format of the box text decides what they store and print.
            txtFirstInstalmentDate.Text = CStr(paymentplan.firstInstallmentDate)
            nudLastInstalmentAmount.Value = CDec(System.Math.Round(GetLastInstalment(), 2, MidpointRounding.AwayFromZero))
            ' Shows TotalContractVal, 1075.41 in the example, which equals the first 11
            ' instalments plus the last one.
            nudContractPriceTotal.Value = CDec(TotalContractVal())

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Starts from the session date and moves to the next month when today's day is past the
    ''' statement day. With a session date of 15 March and statement day 10 the result is 10 April;
    ''' with day 10 and statement day 20 it is 20 March.
    ''' </summary>
    Private Function GetFirstInstalmentDate(ByVal statementCalcDay As Integer)

        GetFirstInstalmentDate = Settings.mSysVariables.dteSessionDate

        If GetFirstInstalmentDate.Day > statementCalcDay Then

            GetFirstInstalmentDate = DateAdd(DateInterval.Month, 1.0, CType(GetFirstInstalmentDate, DateTime))

        Else

            ' Adding zero months keeps the session date's month unchanged.
            GetFirstInstalmentDate = DateAdd(DateInterval.Month, 0.0, CType(GetFirstInstalmentDate, DateTime))

        End If

        ' Any statement day above 28 becomes the month's last day, so 29, 30 and 31 all give 28 or
        ' 29 February and 30 April; a day of 0 or less makes the Date constructor throw.
        If statementCalcDay > 28 Then

            GetFirstInstalmentDate = New Date(GetFirstInstalmentDate.Year, GetFirstInstalmentDate.Month, Date.DaysInMonth(GetFirstInstalmentDate.Year, GetFirstInstalmentDate.Month))

        Else

            GetFirstInstalmentDate = New Date(GetFirstInstalmentDate.Year, GetFirstInstalmentDate.Month, statementCalcDay)

        End If

    End Function

    ''' <summary>
    ''' Each regular instalment is the contract value divided by the period and rounded to two
    ''' places with Math.Round's default to-even rule; a period of 0 makes the division throw.
    ''' </summary>
    Private Function GetInstalment()
        Return System.Math.Round(TotalContractVal() / paymentplan.intInstalmentPeriod, 2)
    End Function

    ''' <summary>
    ''' The last instalment absorbs the rounding of the others, so the instalments always add up to
    ''' the contract value exactly; unlike GetProcessedInterest it needs no database query.
    ''' </summary>
    Private Function GetLastInstalment()
        Return TotalContractVal() - (System.Math.Round(TotalContractVal() / paymentplan.intInstalmentPeriod, 2) * (paymentplan.intInstalmentPeriod - 1))
    End Function

    ''' <summary>
    ''' Removes cell padding and the blank new-row line, then sizes, aligns or hides columns only
    ''' when rows exist and each named column is present, so a table without some of these columns
    ''' is still shown.
    ''' </summary>
    Private Sub dgvFormatInvoiceItems()

        Dim Margin As Padding = New Padding(0, 0, 0, 0)
        dgvInvoiceItems.RowTemplate.DefaultCellStyle.Padding = Margin

        dgvInvoiceItems.AllowUserToAddRows = False

        If dgvInvoiceItems.Rows.Count > 0 Then

            If Not dgvInvoiceItems.Columns("Code") Is Nothing Then dgvInvoiceItems.Columns("Code").Width = 110
            If Not dgvInvoiceItems.Columns("Description") Is Nothing Then dgvInvoiceItems.Columns("Description").Width = 340

            If Not dgvInvoiceItems.Columns("Quantity") Is Nothing Then
                dgvInvoiceItems.Columns("Quantity").Width = 115
                dgvInvoiceItems.Columns("Quantity").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgvInvoiceItems.Columns("Quantity").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End If

            If Not dgvInvoiceItems.Columns("Unit") Is Nothing Then dgvInvoiceItems.Columns("Unit").Visible = False
            If Not dgvInvoiceItems.Columns("Price") Is Nothing Then dgvInvoiceItems.Columns("Price").Visible = False
            If Not dgvInvoiceItems.Columns("Tax") Is Nothing Then dgvInvoiceItems.Columns("Tax").Visible = False
            ' Amount takes the remaining width and shows thousands separators with two decimals,
            ' such as 1,234.50.
            If Not dgvInvoiceItems.Columns("Amount") Is Nothing Then
                dgvInvoiceItems.Columns("Amount").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgvInvoiceItems.Columns("Amount").DefaultCellStyle.Format = "#,##0.00"
                dgvInvoiceItems.Columns("Amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgvInvoiceItems.Columns("Amount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End If

            If Not dgvInvoiceItems.Columns("Discount") Is Nothing Then dgvInvoiceItems.Columns("Discount").Visible = False
            If Not dgvInvoiceItems.Columns("COGS") Is Nothing Then dgvInvoiceItems.Columns("COGS").Visible = False


        End If

    End Sub

    ''' <summary>
    ''' Selects the whole text so that typing replaces the value instead of inserting into it.
    ''' </summary>
    Private Sub nudInsurance_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudInsurance.Enter
        nudInsurance.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Takes both the insurance and the deposit from the boxes into the plan before recalculating,
    ''' so the balance reflects what is shown. Focus then moves to the record button after every
    ''' change.
    ''' </summary>
    Private Sub nudInsurance_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudInsurance.ValueChanged
        paymentplan.decInsurance = nudInsurance.Value
        Try
            paymentplan.decDeposit = nudDeposit.Value
        Catch ex As Exception
            paymentplan.decDeposit = 0
        End Try
        Recalculate()
        ToolStrip1.Items("btnRecord").Select()
    End Sub

    Private Sub nudDeposit_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles nudDeposit.Enter
        nudDeposit.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Same pattern as the insurance handler: the deposit box value becomes the plan's deposit, the
    ''' plan is recalculated and focus moves to the record button.
    ''' </summary>
    Private Sub nudDeposit_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudDeposit.ValueChanged

        Try
            paymentplan.decDeposit = CDec(nudDeposit.Value)
        Catch ex As Exception
            paymentplan.decDeposit = 0
        End Try

        Recalculate()
        ToolStrip1.Items("btnRecord").Select()
    End Sub

    ''' <summary>
    ''' Only Enter and Tab pass, so nobody can type into nudInstalment while it still takes part in
    ''' tab navigation; only keyboard input is filtered here.
    ''' </summary>
    Private Sub nudInstalment_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles nudInstalment.KeyDown
        If Not (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab) Then e.SuppressKeyPress = True
    End Sub
#End Region

    ''' <summary>
    ''' The split button's main part does the same as its Print item.
    ''' </summary>
    Private Sub bmnuPrintMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPrintMain.ButtonClick
        bmnuPrint.PerformClick()
    End Sub
    ''' <summary>
    ''' Records the plan after a confirmation when that has not happened yet, then fills the report
    ''' with the item rows, the company details, the invoice strings and the plan figures and prints
    ''' it. Declining, cancelling the deposit dialog or a failed recording all end at the
    ''' blnRecorded check below.
    ''' </summary>
    Private Sub bmnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPrint.Click

        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Return

        If blnRecorded = False Then 'File the record
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Cursor = Cursors.WaitCursor

                    FileRecord()

                End If
            Catch
            Finally
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
        End If

        ' Reached with blnRecorded False when the user answered No, the deposit dialog was
        ' cancelled or FileRecord failed; nothing is printed then.
        If blnRecorded = False Then Return

        'run reports

        Dim crRptHeader As ReportDocument = Nothing
        Try
            Dim strReportPath As String = ""
            Dim objClFormSets As New clFormsSets
            ' The report file path comes from clFormsSets.HP and is loaded as a temporary copy.
            crRptHeader = New ReportDocument

            strReportPath = objClFormSets.HP
            crRptHeader.Load(strReportPath, OpenReportMethod.OpenReportByTempCopy)


            Dim dsReportDataSource As dsPaymentPlan = GetPaymentPlanDs()

            ' A report with no item rows is refused with NoDataFoundException, which the Catch at
            ' the end shows to the user.
            If dsReportDataSource.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            crRptHeader.SetDataSource(dsReportDataSource)

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' The tblCompany row is read by column position: positions 0 to 5 and 7 to 12 are used
            ' and 6 is skipped, so reordering that table's columns changes what prints. A null in
            ' a used column makes CStr throw.
            Dim sqlCom As New SqlClient.SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)


            Using dtrTemp As SqlClient.SqlDataReader = sqlCom.ExecuteReader()

                If dtrTemp.HasRows = False Then Throw New Settings.NoDataFoundException("Company Info is Missing.")

                dtrTemp.Read()

                ' Every parameter name set here and below must exist in the report file; a missing
                ' one raises an error that the outer Catch shows.
                Dim CoNamePV As ParameterValues = New ParameterValues
                CoNamePV.AddValue(CType(dtrTemp(0), String))
                crRptHeader.ParameterFields("CoName").CurrentValues = CoNamePV

                Dim CoAddress1PV As ParameterValues = New ParameterValues
                CoAddress1PV.AddValue(CStr(dtrTemp(1)))
                crRptHeader.ParameterFields("CoAddress1").CurrentValues = CoAddress1PV

                Dim CoAddress2PV As ParameterValues = New ParameterValues
                CoAddress2PV.AddValue(CStr(dtrTemp(2)))
                crRptHeader.ParameterFields("CoAddress2").CurrentValues = CoAddress2PV

                Dim CoCityAV As ParameterValues = New ParameterValues
                CoCityAV.AddValue(CStr(dtrTemp(3)))
                crRptHeader.ParameterFields("CoCity").CurrentValues = CoCityAV

                Dim CoProvincePV As ParameterValues = New ParameterValues
                CoProvincePV.AddValue(CStr(dtrTemp(4)))
                crRptHeader.ParameterFields("CoProvince").CurrentValues = CoProvincePV

                Dim CoPostalPV As ParameterValues = New ParameterValues
                CoPostalPV.AddValue(CStr(dtrTemp(5)))
                crRptHeader.ParameterFields("CoPostal").CurrentValues = CoPostalPV

                Dim CoPhone1PV As ParameterValues = New ParameterValues
                CoPhone1PV.AddValue(CStr(dtrTemp(7)))
                crRptHeader.ParameterFields("CoPhone1").CurrentValues = CoPhone1PV

                Dim CoPhone2PV As ParameterValues = New ParameterValues
                CoPhone2PV.AddValue(CStr(dtrTemp(8)))
                crRptHeader.ParameterFields("CoPhone2").CurrentValues = CoPhone2PV

                Dim CoFaxPV As ParameterValues = New ParameterValues
                CoFaxPV.AddValue(CStr(dtrTemp(9)))
                crRptHeader.ParameterFields("CoFax").CurrentValues = CoFaxPV

                Dim CoEmailPV As ParameterValues = New ParameterValues
                CoEmailPV.AddValue(CStr(dtrTemp(10)))
                crRptHeader.ParameterFields("CoEmail").CurrentValues = CoEmailPV

                Dim CoCKPV As ParameterValues = New ParameterValues
                CoCKPV.AddValue(CType(dtrTemp(11), String))
                crRptHeader.ParameterFields("CoCK").CurrentValues = CoCKPV

                Dim CoVatPV As ParameterValues = New ParameterValues
                CoVatPV.AddValue(CType(dtrTemp(12), String))
                crRptHeader.ParameterFields("CoVAT").CurrentValues = CoVatPV
                dtrTemp.Close()
            End Using

            Dim strShipTo As New ParameterValues
            strShipTo.AddValue(rptShipTo)
            crRptHeader.ParameterFields("strShipTo").CurrentValues = strShipTo
            Dim strSoldTo As New ParameterValues
            strSoldTo.AddValue(rptSoldTo)
            crRptHeader.ParameterFields("strSoldTo").CurrentValues = strSoldTo
            Dim strInvNumber As New ParameterValues
            strInvNumber.AddValue(rptInvNumber)
            crRptHeader.ParameterFields("strInvNumber").CurrentValues = strInvNumber
            Dim strInvDate As New ParameterValues
            strInvDate.AddValue(rptInvDate)
            crRptHeader.ParameterFields("strInvDate").CurrentValues = strInvDate
            Dim strReference As New ParameterValues
            strReference.AddValue(rptReference)
            crRptHeader.ParameterFields("strReference").CurrentValues = strReference
            Dim strCustName As New ParameterValues
            strCustName.AddValue(rptCustName)
            crRptHeader.ParameterFields("strCustName").CurrentValues = strCustName
            Dim strCustVat As New ParameterValues
            strCustVat.AddValue(rptCustomerVat)
            crRptHeader.ParameterFields("strCustVat").CurrentValues = strCustVat
            Dim strSalesPerson As New ParameterValues
            strSalesPerson.AddValue(rptSalesPerson)
            crRptHeader.ParameterFields("strSalesPerson").CurrentValues = strSalesPerson

            Dim strInvTotal As New ParameterValues
            ' The invoice total parameter is the total plus the processed interest, without
            ' insurance or deposit: 1000 + 130.41 appears as the symbol, a space and "1,130.41".
            strInvTotal.AddValue(strCurrSymbol & " " & Format(CDec(total) + CDec(GetProcessedInterest()), "#,##0.00"))
            crRptHeader.ParameterFields("strInvoiceTotal").CurrentValues = strInvTotal

            Dim strInsurance As New ParameterValues
            strInsurance.AddValue(strCurrSymbol & " " & Format(CDec(nudInsurance.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strInsurance").CurrentValues = strInsurance
            Dim strDeposit As New ParameterValues
            strDeposit.AddValue(strCurrSymbol & " " & Format(CDec(nudDeposit.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strDeposit").CurrentValues = strDeposit
            Dim strFinValue As New ParameterValues
            strFinValue.AddValue(strCurrSymbol & " " & Format(CDec(nudFinancing.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strFinValue").CurrentValues = strFinValue
            Dim strFinChrge As New ParameterValues
            strFinChrge.AddValue(strCurrSymbol & " " & Format(CDec(nudFinanceCharge.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strFinChrge").CurrentValues = strFinChrge
            Dim strInstPeriod As New ParameterValues
            ' The period is passed as the raw box value, without the currency symbol or money
            ' format.
            strInstPeriod.AddValue(nudInstalmentPeriod.Value)
            crRptHeader.ParameterFields("strInstPrd").CurrentValues = strInstPeriod
            Dim strInstAmount As New ParameterValues
            strInstAmount.AddValue(strCurrSymbol & " " & Format(CDec(nudInstalmentAmount.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strInstAmt").CurrentValues = strInstAmount
            Dim strFirstInstDate As New ParameterValues
            strFirstInstDate.AddValue(txtFirstInstalmentDate.Text)
            crRptHeader.ParameterFields("strFirstInstDate").CurrentValues = strFirstInstDate
            Dim strLastInstDate As New ParameterValues
            ' The strLastInstDate parameter receives the last instalment amount, formatted as
            ' money like the others.
            strLastInstDate.AddValue(strCurrSymbol & " " & Format(CDec(nudLastInstalmentAmount.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strLastInstDate").CurrentValues = strLastInstDate

            ' A configured printer name overrides the report's own printer; a name that cannot be
            ' set is rethrown as InvalidPrinterException carrying that name.
            If Len(objClFormSets.PrinterHP) > 0 Then
                Try
                    crRptHeader.PrintOptions.PrinterName = objClFormSets.PrinterHP
                Catch ex As Exception
                    Throw New Settings.InvalidPrinterException(objClFormSets.PrinterHP)
                End Try
            End If

            ' A copy count that is not a whole number makes CInt throw before anything prints; the
            ' copies are collated.
            Dim intNrCopies As Integer = CInt(txtNoCopies.Text)
            crRptHeader.PrintToPrinter(intNrCopies, True, 0, 0)

            ' Closes the report right after printing; the Finally below tries to close it again
            ' and always closes the shared connection.
            Try
                If Not crRptHeader Is Nothing Then

                    crRptHeader.Close()
                End If
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not crRptHeader Is Nothing Then crRptHeader.Close()
            Catch
            End Try
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Same recording step and report filling as printing; the only difference is the ending, where
    ''' the report opens in a viewer window instead of going to a printer.
    ''' </summary>
    Private Sub bmnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click

        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Return

        If blnRecorded = False Then 'File the record
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Cursor = Cursors.WaitCursor

                    FileRecord()

                End If
            Catch
            Finally
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
        End If

        If blnRecorded = False Then Return

        Dim crRptHeader As ReportDocument = Nothing
        Try
            Dim strReportPath As String = ""
            Dim objClFormSets As New clFormsSets
            crRptHeader = New ReportDocument

            strReportPath = objClFormSets.HP
            crRptHeader.Load(strReportPath, OpenReportMethod.OpenReportByTempCopy)


            Dim dsReportDataSource As dsPaymentPlan = GetPaymentPlanDs()

            If dsReportDataSource.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            crRptHeader.SetDataSource(dsReportDataSource)

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim sqlCom As New SqlClient.SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)


            Using dtrTemp As SqlClient.SqlDataReader = sqlCom.ExecuteReader()

                If dtrTemp.HasRows = False Then Throw New Settings.NoDataFoundException("Company Info is Missing.")

                dtrTemp.Read()

                Dim CoNamePV As ParameterValues = New ParameterValues
                CoNamePV.AddValue(CType(dtrTemp(0), String))
                crRptHeader.ParameterFields("CoName").CurrentValues = CoNamePV

                Dim CoAddress1PV As ParameterValues = New ParameterValues
                CoAddress1PV.AddValue(CStr(dtrTemp(1)))
                crRptHeader.ParameterFields("CoAddress1").CurrentValues = CoAddress1PV

                Dim CoAddress2PV As ParameterValues = New ParameterValues
                CoAddress2PV.AddValue(CStr(dtrTemp(2)))
                crRptHeader.ParameterFields("CoAddress2").CurrentValues = CoAddress2PV

                Dim CoCityAV As ParameterValues = New ParameterValues
                CoCityAV.AddValue(CStr(dtrTemp(3)))
                crRptHeader.ParameterFields("CoCity").CurrentValues = CoCityAV

                Dim CoProvincePV As ParameterValues = New ParameterValues
                CoProvincePV.AddValue(CStr(dtrTemp(4)))
                crRptHeader.ParameterFields("CoProvince").CurrentValues = CoProvincePV

                Dim CoPostalPV As ParameterValues = New ParameterValues
                CoPostalPV.AddValue(CStr(dtrTemp(5)))
                crRptHeader.ParameterFields("CoPostal").CurrentValues = CoPostalPV

                Dim CoPhone1PV As ParameterValues = New ParameterValues
                CoPhone1PV.AddValue(CStr(dtrTemp(7)))
                crRptHeader.ParameterFields("CoPhone1").CurrentValues = CoPhone1PV

                Dim CoPhone2PV As ParameterValues = New ParameterValues
                CoPhone2PV.AddValue(CStr(dtrTemp(8)))
                crRptHeader.ParameterFields("CoPhone2").CurrentValues = CoPhone2PV

                Dim CoFaxPV As ParameterValues = New ParameterValues
                CoFaxPV.AddValue(CStr(dtrTemp(9)))
                crRptHeader.ParameterFields("CoFax").CurrentValues = CoFaxPV

                Dim CoEmailPV As ParameterValues = New ParameterValues
                CoEmailPV.AddValue(CStr(dtrTemp(10)))
                crRptHeader.ParameterFields("CoEmail").CurrentValues = CoEmailPV

                Dim CoCKPV As ParameterValues = New ParameterValues
                CoCKPV.AddValue(CType(dtrTemp(11), String))
                crRptHeader.ParameterFields("CoCK").CurrentValues = CoCKPV

                Dim CoVatPV As ParameterValues = New ParameterValues
                CoVatPV.AddValue(CType(dtrTemp(12), String))
                crRptHeader.ParameterFields("CoVAT").CurrentValues = CoVatPV
                dtrTemp.Close()
            End Using

            Dim strShipTo As New ParameterValues
            strShipTo.AddValue(rptShipTo)
            crRptHeader.ParameterFields("strShipTo").CurrentValues = strShipTo
            Dim strSoldTo As New ParameterValues
            strSoldTo.AddValue(rptSoldTo)
            crRptHeader.ParameterFields("strSoldTo").CurrentValues = strSoldTo
            Dim strInvNumber As New ParameterValues
            strInvNumber.AddValue(rptInvNumber)
            crRptHeader.ParameterFields("strInvNumber").CurrentValues = strInvNumber
            Dim strInvDate As New ParameterValues
            strInvDate.AddValue(rptInvDate)
            crRptHeader.ParameterFields("strInvDate").CurrentValues = strInvDate
            Dim strReference As New ParameterValues
            strReference.AddValue(rptReference)
            crRptHeader.ParameterFields("strReference").CurrentValues = strReference
            Dim strCustName As New ParameterValues
            strCustName.AddValue(rptCustName)
            crRptHeader.ParameterFields("strCustName").CurrentValues = strCustName
            Dim strCustVat As New ParameterValues
            strCustVat.AddValue(rptCustomerVat)
            crRptHeader.ParameterFields("strCustVat").CurrentValues = strCustVat
            Dim strSalesPerson As New ParameterValues
            strSalesPerson.AddValue(rptSalesPerson)
            crRptHeader.ParameterFields("strSalesPerson").CurrentValues = strSalesPerson

            Dim strInvTotal As New ParameterValues
            strInvTotal.AddValue(strCurrSymbol & " " & Format(CDec(total) + CDec(GetProcessedInterest()), "#,##0.00"))
            crRptHeader.ParameterFields("strInvoiceTotal").CurrentValues = strInvTotal

            Dim strInsurance As New ParameterValues
            strInsurance.AddValue(strCurrSymbol & " " & Format(CDec(nudInsurance.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strInsurance").CurrentValues = strInsurance
            Dim strDeposit As New ParameterValues
            strDeposit.AddValue(strCurrSymbol & " " & Format(CDec(nudDeposit.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strDeposit").CurrentValues = strDeposit
            Dim strFinValue As New ParameterValues
            strFinValue.AddValue(strCurrSymbol & " " & Format(CDec(nudFinancing.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strFinValue").CurrentValues = strFinValue
            Dim strFinChrge As New ParameterValues
            strFinChrge.AddValue(strCurrSymbol & " " & Format(CDec(nudFinanceCharge.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strFinChrge").CurrentValues = strFinChrge
            Dim strInstPeriod As New ParameterValues
            strInstPeriod.AddValue(nudInstalmentPeriod.Value)
            crRptHeader.ParameterFields("strInstPrd").CurrentValues = strInstPeriod
            Dim strInstAmount As New ParameterValues
            strInstAmount.AddValue(strCurrSymbol & " " & Format(CDec(nudInstalmentAmount.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strInstAmt").CurrentValues = strInstAmount
            Dim strFirstInstDate As New ParameterValues
            strFirstInstDate.AddValue(txtFirstInstalmentDate.Text)
            crRptHeader.ParameterFields("strFirstInstDate").CurrentValues = strFirstInstDate
            Dim strLastInstDate As New ParameterValues
            strLastInstDate.AddValue(strCurrSymbol & " " & Format(CDec(nudLastInstalmentAmount.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strLastInstDate").CurrentValues = strLastInstDate

            ' The viewer window is titled with this form's title and the invoice number and
            ' receives the document number and subject line used for "Invoice <number> from
            ' <company>".
            Dim crvReportViewer As New frmCrystalViewerCR(crRptHeader, Nothing)
            crvReportViewer.Text = Text & " " & rptInvNumber
            crvReportViewer.blnChangeSubjectDocNum = True
            crvReportViewer.strDocNumber = rptInvNumber
            crvReportViewer.strSubject = "Invoice " & rptInvNumber & " from " & Settings.mSysVariables.PL_CurrentCompanyName
            crvReportViewer.cvrReportView.ReportSource = crRptHeader
            crvReportViewer.ShowDialog(Me)
            Try
                If Not crRptHeader Is Nothing Then

                    crRptHeader.Close()
                End If
                ' Runs after the modal viewer closes: the report is closed and the viewer's report
                ' control disposed before the collection.
                crvReportViewer.cvrReportView.Dispose()
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not crRptHeader Is Nothing Then crRptHeader.Close()
            Catch
            End Try
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Builds a new typed dataset on each call and copies every row of rptTable into its
    ''' tblPaymentPlanItems table; the report handlers refuse the result when its first table is
    ''' empty.
    ''' </summary>
    Private Function GetPaymentPlanDs() As dsPaymentPlan

        Try
            Dim dsTemp As New dsPaymentPlan

            dsTemp.Tables("tblPaymentPlanItems").Clear()

            For Each item As DataRow In rptTable.Rows
                dsTemp.Tables("tblPaymentPlanItems").ImportRow(item)
            Next

            Return dsTemp

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Same recording step and report filling as printing, then exports the report to PDF and sends
    ''' it to the customer's invoice email address.
    ''' </summary>
    Private Sub bmnuEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuEmail.Click

        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Return

        If blnRecorded = False Then 'File the record
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Cursor = Cursors.WaitCursor

                    FileRecord()

                End If
            Catch
            Finally
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
        End If

        If blnRecorded = False Then Return

        Dim crRptHeader As ReportDocument = Nothing
        Try
            Dim strReportPath As String = ""
            Dim objClFormSets As New clFormsSets
            crRptHeader = New ReportDocument

            strReportPath = objClFormSets.HP
            crRptHeader.Load(strReportPath, OpenReportMethod.OpenReportByTempCopy)


            Dim dsReportDataSource As dsPaymentPlan = GetPaymentPlanDs()

            If dsReportDataSource.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            crRptHeader.SetDataSource(dsReportDataSource)

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim sqlCom As New SqlClient.SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)


            Using dtrTemp As SqlClient.SqlDataReader = sqlCom.ExecuteReader()

                If dtrTemp.HasRows = False Then Throw New Settings.NoDataFoundException("Company Info is Missing.")

                dtrTemp.Read()

                Dim CoNamePV As ParameterValues = New ParameterValues
                CoNamePV.AddValue(CType(dtrTemp(0), String))
                crRptHeader.ParameterFields("CoName").CurrentValues = CoNamePV

                Dim CoAddress1PV As ParameterValues = New ParameterValues
                CoAddress1PV.AddValue(CStr(dtrTemp(1)))
                crRptHeader.ParameterFields("CoAddress1").CurrentValues = CoAddress1PV

                Dim CoAddress2PV As ParameterValues = New ParameterValues
                CoAddress2PV.AddValue(CStr(dtrTemp(2)))
                crRptHeader.ParameterFields("CoAddress2").CurrentValues = CoAddress2PV

                Dim CoCityAV As ParameterValues = New ParameterValues
                CoCityAV.AddValue(CStr(dtrTemp(3)))
                crRptHeader.ParameterFields("CoCity").CurrentValues = CoCityAV

                Dim CoProvincePV As ParameterValues = New ParameterValues
                CoProvincePV.AddValue(CStr(dtrTemp(4)))
                crRptHeader.ParameterFields("CoProvince").CurrentValues = CoProvincePV

                Dim CoPostalPV As ParameterValues = New ParameterValues
                CoPostalPV.AddValue(CStr(dtrTemp(5)))
                crRptHeader.ParameterFields("CoPostal").CurrentValues = CoPostalPV

                Dim CoPhone1PV As ParameterValues = New ParameterValues
                CoPhone1PV.AddValue(CStr(dtrTemp(7)))
                crRptHeader.ParameterFields("CoPhone1").CurrentValues = CoPhone1PV

                Dim CoPhone2PV As ParameterValues = New ParameterValues
                CoPhone2PV.AddValue(CStr(dtrTemp(8)))
                crRptHeader.ParameterFields("CoPhone2").CurrentValues = CoPhone2PV

                Dim CoFaxPV As ParameterValues = New ParameterValues
                CoFaxPV.AddValue(CStr(dtrTemp(9)))
                crRptHeader.ParameterFields("CoFax").CurrentValues = CoFaxPV

                Dim CoEmailPV As ParameterValues = New ParameterValues
                CoEmailPV.AddValue(CStr(dtrTemp(10)))
                crRptHeader.ParameterFields("CoEmail").CurrentValues = CoEmailPV

                Dim CoCKPV As ParameterValues = New ParameterValues
                CoCKPV.AddValue(CType(dtrTemp(11), String))
                crRptHeader.ParameterFields("CoCK").CurrentValues = CoCKPV

                Dim CoVatPV As ParameterValues = New ParameterValues
                CoVatPV.AddValue(CType(dtrTemp(12), String))
                crRptHeader.ParameterFields("CoVAT").CurrentValues = CoVatPV
                dtrTemp.Close()
            End Using

            Dim strShipTo As New ParameterValues
            strShipTo.AddValue(rptShipTo)
            crRptHeader.ParameterFields("strShipTo").CurrentValues = strShipTo
            Dim strSoldTo As New ParameterValues
            strSoldTo.AddValue(rptSoldTo)
            crRptHeader.ParameterFields("strSoldTo").CurrentValues = strSoldTo
            Dim strInvNumber As New ParameterValues
            strInvNumber.AddValue(rptInvNumber)
            crRptHeader.ParameterFields("strInvNumber").CurrentValues = strInvNumber
            Dim strInvDate As New ParameterValues
            strInvDate.AddValue(rptInvDate)
            crRptHeader.ParameterFields("strInvDate").CurrentValues = strInvDate
            Dim strReference As New ParameterValues
            strReference.AddValue(rptReference)
            crRptHeader.ParameterFields("strReference").CurrentValues = strReference
            Dim strCustName As New ParameterValues
            strCustName.AddValue(rptCustName)
            crRptHeader.ParameterFields("strCustName").CurrentValues = strCustName
            Dim strCustVat As New ParameterValues
            strCustVat.AddValue(rptCustomerVat)
            crRptHeader.ParameterFields("strCustVat").CurrentValues = strCustVat
            Dim strSalesPerson As New ParameterValues
            strSalesPerson.AddValue(rptSalesPerson)
            crRptHeader.ParameterFields("strSalesPerson").CurrentValues = strSalesPerson

            Dim strInvTotal As New ParameterValues
            strInvTotal.AddValue(strCurrSymbol & " " & Format(CDec(total) + CDec(GetProcessedInterest()), "#,##0.00"))
            crRptHeader.ParameterFields("strInvoiceTotal").CurrentValues = strInvTotal

            Dim strInsurance As New ParameterValues
            strInsurance.AddValue(strCurrSymbol & " " & Format(CDec(nudInsurance.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strInsurance").CurrentValues = strInsurance
            Dim strDeposit As New ParameterValues
            strDeposit.AddValue(strCurrSymbol & " " & Format(CDec(nudDeposit.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strDeposit").CurrentValues = strDeposit
            Dim strFinValue As New ParameterValues
            strFinValue.AddValue(strCurrSymbol & " " & Format(CDec(nudFinancing.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strFinValue").CurrentValues = strFinValue
            Dim strFinChrge As New ParameterValues
            strFinChrge.AddValue(strCurrSymbol & " " & Format(CDec(nudFinanceCharge.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strFinChrge").CurrentValues = strFinChrge
            Dim strInstPeriod As New ParameterValues
            strInstPeriod.AddValue(nudInstalmentPeriod.Value)
            crRptHeader.ParameterFields("strInstPrd").CurrentValues = strInstPeriod
            Dim strInstAmount As New ParameterValues
            strInstAmount.AddValue(strCurrSymbol & " " & Format(CDec(nudInstalmentAmount.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strInstAmt").CurrentValues = strInstAmount
            Dim strFirstInstDate As New ParameterValues
            strFirstInstDate.AddValue(txtFirstInstalmentDate.Text)
            crRptHeader.ParameterFields("strFirstInstDate").CurrentValues = strFirstInstDate
            Dim strLastInstDate As New ParameterValues
            strLastInstDate.AddValue(strCurrSymbol & " " & Format(CDec(nudLastInstalmentAmount.Value), "#,##0.00"))
            crRptHeader.ParameterFields("strLastInstDate").CurrentValues = strLastInstDate

            ' The PDF goes to the user's InternetCache folder, named from the company name cleaned
            ' by ReplaceUnwantedCharaters, a space and the invoice number.
            Dim strEmailFile As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & clExportReports.ReplaceUnwantedCharaters(Settings.mSysVariables.PL_CurrentCompanyName) & " " & rptInvNumber & ".pdf"

            crRptHeader.ExportToDisk(ExportFormatType.PortableDocFormat, strEmailFile)
            clExportReports.EncryptPDF(strEmailFile, "", clExportReports.EnumPasswordType.None)

            Dim objClEmail As New clEmail

            ' The address comes from the customer matched by name; a query error or a missing
            ' customer leaves it empty, and SendMail is still called with that empty address.
            Dim strClientEmail As String = ""
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Dim cmdClientEmail As New SqlClient.SqlCommand()
                With cmdClientEmail
                    .Connection = mSystemVariables.cn
                    .CommandText = "SELECT strEmailInv FROM tblCustomers WHERE strCustName = @SQCustID"
                    .Parameters.AddWithValue("@SQCustID", rptCustName)
                    strClientEmail = CStr(.ExecuteScalar)
                End With
            Catch ex As Exception
                strClientEmail = ""
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try

            ' The subject matches the one the preview passes to its viewer;
            ' objClFormSets.ReceivablesEmailSI is passed as the third argument and the exported
            ' PDF path as the fourth.
            objClEmail.SendMail(strClientEmail, "Invoice " & rptInvNumber & " from " & Settings.mSysVariables.PL_CurrentCompanyName, objClFormSets.ReceivablesEmailSI, strEmailFile, Nothing, Nothing, False)

            Try
                If Not crRptHeader Is Nothing Then

                    crRptHeader.Close()
                End If
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not crRptHeader Is Nothing Then crRptHeader.Close()
            Catch
            End Try
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' These accessors return Objects. strInvoiceNr, decTotal and decOverdueInterest hold values
    ''' only after a committed FileRecord; before that they are Nothing or 0.
    ''' </summary>
    Public Function Get_strInvoiveNr()
        Get_strInvoiveNr = paymentplan.strInvoiceNr
    End Function
    Public Function Get_decTotal()
        Get_decTotal = paymentplan.decTotal
    End Function
    ''' <summary>
    ''' Insurance and deposit follow the latest box edits and recalculations, whether or not the
    ''' plan has been recorded.
    ''' </summary>
    Public Function Get_decInsurance()
        Get_decInsurance = paymentplan.decInsurance
    End Function
    Public Function Get_decDeposit()
        Get_decDeposit = paymentplan.decDeposit
    End Function
    ''' <summary>
    ''' The period and first instalment date are set by SetTermParameters and are not recalculated
    ''' anywhere else.
    ''' </summary>
    Public Function Get_intInstalmentPeriod()
        Get_intInstalmentPeriod = paymentplan.intInstalmentPeriod
    End Function
    ''' <summary>
    ''' The instalment amounts and the finance charge portions are the values left by the last
    ''' Recalculate.
    ''' </summary>
    Public Function Get_decInstalmentAmount()
        Get_decInstalmentAmount = paymentplan.decInstalmentAmount
    End Function
    Public Function Get_firstInstallmentDate()
        Get_firstInstallmentDate = paymentplan.firstInstallmentDate
    End Function
    Public Function Get_decLastInstalmentAmount()
        Get_decLastInstalmentAmount = paymentplan.decLastInstalmentAmount
    End Function
    Public Function Get_decFcPrtn()
        Get_decFcPrtn = paymentplan.decFcPrtn
    End Function
    Public Function Get_decFcLastPrtn()
        Get_decFcLastPrtn = paymentplan.decFcLastPrtn
    End Function
    ''' <summary>
    ''' The penalty rate read from the customer's category during the committed recording; it stays
    ''' 0 until then.
    ''' </summary>
    Public Function Get_decOverdueInterest()
        Get_decOverdueInterest = paymentplan.decOverdueInterest
    End Function

End Class
End Namespace
