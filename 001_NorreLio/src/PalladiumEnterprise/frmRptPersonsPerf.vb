' Builds a salesperson performance report from invoice headers, invoice lines and
' inventory-tracking rows, for a chosen period and list of salespeople. An ordinary window gets
' its choices from the setup dialog through btnRedo. RefreshForm then runs one of five report
' kinds (summary, summary by category, detail, detail by category, or detail with shortage cost
' adjustments), fills a typed dataset and loads it into the viewer, and LoadReportToExport builds
' a second copy for the Excel exports. A window made with the five-argument constructor runs
' DrillDown for one salesperson instead, and Viewer1_HyperLink opens such windows or the document
' behind a row.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section


Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Two sets of report objects live side by side. The aReport fields feed the viewer and decide what
''' a link click does, while the Export fields are separately run copies that only the Excel
''' handlers use. The options that chose a report are read from OptionsForm while it is built, then
''' copied into the Shown and export fields, so later code does not have to read the dialog's
''' controls again.
''' </summary>
Public Class frmRptPersonsPerf

    ''' <summary>
    ''' Setup dialog kept after the first accepted run, so reopening it through btnRedo shows the
    ''' previous choices. It stays Nothing in a drill-down window and until a dialog is accepted.
    ''' RefreshForm treats Nothing as the cue to open the dialog, and LoadReportToExport and
    ''' RemovePageHeader read its option controls whenever blnDrillDown is False.
    ''' </summary>
    Private OptionsForm As frmRptPersonsPerfSetup
    ''' <summary>
    ''' Viewer report for the plain summary. This field and the next four hold the viewer report of
    ''' the last run: btnRedo clears all five before a new run, and the RefreshForm catch block
    ''' clears them after a failure. Viewer1_HyperLink tests them in the order aReport, aReportDT,
    ''' aReportG, aReportDTG to decide whether a click opens a drill-down window or a document.
    ''' btnRedo also closes the window on cancel when all five are Nothing.
    ''' </summary>
    Private aReport As arPersonsPerfSum
    ''' <summary>
    ''' Detailed report with one row per invoice, or per invoice and line salesperson in line-level
    ''' mode. DrillDown also builds it when blnGroupCat is False.
    ''' </summary>
    Private aReportDT As arPersonsPerf
    ''' <summary>
    ''' Detailed report with stock-shortage cost adjustments. Viewer1_HyperLink has no branch for
    ''' it.
    ''' </summary>
    Private aReportDTA As arPersonsPerfAdj
    ''' <summary>
    ''' Summary grouped by salesperson and category. Its links open drill-down windows, as aReport's
    ''' do.
    ''' </summary>
    Private aReportG As arPersonsPerfGSum
    ''' <summary>
    ''' Detailed report grouped by category, with one row per invoice line. DrillDown builds it when
    ''' blnGroupCat is True.
    ''' </summary>
    Private aReportDTG As arPersonsPerfG
    ''' <summary>
    ''' True only while the window was made by the five-argument constructor and no new run has been
    ''' accepted. Load, LoadReportToExport, RemovePageHeader and the Excel handlers branch on it,
    ''' and btnRedo sets it back to False before calling RefreshForm.
    ''' </summary>
    Private blnDrillDown As Boolean = False
    ''' <summary>
    ''' Drill-down inputs: category grouping, the salesperson to filter on, and the period. The
    ''' five-argument constructor sets them and DrillDown reads them. Viewer1_HyperLink overwrites
    ''' them on this form before passing them to the new window.
    ''' </summary>
    Private blnGroupCat As Boolean
    Private strSalesName As String
    Private dteStart As Date
    Private dteEnd As Date
    ''' <summary>
    ''' Chooses whether the salesperson filter and grouping use the per-line DTL.strSalesName (True)
    ''' or the invoice header's strSalesName (False). RefreshForm reloads it from optSPLineLevel on
    ''' every run, and a drill-down window gets it from its constructor, so a drill-down follows the
    ''' same level as the report it came from.
    ''' </summary>
    Private blnSPLineLevel As Boolean

    ''' <summary>
    ''' Page number within the export copy being run. LoadReportToExport resets it to 0 and
    ''' RemovePageHeader increments it on each PageStart, so it reads 1 on the first page.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Export copies, built and run by LoadReportToExport from the same dataset as the viewer
    ''' report but with wrapped text and trimmed page headers. Only the Excel handlers use them; the
    ''' PDF and Word handlers take Viewer1.Document instead.
    ''' </summary>
    Private aReportExport As arPersonsPerfSum
    Private aReportDTExport As arPersonsPerf
    Private aReportDTAExport As arPersonsPerfAdj
    Private aReportGExport As arPersonsPerfGSum
    Private aReportDTGExport As arPersonsPerfG
    ''' <summary>
    ''' Record which option set the current export copy was built from, captured at the end of
    ''' LoadReportToExport in an ordinary window. The Excel handlers pick the export field from
    ''' these rather than reading OptionsForm's controls again.
    ''' </summary>
    Private exportIsSummary As Boolean
    Private exportIsDetail As Boolean
    Private exportGroupCat As Boolean
    ''' <summary>
    ''' Period and grouping of the report now on screen, set only after a run finishes without an
    ''' exception. Viewer1_HyperLink hands them to the drill-down window, so a link click uses the
    ''' period that produced the visible report.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownGroupCat As Boolean

    ''' <summary>
    ''' Used for an ordinary report window. blnDrillDown keeps its False default, so Load calls
    ''' RefreshForm, which finds OptionsForm is Nothing and opens the setup dialog.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Used for a drill-down window. Setting blnDrillDown makes Load call DrillDown with these
    ''' values, and OptionsForm stays Nothing. StartDate and EndDate go straight into the BETWEEN
    ''' parameters, so both ends of the period are included.
    ''' </summary>
    Public Sub New(ByVal GroupCat As Boolean, ByVal SalesName As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal SPLineLevel As Boolean)
        InitializeComponent()
        CenterToScreen()

        blnDrillDown = True
        blnGroupCat = GroupCat
        strSalesName = SalesName
        dteStart = StartDate
        dteEnd = EndDate
        blnSPLineLevel = SPLineLevel
    End Sub

    ''' <summary>
    ''' Drops the viewer report references, disposes the viewer and forces a garbage collection as
    ''' the window closes. Any exception raised during this cleanup is swallowed, so it does not
    ''' reach the closing event's caller.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then aReport = Nothing
            If aReportDT IsNot Nothing Then aReportDT = Nothing
            If aReportDTA IsNot Nothing Then aReportDTA = Nothing
            If aReportG IsNot Nothing Then aReportG = Nothing
            If aReportDTG IsNot Nothing Then aReportDTG = Nothing

            Viewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Brings the main window forward, restoring it first if it is minimised. This report window
    ''' stays open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Opens the setup dialog modally over this window and starts a fresh run on OK. RefreshForm
    ''' calls this through PerformClick, both when no options exist yet and after a failure, and
    ''' this method calls RefreshForm on OK. The two therefore repeat until a run succeeds or the
    ''' user cancels.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim FRMDebtReport As frmRptPersonsPerfSetup

        ' Reusing the stored dialog keeps the previous selections, and a new dialog is made only
        ' before the first accepted run. FRMDebtReport goes into OptionsForm only when the dialog
        ' returns OK, so a dialog cancelled on its first showing is discarded.
        If OptionsForm Is Nothing Then
            FRMDebtReport = New frmRptPersonsPerfSetup
        Else
            FRMDebtReport = OptionsForm
        End If

        If FRMDebtReport.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' When the dialog is cancelled before any report has been accepted, when the viewer
            ' holds no pages, or when the last run failed and left no report behind the pages,
            ' the window closes instead of staying open.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Or (aReport Is Nothing And aReportDT Is Nothing And aReportDTA Is Nothing And aReportG Is Nothing And aReportDTG Is Nothing) Then Me.Close()
        Else

            ' The old viewer reports must be cleared before the run. Viewer1_HyperLink acts on the
            ' first field that is not Nothing, so a stale aReport left from a summary run would
            ' make links in a new detail report open drill-down windows instead of invoices.
            ' Errors during the clearing are swallowed.
            Try
                If aReport IsNot Nothing Then aReport = Nothing
                If aReportDT IsNot Nothing Then aReportDT = Nothing
                If aReportDTA IsNot Nothing Then aReportDTA = Nothing
                If aReportG IsNot Nothing Then aReportG = Nothing
                If aReportDTG IsNot Nothing Then aReportDTG = Nothing

                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

            ' The dialog must be stored before RefreshForm runs, because RefreshForm would
            ' otherwise see Nothing and open the dialog again. Resetting blnDrillDown turns a
            ' drill-down window into an ordinary one, so the export and page-header code then
            ' follow OptionsForm.
            OptionsForm = FRMDebtReport
            blnDrillDown = False
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Chooses between the dialog-driven run and the constructor-driven drill-down. Both paths end
    ''' either with the viewer loaded or with the setup dialog shown after an error.
    ''' </summary>
    Private Sub frmRptPersonsPerf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If blnDrillDown = False Then
            RefreshForm()
        Else
            DrillDown()
        End If
    End Sub

    ''' <summary>
    ''' Runs the report chosen in OptionsForm. For each report kind it builds SQL with the period
    ''' and the selected salespeople as parameters, reads rows by column position into the matching
    ''' typed dataset, and rejects an empty result. It then builds the export copy, merges the rows
    ''' into a new viewer report, sets that report's header values and loads it into Viewer1.
    ''' </summary>
    Public Sub RefreshForm()

        ' With no stored options, the run is handed to btnRedo, which shows the dialog and calls
        ' back into this method on OK. Exit Sub stops this call from going on with no options.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection cn is opened only if it is not already open, and the Finally
            ' block closes it after every run, whether the run succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Reloaded on each run, so the SQL branch below and any drill-down opened later from
            ' this report use the same salesperson level.
            blnSPLineLevel = OptionsForm.optSPLineLevel.Checked

            ' optSummary, optDetail or neither selects the report kind. Neither means the
            ' cost-adjusted detail, which has no category variant.
            If OptionsForm.optSummary.Checked Then
                If OptionsForm.chkGroupCat.Checked = False Then
                    aReport = New arPersonsPerfSum
                    ' A new dataset and command are made for each run, so parameters from an
                    ' earlier run cannot carry over into this command.
                    Dim dsPerf As dsPersonsPerfSum = New dsPersonsPerfSum
                    Dim cmdPerf As New SqlClient.SqlCommand
                    Dim StrSQL As String = ""

                    cmdPerf.CommandTimeout = PL_ReportTimeout
                    cmdPerf.Connection = cn

                    ' The line-level variant computes per-line values in the derived table Z, then
                    ' filters and groups on Z.strSalesName, so an invoice whose lines name
                    ' different salespeople is split between them. The header variant joins the
                    ' same invoice tables but filters and groups on the invoice header's
                    ' salesperson.
                    If blnSPLineLevel = True Then
                        ' For each invoice line, Revenue and COGS come from the tracking line with
                        ' the same intLineNo under the invoice's tracking record of module 2, when
                        ' such a row exists. Otherwise the line's own decLineTotExc and decCOGS
                        ' are used. TotalSales is the line total plus tax, or 0 when that sum is
                        ' NULL, and the outer query sums all of these per salesperson.
                        strSQL = "SELECT Z.strSalesName, " & _
                                "SUM(Z.TotalSales) AS TotalSales, " & _
                                "SUM(Z.Revenue) AS Revenue, " & _
                                "SUM(Z.COGS) AS COGS, " & _
                                "SUM(Z.GP) AS GP " & _
                                "FROM (SELECT ISNULL(DTL.strSalesName,'<< No Sales Person >>') AS strSalesName, " & _
                                "ISNULL(DTL.decLineTotExc + DTL.decLineTaxAmt,0) AS TotalSales, " & _
                                "ISNULL(tblInvTrackingDT.decRevenue, DTL.decLineTotExc) AS Revenue, " & _
                                "ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS COGS, " & _
                                "ISNULL(tblInvTrackingDT.decRevenue, DTL.decLineTotExc) - ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS GP " & _
                                "FROM tblInvoiceDoc AS MASTERTABLE " & _
                                "INNER JOIN tblInvoiceDocDT DTL ON MASTERTABLE.strInvDocID = DTL.strInvDocID " & _
                                "LEFT JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = MASTERTABLE.lngInvTrackID AND tblInvTracking.intModule = 2 " & _
                                "LEFT JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvTrackingDT.intLineNo = DTL.intLineNo " & _
                                "WHERE (MASTERTABLE.dteJournalDate BETWEEN @SQStart AND @SQEnd)) Z "

                        ' Each selected list item adds one OR term with its own parameter, named
                        ' from the item's Index. For items at indexes 0 and 3, the text becomes
                        ' (... = @SQRef0 OR ... = @SQRef3). Comparing through ISNULL with the
                        ' placeholder text lets a selected item whose text is << No Sales Person
                        ' >> match rows whose salesperson is NULL.
                        With OptionsForm
                            strSQL &= " WHERE ("
                            For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                                strSQL &= "ISNULL(Z.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                                cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                            Next
                            ' Mid$ keeps all but the last four characters, which removes the
                            ' trailing " OR " left by the loop before the bracket is closed.
                            strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                        End With

                        ' Grouping on the placeholder-filled name puts all lines without a
                        ' salesperson into a single row.
                        strSQL &= " GROUP BY Z.strSalesName ORDER BY Z.strSalesName"

                    Else
                        ' TotalSales is a correlated subquery over tblInvoiceDoc alone, summing
                        ' decTotal for invoices in the period that have the same header
                        ' salesperson. Taking it from the joined rows would repeat each header
                        ' total once per invoice line. Both sides go through ISNULL(...,'') so
                        ' invoices with no salesperson are totalled together, and the unaliased
                        ' column is read by position as reader(1).
                        strSQL = "SELECT ISNULL(MASTERTABLE.strSalesName,'<< No Sales Person >>') AS strSalesName, " & _
                                "ISNULL((SELECT SUM(decTotal) AS TotalSales FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND ISNULL(strSalesName,'') = ISNULL(MASTERTABLE.strSalesName,'')),0), " & _
                                "SUM(DTL.decLineTotExc) AS Revenue, " & _
                                "SUM(DTL.decCOGS) AS COGS, " & _
                                "SUM(DTL.decLineTotExc) - SUM(DTL.decCOGS) AS GP " & _
                                "FROM tblInvoiceDoc AS MASTERTABLE " & _
                                "INNER JOIN tblInvoiceDocDT DTL ON MASTERTABLE.strInvDocID = DTL.strInvDocID " & _
                                "WHERE (MASTERTABLE.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                        With OptionsForm
                            strSQL &= " AND ("
                            For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                                strSQL &= "ISNULL(MASTERTABLE.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                                cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                            Next
                            strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                        End With

                        strSQL &= " GROUP BY MASTERTABLE.strSalesName ORDER BY MASTERTABLE.strSalesName"
                    End If

                    cmdPerf.CommandText = strSQL
                    ' The period parameters are added after the name parameters. SqlClient binds
                    ' parameters by name, so the order of the Add calls does not matter.
                    cmdPerf.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmdPerf.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    ' Columns are read by position, so the SELECT list must stay in the order
                    ' name, total sales, revenue, COGS, GP. CDec on a database NULL throws, which
                    ' sends the run to the catch block.
                    Using reader As SqlClient.SqlDataReader = cmdPerf.ExecuteReader
                        While reader.Read
                            ' Rows.Add with no values creates and appends an empty row, which is
                            ' then filled column by column.
                            Dim NewRow As DataRow = dsPerf.tblPersons.Rows.Add
                            NewRow.Item(0) = CStr(reader(0))
                            NewRow.Item(1) = CDec(reader(1))
                            NewRow.Item(2) = CDec(reader(2))
                            NewRow.Item(3) = CDec(reader(3))
                            NewRow.Item(4) = CDec(reader(4))
                            ' Column 5 is the margin percentage, (1 - COGS / Revenue) * 100. For
                            ' example, revenue 200 and COGS 150 give (1 - 0.75) * 100 = 25. Zero
                            ' revenue gives 0 instead, because Decimal division by zero throws.
                            ' Negative revenue is divided as it is.
                            If CDec(reader(2)) <> 0 Then
                                NewRow.Item(5) = (1 - (CDec(reader(3)) / (CDec(reader(2))))) * 100
                            Else
                                NewRow.Item(5) = 0D
                            End If
                        End While
                        reader.Close()
                    End Using

                    ' An empty result is raised as NoDataFoundException, so it takes the same path
                    ' as a query error: a message, then the setup dialog again.
                    If dsPerf.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    ' The export copy is built from dsPerf before the viewer report and from the
                    ' same rows, so the Excel output holds the same data as the screen.
                    LoadReportToExport(dsPerf)
                    ' Merge copies dsPerf's rows into the report's own dataset. The report's
                    ' header values are set afterwards from the company settings and the dialog's
                    ' period.
                    aReport.DsPersonsPerfSum1.Merge(dsPerf)
                    aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReport.StartDate.Value = OptionsForm.dtpStart.Value
                    aReport.EndDate.Value = OptionsForm.dtpFinish.Value
                    aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                    ' Hands the finished report to the viewer. The Shown values below are set only
                    ' if this line and everything before it succeed.
                    Viewer1.LoadDocument(aReport)
                Else
                    ' Category summary: the same revenue and cost rules as the plain summary, but
                    ' grouped by salesperson and part category, with no total-sales column.
                    aReportG = New arPersonsPerfGSum
                    Dim dsPerf As dsPersonsPerfGSum = New dsPersonsPerfGSum
                    Dim cmdPerf As New SqlClient.SqlCommand
                    Dim StrSQL As String = ""

                    cmdPerf.CommandTimeout = PL_ReportTimeout
                    cmdPerf.Connection = cn

                    If blnSPLineLevel = True Then
                        ' The INNER JOIN to tblInv on part number drops invoice lines whose part
                        ' number has no tblInv row, so these totals can differ from the plain
                        ' summary's for the same period. A NULL category becomes an empty string,
                        ' and all such lines group together.
                        strSQL = "SELECT Z.strSalesName, " & _
                                "Z.strCategory, " & _
                                "SUM(Z.Revenue), " & _
                                "SUM(Z.COGS), " & _
                                "SUM(Z.GP) " & _
                                "FROM (SELECT ISNULL(DTL.strSalesName,'<< No Sales Person >>') AS strSalesName, " & _
                                "ISNULL(tblInv.strCategory,'') AS strCategory, " & _
                                "ISNULL(tblInvTrackingDT.decRevenue, DTL.decLineTotExc) AS Revenue, " & _
                                "ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS COGS, " & _
                                "ISNULL(tblInvTrackingDT.decRevenue, DTL.decLineTotExc) - ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS GP " & _
                                "FROM tblInvoiceDoc " & _
                                "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                                "LEFT JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvoiceDoc.lngInvTrackID AND tblInvTracking.intModule = 2 " & _
                                "LEFT JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvTrackingDT.intLineNo = DTL.intLineNo " & _
                                "INNER JOIN tblInv ON DTL.strPartNumber = tblInv.strPartNumber " & _
                                "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)) Z "

                        With OptionsForm
                            strSQL &= " WHERE ("
                            For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                                strSQL &= "ISNULL(Z.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                                cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                            Next
                            strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                        End With

                        strSQL &= " GROUP BY Z.strSalesName, Z.strCategory ORDER BY Z.strSalesName, Z.strCategory"

                    Else
                        ' Header-level category variant. It filters on the invoice header's
                        ' salesperson but sums invoice-line values directly, with no
                        ' tracking-table fallback.
                        strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'<< No Sales Person >>') AS strSalesName, " & _
                                "ISNULL(tblInv.strCategory,'') AS strCategory, " & _
                                "SUM(DTL.decLineTotExc), " & _
                                "SUM(DTL.decCOGS), " & _
                                "SUM(DTL.decLineTotExc) - SUM(DTL.decCOGS) AS GP " & _
                                "FROM tblInvoiceDoc " & _
                                "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                                "INNER JOIN tblInv ON DTL.strPartNumber = tblInv.strPartNumber " & _
                                "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                        With OptionsForm
                            strSQL &= " AND ("
                            For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                                strSQL &= "ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                                cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                            Next
                            strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                        End With

                        strSQL &= " GROUP BY tblInvoiceDoc.strSalesName, tblInv.strCategory ORDER BY tblInvoiceDoc.strSalesName, tblInv.strCategory"
                    End If

                    cmdPerf.CommandText = strSQL
                    cmdPerf.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmdPerf.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    Using reader As SqlClient.SqlDataReader = cmdPerf.ExecuteReader
                        While reader.Read
                            ' Column 1 holds the category where the plain summary has total sales,
                            ' which leaves revenue and COGS at reader positions 2 and 3, so the
                            ' margin formula is unchanged.
                            Dim NewRow As DataRow = dsPerf.tblPersons.Rows.Add
                            NewRow.Item(0) = CStr(reader(0))
                            NewRow.Item(1) = CStr(reader(1))
                            NewRow.Item(2) = CDec(reader(2))
                            NewRow.Item(3) = CDec(reader(3))
                            NewRow.Item(4) = CDec(reader(4))
                            If CDec(reader(2)) <> 0 Then
                                NewRow.Item(5) = (1 - (CDec(reader(3)) / (CDec(reader(2))))) * 100
                            Else
                                NewRow.Item(5) = 0D
                            End If
                        End While
                        reader.Close()
                    End Using

                    If dsPerf.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    LoadReportToExport(dsPerf)
                    aReportG.DsPersonsPerfGSum1.Merge(dsPerf)
                    aReportG.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportG.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportG.EndDate.Value = OptionsForm.dtpFinish.Value
                    aReportG.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportG.ReportFooter.Value = mSystemVariables.PL_ReportFooter


                    Viewer1.LoadDocument(aReportG)
                End If
            ElseIf OptionsForm.optDetail.Checked Then
                If OptionsForm.chkGroupCat.Checked = False Then
                    ' Detailed report: one row per invoice, or per invoice and line salesperson in
                    ' line-level mode, with customer, date, totals and margin.
                    aReportDT = New arPersonsPerf
                    Dim dsPerf As dsPersonsPerf = New dsPersonsPerf
                    Dim cmdPerf As New SqlClient.SqlCommand
                    Dim StrSQL As String = ""

                    cmdPerf.CommandTimeout = PL_ReportTimeout
                    cmdPerf.Connection = cn

                    If blnSPLineLevel = True Then
                        ' Lines flagged bitDiscountTax count toward TotalSales but add 0 to
                        ' Revenue through the CASE, so GP excludes their amount while still
                        ' subtracting their COGS. The INNER JOIN to tblCustomers leaves out
                        ' invoices whose strCustName has no customer row.
                        strSQL = "SELECT Z.strSalesName, Z.strCustDesc, Z.dteJournalDate, Z.strInvDocID, Z.strCustName, " & _
                                "SUM(Z.TotalSales) AS TotalSales, SUM(Z.Revenue) AS Revenue, SUM(Z.COGS) AS COGS, SUM(Z.Revenue - Z.COGS) AS GP " & _
                                "FROM (SELECT ISNULL(DTL.strSalesName,'<< No Sales Person >>') AS strSalesName, tblCustomers.strCustDesc, " & _
                                "tblInvoiceDoc.dteJournalDate, " & _
                                "tblInvoiceDoc.strInvDocID, " & _
                                "tblInvoiceDoc.strCustName, " & _
                                "DTL.decLineTotExc + DTL.decLineTaxAmt AS TotalSales, " & _
                                "CASE WHEN DTL.bitDiscountTax = 0 THEN DTL.decLineTotExc ELSE 0 END AS Revenue, " & _
                                "ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS COGS " & _
                                "FROM tblInvoiceDoc " & _
                                "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                                "LEFT JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvoiceDoc.lngInvTrackID AND tblInvTracking.intModule = 2 " & _
                                "LEFT JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvTrackingDT.intLineNo = DTL.intLineNo " & _
                                "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                                "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)) Z "

                        With OptionsForm
                            strSQL &= " WHERE ("
                            For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                                strSQL &= "ISNULL(Z.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                                cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                            Next
                            strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                        End With

                        ' Grouping on invoice fields as well as Z.strSalesName gives one row per
                        ' invoice for each line salesperson. An invoice whose lines name two
                        ' salespeople appears once under each, with only that salesperson's lines
                        ' summed.
                        strSQL &= " GROUP BY Z.strSalesName, Z.strCustDesc, Z.strInvDocID, Z.dteJournalDate, Z.strCustName ORDER BY Z.strSalesName, Z.dteJournalDate, Z.strInvDocID"

                    Else
                        ' Header variant: TotalSales is the header decTotal and Revenue is the
                        ' header's decSubTotal plus decDiscAmt, while COGS is the sum of the
                        ' invoice's lines. The customer description comes from a scalar subquery,
                        ' so an invoice with no matching customer row still appears, with a NULL
                        ' description.
                        strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'<< No Sales Person >>') AS strSalesName, " & _
                                "(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName), " & _
                                "tblInvoiceDoc.dteJournalDate, " & _
                                "tblInvoiceDoc.strInvDocID, " & _
                                "tblInvoiceDoc.strCustName, " & _
                                "tblInvoiceDoc.decTotal AS TotalSales, " & _
                                "(tblInvoiceDoc.decSubTotal + tblInvoiceDoc.decDiscAmt) AS Revenue, " & _
                                "SUM(DTL.decCOGS) AS COGS, " & _
                                "(tblInvoiceDoc.decSubTotal + tblInvoiceDoc.decDiscAmt) - SUM(DTL.decCOGS) AS GP " & _
                                "FROM tblInvoiceDoc " & _
                                "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                                "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                        With OptionsForm
                            strSQL &= " AND ("
                            For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                                strSQL &= "ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                                cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                            Next
                            strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                        End With

                        ' The header money columns must be in the GROUP BY because they are
                        ' selected without aggregation. Each has one value per invoice, so the
                        ' grouping still gives one row per invoice.
                        strSQL &= " GROUP BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.dteJournalDate, " & _
                                "tblInvoiceDoc.strCustName, tblInvoiceDoc.decTotal, tblInvoiceDoc.decSubTotal, tblInvoiceDoc.decDiscAmt " & _
                                "ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                    End If

                    cmdPerf.CommandText = strSQL
                    cmdPerf.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmdPerf.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    Using reader As SqlClient.SqlDataReader = cmdPerf.ExecuteReader
                        While reader.Read
                            Dim NewRow As DataRow = dsPerf.tblPersons.Rows.Add
                            NewRow.Item(0) = CStr(reader(0))
                            ' The dataset's column order differs from the SELECT. The date (reader
                            ' 2) comes first after the name, then the document number (reader 3),
                            ' then the customer text, into which the description (reader 1) is
                            ' folded.
                            NewRow.Item(1) = CDate(reader(2))
                            NewRow.Item(2) = CStr(reader(3))
                            ' Customer name and description are joined by a space. With a NULL
                            ' description the name keeps a trailing space, so C100 becomes "C100
                            ' ".
                            NewRow.Item(3) = CStr(reader(4)) & " " & If(reader.IsDBNull(1), "", CStr(reader(1)))
                            NewRow.Item(4) = CDec(reader(5))
                            NewRow.Item(5) = CDec(reader(6))
                            NewRow.Item(6) = CDec(reader(7))
                            NewRow.Item(7) = CDec(reader(8))
                            ' The margin goes in column 8, computed from revenue at reader 6 and
                            ' COGS at reader 7, with the same zero-revenue rule as the summaries.
                            If CDec(reader(6)) <> 0 Then
                                NewRow.Item(8) = (1 - (CDec(reader(7)) / (CDec(reader(6))))) * 100
                            Else
                                NewRow.Item(8) = 0D
                            End If
                        End While
                        reader.Close()
                    End Using

                    If dsPerf.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    LoadReportToExport(dsPerf)
                    aReportDT.DsPersonsPerf1.Merge(dsPerf)
                    aReportDT.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportDT.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDT.EndDate.Value = OptionsForm.dtpFinish.Value
                    aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                    Viewer1.LoadDocument(aReportDT)
                Else
                    ' Category detail: one row per invoice line, tagged with the part's category,
                    ' so margins here are per line.
                    aReportDTG = New arPersonsPerfG
                    Dim dsPerf As dsPersonsPerfG = New dsPersonsPerfG
                    Dim cmdPerf As New SqlClient.SqlCommand
                    Dim StrSQL As String = ""

                    cmdPerf.CommandTimeout = PL_ReportTimeout
                    cmdPerf.Connection = cn

                    If blnSPLineLevel = True Then
                        ' There is no GROUP BY, so each invoice line in the period is its own row.
                        ' The INNER JOINs to tblCustomers and tblInv drop lines whose customer or
                        ' part has no row there. Revenue is the line's decLineTotExc with no
                        ' tracking fallback, while COGS prefers the tracking line.
                        strSQL = "SELECT Z.strSalesName, Z.strCategory, Z.strCustDesc, Z.dteJournalDate, Z.strInvDocID, Z.strCustName, " & _
                                "Z.Revenue AS Revenue, Z.COGS AS COGS, Z.Revenue - Z.COGS AS GP " & _
                                "FROM (SELECT ISNULL(DTL.strSalesName,'<< No Sales Person >>') AS strSalesName, ISNULL(tblInv.strCategory,'') AS strCategory, tblCustomers.strCustDesc, " & _
                                "tblInvoiceDoc.dteJournalDate, " & _
                                "tblInvoiceDoc.strInvDocID, " & _
                                "tblInvoiceDoc.strCustName, " & _
                                "DTL.decLineTotExc AS Revenue, " & _
                                "ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS COGS " & _
                                "FROM tblInvoiceDoc " & _
                                "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                                "LEFT JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvoiceDoc.lngInvTrackID AND tblInvTracking.intModule = 2 " & _
                                "LEFT JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvTrackingDT.intLineNo = DTL.intLineNo " & _
                                "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                                "INNER JOIN tblInv ON DTL.strPartNumber = tblInv.strPartNumber " & _
                                "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)) Z "

                        With OptionsForm
                            strSQL &= " WHERE ("
                            For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                                strSQL &= "ISNULL(Z.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                                cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                            Next
                            strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                        End With

                        ' Rows are ordered by salesperson, category, customer and invoice, which
                        ' is the order the grouped layout receives them in.
                        strSQL &= " ORDER BY Z.strSalesName, Z.strCategory, Z.strCustName, Z.strInvDocID"

                    Else
                        ' Revenue and COGS both come from the detail line, so each row carries
                        ' only its own line's amounts.
                        strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'<< No Sales Person >>') AS strSalesName, " & _
                                "ISNULL(tblInv.strCategory,'') AS strCategory, " & _
                                "(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName), " & _
                                "tblInvoiceDoc.dteJournalDate, " & _
                                "tblInvoiceDoc.strInvDocID, " & _
                                "tblInvoiceDoc.strCustName, " & _
                                "DTL.decLineTotExc, " & _
                                "DTL.decCOGS, " & _
                                "DTL.decLineTotExc - DTL.decCOGS AS GP " & _
                                "FROM tblInvoiceDoc " & _
                                "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                                "INNER JOIN tblInv ON DTL.strPartNumber = tblInv.strPartNumber " & _
                                "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                        With OptionsForm
                            strSQL &= " AND ("
                            For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                                strSQL &= "ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                                cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                            Next
                            strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                        End With

                        strSQL &= " ORDER BY tblInvoiceDoc.strSalesName, tblInv.strCategory, tblInvoiceDoc.strCustName, tblInvoiceDoc.strInvDocID"
                    End If

                    cmdPerf.CommandText = strSQL
                    cmdPerf.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmdPerf.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    Using reader As SqlClient.SqlDataReader = cmdPerf.ExecuteReader
                        While reader.Read
                            Dim NewRow As DataRow = dsPerf.tblPersons.Rows.Add
                            NewRow.Item(0) = CStr(reader(0))
                            NewRow.Item(1) = CStr(reader(1))
                            NewRow.Item(2) = CDate(reader(3))
                            NewRow.Item(3) = CStr(reader(4))
                            ' Same mapping as the plain detail, shifted by one for the category:
                            ' date from reader 3, document from reader 4, customer text from
                            ' readers 5 and 2, and amounts from readers 6 to 8.
                            NewRow.Item(4) = CStr(reader(5)) & " " & If(reader.IsDBNull(2), "", CStr(reader(2)))
                            NewRow.Item(5) = CDec(reader(6))
                            NewRow.Item(6) = CDec(reader(7))
                            NewRow.Item(7) = CDec(reader(8))
                            If CDec(reader(6)) <> 0 Then
                                NewRow.Item(8) = (1 - (CDec(reader(7)) / (CDec(reader(6))))) * 100
                            Else
                                NewRow.Item(8) = 0D
                            End If
                        End While
                        reader.Close()
                    End Using

                    If dsPerf.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    LoadReportToExport(dsPerf)
                    aReportDTG.DsPersonsPerfG1.Merge(dsPerf)
                    aReportDTG.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportDTG.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDTG.EndDate.Value = OptionsForm.dtpFinish.Value
                    aReportDTG.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTG.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                    Viewer1.LoadDocument(aReportDTG)
                End If
            Else
                ' Cost-adjusted detail. It reads every sale line into clSale objects and loads the
                ' incoming stock per part for the period. It then walks the sales in query order
                ' and gives lines that were short of stock an extra cost at the incoming average
                ' cost, until that part's incoming quantity is used up.
                aReportDTA = New arPersonsPerfAdj
                Dim dsPerf As dsPersonsPerfAdj = New dsPersonsPerfAdj
                Dim cmdPerf As New SqlClient.SqlCommand
                Dim StrSQL As String = ""

                ' In-memory lists for the matching pass. Dataset rows are written only after each
                ' sale has been matched.
                Dim Sales As New clSales()
                Dim PurchAdjs As New clPurchAdjs()

                cmdPerf.CommandTimeout = PL_ReportTimeout
                cmdPerf.Connection = cn

                If blnSPLineLevel = True Then
                    ' TotalShort is worked out from the tracking line. Rows with bitNegTrans 0 or
                    ' a positive decQty give 0. decQty -5 with decOnHand 10 gives 0, because -5 +
                    ' 10 > 0, while decQty -5 with decOnHand 0 reaches the decOnHand <= 0 branch
                    ' and gives 5. Lines with no tracking row get 0 through the outer ISNULL, and
                    ' QtySold is the quantity negated.
                    strSQL = "SELECT Z.strSalesName, Z.dteJournalDate, Z.strInvDocID, Z.strPartNumber, " & _
                            "Z.QtySold, Z.OnHand, Z.TotalShort, Z.Revenue AS Revenue, Z.COGS AS COGS, Z.Revenue - Z.COGS AS GP " & _
                            "FROM (SELECT ISNULL(DTL.strSalesName,'<< No Sales Person >>') AS strSalesName, " & _
                            "tblInvoiceDoc.dteJournalDate, " & _
                            "tblInvoiceDoc.strInvDocID, " & _
                            "DTL.strPartNumber, " & _
                            "ISNULL(tblInvTrackingDT.decQty, DTL.decQty) * -1 AS QtySold, " & _
                            "ISNULL(tblInvTrackingDT.decOnHand, 0) AS OnHand, " & _
                            "ISNULL(CASE " & _
                            "WHEN tblInvTrackingDT.bitNegTrans = 0 THEN 0 " & _
                            "WHEN tblInvTrackingDT.decQty > 0 THEN 0 " & _
                            "WHEN tblInvTrackingDT.decQty + tblInvTrackingDT.decOnHand > 0 THEN 0 " & _
                            "WHEN tblInvTrackingDT.decOnHand <= 0 THEN tblInvTrackingDT.decQty * -1 " & _
                            "ELSE tblInvTrackingDT.decQty + tblInvTrackingDT.decOnHand END, 0) AS TotalShort, " & _
                            "DTL.decLineTotExc AS Revenue, " & _
                            "ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS COGS " & _
                            "FROM tblInvoiceDoc " & _
                            "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                            "LEFT JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvoiceDoc.lngInvTrackID AND tblInvTracking.intModule = 2 " & _
                            "LEFT JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvTrackingDT.intLineNo = DTL.intLineNo " & _
                            "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)) Z "

                    With OptionsForm
                        strSQL &= " WHERE ("
                        For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                            strSQL &= "ISNULL(Z.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                            cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                        Next
                        strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                        strSQL &= ")"
                    End With

                    ' This order does more than set the display. The matching loop hands incoming
                    ' stock to sales in this order, so sales under the first salesperson name,
                    ' then the earlier dates and documents, are matched first.
                    strSQL &= " ORDER BY Z.strSalesName, Z.dteJournalDate, Z.strInvDocID"

                Else
                    ' Header-level variant. It filters on the header salesperson and, unlike the
                    ' line-level variant, takes Revenue from the tracking line when one exists.
                    ' The GP alias differs, but columns are read by position.
                    strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'<< No Sales Person >>') AS strSalesName, " & _
                            "tblInvoiceDoc.dteJournalDate, " & _
                            "tblInvoiceDoc.strInvDocID, " & _
                            "DTL.strPartNumber, " & _
                            "ISNULL(tblInvTrackingDT.decQty, DTL.decQty) * -1 AS QtySold, " & _
                            "ISNULL(tblInvTrackingDT.decOnHand, 0) AS OnHand, " & _
                            "ISNULL(CASE " & _
                            "WHEN tblInvTrackingDT.bitNegTrans = 0 THEN 0 " & _
                            "WHEN tblInvTrackingDT.decQty > 0 THEN 0 " & _
                            "WHEN tblInvTrackingDT.decQty + tblInvTrackingDT.decOnHand > 0 THEN 0 " & _
                            "WHEN tblInvTrackingDT.decOnHand <= 0 THEN tblInvTrackingDT.decQty * -1 " & _
                            "ELSE tblInvTrackingDT.decQty + tblInvTrackingDT.decOnHand END, 0) AS TotalShort, " & _
                            "ISNULL(tblInvTrackingDT.decRevenue, DTL.decLineTotExc), " & _
                            "ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS), " & _
                            "ISNULL(tblInvTrackingDT.decRevenue, DTL.decLineTotExc) - ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS GrossGP " & _
                            "FROM tblInvoiceDoc " & _
                            "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                            "LEFT JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvoiceDoc.lngInvTrackID AND tblInvTracking.intModule = 2 " & _
                            "LEFT JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvTrackingDT.intLineNo = DTL.intLineNo " & _
                            "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                    With OptionsForm
                        strSQL &= " AND ("
                        For Each NameItem As ListViewItem In .lvwNames.SelectedItems
                            strSQL &= "ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') = @SQRef" & NameItem.Index & " OR "
                            cmdPerf.Parameters.AddWithValue("@SQRef" & NameItem.Index, NameItem.Text)
                        Next
                        strSQL = Mid$(strSQL, 1, Len(strSQL) - 4)
                        strSQL &= ")"
                    End With

                    strSQL &= " ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                End If

                cmdPerf.CommandText = strSQL
                cmdPerf.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmdPerf.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' Values are assigned without explicit conversion, so each column must convert to
                ' its clSale field's type, and reader positions 0 to 9 must follow the SELECT
                ' list.
                Using reader As SqlClient.SqlDataReader = cmdPerf.ExecuteReader
                    While reader.Read
                        Dim NextSale As New clSale

                        NextSale.SalesPerson = reader(0)
                        NextSale.JournalDate = reader(1)
                        NextSale.DocNumber = reader(2)
                        NextSale.PartNumber = reader(3)
                        NextSale.QtySold = reader(4)
                        NextSale.QtyOnHand = reader(5)
                        NextSale.TotalShort = reader(6)
                        ' These starting values describe an unmatched sale: no matched quantity,
                        ' no adjustment, total COGS equal to COGS and adjusted GP equal to GP.
                        ' Sales that the matching pass does not adjust keep these values.
                        NextSale.TotalMatched = 0
                        NextSale.Revenue = reader(7)
                        NextSale.COGS = reader(8)
                        NextSale.GP = reader(9)
                        NextSale.COGSAdj = 0
                        NextSale.COGSTotal = reader(8)
                        NextSale.GPAdj = reader(9)

                        Sales.Add(NextSale)
                    End While
                    reader.Close()
                End Using

                ' Incoming stock per part in the period: tracking lines from modules other than 2
                ' that are flagged bitNegTrans and have a positive quantity. ValueIn is the summed
                ' decValue plus the summed decCOGS, and ISNULL turns an all-NULL sum into 0.
                Dim cmdPurchs As New SqlClient.SqlCommand("SELECT tblInvTrackingDT.strPartNumber, " & _
                                                            "ISNULL(SUM(tblInvTrackingDT.decQty),0), " & _
                                                            "ISNULL(SUM(tblInvTrackingDT.decValue) + SUM(tblInvTrackingDT.decCOGS),0) " & _
                                                            "FROM tblInvTracking " & _
                                                            "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                                            "WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                                            "AND (tblInvTracking.intModule <> 2) AND (tblInvTrackingDT.bitNegTrans = 1) AND (tblInvTrackingDT.decQty > 0) " & _
                                                            "GROUP BY tblInvTrackingDT.strPartNumber", cn)

                cmdPurchs.CommandTimeout = PL_ReportTimeout
                cmdPurchs.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmdPurchs.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Using reader As SqlClient.SqlDataReader = cmdPurchs.ExecuteReader
                    While reader.Read
                        ' Parts whose summed quantity is not above zero are skipped, so every
                        ' stored entry has QtyIn above zero and AvgCost never takes its zero
                        ' branch for these entries.
                        If CDec(reader(1)) > 0 Then
                            Dim NextPurchAdj As New clPurchAdj

                            NextPurchAdj.PartNumber = reader(0)
                            NextPurchAdj.QtyIn = reader(1)
                            NextPurchAdj.ValueIn = reader(2)
                            ' QtyRemaining starts at the full incoming quantity and is drawn down
                            ' as sales are matched, so stock matched to one sale is not offered to
                            ' a later one.
                            NextPurchAdj.QtyRemaining = reader(1)

                            PurchAdjs.Add(NextPurchAdj)
                        End If
                    End While
                End Using

                'Compute adjustments
                For Each CurSale As clSale In Sales
                    ' Only sales with a positive shortage look for incoming stock. The rest go
                    ' straight to the dataset with their starting values.
                    If CurSale.TotalShort > 0 Then
                        Dim PurchaseAdj As clPurchAdj = Nothing

                        ' Linear search for the first entry whose part number equals the sale's,
                        ' compared case-insensitively through CompareMethod.Text. The search stops
                        ' at that first match.
                        For i As Integer = 0 To PurchAdjs.Count - 1
                            If StrComp(PurchAdjs.Entry(i).PartNumber, CurSale.PartNumber, CompareMethod.Text) = 0 Then
                                PurchaseAdj = PurchAdjs.Entry(i)
                                Exit For
                            End If
                        Next

                        If PurchaseAdj IsNot Nothing Then
                            ' Whole shortage covered. With AvgCost 10.50, a shortage of 4 and 10
                            ' remaining, TotalMatched is 4 and COGSAdj is round(10.50 * 4, 2) =
                            ' 42.00. COGSTotal becomes COGS + 42.00 and GPAdj becomes Revenue -
                            ' COGSTotal, leaving 6 for later sales.
                            If PurchaseAdj.QtyRemaining >= CurSale.TotalShort Then
                                'All the short mateirals can be matched up
                                CurSale.TotalMatched = CurSale.TotalShort
                                CurSale.COGSAdj = Math.Round(PurchaseAdj.AvgCost * CurSale.TotalShort, 2)
                                CurSale.COGSTotal = CurSale.COGS + CurSale.COGSAdj
                                CurSale.GPAdj = CurSale.Revenue - CurSale.COGSTotal
                                'Update purchase adj
                                PurchaseAdj.QtyRemaining -= CurSale.TotalShort
                            ElseIf PurchaseAdj.QtyRemaining <> 0 Then
                                'Only some of the short mateirals can be matched up
                                CurSale.TotalMatched = PurchaseAdj.QtyRemaining
                                ' Partial cover. Continuing the example, a later shortage of 8
                                ' with 6 remaining matches 6, adds round(10.50 * 6, 2) = 63.00 and
                                ' leaves 0. A sale that finds 0 remaining takes neither branch and
                                ' keeps its unadjusted values.
                                CurSale.COGSAdj = Math.Round(PurchaseAdj.AvgCost * PurchaseAdj.QtyRemaining, 2)
                                CurSale.COGSTotal = CurSale.COGS + CurSale.COGSAdj
                                CurSale.GPAdj = CurSale.Revenue - CurSale.COGSTotal
                                'Update purchase adj
                                PurchaseAdj.QtyRemaining = 0
                            End If
                        End If
                    End If

                    'Add record
                    Dim NewRow As DataRow = dsPerf.tblPersons.Rows.Add
                    ' Every sale becomes a row, matched or not, in the order the sales query
                    ' returned them.
                    NewRow.Item(0) = CurSale.SalesPerson
                    NewRow.Item(1) = CurSale.JournalDate
                    NewRow.Item(2) = CurSale.DocNumber
                    NewRow.Item(3) = CurSale.PartNumber
                    NewRow.Item(4) = CurSale.QtySold
                    NewRow.Item(5) = CurSale.QtyOnHand
                    NewRow.Item(6) = CurSale.TotalShort
                    NewRow.Item(7) = CurSale.TotalMatched
                    NewRow.Item(8) = CurSale.Revenue
                    NewRow.Item(9) = CurSale.COGS
                    NewRow.Item(10) = CurSale.GP
                    NewRow.Item(11) = CurSale.COGSAdj
                    NewRow.Item(12) = CurSale.COGSTotal
                    NewRow.Item(13) = CurSale.GPAdj
                Next

                ' An empty sales result leaves Sales empty, so no rows are added and the same
                ' no-data exception is raised.
                If dsPerf.Tables(0).Rows.Count = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                LoadReportToExport(dsPerf)
                aReportDTA.DsPersonsPerfAdj1.Merge(dsPerf)
                aReportDTA.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportDTA.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDTA.EndDate.Value = OptionsForm.dtpFinish.Value
                aReportDTA.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDTA.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                Viewer1.LoadDocument(aReportDTA)
            End If
            ' Recorded last, after the viewer has accepted the report, so a failed run leaves the
            ' previous values in place for Viewer1_HyperLink.
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ShownGroupCat = OptionsForm.chkGroupCat.Checked


        Catch ex As Exception
            ' After any failure, including an empty result, the error is shown and the options
            ' dialog reopens. If the user cancels there, the window closes.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' With all five cleared, link clicks on whatever the viewer still shows match no
            ' branch in Viewer1_HyperLink.
            aReport = Nothing
            aReportDT = Nothing
            aReportDTA = Nothing
            aReportG = Nothing
            aReportDTG = Nothing
            btnRedo.PerformClick()
        Finally
            Try
                ' Closing is guarded on its own, so an error while closing does not escape from
                ' the Finally block.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub


    Public Sub DrillDown()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            If blnGroupCat = False Then
                aReportDT = New arPersonsPerf
                Dim dsPerf As dsPersonsPerf = New dsPersonsPerf
                Dim cmdPerf As New SqlClient.SqlCommand
                Dim StrSQL As String = ""

                cmdPerf.CommandTimeout = PL_ReportTimeout
                cmdPerf.Connection = cn

                If blnSPLineLevel = True Then
                    ' In line-level mode the drill-down filters on the per-line salesperson, as
                    ' the line-level detailed report does.
                    strSQL = "SELECT Z.strSalesName, Z.strCustDesc, Z.dteJournalDate, Z.strInvDocID, Z.strCustName, " & _
                            "SUM(Z.TotalSales) AS TotalSales, SUM(Z.Revenue) AS Revenue, SUM(Z.COGS) AS COGS, SUM(Z.Revenue - Z.COGS) AS GP " & _
                            "FROM (SELECT ISNULL(DTL.strSalesName,'<< No Sales Person >>') AS strSalesName, tblCustomers.strCustDesc, " & _
                            "tblInvoiceDoc.dteJournalDate, " & _
                            "tblInvoiceDoc.strInvDocID, " & _
                            "tblInvoiceDoc.strCustName, " & _
                            "DTL.decLineTotExc + DTL.decLineTaxAmt AS TotalSales, " & _
                            "CASE WHEN DTL.bitDiscountTax = 0 THEN DTL.decLineTotExc ELSE 0 END AS Revenue, " & _
                            "ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS COGS " & _
                            "FROM tblInvoiceDoc " & _
                            "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                            "LEFT JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvoiceDoc.lngInvTrackID AND tblInvTracking.intModule = 2 " & _
                            "LEFT JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvTrackingDT.intLineNo = DTL.intLineNo " & _
                            "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                            "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)) Z "

                    strSQL &= " WHERE (ISNULL(Z.strSalesName, '<< No Sales Person >>') = @SQRef)"
                    ' strSalesName is compared after ISNULL, so a drill-down from the << No Sales
                    ' Person >> row matches invoices or lines that have no salesperson.
                    cmdPerf.Parameters.AddWithValue("@SQRef", strSalesName)
                    strSQL &= " GROUP BY Z.strSalesName, Z.strCustDesc, Z.strInvDocID, Z.dteJournalDate, Z.strCustName ORDER BY Z.strSalesName, Z.dteJournalDate, Z.strInvDocID"
                Else
                    ' In header mode the drill-down filters on the invoice header salesperson, and
                    ' it inner-joins tblCustomers. Revenue here is decSubTotal without decDiscAmt.
                    strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'<< No Sales Person >>') AS strSalesName, tblCustomers.strCustDesc, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strCustName, tblInvoiceDoc.decTotal AS TotalSales, tblInvoiceDoc.decSubTotal AS Revenue, SUM(DTL.decCOGS) AS COGS, tblInvoiceDoc.decSubTotal - SUM(DTL.decCOGS) AS GP " & _
                            "FROM tblInvoiceDoc " & _
                            "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                            "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                            "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                    strSQL &= " AND (ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') = @SQRef)"
                    cmdPerf.Parameters.AddWithValue("@SQRef", strSalesName)
                    strSQL &= " GROUP BY tblInvoiceDoc.strSalesName, tblCustomers.strCustDesc, tblInvoiceDoc.strInvDocID, " & _
                                    "tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strCustName, tblInvoiceDoc.decTotal, tblInvoiceDoc.decSubTotal " & _
                                "ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                End If

                cmdPerf.CommandText = strSQL
                ' dteStart and dteEnd come from the constructor, which received the Shown period
                ' of the report that was clicked.
                cmdPerf.Parameters.AddWithValue("@SQStart", dteStart)
                cmdPerf.Parameters.AddWithValue("@SQEnd", dteEnd)

                ' Same positional mapping as RefreshForm's plain detail: date, document number,
                ' customer text, then amounts, with the margin in column 8.
                Using reader As SqlClient.SqlDataReader = cmdPerf.ExecuteReader
                    While reader.Read
                        Dim NewRow As DataRow = dsPerf.tblPersons.Rows.Add
                        NewRow.Item(0) = CStr(reader(0))
                        NewRow.Item(1) = CDate(reader(2))
                        NewRow.Item(2) = CStr(reader(3))
                        NewRow.Item(3) = CStr(reader(4)) & " " & If(reader.IsDBNull(1), "", CStr(reader(1)))
                        NewRow.Item(4) = CDec(reader(5))
                        NewRow.Item(5) = CDec(reader(6))
                        NewRow.Item(6) = CDec(reader(7))
                        NewRow.Item(7) = CDec(reader(8))
                        If CDec(reader(6)) <> 0 Then
                            NewRow.Item(8) = (1 - (CDec(reader(7)) / (CDec(reader(6))))) * 100
                        Else
                            NewRow.Item(8) = 0D
                        End If
                    End While
                    reader.Close()
                End Using

                If dsPerf.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                LoadReportToExport(dsPerf)
                aReportDT.DsPersonsPerf1.Merge(dsPerf)
                aReportDT.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = dteStart
                aReportDT.EndDate.Value = dteEnd
                aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter


                Viewer1.LoadDocument(aReportDT)
            Else
                aReportDTG = New arPersonsPerfG
                Dim dsPerf As dsPersonsPerfG = New dsPersonsPerfG
                Dim cmdPerf As New SqlClient.SqlCommand
                Dim StrSQL As String = ""

                cmdPerf.CommandTimeout = PL_ReportTimeout
                cmdPerf.Connection = cn

                If blnSPLineLevel = True Then
                    ' In line-level mode the drill-down filters on the per-line salesperson, as
                    ' the line-level detailed report does.
                    strSQL = "SELECT Z.strSalesName, Z.strCategory, Z.strCustDesc, Z.dteJournalDate, Z.strInvDocID, Z.strCustName, " & _
                            "Z.Revenue AS Revenue, Z.COGS AS COGS, Z.Revenue - Z.COGS AS GP " & _
                            "FROM (SELECT ISNULL(DTL.strSalesName,'<< No Sales Person >>') AS strSalesName, ISNULL(tblInv.strCategory,'') AS strCategory, tblCustomers.strCustDesc, " & _
                            "tblInvoiceDoc.dteJournalDate, " & _
                            "tblInvoiceDoc.strInvDocID, " & _
                            "tblInvoiceDoc.strCustName, " & _
                            "DTL.decLineTotExc AS Revenue, " & _
                            "ISNULL(tblInvTrackingDT.decCOGS, DTL.decCOGS) AS COGS " & _
                            "FROM tblInvoiceDoc " & _
                            "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                            "LEFT JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvoiceDoc.lngInvTrackID AND tblInvTracking.intModule = 2 " & _
                            "LEFT JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvTrackingDT.intLineNo = DTL.intLineNo " & _
                            "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                            "INNER JOIN tblInv ON DTL.strPartNumber = tblInv.strPartNumber " & _
                            "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)) Z "

                    strSQL &= " WHERE (ISNULL(Z.strSalesName, '<< No Sales Person >>') = @SQRef)"
                    cmdPerf.Parameters.AddWithValue("@SQRef", strSalesName)

                    strSQL &= " ORDER BY Z.strSalesName, Z.strCategory, Z.strCustName, Z.strInvDocID"
                Else
                    ' Header-level category drill-down. Unlike RefreshForm's matching branch, the
                    ' customer description comes from an INNER JOIN here, so invoices without a
                    ' customer row are left out.
                    strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'<< No Sales Person >>') AS strSalesName, ISNULL(tblInv.strCategory,'') AS strCategory, tblCustomers.strCustDesc, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strCustName, DTL.decLineTotExc, DTL.decCOGS, DTL.decLineTotExc - DTL.decCOGS AS GP " & _
                            "FROM tblInvoiceDoc " & _
                            "INNER JOIN tblInvoiceDocDT DTL ON tblInvoiceDoc.strInvDocID = DTL.strInvDocID " & _
                            "INNER JOIN tblInv ON DTL.strPartNumber = tblInv.strPartNumber " & _
                            "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                            "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                    strSQL &= " AND (ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') = @SQRef)"
                    cmdPerf.Parameters.AddWithValue("@SQRef", strSalesName)

                    strSQL &= " ORDER BY tblInvoiceDoc.strSalesName, tblInv.strCategory, tblInvoiceDoc.strCustName, tblInvoiceDoc.strInvDocID"
                End If

                cmdPerf.CommandText = strSQL
                cmdPerf.Parameters.AddWithValue("@SQStart", dteStart)
                cmdPerf.Parameters.AddWithValue("@SQEnd", dteEnd)

                Using reader As SqlClient.SqlDataReader = cmdPerf.ExecuteReader
                    While reader.Read
                        Dim NewRow As DataRow = dsPerf.tblPersons.Rows.Add
                        NewRow.Item(0) = CStr(reader(0))
                        NewRow.Item(1) = CStr(reader(1))
                        NewRow.Item(2) = CDate(reader(3))
                        NewRow.Item(3) = CStr(reader(4))
                        NewRow.Item(4) = CStr(reader(5)) & " " & If(reader.IsDBNull(2), "", CStr(reader(2)))
                        NewRow.Item(5) = CDec(reader(6))
                        NewRow.Item(6) = CDec(reader(7))
                        NewRow.Item(7) = CDec(reader(8))
                        If CDec(reader(6)) <> 0 Then
                            NewRow.Item(8) = (1 - (CDec(reader(7)) / (CDec(reader(6))))) * 100
                        Else
                            NewRow.Item(8) = 0D
                        End If
                    End While
                    reader.Close()
                End Using

                ' An empty drill-down raises the same no-data exception as RefreshForm, which
                ' leads to the message and then the setup dialog.
                If dsPerf.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                LoadReportToExport(dsPerf)
                aReportDTG.DsPersonsPerfG1.Merge(dsPerf)
                aReportDTG.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportDTG.StartDate.Value = dteStart
                aReportDTG.EndDate.Value = dteEnd
                aReportDTG.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDTG.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                Viewer1.LoadDocument(aReportDTG)
            End If


        Catch ex As Exception
            ' No report fields are cleared here. OptionsForm is Nothing in a drill-down window, so
            ' cancelling the dialog that btnRedo opens closes the window, while OK turns it into
            ' an ordinary report window.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sends the on-screen document, with its page headers intact, to the PDF exporter. The email
    ''' handlers pass True as the third argument where the matching export handlers pass False.
    ''' Every title is the company name, a dash, and the window caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel output uses the export copy instead of Viewer1.Document, so it has wrapped text and
    ''' the page header only on page 1. In an ordinary window the export snapshots pick the copy; in
    ''' a drill-down window blnGroupCat picks it, matching the two reports that DrillDown can build.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Excel.Click
        Dim RepTitle As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text)

        If blnDrillDown = False Then
            If exportIsSummary Then
                If exportGroupCat = False Then
                    clExportReports.arSectionExportToExcel(RepTitle, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                Else
                    'ONE PERIOD MULTI SALES PERSON SUMMARISED GROUPED BY CATEGORY
                    clExportReports.arSectionExportToExcel(RepTitle, aReportGExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                End If
            ElseIf exportIsDetail Then
                'DETAILED INVOICING REPORT BY PERSON
                If exportGroupCat = False Then
                    'ONE PERIOD MULTI SALES PERSON DETAILED
                    clExportReports.arSectionExportToExcel(RepTitle, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                Else
                    'ONE PERIOD MULTI SALES PERSON DETAILED GROUPED BY CATEGORY
                    clExportReports.arSectionExportToExcel(RepTitle, aReportDTGExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                End If
            Else
                ' Neither summary nor detail means the cost-adjusted copy, as in RefreshForm.
                clExportReports.arSectionExportToExcel(RepTitle, aReportDTAExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else
            ' In a drill-down window only the two detail copies can exist, and blnGroupCat tells
            ' which one LoadReportToExport built.
            If blnGroupCat = False Then
                clExportReports.arSectionExportToExcel(RepTitle, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(RepTitle, aReportDTGExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Word output, like PDF, takes the viewer's document rather than an export copy.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same as the PDF email handler, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Mirrors tsmEmail_Excel_Click branch for branch, passing False where that handler passes
    ''' True.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Excel.Click
        Dim RepTitle As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text)
        If blnDrillDown = False Then
            If exportIsSummary Then
                If exportGroupCat = False Then
                    clExportReports.arSectionExportToExcel(RepTitle, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                Else
                    'ONE PERIOD MULTI SALES PERSON SUMMARISED GROUPED BY CATEGORY
                    clExportReports.arSectionExportToExcel(RepTitle, aReportGExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                End If
            ElseIf exportIsDetail Then
                'DETAILED INVOICING REPORT BY PERSON
                If exportGroupCat = False Then
                    'ONE PERIOD MULTI SALES PERSON DETAILED
                    clExportReports.arSectionExportToExcel(RepTitle, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                Else
                    'ONE PERIOD MULTI SALES PERSON DETAILED GROUPED BY CATEGORY
                    clExportReports.arSectionExportToExcel(RepTitle, aReportDTGExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                End If
            Else
                clExportReports.arSectionExportToExcel(RepTitle, aReportDTAExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else
            If blnGroupCat = False Then
                clExportReports.arSectionExportToExcel(RepTitle, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(RepTitle, aReportDTGExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        End If
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Builds a second report of the kind just shown, merged from the same dataset, for Excel
    ''' output. Before running it, it sets word wrap on every TextBox and Label and attaches
    ''' RemovePageHeader, so the exported pages carry the Section2 header only on page 1.
    ''' RemovePageHeader is called while Run processes the pages, so it sees the same options and
    ''' flags that chose this copy.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset before the run so page counting for this copy starts at 1.
        reportPageCount = 0
        If blnDrillDown = False Then
            ' This branch mirrors RefreshForm's choice of report and reads OptionsForm when not in
            ' a drill-down. It must stay in step with RemovePageHeader, which casts the sender to
            ' the type chosen by the same checks.
            If OptionsForm.optSummary.Checked Then
                If OptionsForm.chkGroupCat.Checked = False Then
                    aReportExport = New arPersonsPerfSum
                    aReportExport.DsPersonsPerfSum1.Merge(dataSet)
                    aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportExport.EndDate.Value = OptionsForm.dtpFinish.Value
                    aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    'ok working is ok for labels
                    Dim TextX As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
                    Dim Label As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()
                    ' Every section's controls are visited, and those whose runtime type name is
                    ' TextBox or Label get WordWrap, so long values wrap inside their controls in
                    ' the export copy.
                    For x As Integer = 0 To aReportExport.Sections.Count - 1
                        For y As Integer = 0 To aReportExport.Sections.Item(x).Controls.Count - 1
                            If aReportExport.Sections.Item(x).Controls.Item(y).GetType().Name = "TextBox" Then
                                CType(aReportExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                            End If
                            If aReportExport.Sections.Item(x).Controls.Item(y).GetType().Name = "Label" Then
                                CType(aReportExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                            End If
                        Next
                    Next
                    ' RemovePageHeader is attached before Run, so it also fires for the first
                    ' page. The viewer reports never get this handler.
                    AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
                    ' Run lays out the pages now, while reportPageCount and OptionsForm still
                    ' match this copy.
                    aReportExport.Run()
                Else
                    ' Same preparation for the category summary copy.
                    aReportGExport = New arPersonsPerfGSum
                    aReportGExport.DsPersonsPerfGSum1.Merge(dataSet)
                    aReportGExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportGExport.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportGExport.EndDate.Value = OptionsForm.dtpFinish.Value
                    aReportGExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportGExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    'ok working is ok for labels
                    Dim TextX As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
                    Dim Label As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()
                    For x As Integer = 0 To aReportGExport.Sections.Count - 1
                        For y As Integer = 0 To aReportGExport.Sections.Item(x).Controls.Count - 1
                            If aReportGExport.Sections.Item(x).Controls.Item(y).GetType().Name = "TextBox" Then
                                CType(aReportGExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                            End If
                            If aReportGExport.Sections.Item(x).Controls.Item(y).GetType().Name = "Label" Then
                                CType(aReportGExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                            End If
                        Next
                    Next
                    AddHandler aReportGExport.PageStart, AddressOf RemovePageHeader
                    aReportGExport.Run()
                End If
            ElseIf OptionsForm.optDetail.Checked Then
                'DETAILED INVOICING REPORT BY PERSON
                If OptionsForm.chkGroupCat.Checked = False Then
                    ' Same preparation for the detail copy.
                    aReportDTExport = New arPersonsPerf
                    aReportDTExport.DsPersonsPerf1.Merge(dataSet)
                    aReportDTExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportDTExport.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDTExport.EndDate.Value = OptionsForm.dtpFinish.Value
                    aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    'ok working is ok for labels
                    Dim TextX As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
                    Dim Label As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()
                    For x As Integer = 0 To aReportDTExport.Sections.Count - 1
                        For y As Integer = 0 To aReportDTExport.Sections.Item(x).Controls.Count - 1
                            If aReportDTExport.Sections.Item(x).Controls.Item(y).GetType().Name = "TextBox" Then
                                CType(aReportDTExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                            End If
                            If aReportDTExport.Sections.Item(x).Controls.Item(y).GetType().Name = "Label" Then
                                CType(aReportDTExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                            End If
                        Next
                    Next
                    AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
                    aReportDTExport.Run()
                Else
                    ' Same preparation for the category detail copy.
                    aReportDTGExport = New arPersonsPerfG
                    aReportDTGExport.DsPersonsPerfG1.Merge(dataSet)
                    aReportDTGExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportDTGExport.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDTGExport.EndDate.Value = OptionsForm.dtpFinish.Value
                    aReportDTGExport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTGExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    'ok working is ok for labels
                    Dim TextX As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
                    Dim Label As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()
                    For x As Integer = 0 To aReportDTGExport.Sections.Count - 1
                        For y As Integer = 0 To aReportDTGExport.Sections.Item(x).Controls.Count - 1
                            If aReportDTGExport.Sections.Item(x).Controls.Item(y).GetType().Name = "TextBox" Then
                                CType(aReportDTGExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                            End If
                            If aReportDTGExport.Sections.Item(x).Controls.Item(y).GetType().Name = "Label" Then
                                CType(aReportDTGExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                            End If
                        Next
                    Next
                    AddHandler aReportDTGExport.PageStart, AddressOf RemovePageHeader
                    aReportDTGExport.Run()
                End If
            Else
                'shortages report
                aReportDTAExport = New arPersonsPerfAdj
                ' Same preparation for the cost-adjusted copy, which has no category variant.
                aReportDTAExport.DsPersonsPerfAdj1.Merge(dataSet)
                aReportDTAExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportDTAExport.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDTAExport.EndDate.Value = OptionsForm.dtpFinish.Value
                aReportDTAExport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDTAExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                'ok working is ok for labels
                Dim TextX As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
                Dim Label As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()
                For x As Integer = 0 To aReportDTAExport.Sections.Count - 1
                    For y As Integer = 0 To aReportDTAExport.Sections.Item(x).Controls.Count - 1
                        If aReportDTAExport.Sections.Item(x).Controls.Item(y).GetType().Name = "TextBox" Then
                            CType(aReportDTAExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                        End If
                        If aReportDTAExport.Sections.Item(x).Controls.Item(y).GetType().Name = "Label" Then
                            CType(aReportDTAExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                        End If
                    Next
                Next
                AddHandler aReportDTAExport.PageStart, AddressOf RemovePageHeader
                aReportDTAExport.Run()
            End If
            ' Snapshots the options behind this copy for the Excel handlers. The drill-down branch
            ' leaves these unchanged, because in a drill-down window those handlers use
            ' blnGroupCat.
            exportIsSummary = OptionsForm.optSummary.Checked
            exportIsDetail = OptionsForm.optDetail.Checked
            exportGroupCat = OptionsForm.chkGroupCat.Checked
        Else
            ' Drill-down copies use the constructor period rather than OptionsForm, which is
            ' Nothing in a drill-down window.
            If blnGroupCat = False Then
                'DRILL DOWN
                aReportDTExport = New arPersonsPerf
                aReportDTExport.DsPersonsPerf1.Merge(dataSet)
                aReportDTExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportDTExport.StartDate.Value = dteStart
                aReportDTExport.EndDate.Value = dteEnd
                aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                'ok working is ok for labels
                Dim TextX As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
                Dim Label As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()
                For x As Integer = 0 To aReportDTExport.Sections.Count - 1
                    For y As Integer = 0 To aReportDTExport.Sections.Item(x).Controls.Count - 1
                        If aReportDTExport.Sections.Item(x).Controls.Item(y).GetType().Name = "TextBox" Then
                            CType(aReportDTExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                        End If
                        If aReportDTExport.Sections.Item(x).Controls.Item(y).GetType().Name = "Label" Then
                            CType(aReportDTExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                        End If
                    Next
                Next
                AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
                aReportDTExport.Run()
            Else
                'DRILL DOWN GROUPED BY CATEGORY
                aReportDTGExport = New arPersonsPerfG
                aReportDTGExport.DsPersonsPerfG1.Merge(dataSet)
                aReportDTGExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportDTGExport.StartDate.Value = dteStart
                aReportDTGExport.EndDate.Value = dteEnd
                aReportDTGExport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDTGExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                'ok working is ok for labels
                Dim TextX As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
                Dim Label As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()
                For x As Integer = 0 To aReportDTGExport.Sections.Count - 1
                    For y As Integer = 0 To aReportDTGExport.Sections.Item(x).Controls.Count - 1
                        If aReportDTGExport.Sections.Item(x).Controls.Item(y).GetType().Name = "TextBox" Then
                            CType(aReportDTGExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                        End If
                        If aReportDTGExport.Sections.Item(x).Controls.Item(y).GetType().Name = "Label" Then
                            CType(aReportDTGExport.Sections.Item(x).Controls.Item(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                        End If
                    Next
                Next
                AddHandler aReportDTGExport.PageStart, AddressOf RemovePageHeader
                aReportDTGExport.Run()
            End If
        End If
    End Sub

    ''' <summary>
    ''' PageStart handler for the export copies. It counts pages and hides Section5 and the
    ''' ReportInfo1 control inside Section2 on every page. From page 2 on, it hides Section2
    ''' entirely. The type used for each cast follows the same option checks as LoadReportToExport.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1

        If blnDrillDown = False Then
            If OptionsForm.optSummary.Checked Then
                If OptionsForm.chkGroupCat.Checked = False Then
                    ' Visibility set here stays on the report object, so once Section2 is hidden
                    ' on page 2 it stays hidden for the remaining pages, while on page 1 it
                    ' remains visible.
                    If reportPageCount > 1 Then TryCast(sender, arPersonsPerfSum).Sections("Section2").Visible = False
                    TryCast(sender, arPersonsPerfSum).Sections("Section5").Visible = False
                    TryCast(sender, arPersonsPerfSum).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else
                    If reportPageCount > 1 Then TryCast(sender, arPersonsPerfGSum).Sections("Section2").Visible = False
                    TryCast(sender, arPersonsPerfGSum).Sections("Section5").Visible = False
                    TryCast(sender, arPersonsPerfGSum).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            ElseIf OptionsForm.optDetail.Checked Then
                If OptionsForm.chkGroupCat.Checked = False Then
                    If reportPageCount > 1 Then TryCast(sender, arPersonsPerf).Sections("Section2").Visible = False
                    TryCast(sender, arPersonsPerf).Sections("Section5").Visible = False
                    TryCast(sender, arPersonsPerf).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else
                    If reportPageCount > 1 Then TryCast(sender, arPersonsPerfG).Sections("Section2").Visible = False
                    TryCast(sender, arPersonsPerfG).Sections("Section5").Visible = False
                    TryCast(sender, arPersonsPerfG).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            Else
                If reportPageCount > 1 Then TryCast(sender, arPersonsPerfAdj).Sections("Section2").Visible = False
                TryCast(sender, arPersonsPerfAdj).Sections("Section5").Visible = False
                TryCast(sender, arPersonsPerfAdj).Sections("Section2").Controls("ReportInfo1").Visible = False
            End If
        Else
            ' In a drill-down window only the two detail report types are run, so blnGroupCat
            ' alone picks the cast.
            If blnGroupCat = False Then
                If reportPageCount > 1 Then TryCast(sender, arPersonsPerf).Sections("Section2").Visible = False
                TryCast(sender, arPersonsPerf).Sections("Section5").Visible = False
                TryCast(sender, arPersonsPerf).Sections("Section2").Controls("ReportInfo1").Visible = False
            Else
                If reportPageCount > 1 Then TryCast(sender, arPersonsPerfG).Sections("Section2").Visible = False
                TryCast(sender, arPersonsPerfG).Sections("Section5").Visible = False
                TryCast(sender, arPersonsPerfG).Sections("Section2").Controls("ReportInfo1").Visible = False
            End If
        End If
    End Sub

#Region "Drill Down to Specific Invoice"

    ''' <summary>
    ''' Handles link clicks in the viewer. On the two summary reports the link text is taken as a
    ''' salesperson name, and a new drill-down window opens for the period and grouping on screen.
    ''' On the two detail reports the link text is taken as a document number, and the job or
    ''' invoice opens. Clicks while aReportDTA is shown, or when every field is Nothing, do nothing.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As System.Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim frmNewReport As frmRptPersonsPerf

        If aReport IsNot Nothing Then
            ' These assignments also change this form's own drill-down fields. blnDrillDown stays
            ' False here, so this window's export code does not read them.
            blnGroupCat = ShownGroupCat
            strSalesName = e.HyperLink
            dteStart = ShownStart
            dteEnd = ShownFinish

            ' The new form takes the period, grouping and salesperson level of the report on screen,
            ' so its export and page-header logic follow blnGroupCat rather than this form's options.
            frmNewReport = New frmRptPersonsPerf(blnGroupCat, strSalesName, dteStart, dteEnd, blnSPLineLevel)
            frmNewReport.Show()

        ElseIf aReportDT IsNot Nothing Then
            'Added to make it possible to drill to finalised jobs.. we use the HyperLink to determine if it is a Job doc number
            If e.HyperLink.ToString.StartsWith("IJB") = True Then
                ' A link starting with IJB is handed to a finalised-jobs view model.
                ' LoadInvoiceJob is called on it before the job window is created and shown.
                Dim newCreateJobViewModel As New Global.Palladium.ViewModels.CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.FinalisedJobs, False)
                newCreateJobViewModel.DocNumberForNavigate = e.HyperLink.ToString
                newCreateJobViewModel.IsLoadingJob = True
                newCreateJobViewModel.LoadInvoiceJob(True)

                Dim newCreateJob As New Global.Palladium.Views.Workshop.CreateQuotation(newCreateJobViewModel)
                newCreateJob.Show()
            Else
                Dim frmInv As frmSales

                ' Any other link opens a sales invoice window and then asks it to load that
                ' document number. The window is shown before LoadInv runs.
                frmInv = New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                frmInv.Show()
                frmInv.LoadInv(e.HyperLink)
            End If
        ElseIf aReportG IsNot Nothing Then
            ' Same drill-down as for aReport. Here ShownGroupCat is True, because aReportG is
            ' built only with chkGroupCat checked, so the new window builds the category detail.
            blnGroupCat = ShownGroupCat
            strSalesName = e.HyperLink
            dteStart = ShownStart
            dteEnd = ShownFinish

            frmNewReport = New frmRptPersonsPerf(blnGroupCat, strSalesName, dteStart, dteEnd, blnSPLineLevel)
            frmNewReport.Show()

        ElseIf aReportDTG IsNot Nothing Then
            'Added to make it possible to drill to finalised jobs.. we use the HyperLink to determine if it is a Job doc number
            If e.HyperLink.ToString.StartsWith("IJB") = True Then
                Dim newCreateJobViewModel As New Global.Palladium.ViewModels.CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.FinalisedJobs, False)
                newCreateJobViewModel.DocNumberForNavigate = e.HyperLink.ToString
                newCreateJobViewModel.IsLoadingJob = True
                newCreateJobViewModel.LoadInvoiceJob(True)

                Dim newCreateJob As New Global.Palladium.Views.Workshop.CreateQuotation(newCreateJobViewModel)
                newCreateJob.Show()
            Else
                Dim frmInv As frmSales

                frmInv = New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                frmInv.Show()
                frmInv.LoadInv(e.HyperLink)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Typed list of sale lines over CollectionBase. Add and the default indexer cast to and from
    ''' clSale, and For Each enumerates the inner list in insertion order.
    ''' </summary>
    Private Class clSales
        Inherits CollectionBase
        Friend Sub Add(ByVal Entry As clSale)
            InnerList.Add(Entry)
        End Sub
        Friend Default ReadOnly Property Entry(ByVal Index As Integer) As clSale
            Get
                Return CType(Me.InnerList.Item(Index), clSale)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' One sale line during the adjustment pass. The first values come from the sales query.
    ''' TotalMatched, COGSAdj, COGSTotal and GPAdj start as unmatched values and are replaced when
    ''' incoming stock is matched.
    ''' </summary>
    Private Class clSale
        Friend SalesPerson As String
        Friend JournalDate As Date
        Friend DocNumber As String
        Friend PartNumber As String
        Friend QtySold As Decimal
        Friend QtyOnHand As Decimal
        ''' <summary>
        ''' Quantity short of stock for this line, from the TotalShort column. Only values above
        ''' zero take part in matching.
        ''' </summary>
        Friend TotalShort As Decimal
        Friend TotalMatched As Decimal
        Friend Revenue As Decimal
        Friend COGS As Decimal
        Friend GP As Decimal
        ''' <summary>
        ''' COGSAdj is the rounded extra cost, COGSTotal is COGS plus that cost, and GPAdj is
        ''' Revenue minus COGSTotal.
        ''' </summary>
        Friend COGSAdj As Decimal
        Friend COGSTotal As Decimal
        Friend GPAdj As Decimal
    End Class
    ''' <summary>
    ''' Typed list of per-part incoming stock entries. Count comes from CollectionBase and bounds
    ''' the matching search.
    ''' </summary>
    Private Class clPurchAdjs
        Inherits CollectionBase
        Friend Sub Add(ByVal Entry As clPurchAdj)
            InnerList.Add(Entry)
        End Sub
        Friend Default ReadOnly Property Entry(ByVal Index As Integer) As clPurchAdj
            Get
                Return CType(Me.InnerList.Item(Index), clPurchAdj)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Incoming stock for one part in the period. QtyRemaining records how much of it is still free
    ''' for matching.
    ''' </summary>
    Private Class clPurchAdj
        Friend PartNumber As String
        Friend QtyIn As Decimal
        Friend ValueIn As Decimal
        Friend QtyRemaining As Decimal
        ''' <summary>
        ''' Average cost per unit: ValueIn / QtyIn rounded to two decimals, or 0 when QtyIn is 0.
        ''' Math.Round on a Decimal rounds halves to even, so 10.125 becomes 10.12. The matching
        ''' loop then rounds its product with the quantity again.
        ''' </summary>
        Friend Function AvgCost() As Decimal
            If QtyIn = 0 Then
                AvgCost = 0
            Else
                AvgCost = Math.Round(ValueIn / QtyIn, 2)
            End If
        End Function
    End Class
End Class
End Namespace
