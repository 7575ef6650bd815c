' Shows vendor purchases in a report viewer, either grouped per vendor and part as a summary or
' listed line by line as a detail. A normal window gets its filters from a setup dialog that is
' kept in OptionsForm after the first OK. A drill-down window is built with a fixed vendor, part
' number and date range and does not open that dialog on load. RefreshForm builds a parameterised
' query from those filters, copies each result row into a typed data set, and feeds it to the
' on-screen report and, through LoadReportToExport, to a second copy that RemovePageHeader trims
' while it runs. Links in the summary open a new drill-down window for the dates on screen, and
' links in the detail open the source document. The PDF and Word handlers use Viewer1's document,
' while the Excel handlers use the export copy.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The window runs in one of three layouts: a drill-down detail fixed by the constructor, or, in a
''' normal window, a summary or a detail chosen by OptionsForm.optSummary each time RefreshForm
''' runs. blnIsDrillDown is only assigned in the constructor, so every method that branches on it
''' sees the same layout for the life of the window.
''' </summary>
Public Class frmRptVendorPurch

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' startDate and endDate are typed Object so they can be left out; on assignment they convert
    ''' to the Date fields, and an omitted one becomes the default Date value. All five arguments
    ''' are read only when isDrillDown is True; a normal window takes its vendor, item and date
    ''' filters from the setup dialog instead.
    ''' </summary>
    Public Sub New(Optional ByVal isDrillDown As Boolean = False, Optional ByVal startDate As Object = Nothing, Optional ByVal endDate As Object = Nothing, Optional ByVal vendName As String = "", Optional ByVal partNum As String = "")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        blnIsDrillDown = isDrillDown
        dteStartDate = startDate
        dteFinishDate = endDate
        strVendName = vendName
        strPartNum = partNum

        ' Runs after InitializeComponent, so the window is centred using its designed size.
        CenterToScreen()
    End Sub

#End Region

    ''' <summary>
    ''' Kept after the first OK. Redo and the Excel export choice read their settings from it.
    ''' </summary>
    Private OptionsForm As frmRptVendorPurchSetup
    ''' <summary>
    ''' aReport holds the on-screen summary and aReportDT the on-screen detail. btnRedo sets both to
    ''' Nothing before each refresh it triggers, and RefreshForm then creates only the one for the
    ''' chosen layout, so Viewer1_HyperLink can tell which layout is on screen by which field is
    ''' set.
    ''' </summary>
    Private aReport As arVendorPurchSummary
    Private aReportDT As arVendorPurch

    ''' <summary>
    ''' True means the window shows one vendor and one part number for a fixed date range, hides
    ''' btnRedo and refreshes straight from Load without showing the setup dialog.
    ''' </summary>
    Private blnIsDrillDown As Boolean = False
    Private strVendName As String = String.Empty
    Private strPartNum As String = String.Empty
    ''' <summary>
    ''' dteStartDate and dteFinishDate bound the drill-down query and fill its report header; normal
    ''' windows read dtpStart and dtpFinish from OptionsForm instead.
    ''' </summary>
    Private dteStartDate As Date
    Private dteFinishDate As Date

    'Export Reports
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copies are separate report instances built from the same rows as the on-screen ones,
    ''' run with wrapping turned off and parts of the layout hidden, and read only by the Excel
    ''' handlers.
    ''' </summary>
    Private aReportExport As arVendorPurchSummary
    Private aReportDTExport As arVendorPurch
    ''' <summary>
    ''' Records whether the last export copy built in a normal window was the summary, so the Excel
    ''' handlers pick aReportExport or aReportDTExport by what was actually built rather than by the
    ''' dialog's current option.
    ''' </summary>
    Private exportIsSummary As Boolean = False
    ''' <summary>
    ''' Dates of the summary currently in Viewer1, handed to drill-down windows opened from its
    ''' links; they are set only after a summary has been loaded.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date

    ''' <summary>
    ''' Disposes Viewer1, then waits for pending finalizers and forces a collection; any exception
    ''' from these steps is swallowed, so the close goes ahead regardless.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Viewer1.Dispose()

            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimised and brings it to the front, leaving this report
    ''' window open behind it.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Opens the setup dialog, reusing the one kept in Me.OptionsForm so its last selections appear
    ''' again. OK stores the dialog and rebuilds the report; Cancel either closes this window or
    ''' keeps the current report. It is also triggered from Load in a normal window and from
    ''' RefreshForm after an error.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' This local shadows the OptionsForm field for the whole method, which is why the field is
        ' always written as Me.OptionsForm here.
        Dim OptionsForm As frmRptVendorPurchSetup
        If Me.OptionsForm Is Nothing Then
            OptionsForm = New frmRptVendorPurchSetup
        Else
            OptionsForm = Me.OptionsForm
        End If
        If OptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Cancel closes the window when no dialog has been accepted yet or the viewer holds no
            ' pages, e.g. the dialog is cancelled on load, or the first refresh failed and the
            ' reopened dialog is cancelled; with a report already shown, Cancel just returns and
            ' the report stays.
            If Me.OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            Else
                Exit Sub
            End If
        Else
            Try
                ' Any exception from the collection is ignored so the refresh below still runs.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Clearing both report fields keeps a report of the previous layout from steering
            ' Viewer1_HyperLink once RefreshForm has built the new one.
            aReport = Nothing
            aReportDT = Nothing
            ' The accepted dialog has to be stored before RefreshForm, which reads the filters
            ' through Me.OptionsForm; on the first OK it would otherwise still find Nothing and
            ' open the dialog again.
            Me.OptionsForm = OptionsForm
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Sets the caption from PL_NameVendors; a normal window then opens the setup dialog through
    ''' btnRedo, whose OK path refreshes, while a drill-down window refreshes at once with its
    ''' constructor values.
    ''' </summary>
    Private Sub frmRptVendorPurch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = mSystemVariables.PL_NameVendors & " Purchases"
        If (Not blnIsDrillDown) Then
            btnRedo.PerformClick()
        Else
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Queries invoice lines for the current layout, copies them into a typed data set, builds the
    ''' export copy through LoadReportToExport and then loads the on-screen report into Viewer1. Any
    ''' exception, including NoDataFoundException for an empty result, is shown in ErrorDialog and
    ''' btnRedo is clicked again. mSystemVariables.cn is opened here if needed and closed in
    ''' Finally. In a normal window it needs Me.OptionsForm to be set.
    ''' </summary>
    Public Sub RefreshForm()
        ' Without an accepted dialog there are no filters, so the request goes through btnRedo,
        ' whose OK path calls RefreshForm again; the Return stops this call from querying a second
        ' time afterwards.
        If (Not blnIsDrillDown) Then
            If (Me.OptionsForm Is Nothing) Then
                btnRedo.PerformClick()
                Return
            End If
        End If
        Try
            ' Opened only if not already open; the Finally block below closes it whether the
            ' refresh succeeds or fails.
            If (mSystemVariables.cn.State <> ConnectionState.Open) Then
                mSystemVariables.cn.Open()
            End If

            ' Drill-down: one vendor and one part number over the constructor's dates, returning
            ' the same 15 columns as the normal detail query so both fill dsVendorPurch the same
            ' way.
            If blnIsDrillDown Then
                ' The constructor's filters cannot be changed in this window, so the button that
                ' opens the setup dialog is hidden.
                btnRedo.Visible = False
                aReportDT = New arVendorPurch
                Dim dsVendorPurch As New dsVendorPurch
                Dim aRow As DataRow
                Dim cmdVendorPurch As New SqlClient.SqlCommand
                Dim cmd As String
                Dim i As Integer
                cmdVendorPurch.CommandTimeout = PL_ReportTimeout
                cmdVendorPurch.Connection = mSystemVariables.cn
                cmd = "SELECT tblInvoiceDocP.strVendName, "
                ' The vendor description comes from a correlated subquery on tblVendors, whereas
                ' the normal detail query joins tblVendors for it.
                cmd &= "(SELECT strVendDesc FROM tblVendors WHERE strVendName  = tblInvoiceDocP.strVendName), "
                cmd &= "tblInvoiceDocP.dteJournalDate, "
                cmd &= "tblInvoiceDocPDT.strPartNumber, "
                cmd &= " tblInvoiceDocPDT.strPartDesc, "
                cmd &= "tblInvoiceDocP.strInvPDocID, "
                cmd &= "tblInvoiceDocP.strVendInvNo, "
                cmd &= " ISNULL(tblInvoiceDocP.lngJourID,0), "
                cmd &= "tblInvoiceDocPDT.decBuyQty, "
                cmd &= "tblInvoiceDocPDT.strBuyUnit, "
                cmd &= " tblInvoiceDocPDT.decStockQty, "
                cmd &= "tblInvoiceDocPDT.strStockUnit, "
                cmd &= "tblInvoiceDocPDT.decPriceEaExc, "
                cmd &= " tblInvoiceDocPDT.decLineTotExc, "
                cmd &= "tblVendTrans.intTransType " 'Debit invoice or Credit note
                ' tblVendTrans is inner-joined on the document ID to supply intTransType, so a
                ' document with no tblVendTrans row contributes no lines.
                cmd &= " FROM tblInvoiceDocP INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID "
                cmd &= " INNER JOIN tblVendTrans ON tblInvoiceDocP.strInvPDocID = tblVendTrans.strInvPDocID "
                ' Part number and vendor are matched exactly and passed as parameters rather than
                ' being spliced into the SQL text.
                cmd &= "WHERE (tblInvoiceDocPDT.strPartNumber = @SQPartNumber)"
                cmdVendorPurch.Parameters.AddWithValue("@SQPartNumber", strPartNum)
                cmd &= " AND ("
                cmd &= "tblInvoiceDocP.strVendName = @SQVendName) "
                cmdVendorPurch.Parameters.AddWithValue("@SQVendName", strVendName)
                cmd &= " AND "
                ' Rows with bitHistoryTrans set are left out, and BETWEEN includes both end dates.
                cmd &= "(tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd) "
                cmd &= "ORDER BY tblInvoiceDocP.strVendName, tblInvoiceDocP.dteJournalDate, tblInvoiceDocPDT.strPartNumber"
                cmdVendorPurch.CommandText = cmd
                ' SqlClient binds parameters by name, so the order in which they are added, before
                ' or after CommandText, does not matter.
                cmdVendorPurch.Parameters.AddWithValue("@SQStart", dteStartDate)
                cmdVendorPurch.Parameters.AddWithValue("@SQEnd", dteFinishDate)
                Using oRead As SqlClient.SqlDataReader = cmdVendorPurch.ExecuteReader
                    While oRead.Read
                        ' Rows.Add with no values appends a row of default values and returns it;
                        ' its columns are then filled by ordinal in reader order.
                        aRow = dsVendorPurch.tblVendorPurch.Rows.Add()

                        ' Column 0 joins vendor name and description with one space, e.g. "V100"
                        ' and "Steel Mill" give "V100 Steel Mill". CStr throws on DBNull, so a
                        ' NULL in any string column converted here ends the refresh in the Catch
                        ' below.
                        aRow(0) = CStr(oRead(0)) & " " & CStr(oRead(1))
                        aRow(1) = CDate(oRead(2))
                        ' Reader columns 3 to 6 (part number, part description, document ID,
                        ' vendor invoice number) land in row columns 2 to 5, one ordinal lower
                        ' because the journal date at reader column 2 took row column 1.
                        For i = 3 To 6
                            aRow(i - 1) = CStr(oRead(i))
                        Next
                        ' ISNULL in the query turns a missing lngJourID into 0 before this CLng
                        ' sees it.
                        aRow(6) = CLng(oRead(7))
                        aRow(7) = CDec(oRead(8))
                        aRow(8) = CStr(oRead(9))
                        aRow(9) = CDec(oRead(10))
                        aRow(10) = CStr(oRead(11))
                        ' Reader columns 12 and 13, price each and line total, land in row columns
                        ' 11 and 12; intTransType then fills the last row column, 13.
                        For i = 12 To 13
                            aRow(i - 1) = CDec(oRead(i))
                        Next
                        aRow(13) = CInt(oRead(14))
                    End While
                    oRead.Close()
                End Using

                ' An empty result becomes NoDataFoundException so the Catch reports it instead of
                ' a blank report being loaded.
                If dsVendorPurch.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built first from the same data set; if that throws, Viewer1
                ' keeps the document it already had.
                LoadReportToExport(dsVendorPurch)

                ' Merge copies the rows into the data set held by the report object; the header
                ' fields then take the company name, the drill-down dates, PL_CurrencyDecimal and
                ' PL_ReportFooter.
                aReportDT.DsVendorPurch1.Merge(dsVendorPurch)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = dteStartDate
                aReportDT.FinishDate.Value = dteFinishDate
                aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Viewer1.LoadDocument(aReportDT)
            Else
                ' Normal window: optSummary selects the grouped summary, otherwise the detail
                ' query lists each invoice line. Both branches build the same filter clauses from
                ' OptionsForm.
                If OptionsForm.optSummary.Checked Then
                    Dim ds As New dsVendorPurchSummary
                    Dim aRow As DataRow
                    Dim cmdVendorPurch As New SqlClient.SqlCommand
                    Dim cmd As String
                    Dim blnKeyword As Boolean = False

                    'Report For Vendor Purchases Summary
                    aReport = New arVendorPurchSummary
                    cmdVendorPurch.CommandTimeout = PL_ReportTimeout
                    cmdVendorPurch.Connection = mSystemVariables.cn

                    ' Eleven columns grouped by vendor, vendor description, part, part description
                    ' and both units, so one part bought in two different buy units yields two
                    ' rows; COUNT gives the number of invoice lines in each group.
                    cmd = "SELECT tblInvoiceDocP.strVendName, "
                    cmd &= "strVendDesc, "
                    cmd &= "tblInvoiceDocPDT.strPartNumber, "
                    cmd &= "tblInvoiceDocPDT.strPartDesc, "
                    cmd &= "COUNT(tblInvoiceDocPDT.strPartNumber), "
                    cmd &= "SUM(tblInvoiceDocPDT.decBuyQty), "
                    cmd &= "tblInvoiceDocPDT.strBuyUnit, "
                    cmd &= "SUM(tblInvoiceDocPDT.decStockQty), "
                    cmd &= "tblInvoiceDocPDT.strStockUnit, "
                    ' Average price per buy unit is the summed total divided by the summed buy
                    ' quantity, e.g. a total of 150 over 10 units gives 15; when either sum is 0
                    ' the result is 0, which also avoids dividing by zero.
                    cmd &= "CASE WHEN SUM(tblInvoiceDocPDT.decLineTotExc) = 0 OR SUM(tblInvoiceDocPDT.decBuyQty) = 0 THEN 0 ELSE SUM(tblInvoiceDocPDT.decLineTotExc) / SUM(tblInvoiceDocPDT.decBuyQty) END, "
                    cmd &= "SUM(tblInvoiceDocPDT.decLineTotExc) "
                    ' The inner join to tblVendors leaves out documents whose vendor has no
                    ' tblVendors row and supplies strVendCategory for the vendor category filter
                    ' below.
                    cmd &= "FROM tblInvoiceDocP INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName "
                    cmd &= "INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID "

                    ' The filters form one WHERE clause: blnKeyword records whether WHERE has
                    ' already been written, so each later clause starts with AND instead.
                    With OptionsForm
                        '---------description- Must be same from Transaction detail when Item and Vendor is limited
                        If (Not .optAllItems.Checked) Then
                            ' tblInv comes from fnTblInvForLocJoin, matched on part number and
                            ' location, with account set and GL account left-joined. The item
                            ' filters below refer to tblInv and tblAccounts, so the join is added
                            ' for every item option except all items, and lines with no matching
                            ' tblInv row then drop out.
                            cmd &= "INNER JOIN dbo.fnTblInvForLocJoin() tblInv " _
                            & "ON tblInvoiceDocPDT.strPartNumber = tblInv.strPartNumber AND tblInvoiceDocPDT.strLocation = tblInv.strLocName " _
                            & "LEFT JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctset LEFT JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber "
                        End If
                        If .optAcctSets.Checked Then
                            blnKeyword = True
                            cmd &= "WHERE ("
                            ' Selecting every entry counts as no restriction and uses the IN
                            ' subquery below. A partial selection becomes an OR list with one
                            ' parameter per entry named by its list index: entries 0 and 3 give
                            ' "tblInv.strAcctSet = @SQAcctSet0 OR  tblInv.strAcctSet =
                            ' @SQAcctSet3".
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= " tblInv.strAcctSet = @SQAcctSet" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQAcctSet" & item.Index, item.Text)
                                Next
                                ' Mid keeps all but the last four characters, dropping the
                                ' trailing " OR " left by the loop.
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                            Else 'All Accounts
                                ' With chkInactiveItems unchecked, the all-entries case is limited
                                ' to account sets with blnInactive = 0; checked, every account set
                                ' qualifies.
                                If Not .chkInactiveItems.Checked Then
                                    cmd &= " tblInv.strAcctSet IN (SELECT strAcctSet FROM tblAccountSets WHERE (blnInactive = 0))"
                                Else
                                    cmd &= " tblInv.strAcctSet IN (SELECT strAcctSet FROM tblAccountSets)"
                                End If
                            End If
                            cmd &= ") "
                        ' Filters on the GL account reached through each item's account set
                        ' (intGLAsset). In the all-entries case, only accounts with bitInventory =
                        ' 1 count, and also only those with bitInactive = 0 unless inactive items
                        ' are included.
                        ElseIf .optAssets.Checked Then
                            blnKeyword = True
                            cmd &= "WHERE ("
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= " tblAccounts.intGLNumber = @SQGLNumber" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQGLNumber" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                            Else
                                If Not .chkInactiveItems.Checked Then
                                    cmd &= " tblAccounts.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0))"
                                Else
                                    cmd &= " tblAccounts.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (bitInventory = 1))"
                                End If
                            End If
                            cmd &= ") "
                        ' In the all-entries case, the item filter keeps part numbers of tblInv
                        ' rows with intType = 1 and bitOtherCmp = 0, and only active ones unless
                        ' chkInactiveItems is checked.
                        ElseIf .optItem.Checked Then
                            blnKeyword = True
                            cmd &= "WHERE ("
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= "tblInvoiceDocPDT.strPartNumber = @SQPartNumber" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQPartNumber" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                            Else
                                If Not .chkInactiveItems.Checked Then
                                    ' The subquery's parenthesis is left open for the optional
                                    ' category clause and is closed after it.
                                    cmd &= "tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                                Else
                                    cmd &= "tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                                End If
                                ' When blnBPToolsMode is False, items are limited by category
                                ' security: a category passes when tblInvCatSec has no rows for
                                ' it, or when it has rows and one of them names the current user
                                ' in @SQUserName.
                                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                                    cmd &= " AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec " _
                                    & "ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " _
                                    & "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                                End If
                                cmd &= ")"
                            End If
                            cmd &= ") "
                        ' Same as the item branch, with intType = 4 in the all-entries case.
                        ElseIf .optService.Checked Then
                            blnKeyword = True
                            cmd &= "WHERE ("
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= "tblInvoiceDocPDT.strPartNumber = @SQPartNumber" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQPartNumber" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                            Else
                                If Not .chkInactiveItems.Checked Then
                                    cmd &= "tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                                Else
                                    cmd &= "tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                                End If
                                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                                    cmd &= " AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec " _
                                    & "ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " _
                                    & "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                                End If
                                cmd &= ")"
                            End If
                            cmd &= ") "
                        ' All items: a partial selection still gives an OR list of part numbers. A
                        ' full selection adds only the category security check, in which a part
                        ' also passes when its intType is 5. With blnBPToolsMode set, nothing is
                        ' added and blnKeyword stays False.
                        ElseIf .optAllItems.Checked Then
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                blnKeyword = True
                                cmd &= "WHERE ("
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= "tblInvoiceDocPDT.strPartNumber = @SQPartNumber" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQPartNumber" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                                cmd &= ") "
                            Else
                                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                                    blnKeyword = True
                                    cmd &= "WHERE tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec " _
                                    & "ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " _
                                    & "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName)) OR (intType = 5))"
                                End If
                            End If
                        End If
                        ' optAll skips the vendor filter entirely.
                        If Not .optAll.Checked Then
                            ' A partial selection, or a list holding a single vendor, becomes an
                            ' OR list of vendor-name parameters, so a one-vendor list always gets
                            ' an explicit filter. The @SQVendName prefix differs from the item
                            ' list's, so equal indexes in the two lists do not clash.
                            If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Or .lvwNames.Items.Count = 1 Then
                                If blnKeyword Then
                                    cmd &= "AND ("
                                Else
                                    cmd &= "WHERE ("
                                End If
                                blnKeyword = True
                                For Each item As ListViewItem In .lvwNames.SelectedItems
                                    cmd &= "tblInvoiceDocP.strVendName = @SQVendName" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQVendName" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                                cmd &= ") "
                            Else
                                ' Every vendor selected: when blnBPToolsMode is False, vendors are
                                ' limited by vendor category security in the same way as item
                                ' categories, through tblVendorCatSec and @SQUserName.
                                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                                    If blnKeyword Then
                                        cmd &= "AND "
                                    Else
                                        cmd &= "WHERE "
                                    End If
                                    blnKeyword = True
                                    cmd &= "tblVendors.strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec " _
                                    & "ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = " _
                                    & "tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = " _
                                    & "tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName))"
                                End If
                            End If
                        End If
                    End With
                    ' The history and date conditions are always appended, opening the WHERE
                    ' clause when no filter has written it.
                    If blnKeyword Then
                        cmd &= "AND "
                    Else
                        cmd &= "WHERE "
                    End If
                    ' HAVING drops groups whose buy quantity and line total both sum to zero, e.g.
                    ' a line of +5 units at 100 and one of -5 units at -100. Rows are sorted by
                    ' vendor name, then part.
                    cmd &= "(tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd) " _
                    & "GROUP BY tblInvoiceDocP.strVendName, tblVendors.strVendDesc, tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.strPartDesc, tblInvoiceDocPDT.strBuyUnit, tblInvoiceDocPDT.strStockUnit " _
                    & "HAVING (SUM(tblInvoiceDocPDT.decBuyQty) <> 0 OR SUM(tblInvoiceDocPDT.decLineTotExc) <> 0) " _
                    & "ORDER BY tblInvoiceDocP.strVendName, tblInvoiceDocPDT.strPartNumber"
                    cmdVendorPurch.CommandText = cmd
                    ' @SQUserName is added even when no clause refers to it; a supplied parameter
                    ' the statement does not use is ignored.
                    cmdVendorPurch.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmdVendorPurch.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                    cmdVendorPurch.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                    Using oRead As SqlClient.SqlDataReader = cmdVendorPurch.ExecuteReader
                        While oRead.Read
                            aRow = ds.tblVendorPurch.Rows.Add()

                            ' Summary row layout: 0 vendor name and description, 1 part number, 2
                            ' part description, 3 line count, 4 buy quantity, 5 buy unit, 6 stock
                            ' quantity, 7 stock unit, 8 average price, 9 total, 10 the bare vendor
                            ' name.
                            aRow(0) = CStr(oRead(0)) & " " & CStr(oRead(1))
                            aRow(1) = CStr(oRead(2))
                            aRow(2) = CStr(oRead(3))
                            aRow(3) = CLng(oRead(4))
                            aRow(4) = CDec(oRead(5))
                            aRow(5) = CStr(oRead(6))
                            aRow(6) = CDec(oRead(7))
                            aRow(7) = CStr(oRead(8))
                            aRow(8) = CDec(oRead(9))
                            aRow(9) = CDec(oRead(10))
                            aRow(10) = CStr(oRead(0))
                        End While
                        oRead.Close()
                    End Using

                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    LoadReportToExport(ds)

                    ' The header dates are the dialog's, the same values sent as @SQStart and
                    ' @SQEnd.
                    aReport.DsVendorPurchSummary1.Merge(ds)
                    aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReport.StartDate.Value = OptionsForm.dtpStart.Value
                    aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
                    aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    Viewer1.LoadDocument(aReport)
                    ' Recorded only once the summary is in Viewer1, so a refresh that fails
                    ' earlier leaves its links with the dates of the report still shown.
                    ShownStart = OptionsForm.dtpStart.Value
                    ShownFinish = OptionsForm.dtpFinish.Value
                Else
                    ' Detail for a normal window: the same 15 columns and row mapping as the
                    ' drill-down query, but the vendor description comes from the tblVendors join
                    ' and the filters come from OptionsForm.
                    Dim dsVendorPurch As New dsVendorPurch
                    Dim aRow As DataRow
                    Dim cmdVendorPurch As New SqlClient.SqlCommand
                    Dim cmd As String
                    Dim i As Integer
                    Dim blnKeyword As Boolean = False

                    'Report For Vendor Purchases Details
                    aReportDT = New arVendorPurch
                    cmdVendorPurch.CommandTimeout = PL_ReportTimeout
                    cmdVendorPurch.Connection = mSystemVariables.cn

                    cmd = "SELECT tblInvoiceDocP.strVendName, "
                    cmd &= "strVendDesc, "
                    cmd &= " tblInvoiceDocP.dteJournalDate, "
                    cmd &= "tblInvoiceDocPDT.strPartNumber, "
                    cmd &= " tblInvoiceDocPDT.strPartDesc, "
                    cmd &= "tblInvoiceDocP.strInvPDocID, "
                    cmd &= "tblInvoiceDocP.strVendInvNo, "
                    cmd &= " ISNULL(tblInvoiceDocP.lngJourID,0), "
                    cmd &= "tblInvoiceDocPDT.decBuyQty, "
                    cmd &= "tblInvoiceDocPDT.strBuyUnit, "
                    cmd &= " tblInvoiceDocPDT.decStockQty, "
                    cmd &= "tblInvoiceDocPDT.strStockUnit, "
                    cmd &= "tblInvoiceDocPDT.decPriceEaExc, "
                    cmd &= " tblInvoiceDocPDT.decLineTotExc, "
                    cmd &= "tblVendTrans.intTransType " 'Debit invoice or credit note
                    ' This inner join leaves out documents whose vendor has no tblVendors row and
                    ' gives the vendor category filter its strVendCategory.
                    cmd &= " FROM tblInvoiceDocP INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName "
                    cmd &= " INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID "
                    cmd &= " INNER JOIN tblVendTrans ON tblInvoiceDocP.strInvPDocID = tblVendTrans.strInvPDocID "

                    ' Apart from whitespace, the clauses below repeat the summary branch's, so a
                    ' filter change made in one branch needs the same change in the other for both
                    ' layouts to select the same lines.
                    With OptionsForm
                        '---------description- Must be same from Transaction detail when Item and Vendor is limited
                        If (Not .optAllItems.Checked) Then
                            cmd &= "INNER JOIN dbo.fnTblInvForLocJoin() tblInv " _
                            & "ON tblInvoiceDocPDT.strPartNumber = tblInv.strPartNumber AND tblInvoiceDocPDT.strLocation = tblInv.strLocName " _
                            & "LEFT JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctset LEFT JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber "
                        End If
                        If .optAcctSets.Checked Then
                            blnKeyword = True
                            cmd &= "WHERE ("
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= " tblInv.strAcctSet = @SQAcctSet" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQAcctSet" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                            Else 'All Accounts
                                If Not .chkInactiveItems.Checked Then
                                    cmd &= " tblInv.strAcctSet IN (SELECT strAcctSet FROM tblAccountSets WHERE (blnInactive = 0))"
                                Else
                                    cmd &= " tblInv.strAcctSet IN (SELECT strAcctSet FROM tblAccountSets)"
                                End If
                            End If
                            cmd &= ") "
                        ElseIf .optAssets.Checked Then
                            blnKeyword = True
                            cmd &= "WHERE ("
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= " tblAccounts.intGLNumber = @SQGLNumber" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQGLNumber" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                            Else
                                If Not .chkInactiveItems.Checked Then
                                    cmd &= " tblAccounts.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0))"
                                Else
                                    cmd &= " tblAccounts.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (bitInventory = 1))"
                                End If
                            End If
                            cmd &= ") "
                        ElseIf .optItem.Checked Then
                            blnKeyword = True
                            cmd &= "WHERE ("
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= "tblInvoiceDocPDT.strPartNumber = @SQPartNumber" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQPartNumber" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                            Else
                                If Not .chkInactiveItems.Checked Then
                                    cmd &= "tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                                Else
                                    cmd &= "tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                                End If
                                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                                    cmd &= " AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec " _
                                    & "ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " _
                                    & "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                                End If
                                cmd &= ")"
                            End If
                            cmd &= ") "
                        ElseIf .optService.Checked Then
                            blnKeyword = True
                            cmd &= "WHERE ("
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= "tblInvoiceDocPDT.strPartNumber = @SQPartNumber" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQPartNumber" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                            Else
                                If Not .chkInactiveItems.Checked Then
                                    cmd &= "tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                                Else
                                    cmd &= "tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                                End If
                                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                                    cmd &= " AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec " _
                                    & "ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " _
                                    & "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                                End If
                                cmd &= ")"
                            End If
                            cmd &= ") "
                        ElseIf .optAllItems.Checked Then
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                blnKeyword = True
                                cmd &= "WHERE ("
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    cmd &= "tblInvoiceDocPDT.strPartNumber = @SQPartNumber" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQPartNumber" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                                cmd &= ") "
                            Else
                                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                                    blnKeyword = True
                                    cmd &= "WHERE tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec " _
                                    & "ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " _
                                    & "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName)) OR (intType = 5)) "
                                End If
                            End If
                        End If
                        If Not .optAll.Checked Then
                            If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Or .lvwNames.Items.Count = 1 Then
                                If blnKeyword Then
                                    cmd &= "AND ("
                                Else
                                    cmd &= "WHERE ("
                                End If
                                blnKeyword = True
                                For Each item As ListViewItem In .lvwNames.SelectedItems
                                    cmd &= "tblInvoiceDocP.strVendName = @SQVendName" & item.Index & " OR "
                                    cmdVendorPurch.Parameters.AddWithValue("@SQVendName" & item.Index, item.Text)
                                Next
                                cmd = Microsoft.VisualBasic.Mid(cmd, 1, Len(cmd) - 4)
                                cmd &= ") "
                            Else
                                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                                    If blnKeyword Then
                                        cmd &= "AND "
                                    Else
                                        cmd &= "WHERE "
                                    End If
                                    blnKeyword = True
                                    cmd &= "tblVendors.strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec " _
                                    & "ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = " _
                                    & "tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = " _
                                    & "tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName)) "
                                End If
                            End If
                        End If
                    End With
                    If blnKeyword Then
                        cmd &= "AND "
                    Else
                        cmd &= "WHERE "
                    End If
                    ' With no GROUP BY or HAVING, every matching line is listed, ordered by
                    ' vendor, journal date and part.
                    cmd &= "(tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd) " _
                    & "ORDER BY tblInvoiceDocP.strVendName, tblInvoiceDocP.dteJournalDate, tblInvoiceDocPDT.strPartNumber"
                    cmdVendorPurch.CommandText = cmd
                    cmdVendorPurch.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmdVendorPurch.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                    cmdVendorPurch.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                    Using oRead As SqlClient.SqlDataReader = cmdVendorPurch.ExecuteReader
                        While oRead.Read
                            aRow = dsVendorPurch.tblVendorPurch.Rows.Add()
                            ' Same mapping as the drill-down branch: from reader column 3 on, each
                            ' value moves one row column lower.
                            aRow(0) = CStr(oRead(0)) & " " & CStr(oRead(1))
                            aRow(1) = CDate(oRead(2))
                            For i = 3 To 6
                                aRow(i - 1) = CStr(oRead(i))
                            Next
                            aRow(6) = CLng(oRead(7))
                            aRow(7) = CDec(oRead(8))
                            aRow(8) = CStr(oRead(9))
                            aRow(9) = CDec(oRead(10))
                            aRow(10) = CStr(oRead(11))
                            For i = 12 To 13
                                aRow(i - 1) = CDec(oRead(i))
                            Next
                            aRow(13) = CInt(oRead(14))
                        End While
                        oRead.Close()
                    End Using

                    If dsVendorPurch.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    LoadReportToExport(dsVendorPurch)

                    aReportDT.DsVendorPurch1.Merge(dsVendorPurch)
                    aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    ' The header shows the dialog's dates; ShownStart and ShownFinish are not
                    ' updated, because detail links open documents and do not use them.
                    aReportDT.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDT.FinishDate.Value = OptionsForm.dtpFinish.Value
                    aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    Viewer1.LoadDocument(aReportDT)
                End If
            End If
        Catch ex As Exception
            ' After the error is shown, btnRedo reopens the setup dialog so the filters can be
            ' changed; cancelling it while the viewer is empty closes the window.
            ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state converts to True and cn is
                ' closed. When the Catch has already rerun RefreshForm through btnRedo, that inner
                ' call closes cn first, and this test then finds it Closed.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' PDF and Word go from Viewer1.Document, the on-screen report with its own wrapping and
    ''' sections. The True third argument is the only difference from the matching tsmExport
    ''' handler.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel uses the export copy built by LoadReportToExport. A drill-down window only ever builds
    ''' the detail copy; otherwise exportIsSummary picks the copy built last.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Excel.Click
        Dim reportName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If blnIsDrillDown Then
            clExportReports.arSectionExportToExcel(reportName, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            If exportIsSummary Then
                clExportReports.arSectionExportToExcel(reportName, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(reportName, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same arguments as tsmEmail_PDF_Click, exporting Viewer1.Document to Word.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Identical to tsmEmail_PDF_Click except for False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Picks the export copy exactly as tsmEmail_Excel_Click does, with False as the third
    ''' argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Excel.Click
        Dim reportName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If blnIsDrillDown Then
            clExportReports.arSectionExportToExcel(reportName, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            If exportIsSummary Then
                clExportReports.arSectionExportToExcel(reportName, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(reportName, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Identical to tsmEmail_Word_Click except for False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#Region "Drill Down"

    ''' <summary>
    ''' A link's text is split on ';' into two parts; which report field is set decides how they are
    ''' used, and aReport is checked first.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        If Not IsNothing(aReport) Then
            ' From the summary, the parts are vendor name and part number, e.g. "V100;P-200" opens
            ' a new window with vendName "V100" and partNum "P-200". A link without a ';' makes
            ' parts(1) throw.
            Dim parts As String() = e.HyperLink.Split(";"c)
            Dim vendName As String = parts(0)
            Dim partNum As String = parts(1)

            ' The dates are those of the report on screen and are copied into the new window, so
            ' later changes in the setup dialog do not affect a drill-down already open.
            Dim VendorPurch As New frmRptVendorPurch(True, ShownStart, ShownFinish, vendName, partNum)
            VendorPurch.Show()
        ElseIf Not IsNothing(aReportDT) Then
            ' From the detail, parts(0) is compared with numbers and parts(1) is a document ID.
            ' The string is converted for the comparison, so "1" equals 1; a non-numeric value
            ' throws, which the Catch reports.
            Dim parts() As String = e.HyperLink.Split(";"c)
            Dim PName As String = parts(0)
            Dim PNum As String = parts(1)
            Dim SSql As String
            Dim nCmd As SqlClient.SqlCommand
            Dim lngJourID As Long
            Dim paymentID As String = ""

            Try
                ' A first part of 1, or any value other than 6, opens frmPurchases as a purchase
                ' invoice and loads PNum through LoadPI after the form is shown.
                If PName = 1 Then
                    Dim vendorInvoices As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                    vendorInvoices.Show(Me)
                    vendorInvoices.LoadPI(PNum)

                ElseIf PName = 6 Then
                    ' Only this branch uses cn, so it is opened here when it is not already open.
                    If mSystemVariables.cn.State <> ConnectionState.Open Then
                        mSystemVariables.cn.Open()
                    End If

                    'get lngJournalID
                    SSql = "SELECT lngJourID FROM tblInvoiceDocP WHERE strInvPDocID = @strSource" 'get/assign journal id
                    nCmd = New SqlClient.SqlCommand(SSql, mSystemVariables.cn) 'Used SQL Connection
                    nCmd.Parameters.AddWithValue("@strSource", PNum)
                    ' paymentID here holds the document's lngJourID, which keys both tblVendPay
                    ' lookups below.
                    paymentID = nCmd.ExecuteScalar

                    'check if payment exists
                    SSql = "SELECT Count(lngVendPayID) FROM tblVendPay WHERE lngJourID = @SQlngJourID"
                    nCmd = New SqlClient.SqlCommand(SSql, mSystemVariables.cn) 'Used SQL Connection
                    nCmd.Parameters.AddWithValue("@SQlngJourID", paymentID)
                    ' Counting first separates the case with no tblVendPay row, which only shows a
                    ' message, from reading the first matching row.
                    If CLng(nCmd.ExecuteScalar) > 0 Then
                        SSql = "SELECT lngVendPayID FROM tblVendPay WHERE lngJourID = @SQlngJourID"
                        nCmd = New SqlClient.SqlCommand(SSql, mSystemVariables.cn) 'Used SQL Connection
                        nCmd.Parameters.AddWithValue("@SQlngJourID", paymentID)
                        Using SQLDR As SqlClient.SqlDataReader = nCmd.ExecuteReader
                            SQLDR.Read()
                            ' lngJourID receives the first lngVendPayID read, and that value is
                            ' what LoadPY gets.
                            lngJourID = SQLDR(0)
                        End Using
                        ' cn is closed before the payment form is opened.
                        mSystemVariables.cn.Close()
                        Dim frmEdit As New frmPayments
                        frmEdit.Show(Me)
                        frmEdit.LoadPY(lngJourID, "")
                    Else
                        MessageBox.Show("No Drill-Down is Available on this Document as the Payment has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    Dim vendorInvoices As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                    vendorInvoices.Show(Me)
                    vendorInvoices.LoadPI(PNum)
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

#End Region

#Region "Export Report"

    ''' <summary>
    ''' Builds a second report of the same type as the on-screen one from the given rows, turns off
    ''' wrapping on its TextBox and Label controls, attaches RemovePageHeader to PageStart and runs
    ''' it, so the Excel handlers have a run document. RefreshForm calls it with the data set it has
    ''' just filled, before loading Viewer1.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        ' Reset before each run, so RemovePageHeader counts this run's pages from 1.
        reportPageCount = 0

        If blnIsDrillDown Then
            aReportDTExport = New arVendorPurch
            aReportDTExport.DsVendorPurch1.Merge(dataSet)

            'Populate Report Header
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = dteStartDate
            aReportDTExport.FinishDate.Value = dteFinishDate
            aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim cTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim cLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            ' Every control in every section is checked by its type name; only the exact names
            ' "TextBox" and "Label" match, and each match is set to NoWrap.
            For i As Integer = 0 To aReportDTExport.Sections.Count - 1
                For j As Integer = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                    If aReportDTExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then
                        cTextBox = CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                        cTextBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                    If aReportDTExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then
                        cLabel = CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label)
                        cLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' Attached before Run, so the handler fires for every page, the first included.
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        Else
            ' The layout is read from optSummary, the same option that chose RefreshForm's branch
            ' for this data.
            If OptionsForm.optSummary.Checked Then
                aReportExport = New arVendorPurchSummary
                aReportExport.DsVendorPurchSummary1.Merge(dataSet)

                'Populate Report Header
                aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
                aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value
                aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Dim cTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim cLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
                For i As Integer = 0 To aReportExport.Sections.Count - 1
                    For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                        If aReportExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then
                            cTextBox = CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                            cTextBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If

                        If aReportExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then
                            cLabel = CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label)
                            cLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                    Next
                Next
                AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
                aReportExport.Run()
            Else
                aReportDTExport = New arVendorPurch
                aReportDTExport.DsVendorPurch1.Merge(dataSet)
                'Populate Report Header
                aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDTExport.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDTExport.FinishDate.Value = OptionsForm.dtpFinish.Value
                aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Dim cTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim cLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
                For i As Integer = 0 To aReportDTExport.Sections.Count - 1
                    For j As Integer = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                        If aReportDTExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then
                            cTextBox = CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                            cTextBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If

                        If aReportDTExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then
                            cLabel = CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label)
                            cLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                    Next
                Next
                AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
                aReportDTExport.Run()
            End If
            ' Set after the copy is built, so the Excel handlers read the layout of this copy.
            exportIsSummary = OptionsForm.optSummary.Checked
        End If
    End Sub

    ''' <summary>
    ''' Runs at the start of each export page. From page 2 on, the section named Section2 is hidden;
    ''' on every page, Section5 and the ReportInfo1 control inside Section2 are hidden. In a
    ''' three-page run, Section2 appears, without ReportInfo1, on page 1 only.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If blnIsDrillDown Then
            If reportPageCount > 1 Then
                TryCast(sender, arVendorPurch).Sections("Section2").Visible = False
            End If
            TryCast(sender, arVendorPurch).Sections("Section5").Visible = False
            TryCast(sender, arVendorPurch).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If OptionsForm.optSummary.Checked Then
                If reportPageCount > 1 Then
                    TryCast(sender, arVendorPurchSummary).Sections("Section2").Visible = False
                End If
                TryCast(sender, arVendorPurchSummary).Sections("Section5").Visible = False
                TryCast(sender, arVendorPurchSummary).Sections("Section2").Controls("ReportInfo1").Visible = False
            Else
                If reportPageCount > 1 Then
                    TryCast(sender, arVendorPurch).Sections("Section2").Visible = False
                End If
                TryCast(sender, arVendorPurch).Sections("Section5").Visible = False
                TryCast(sender, arVendorPurch).Sections("Section2").Controls("ReportInfo1").Visible = False
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
