' Builds one of four tax reports from SQL Server queries and shows it in an ActiveReports viewer:
' tax detail, tax detail grouped by invoice, tax summary by tax code, or tax summary. The setup
' dialog holds the date range and options. RefreshForm reads those options, runs the matching
' query on the shared connection and copies rows into a typed dataset. It can append vendor or
' customer descriptions, then merges the data into a new report instance and sets its header
' fields. On load, RefreshForm finds no stored options and clicks the redo button, which shows the
' dialog and calls RefreshForm again once it is confirmed. Menu items send the viewer's current
' document to export helpers, and report hyperlinks open the source document's form.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Word.Section
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Export.Xls.Section

Imports System.Windows.Forms
Imports System.Data.SqlClient

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repository

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptTaxes
    ''' <summary>
    ''' Stays Nothing until the setup dialog is first confirmed with OK. RefreshForm treats Nothing
    ''' as "ask for options first". Once set, the same dialog instance is reopened, so earlier
    ''' choices are kept.
    ''' </summary>
    Dim OptionsForm As frmRptTaxesSetup

    ''' <summary>
    ''' One field per report layout; each RefreshForm branch replaces only the instance it loads
    ''' into the viewer.
    ''' </summary>
    Dim aReport As arTaxSummary
    Dim aReportDT As arTaxDetail
    Dim aReportTC As arTaxSummaryCodes
    Dim aReportG As arTaxDetailInv

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        ' A minimized main form is restored first, because BringToFront alone would leave it
        ' minimized.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the stored one when it exists. Cancelling closes this form
    ''' if no options were ever confirmed or the viewer has no pages, so an empty viewer is not left
    ''' open. Otherwise the current report stays as it is.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim f As frmRptTaxesSetup = If(OptionsForm Is Nothing, New frmRptTaxesSetup, Me.OptionsForm)
        If f.ShowDialog(Me) <> DialogResult.OK Then
            'Form Closed without any data
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            ' Options are stored only after OK, so a cancelled first dialog leaves OptionsForm as
            ' Nothing.
            Me.OptionsForm = f
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The first report is produced here, which in turn opens the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the viewer's report from the stored options. With no options yet, it clicks the
    ''' redo button instead; that shows the dialog and, on OK, calls this method again. Exit Sub
    ''' stops the outer call from running as well. Every failure, including an empty result, shows
    ''' the error dialog and reopens the setup dialog.
    ''' </summary>
    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened only if needed, and the Finally block closes it
            ' after each refresh.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' The detail option is checked first, then the grouped option. Otherwise one of the
            ' two summaries is chosen by the tax-codes checkbox.
            If OptionsForm.optDetail.Checked = True Then

                Me.aReportDT = New arTaxDetail
                Dim ds As New dsTaxDetail

                Dim myCommand As New SqlClient.SqlCommand
                myCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout

                myCommand.Connection = mSystemVariables.cn

                Dim strSQL As String
                ' Returns one row per tax line in the inclusive date range. Column 5 is a
                ' composite description. For "Discount Adj" documents it is the payment source
                ' (customer payments for module 5, vendor payments otherwise), matched on journal
                ' id and date, followed by ", Discount Adj". For other documents it is the
                ' document number followed by either a GL number and line comment from the JE1 or
                ' JE2 join, or the vendor/customer name. Column 12 is the VAT number (vendors for
                ' module 1, customers otherwise). Column 13 is the payment id for "Discount Adj"
                ' rows and 0 for all others.
                strSQL = "SELECT tblTaxDT.strTaxName, tblTaxDT.intStatus, tblTaxDT.bitRefundable, tblTaxDT.intType, tblTax.dteJournalDate, ISNULL(CASE WHEN tblTax.strDocNumber = 'Discount Adj' THEN CASE WHEN tblTax.intModule = 5 THEN ISNULL((SELECT tblCustPay.strSource FROM tblCustPay WHERE tblCustPay.lngJourID = tblTax.lngJournalID AND tblCustPay.dteJournalDate = tblTax.dteJournalDate),'') ELSE ISNULL((SELECT tblVendPay.strSource FROM tblVendPay WHERE tblVendPay.lngJourID = tblTax.lngJournalID AND tblVendPay.dteJournalDate = tblTax.dteJournalDate),'') END + ', ' + tblTax.strDocNumber ELSE tblTax.strDocNumber + ', ' + CASE WHEN tblTax.intModule = 5 AND tblTax.intType = 1 AND tblTax.strDocNumber <> 'Discount Adj' THEN CAST(JE1.intGLNumber AS nVarchar(50)) + ', ' + JE1.strLineComment ELSE CASE WHEN tblTax.intmodule = 3 AND tblTax.intType = 2 AND tblTax.strDocNumber <> 'Discount Adj' THEN CAST(JE2.intGLNumber AS nVarchar(50)) + ', ' + JE2.strLineComment ELSE tblTax.strVendCustName END END END,''), tblTaxDT.decAmtSubTax, tblTaxDT.decTaxAmt, tblTaxDT.decTotOthTax, tblTax.lngTaxID, tblTax.intModule, tblTax.strDocNumber, ISNULL(CASE tblTax.intModule WHEN 1 THEN (SELECT strVAT FROM dbo.tblVendors WHERE strVendName = tbltax.strVendCustName) ELSE (SELECT strVAT FROM dbo.tblCustomers WHERE strCustName = tbltax.strVendCustName) END, '') AS strVendCustVatNo, ISNULL(CASE WHEN tblTax.strDocNumber = 'Discount Adj' THEN CASE WHEN tblTax.intModule = 5 THEN ISNULL((SELECT tblCustPay.lngCustPayID FROM tblCustPay WHERE tblCustPay.lngJourID = tblTax.lngJournalID AND tblCustPay.dteJournalDate = tblTax.dteJournalDate),0) ELSE ISNULL((SELECT tblVendPay.lngVendPayID FROM tblVendPay WHERE tblVendPay.lngJourID = tblTax.lngJournalID AND tblVendPay.dteJournalDate = tblTax.dteJournalDate),0) END ELSE 0 END,0) FROM tblTax INNER JOIN tblTaxDT ON tblTax.lngTaxID = tblTaxDT.lngTaxID LEFT JOIN tblJournalEntryDocCBDT JE1 ON tblTax.strDocNumber = JE1.strJEDocID AND tblTaxDT.intLine = JE1.intLineNo AND tblTax.intModule = 5 AND tblTax.intType = 1 AND JE1.intType = 0 LEFT JOIN tblJournalEntryDocCBDT JE2 ON tblTax.strDocNumber = JE2.strJEDocID AND tblTaxDT.intLine = JE2.intLineNo AND tblTax.intModule = 3 AND tblTax.intType = 2 AND JE2.intType = 1 WHERE (dteJournalDate BETWEEN @SQStart AND @SQFinish) "
                ' When not all codes are wanted, the selected codes are sent as one
                ' comma-separated parameter and split on the server. For example, selecting S and
                ' Z sends "S,Z". The base query ends with a space, so this fragment can begin
                ' directly with AND.
                If OptionsForm.optAll.Checked = False Then
                    strSQL = strSQL & "AND tblTaxDT.strTaxCode IN ((SELECT DISTINCT * FROM dbo.fnSplitStringAsTable(@SQCriteria, ',')))"

                    Dim strTemp As String = String.Empty
                    For Each lsvRow As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        strTemp = strTemp & lsvRow.Text & ","
                    Next

                    ' Removes the trailing separator left by the loop, so "S,Z," becomes "S,Z".
                    strTemp = strTemp.TrimEnd(",")
                    myCommand.Parameters.AddWithValue("@SQCriteria", strTemp)
                End If

                ' Drops lines whose subtotal, tax and other-tax amounts are all zero.
                strSQL = strSQL & " AND (tblTaxDT.decAmtSubTax != 0 OR tblTaxDT.decTaxAmt != 0 OR tblTaxDT.decTotOthTax != 0)"
                ' Sets the order in which rows reach the report's dataset.
                strSQL = strSQL & " ORDER BY tblTaxDT.strTaxName, tblTaxDT.intType, tblTaxDT.bitRefundable, tblTaxDT.intStatus, tblTax.intModule, tblTax.dteJournalDate"

                myCommand.CommandText = strSQL
                myCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                myCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                ' Rows are copied by position, so the column indexes must follow the SELECT list
                ' exactly. A DBNull in an unwrapped column makes the conversion throw, and the
                ' Catch block handles it.
                Using dr As SqlDataReader = myCommand.ExecuteReader()

                    While dr.Read()
                        Dim dr1 As DataRow
                        dr1 = ds.tblTax.Rows.Add()
                        dr1.Item(0) = CStr(dr(0))
                        dr1.Item(1) = CInt(dr(1))
                        dr1.Item(2) = CBool(dr(2))
                        dr1.Item(3) = CInt(dr(3))
                        dr1.Item(4) = CDate(dr(4))
                        dr1.Item(5) = CStr(dr(5))
                        dr1.Item(6) = CDec(dr(6))
                        dr1.Item(7) = CDec(dr(7))
                        dr1.Item(8) = CDec(dr(8))
                        dr1.Item(9) = CLng(dr(9))
                        dr1.Item(10) = CInt(dr(10))
                        dr1.Item(11) = CStr(dr(11))
                        dr1.Item(12) = CStr(dr(12))
                        dr1.Item(13) = CInt(dr(13))
                    End While

                    dr.Close()

                End Using


                ' An empty result raises NoDataFoundException. The Catch block shows the message
                ' and reopens the setup dialog instead of displaying a blank report.
                If ds.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' Optionally appends the vendor or customer description to column 5. The name
                ' looked up is the second comma-separated piece of that column when a comma is
                ' present, so "INV100, Acme" looks up "Acme". Otherwise the whole value is used.
                If Me.OptionsForm.chkDisplayNames.Checked = True Then

                    For Each tbl As DataRow In ds.tblTax.Rows
                        Dim tmp As String = String.Empty
                        If CStr(tbl(5)).Contains(",") Then
                            tmp = Split(CStr(tbl(5)), ",")(1).Trim
                        Else
                            tmp = tbl(5)
                        End If

                        Dim strName As String = ""
                        ' Modules 6 and 7 get no lookup. Modules 1, 3 and 4 read the vendor
                        ' description, and modules 2 and 5 read the customer description.
                        If CInt(tbl(10)) <> 6 And CInt(tbl(10)) <> 7 Then
                            If CInt(tbl(10)) = 1 Or CInt(tbl(10)) = 3 Or CInt(tbl(10)) = 4 Then 'A=30|1|3|Purchases|4|Debit Note|5|Tax Adj
                                strName = "SELECT strVendDesc FROM tblVendors WHERE strVendName = @SQstrVendCust"
                            ElseIf CInt(tbl(10)) = 2 Or CInt(tbl(10)) = 5 Then 'A=30|2|6|Sales|7|Credit Note|8|Tax Adj
                                strName = "SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQstrVendCust"
                            End If

                            Dim cmdHead As New SqlCommand(strName, mSystemVariables.cn)
                            cmdHead.Parameters.AddWithValue("@SQstrVendCust", tmp)
                            ' One query runs per row on the shared connection. The outer reader is
                            ' already closed, and each inner reader is closed before the next row.
                            ' On a match the text becomes, for example, "INV100, Acme - Acme
                            ' Trading".
                            Using drN As SqlDataReader = cmdHead.ExecuteReader()
                                If drN.HasRows Then
                                    drN.Read()
                                    tbl(5) = CStr(tbl(5)) + " - " + drN(0)
                                End If
                                drN.Close()
                            End Using
                        End If
                    Next
                End If

                ' The filled dataset is merged into the report's own dataset, which the layout is
                ' bound to.
                Me.aReportDT.DsTaxDetail1.Merge(ds)

                Me.aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' The title shows both dates in the current culture's short date format.
                Dim strReportName As String = "Tax Detail " & Format(Me.OptionsForm.dtpStart.Value, "SHORT DATE") & " to " & Format(Me.OptionsForm.dtpFinish.Value, "SHORT DATE")
                Me.aReportDT.ReportTitle.Value = strReportName
                Me.aReportDT.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                Me.aReportDT.Footer.Value = mSystemVariables.PL_ReportFooter

                Me.Viewer1.LoadDocument(Me.aReportDT)

            ElseIf OptionsForm.optGrouped.Checked Then
                Me.aReportG = New arTaxDetailInv
                Dim ds As New dsTaxDetailInv

                Dim myCommand As New SqlClient.SqlCommand
                myCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                myCommand.Connection = mSystemVariables.cn

                Dim strSQL As String
                ' Returns one row per tax document header, left-joined to its allocations, within
                ' the inclusive date range, and skips headers whose amount and total are both
                ' zero. Column 8 is the vendor or customer VAT number, chosen by module as in the
                ' detail query.
                strSQL = "SELECT tblTax.intType, tblTax.dteJournalDate, tblTax.strDocNumber, tblTax.strVendCustName, decAmount, decVAT, decTotal, tblTax.intModule, ISNULL(CASE tblTax.intModule WHEN 1 THEN (SELECT strVAT FROM dbo.tblVendors WHERE strVendName = tbltax.strVendCustName) ELSE (SELECT strVAT FROM dbo.tblCustomers WHERE strCustName = tbltax.strVendCustName) END, '') strVendCustVatNo FROM tblTax LEFT JOIN tblTaxAllocations ON tblTax.lngTaxID = tblTaxAllocations.lngTaxID WHERE (dteJournalDate >= @SQStart AND dteJournalDate <= @SQFinish)"
                strSQL = strSQL & " AND (tblTax.decAmount != 0 OR tblTax.decTotal != 0)"
                ' Keeps only rows with nonzero VAT that are not fully allocated. A document with
                ' no allocation row gets -1 from ISNULL and is kept. An allocation row with a zero
                ' unallocated amount is excluded.
                If OptionsForm.chkShowUnallocOnly.Checked Then strSQL = strSQL & " AND (tblTax.decVAT <> 0 AND ISNULL(tblTaxAllocations.decUnAllocatedAmt, -1) <> 0)"
                strSQL = strSQL & " ORDER BY tblTax.intType, tblTax.dteJournalDate"


                ' The With block only shortens the reads of the date pickers below.
                With OptionsForm

                    myCommand.CommandText = strSQL
                    myCommand.Parameters.AddWithValue("@SQStart", .dtpStart.Value)
                    myCommand.Parameters.AddWithValue("@SQFinish", .dtpFinish.Value)

                    Using dr As SqlDataReader = myCommand.ExecuteReader()

                        While dr.Read()
                            Dim dr1 As DataRow
                            dr1 = ds.tblTax.Rows.Add()
                            dr1.Item(0) = CInt(dr(0))
                            dr1.Item(1) = CDate(dr(1))
                            dr1.Item(2) = CStr(dr(2))
                            dr1.Item(3) = CStr(dr(3))
                            dr1.Item(4) = CDec(dr(4))
                            dr1.Item(5) = CDec(dr(5))
                            dr1.Item(6) = CDec(dr(6))
                            dr1.Item(7) = CInt(dr(7))
                            dr1.Item(8) = CStr(dr(8))
                        End While

                        dr.Close()

                    End Using

                End With

                ' As in the detail branch, an empty result cancels the report through the Catch
                ' block.
                If ds.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                If Me.OptionsForm.chkDisplayNames.Checked = True Then


                    ' Here the lookup name is column 3 unchanged. Modules 1, 3 and 4 use the
                    ' vendor description and module 2 the customer description. Any other module
                    ' leaves strName empty and is skipped by the check below.
                    For Each tbl As DataRow In ds.tblTax.Rows
                        Dim tmp As String = CStr(tbl(3))

                        Dim strName As String = ""
                        If CInt(tbl(7)) = 1 Or CInt(tbl(7)) = 3 Or CInt(tbl(7)) = 4 Then 'A=30|1|3|Purchases|4|Debit Note|5|Tax Adj
                            strName = "SELECT strVendDesc FROM tblVendors WHERE strVendName = @SQstrVendCust"
                        ElseIf CInt(tbl(7)) = 2 Then 'A=30|2|6|Sales|7|Credit Note|8|Tax Adj
                            strName = "SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQstrVendCust"
                        End If

                        If strName <> "" Then

                            Dim cmdHead As New SqlCommand(strName, mSystemVariables.cn)
                            cmdHead.Parameters.AddWithValue("@SQstrVendCust", tmp)
                            ' When found, the description is appended after " - " to the stored
                            ' name in column 3.
                            Using dr As SqlDataReader = cmdHead.ExecuteReader()
                                If dr.HasRows Then
                                    dr.Read()
                                    tbl(3) = CStr(tbl(3)) + " - " + dr(0)
                                End If
                                dr.Close()
                            End Using
                        End If
                    Next
                End If


                Me.aReportG.DsTaxDetailInv1.Merge(ds)

                Me.aReportG.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' The title differs from the detail report so the two layouts can be told apart in
                ' the viewer and in exports.
                Dim strReportName As String = "Tax Detail (Grouped by Invoice) " & Format(Me.OptionsForm.dtpStart.Value, "SHORT DATE") & " to " & Format(Me.OptionsForm.dtpFinish.Value, "SHORT DATE")
                Me.aReportG.ReportTitle.Value = strReportName
                Me.aReportG.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                Me.aReportG.Footer.Value = mSystemVariables.PL_ReportFooter

                Me.Viewer1.LoadDocument(Me.aReportG)

            Else

                ' The by-code summary keeps the tax code as its own column. The plain summary
                ' merges all codes that share a tax name.
                If OptionsForm.chkTaxCodes.Checked = True Then

                    Me.aReportTC = New arTaxSummaryCodes
                    Dim ds As New dsTaxSumCodes


                    Dim myCommand As New SqlClient.SqlCommand
                    myCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    myCommand.Connection = mSystemVariables.cn
                    ' Sums the three amounts per tax name, code, status, refundable flag and type
                    ' within the inclusive date range. This query reads neither the tax code
                    ' selection list nor the zero-amount condition.
                    myCommand.CommandText = "SELECT tblTaxDT.strTaxName, tblTaxDT.strTaxCode, tblTaxDT.intStatus, tblTaxDT.bitRefundable, tblTaxDT.intType, SUM(tblTaxDT.decAmtSubTax), SUM(tblTaxDT.decTaxAmt), SUM(tblTaxDT.decTotOthTax) FROM tblTax INNER JOIN tblTaxDT ON tblTax.lngTaxID = tblTaxDT.lngTaxID WHERE dteJournalDate >= @SQStart AND dteJournalDate <= @SQFinish GROUP BY tblTaxDT.strTaxName, tblTaxDT.strTaxCode, tblTaxDT.intStatus, tblTaxDT.bitRefundable, tblTaxDT.intType ORDER BY tblTaxDT.strTaxName, tblTaxDT.strTaxCode, tblTaxDT.intStatus, tblTaxDT.bitRefundable, tblTaxDT.intType"

                    myCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    myCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                    Using dr As SqlDataReader = myCommand.ExecuteReader()

                        While dr.Read()
                            Dim dr1 As DataRow
                            dr1 = ds.tblTax.Rows.Add()
                            dr1.Item(0) = CStr(dr(0))
                            dr1.Item(1) = CStr(dr(1))
                            dr1.Item(2) = CInt(dr(2))
                            dr1.Item(3) = CBool(dr(3))
                            dr1.Item(4) = CInt(dr(4))
                            dr1.Item(5) = CDec(dr(5))
                            dr1.Item(6) = CDec(dr(6))
                            dr1.Item(7) = CDec(dr(7))
                        End While

                        dr.Close()

                    End Using

                    ' An empty summary is cancelled the same way as the other reports.
                    If ds.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                    Me.aReportTC.DsTaxSumCodes1.Merge(ds)

                    Me.aReportTC.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    Dim strReportName As String = "Tax Summary by Tax Code " & Format(Me.OptionsForm.dtpStart.Value, "SHORT DATE") & " to " & Format(Me.OptionsForm.dtpFinish.Value, "SHORT DATE")
                    Me.aReportTC.ReportTitle.Value = strReportName
                    Me.aReportTC.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    Me.aReportTC.Footer.Value = mSystemVariables.PL_ReportFooter

                    Me.Viewer1.LoadDocument(Me.aReportTC)

                Else
                    Me.aReport = New arTaxSummary
                    Dim ds As New dsTaxSum

                    Dim myCommand As New SqlClient.SqlCommand
                    myCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    myCommand.Connection = mSystemVariables.cn
                    Dim strSQL As String
                    ' Sums the amounts per tax name, status, refundable flag and type, so codes
                    ' that share a name are combined. It uses the same optional tax code filter as
                    ' the detail query.
                    strSQL = "SELECT tblTaxDT.strTaxName, tblTaxDT.intStatus, tblTaxDT.bitRefundable, tblTaxDT.intType, SUM(tblTaxDT.decAmtSubTax), SUM(tblTaxDT.decTaxAmt), SUM(tblTaxDT.decTotOthTax) FROM tblTax INNER JOIN tblTaxDT ON tblTax.lngTaxID = tblTaxDT.lngTaxID WHERE (dteJournalDate BETWEEN @SQStart AND @SQFinish) "
                    If OptionsForm.optAll.Checked = False Then

                        strSQL = strSQL & "AND tblTaxDT.strTaxCode IN ((SELECT DISTINCT * FROM dbo.fnSplitStringAsTable(@SQCriteria, ','))) "

                        Dim strTemp As String = String.Empty
                        For Each lsvRow As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            strTemp = strTemp & lsvRow.Text & ","
                        Next

                        strTemp = strTemp.TrimEnd(",")
                        myCommand.Parameters.AddWithValue("@SQCriteria", strTemp)
                    End If
                    ' This fragment starts without a space, which works because both the base
                    ' query and the filter clause end with one.
                    strSQL = strSQL & "GROUP BY tblTaxDT.strTaxName, tblTaxDT.intStatus, tblTaxDT.bitRefundable, tblTaxDT.intType ORDER BY tblTaxDT.strTaxName, tblTaxDT.bitRefundable, tblTaxDT.intStatus, tblTaxDT.intType"

                    myCommand.CommandText = strSQL
                    myCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    myCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                    Using dr As SqlDataReader = myCommand.ExecuteReader()

                        While dr.Read()
                            Dim dr1 As DataRow
                            dr1 = ds.tblTax.Rows.Add()
                            dr1.Item(0) = CStr(dr(0))
                            dr1.Item(1) = CInt(dr(1))
                            dr1.Item(2) = CBool(dr(2))
                            dr1.Item(3) = CInt(dr(3))
                            ' Type 2 sums are sign-flipped for display, so a type 2 total of
                            ' 150.00 is stored as -150.00 and other types keep their sign. The
                            ' same rule is applied to all three amount columns.
                            dr1.Item(4) = IIf(CInt(dr(3)) = 2, CDec(dr(4)) * -1, CDec(dr(4)))
                            dr1.Item(5) = IIf(CInt(dr(3)) = 2, CDec(dr(5)) * -1, CDec(dr(5)))
                            dr1.Item(6) = IIf(CInt(dr(3)) = 2, CDec(dr(6)) * -1, CDec(dr(6)))
                        End While

                        dr.Close()

                    End Using

                    If ds.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                    Me.aReport.DsTaxSum1.Merge(ds)

                    Me.aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    Dim strReportName As String = "Tax Summary " & Format(Me.OptionsForm.dtpStart.Value, "SHORT DATE") & " to " & Format(Me.OptionsForm.dtpFinish.Value, "SHORT DATE")
                    Me.aReport.ReportTitle.Value = strReportName
                    Me.aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    Me.aReport.Footer.Value = mSystemVariables.PL_ReportFooter

                    Me.Viewer1.LoadDocument(Me.aReport)

                End If

            End If

        Catch ex As Exception
            ' Shows the error and reopens the setup dialog so the options can be changed.
            ' Cancelling that dialog while the viewer has no pages closes this form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' A nonzero ConnectionState converts to True, so every state except Closed leads
                ' to Close. The connection is closed even if it was already open before this
                ' refresh. Errors while closing are ignored so they cannot hide the outcome above.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch ex As Exception
            End Try
        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' The email and export handlers for each format differ only in the third argument, True
        ' for email and False for export. The file title is the company name, " - ", and this
        ' form's caption.
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                 Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        ' Passes the viewer's current document, so whichever of the four reports was last loaded
        ' is the one exported.
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                 Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                 Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        ' Same PDF export as the email item, with the third argument set to False.
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                 Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                 Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                 Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Centres the form after the designer controls are created.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' Opens the source document for a clicked report link. The link text is split on ";": part 0
    ''' is the document id, part 1 the module number and part 3 a reference id, while part 2 is not
    ''' read. For example, "DOC1;5;X;42" gives document DOC1, module 5 and reference 42. A link with
    ''' fewer than four parts makes the indexing below fail.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink

        Dim strPaths() As String = e.HyperLink.Split(";")

        Dim strDocID As String = strPaths(0)
        ' The numeric module part is converted to the tax module enum that drives the Select Case.
        Dim intModule As Palladium.Common.Tax.modTxFunctions.PL_TaxModule = CInt(strPaths(1))
        Dim lngReference As Integer = CInt(strPaths(3))

        ' Module values with no matching Case open nothing.
        Select Case intModule

            Case Palladium.Common.Tax.modTxFunctions.PL_TaxModule.modPurchases
                Dim PI As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                PI.Show(Me)
                PI.LoadPI(strDocID)

            Case Palladium.Common.Tax.modTxFunctions.PL_TaxModule.modSales
                Dim SI As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                SI.Show(Me)
                SI.LoadInv(strDocID)

            Case Palladium.Common.Tax.modTxFunctions.PL_TaxModule.modPayments
                ' A positive reference opens that payment by id; the detail query sets this id
                ' only for "Discount Adj" rows. Zero opens the cash book batch by document id
                ' instead.
                If lngReference > 0 Then
                    Dim cp As New frmPayments
                    cp.Show(Me)
                    cp.LoadPY(lngReference, "")
                Else
                    Dim CB As New frmCashBookBatch
                    CB.Show(Me)
                    CB.LoadDocument(strDocID)
                End If

            Case Palladium.Common.Tax.modTxFunctions.PL_TaxModule.modReceipts
                ' Receipts follow the same rule: a positive id opens the receipt, and zero opens
                ' the cash book batch.
                If lngReference > 0 Then
                    Dim cr As New frmReceipts
                    cr.Show(Me)
                    cr.LoadRC(lngReference, "", False)
                Else
                    Dim CB As New frmCashBookBatch
                    CB.Show(Me)
                    CB.LoadDocument(strDocID)
                End If

            Case Palladium.Common.Tax.modTxFunctions.PL_TaxModule.modJournalEntries
                Dim jl As New frmJournalEntry
                jl.Show(Me)
                jl.LoadDocument(strDocID)

        End Select

    End Sub


End Class
End Namespace
