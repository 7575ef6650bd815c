' Loads a contract's payment plan when it is picked in cboHPContract and fills the fgHPEnq grid
' with one row per instalment; the amount-due box is refreshed from HPGetAmountDue whenever the
' contract or the calculation date changes. Printing loads a Crystal report and gives it the
' invoice line items built by GetPaymentPlanDs. It also sets company details, invoice header
' details and the paymentPlan figures as report parameters, then sends the report to the printer.
' Every query shares the form's connection cn: each step opens it if needed and closes it in a
' Finally block, so later steps must reopen it. Printing reads paymentPlan as AddISContractToGrid
' last filled it.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DAL
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    Private Sub cboHPContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHPContract.SelectedIndexChanged
        ' Index 0 is treated like no selection (-1), so only entries from index 1 on enable
        ' printing and load a plan.
        If cboHPContract.SelectedIndex < 1 Then
            btnPrintContract.Enabled = False
        Else
            btnPrintContract.Enabled = True
            ' The grid is built before the amount due is shown, and building it also refills
            ' paymentPlan, which the print handler later reads.
            AddISContractToGrid(cboHPContract.Text)
            txtAmountDue.Text = Format(CDec(HPGetAmountDue()), "#,##0.00")
        End If
    End Sub
    Private Sub AddISContractToGrid(ByVal contract As String)
        ' Setting the count to 1 drops every instalment row but keeps row 0, so in the loop below
        ' each row index equals its period number.
        fgHPEnq.Rows.Count = 1
        ' Replaced before the query, so figures from the previously selected contract never carry
        ' over.
        paymentPlan = New clPaymentPlan
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim dal As New SqlCommand
            dal.CommandText = "SELECT * FROM tblPaymentPlan WHERE strInvDocID = @SQstrInvDocID"
            dal.Connection = cn
            dal.Parameters.AddWithValue("@SQstrInvDocID", contract)
            Using dar As SqlDataReader = dal.ExecuteReader
                ' If several plan rows match, the last one wins. If none match, paymentPlan stays
                ' cleared.
                While dar.Read
                    ' When column 14 is false the seven amounts come from columns 1–3, 6 and 8–10;
                    ' otherwise they come from columns 16–22. Rate, period count, first date and
                    ' overdue interest are read from the same columns either way.
                    If Not CBool(dar.Item(14)) Then
                        paymentPlan.decTotal = dar.Item(1)
                        paymentPlan.decInsurance = dar.Item(2)
                        paymentPlan.decDeposit = dar.Item(3)
                        paymentPlan.decInstalmentAmount = dar.Item(6)
                        paymentPlan.decLastInstalmentAmount = dar.Item(8)
                        paymentPlan.decFcPrtn = dar.Item(9)
                        paymentPlan.decFcLastPrtn = dar.Item(10)
                    Else
                        paymentPlan.decTotal = dar.Item(16)
                        paymentPlan.decInsurance = dar.Item(17)
                        paymentPlan.decDeposit = dar.Item(18)
                        paymentPlan.decInstalmentAmount = dar.Item(19)
                        paymentPlan.decLastInstalmentAmount = dar.Item(20)
                        paymentPlan.decFcPrtn = dar.Item(21)
                        paymentPlan.decFcLastPrtn = dar.Item(22)
                    End If
                    paymentPlan.decInterestRate = dar.Item(4)
                    paymentPlan.intInstalmentPeriod = dar.Item(5)
                    paymentPlan.firstInstallmentDate = dar.Item(7)
                    paymentPlan.decOverdueInterest = dar.Item(12)
                End While
                dar.Close()
            End Using
        Catch ex As Exception
            ' On a failed read the user sees the error and the grid keeps only its header row; the
            ' Finally block still closes the connection despite Exit Sub.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' This is the sum of all instalments: (n − 1) regular ones plus the last. For example, 12
        ' periods of 100 with a last instalment of 110 give 11 × 100 + 110 = 1210.
        Dim lastPayment As Decimal = (paymentPlan.intInstalmentPeriod - 1) * paymentPlan.decInstalmentAmount + paymentPlan.decLastInstalmentAmount
        ' If the period count is 0 or less, no rows are added.
        For amortizationTable As Integer = 1 To paymentPlan.intInstalmentPeriod
            fgHPEnq.Rows.Add()
            fgHPEnq.Rows(amortizationTable)("Period") = amortizationTable
            ' Period p starts p − 1 months after the first instalment date and ends the day before
            ' the point p months after it, so consecutive periods meet with no gap or overlap.
            fgHPEnq.Rows(amortizationTable)("From") = DateAdd(DateInterval.Month, amortizationTable - 1, paymentPlan.firstInstallmentDate)
            fgHPEnq.Rows(amortizationTable)("To") = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, amortizationTable, paymentPlan.firstInstallmentDate))
            ' The final period gets the full instalment total and no discount, which makes its
            ' balance and early settlement both 0.
            If amortizationTable = paymentPlan.intInstalmentPeriod Then
                fgHPEnq.Rows(amortizationTable)("Total Due") = lastPayment
                fgHPEnq.Rows(amortizationTable)("Available Discount") = 0
            Else
                ' Total Due is cumulative: p regular instalments. With an instalment of 100,
                ' period 3 gives 300.
                fgHPEnq.Rows(amortizationTable)("Total Due") = amortizationTable * paymentPlan.decInstalmentAmount
                ' The discount is the last portion plus one regular portion for each period after
                ' the next one. With 12 periods, period 1 gets decFcLastPrtn + 10 × decFcPrtn and
                ' period 11 gets decFcLastPrtn alone.
                fgHPEnq.Rows(amortizationTable)("Available Discount") = paymentPlan.decFcLastPrtn + (paymentPlan.intInstalmentPeriod - amortizationTable - 1) * paymentPlan.decFcPrtn
            End If
            ' Balance is what remains of the instalment total. With the numbers above, period 3
            ' leaves 1210 − 300 = 910.
            fgHPEnq.Rows(amortizationTable)("Balance") = lastPayment - fgHPEnq.Rows(amortizationTable)("Total Due")
            ' Early settlement subtracts the discount from the balance. These cells are read back
            ' from the grid, so the assignments above must come first.
            fgHPEnq.Rows(amortizationTable)("Early Settlement") = fgHPEnq.Rows(amortizationTable)("Balance") - fgHPEnq.Rows(amortizationTable)("Available Discount")
        Next
    End Sub
    Private Sub dtpAmountDueCalc_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpHPAmountDueCalc.ValueChanged
        ' Recomputes the displayed amount due whenever the calculation date changes, using the
        ' same format as on contract selection.
        txtAmountDue.Text = Format(CDec(HPGetAmountDue()), "#,##0.00")
    End Sub
    Private Sub btnPrintContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintContract.Click
        Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Dim rpt As String = ""
            Dim rptx As New clFormsSets
            rpt = rptx.HP
            Report = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' OpenReportByTempCopy loads the report from a temporary copy of the file at the path
            ' from clFormsSets.HP.
            Report.Load(rpt, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

            ' The item rows are gathered first. An empty first table aborts the print through the
            ' outer Catch, which shows the message and closes the report.
            Dim pp As dsPaymentPlan = GetPaymentPlanDs()
            If pp.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else
                Report.SetDataSource(pp)
            End If

            ' GetPaymentPlanDs closes cn in its Finally block, so it has to be reopened here.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim da As New SqlCommand("SELECT * FROM tblCompany", cn)
            Using dr As SqlDataReader = da.ExecuteReader
                ' Only the first company row is used, column 6 is skipped, and CStr raises an
                ' error if any used column holds DBNull.
                If Not dr.HasRows Then Throw New NoDataFoundException("Company Info is Missing.")
                dr.Read()
                Dim co As New CrystalDecisions.Shared.ParameterValues
                co.AddValue(CStr(dr.Item(0)))
                Report.ParameterFields("CoName").CurrentValues = co
                Dim ca1 As New CrystalDecisions.Shared.ParameterValues
                ca1.AddValue(CStr(dr.Item(1)))
                Report.ParameterFields("CoAddress1").CurrentValues = ca1
                Dim ca2 As New CrystalDecisions.Shared.ParameterValues
                ca2.AddValue(CStr(dr.Item(2)))
                Report.ParameterFields("CoAddress2").CurrentValues = ca2
                Dim cc As New CrystalDecisions.Shared.ParameterValues
                cc.AddValue(CStr(dr.Item(3)))
                Report.ParameterFields("CoCity").CurrentValues = cc
                Dim cp As New CrystalDecisions.Shared.ParameterValues
                cp.AddValue(CStr(dr.Item(4)))
                Report.ParameterFields("CoProvince").CurrentValues = cp
                Dim cpc As New CrystalDecisions.Shared.ParameterValues
                cpc.AddValue(CStr(dr.Item(5)))
                Report.ParameterFields("CoPostal").CurrentValues = cpc
                Dim cp1 As New CrystalDecisions.Shared.ParameterValues
                cp1.AddValue(CStr(dr.Item(7)))
                Report.ParameterFields("CoPhone1").CurrentValues = cp1
                Dim cp2 As New CrystalDecisions.Shared.ParameterValues
                cp2.AddValue(CStr(dr.Item(8)))
                Report.ParameterFields("CoPhone2").CurrentValues = cp2
                Dim cf As New CrystalDecisions.Shared.ParameterValues
                cf.AddValue(CStr(dr.Item(9)))
                Report.ParameterFields("CoFax").CurrentValues = cf
                Dim ce As New CrystalDecisions.Shared.ParameterValues
                ce.AddValue(CStr(dr.Item(10)))
                Report.ParameterFields("CoEmail").CurrentValues = ce
                Dim cck As New CrystalDecisions.Shared.ParameterValues
                cck.AddValue(CStr(dr.Item(11)))
                Report.ParameterFields("CoCK").CurrentValues = cck
                Dim cv As New CrystalDecisions.Shared.ParameterValues
                cv.AddValue(CStr(dr.Item(12)))
                Report.ParameterFields("CoVAT").CurrentValues = cv
                dr.Close()
            End Using
            ' Header lookup errors are shown but not rethrown, so printing continues with these
            ' parameters left unset.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim dat As New SqlCommand("", cn)
                ' ISNULL turns missing VAT and salesperson values into empty strings so CStr does
                ' not fail on them; the other columns are converted as they are.
                dat.CommandText = "SELECT strShipTo, strSoldTo, strInvDocID, dteJournalDate, strReference, strCustName, ISNULL(strVat,''), ISNULL(strSalesName,'') FROM tblInvoiceDoc " & _
                    "WHERE strInvDocID = @SQstrInvDocID"
                dat.Parameters.AddWithValue("@SQstrInvDocID", cboHPContract.Text)
                Using datr As SqlDataReader = dat.ExecuteReader
                    ' If more than one invoice row matched, the last row's values are the ones
                    ' kept.
                    While datr.Read
                        Dim st As New CrystalDecisions.Shared.ParameterValues
                        st.AddValue(CStr(datr.Item(0)))
                        Report.ParameterFields("strShipTo").CurrentValues = st
                        Dim sod As New CrystalDecisions.Shared.ParameterValues
                        sod.AddValue(CStr(datr.Item(1)))
                        Report.ParameterFields("strSoldTo").CurrentValues = sod
                        Dim vd As New CrystalDecisions.Shared.ParameterValues
                        vd.AddValue(CStr(datr.Item(2)))
                        Report.ParameterFields("strInvNumber").CurrentValues = vd
                        Dim dd As New CrystalDecisions.Shared.ParameterValues
                        dd.AddValue(CStr(datr.Item(3)))
                        Report.ParameterFields("strInvDate").CurrentValues = dd
                        Dim ref As New CrystalDecisions.Shared.ParameterValues
                        ref.AddValue(CStr(datr.Item(4)))
                        Report.ParameterFields("strReference").CurrentValues = ref
                        Dim cust As New CrystalDecisions.Shared.ParameterValues
                        cust.AddValue(CStr(datr.Item(5)))
                        Report.ParameterFields("strCustName").CurrentValues = cust
                        Dim cvat As New CrystalDecisions.Shared.ParameterValues
                        cvat.AddValue(CStr(datr.Item(6)))
                        Report.ParameterFields("strCustVat").CurrentValues = cvat
                        Dim sp As New CrystalDecisions.Shared.ParameterValues
                        sp.AddValue(CStr(datr.Item(7)))
                        Report.ParameterFields("strSalesPerson").CurrentValues = sp
                    End While
                    datr.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
            ' Plan figures come from paymentPlan as last filled by AddISContractToGrid, not from a
            ' fresh query.
            Dim total_value As New CrystalDecisions.Shared.ParameterValues
            total_value.AddValue(currencyString + Format(CDec(paymentPlan.decTotal), CStr(currencyFormatString)))
            Report.ParameterFields("strInvoiceTotal").CurrentValues = total_value
            Dim insurance As New CrystalDecisions.Shared.ParameterValues
            insurance.AddValue(currencyString + Format(CDec(paymentPlan.decInsurance), CStr(currencyFormatString)))
            Report.ParameterFields("strInsurance").CurrentValues = insurance
            Dim deposit As New CrystalDecisions.Shared.ParameterValues
            deposit.AddValue(currencyString + Format(CDec(paymentPlan.decDeposit), CStr(currencyFormatString)))
            Report.ParameterFields("strDeposit").CurrentValues = deposit
            Dim financed_value As New CrystalDecisions.Shared.ParameterValues
            ' Financed value is total plus insurance minus deposit, e.g. 1000 + 50 − 200 = 850.
            financed_value.AddValue(currencyString + Format(CDec(paymentPlan.decTotal + paymentPlan.decInsurance - paymentPlan.decDeposit), CStr(currencyFormatString)))
            Report.ParameterFields("strFinValue").CurrentValues = financed_value
            Dim fin_chrg As New CrystalDecisions.Shared.ParameterValues
            ' The rate is passed in its default string form with a percent sign, not through
            ' currencyFormatString.
            fin_chrg.AddValue(paymentPlan.decInterestRate & "%")
            Report.ParameterFields("strFinChrge").CurrentValues = fin_chrg
            Dim ins_prd As New CrystalDecisions.Shared.ParameterValues
            ins_prd.AddValue(CStr(paymentPlan.intInstalmentPeriod))
            Report.ParameterFields("strInstPrd").CurrentValues = ins_prd
            Dim ins_amt As New CrystalDecisions.Shared.ParameterValues
            ins_amt.AddValue(currencyString + Format(CDec(paymentPlan.decInstalmentAmount), CStr(currencyFormatString)))
            Report.ParameterFields("strInstAmt").CurrentValues = ins_amt
            Dim fin_ins_date As New CrystalDecisions.Shared.ParameterValues
            fin_ins_date.AddValue(paymentPlan.firstInstallmentDate)
            Report.ParameterFields("strFirstInstDate").CurrentValues = fin_ins_date
            Dim last_ins_amt As New CrystalDecisions.Shared.ParameterValues
            last_ins_amt.AddValue(currencyString + Format(CDec(paymentPlan.decLastInstalmentAmount), CStr(currencyFormatString)))
            Report.ParameterFields("strLastInstDate").CurrentValues = last_ins_amt

            ' A blank printer setting leaves the report's own printer in place. A name that cannot
            ' be set is rethrown as InvalidPrinterException and handled by the outer Catch.
            If Len(rptx.PrinterHP) > 0 Then
                Try
                    Report.PrintOptions.PrinterName = rptx.PrinterHP
                Catch exx As Exception
                    Throw New InvalidPrinterException(rptx.PrinterHP)
                End Try
            End If

            ' Prints one collated copy; 0 for both page bounds prints all pages.
            Report.PrintToPrinter(1, True, 0, 0)

            ' Errors while closing the report after a successful print are swallowed so they are
            ' not reported as a failed print.
            Try
                If Not Report Is Nothing Then Report.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Try
                If Not Report Is Nothing Then Report.Close()
            Catch : End Try
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Public Function GetPaymentPlanDs() As dsPaymentPlan
        ' Declared As Object, so the column and row calls below are late bound and need Option
        ' Strict off.
        Dim pp As Object = New DataTable
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            pp.Columns.Add("intLineNo", Type.GetType("System.Int32"))
            pp.Columns.Add("strPartNumber")
            pp.Columns.Add("strPartDesc")
            pp.Columns.Add("decQty", Type.GetType("System.Decimal"))
            pp.Columns.Add("strUnit")
            pp.Columns.Add("decPriceEaInc", Type.GetType("System.Decimal"))
            pp.Columns.Add("decLineDiscount", Type.GetType("System.Decimal"))
            pp.Columns.Add("decVat", Type.GetType("System.Decimal"))
            pp.Columns.Add("decLineTotalInc", Type.GetType("System.Decimal"))
            Dim total_value As Object = Decimal.Zero
            Dim da As New SqlCommand("SELECT intLineNo, strPartNumber, strPartDesc, decQty, strUnit, decPriceEaInc, " & _
                                       "decLineDiscAmt, decLineTaxAmt, decLineTotInc, bitIsForeign, decPriceEaExcF, " & _
                                       "decLineDiscAmtF, decLineTaxAmtF, decTotIncTaxF FROM tblInvoiceDocDT WHERE strInvDocID = @SQstrInvDocID", cn)
            da.Parameters.AddWithValue("@SQstrInvDocID", cboHPContract.Text)
            Using dr As SqlDataReader = da.ExecuteReader
                While dr.Read
                    ' Nine slots, one per column of pp, filled in column order.
                    Dim values(8) As Object
                    values(0) = CInt(dr.Item(0))
                    values(1) = CStr(dr.Item(1))
                    values(2) = CStr(dr.Item(2))
                    values(3) = CDec(dr.Item(3))
                    values(4) = CStr(dr.Item(4))
                    ' bitIsForeign selects the foreign-currency price, discount, tax and total
                    ' columns instead of the local ones; the first five values are shared.
                    If Not CBool(dr.Item(9)) Then
                        'Non Foreign Currency
                        values(5) = CDec(dr.Item(5))
                        values(6) = CDec(dr.Item(6))
                        values(7) = CDec(dr.Item(7))
                        values(8) = CDec(dr.Item(8))
                    Else
                        'Foreign Currency
                        values(5) = CDec(dr.Item(10))
                        values(6) = CDec(dr.Item(11))
                        values(7) = CDec(dr.Item(12))
                        values(8) = CDec(dr.Item(13))
                    End If
                    'Total Calc
                    total_value = total_value + values(7)
                    CType(pp.NewRow, DataRow).ItemArray = values
                    ' Rows.Add with the array appends a new row whose values fill the columns in
                    ' order.
                    pp.Rows.Add(values)
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            ' On failure the error is shown and any partial rows are removed, so the caller gets
            ' an empty table and the print is cancelled as blank.
            ErrorDialog.Show(ex, Me, False)
            pp.Rows.Clear()
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Try
            'Plug in Data
            Dim paymentPlanDS As New dsPaymentPlan
            ' Each collected row is copied into the typed tblPaymentPlanItems table that the
            ' report is bound to.
            paymentPlanDS.Tables("tblPaymentPlanItems").Clear()

            For Each row As DataRow In pp.Rows
                paymentPlanDS.Tables("tblPaymentPlanItems").ImportRow(row)
            Next

            Return paymentPlanDS
        Catch ex As Exception
            ' Errors here reach the caller; in the print handler the outer Catch shows them and
            ' closes the report.
            Throw ex
        End Try
    End Function
End Class
End Namespace
