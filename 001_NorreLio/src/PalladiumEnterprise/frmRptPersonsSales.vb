' Builds a sales report per sales person from invoice headers and lines and shows it in the
' viewer, either as a summary grouped by person and part or as a detail list of invoice lines.
' Load sends a form made with stored filter values to DrillDown and any other form to RefreshForm,
' which takes its filters from the setup dialog kept in OptionsForm. Each build runs one
' parameterised query on the shared connection cn, copies the rows into a typed dataset, passes
' that dataset to LoadReportToExport to run a second copy used by the Excel export, and then loads
' the on-screen report. A sales person hyperlink in the summary opens a new instance of this form
' in drill-down mode, using the Shown* values saved when that summary was built. A hyperlink in
' the detail opens the invoice or workshop job it points to.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.ClassLib.PallCom

Imports Palladium
Imports Palladium.Common.Enums
Imports Palladium.BusinessService
Imports Palladium.Constants
Imports Palladium.Entities
Imports Palladium.Controls
Imports Palladium.ViewModels
Imports Palladium.Views

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPersonsSales
    ''' <summary>
    ''' Setup dialog whose control states drive RefreshForm, LoadReportToExport and
    ''' RemovePageHeader. It stays Nothing until the user confirms the dialog with OK, and that is
    ''' how RefreshForm and btnRedo_Click tell a first run from a rerun.
    ''' </summary>
    Private OptionsForm As frmRptPersonsSalesSetup
    ''' <summary>
    ''' Summary report on screen. Viewer1_HyperLink treats a click as a sales person drill-down
    ''' while this is not Nothing.
    ''' </summary>
    Private aReport As arPersonsSalesSum
    ''' <summary>
    ''' Detail report on screen. A hyperlink in it opens an invoice or job. btnRedo_Click clears
    ''' both report fields before a rebuild, so only the one just built is set.
    ''' </summary>
    Private aReportDT As arPersonsSales
    Private blnDrillDown As Boolean = False
    ''' <summary>
    ''' The fields from here to blnSPLineLevel hold the filter for DrillDown. The parameterised
    ''' constructor fills them, and so does Viewer1_HyperLink just before it passes them to a new
    ''' form.
    ''' </summary>
    Private blnAcctSets As Boolean
    Private blnAssets As Boolean
    Private blnItem As Boolean
    Private blnService As Boolean
    Private blnBuyout As Boolean
    Private blnAllItems As Boolean
    Private strSalesPerson As String
    Private dteStart As Date
    Private dteFinish As Date
    Private strItems As List(Of String)
    Private blnSPLineLevel As Boolean
    ''' <summary>
    ''' Counts PageStart events while an export copy runs. LoadReportToExport resets it to 0 before
    ''' each run, so RemovePageHeader sees 1 on the first page of that run.
    ''' </summary>
    Private reportPageCount As Integer = 0

#Region "report and form"

    ''' <summary>
    ''' Second copies of the reports, with text wrapping off and headers trimmed, used only by the
    ''' Excel handlers. PDF and Word use Viewer1.Document instead.
    ''' </summary>
    Public aReportExport As arPersonsSalesSum
    Public aReportDTExport As arPersonsSales
    ''' <summary>
    ''' Records which export copy matches the last non-drill-down build, so the Excel handlers pick
    ''' aReportExport or aReportDTExport.
    ''' </summary>
    Private exportIsSummary As Boolean
    ''' <summary>
    ''' The Shown* fields are a snapshot of the options behind the summary on screen. They are taken
    ''' only after that summary loads, so a later change to the dialog's controls does not alter
    ''' what a hyperlink drill-down filters on.
    ''' </summary>
    Private ShownAcctSets As Boolean
    Private ShownAssets As Boolean
    Private ShownItem As Boolean
    Private ShownService As Boolean
    Private ShownAllItems As Boolean
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownItems As List(Of String)
    Private ShownSPLineLevel As Boolean

    ''' <summary>
    ''' Plain constructor. blnDrillDown stays False, so Load goes to RefreshForm, and with no
    ''' OptionsForm yet that opens the setup dialog first.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Opens the detail report for one sales person. The first True flag, in the order AcctSets,
    ''' Assets, Item, Service, Buyout, AllItems, decides the filter. Items must not be Nothing, and
    ''' it must hold at least one entry when any flag other than AllItems is True.
    ''' </summary>
    Public Sub New(ByVal AcctSets As Boolean, _
                   ByVal Assets As Boolean, _
                   ByVal Item As Boolean, _
                   ByVal Service As Boolean, _
                   ByVal AllItems As Boolean, _
                   ByVal SalesPerson As String, _
                   ByVal StartDate As Date, _
                   ByVal FinishDate As Date, _
                   ByVal Items As List(Of String), _
                   ByVal SPLineLevel As Boolean, _
                   ByVal Buyout As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        CenterToScreen()

        ' A drill-down form has no OptionsForm until Redo sets one. This flag makes Load, the Excel export and
        ' RemovePageHeader use the stored fields instead.
        blnDrillDown = True

        ' Values are kept exactly as given. Nothing reads them until Load calls DrillDown.
        blnAcctSets = AcctSets
        blnAssets = Assets
        blnItem = Item
        blnService = Service
        blnBuyout = Buyout
        blnAllItems = AllItems
        strSalesPerson = SalesPerson
        dteStart = StartDate
        dteFinish = FinishDate
        strItems = Items
        blnSPLineLevel = SPLineLevel

    End Sub

    ''' <summary>
    ''' Drops both report references, disposes the viewer and forces a collection. Every exception
    ''' is swallowed so closing the form is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'remove object from memory
        Try
            If Not aReport Is Nothing Then
                aReport = Nothing
            End If
            If Not aReportDT Is Nothing Then
                aReportDT = Nothing
            End If
            Viewer1.Dispose()
            ' Finalizers that are already pending run to completion before the full collection
            ' that follows.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Leaves this report open and only restores the main window from minimised and brings it
    ''' forward.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the existing dialog when there is one, so the previous selections show again.
    ''' Otherwise a fresh dialog is created for the first run.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim reportOptions As frmRptPersonsSalesSetup

        If OptionsForm Is Nothing Then
            reportOptions = New frmRptPersonsSalesSetup

        Else
            reportOptions = OptionsForm
        End If

        ' On Cancel the form closes only when there was no earlier dialog (the first run) or the
        ' viewer holds no pages. Otherwise the report already shown stays in place.
        If reportOptions.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            'remove object from memory
            Try
                If Not aReport Is Nothing Then
                    aReport = Nothing
                End If
                If Not aReportDT Is Nothing Then
                    aReportDT = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            'setup report and then load it
            OptionsForm = reportOptions
            ' Once the user confirms, a drill-down form becomes a normal one. From then on
            ' LoadReportToExport, RemovePageHeader and the Excel handlers read OptionsForm instead
            ' of the stored fields.
            blnDrillDown = False
            ' OptionsForm is now set, so RefreshForm builds the report instead of reopening the
            ' dialog.
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Picks the data source once, at first display. DrillDown uses the stored fields, and
    ''' RefreshForm uses the dialog or opens it.
    ''' </summary>
    Private Sub frmRptPersonsSales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If blnDrillDown Then
            DrillDown()
        Else
            RefreshForm()
        End If
    End Sub


    ''' <summary>set the report up and load it into the viewer</summary>
    ''' <remarks></remarks>
    Public Sub RefreshForm()
        ' With no options yet, clicking Redo shows the dialog. On OK that calls RefreshForm again
        ' with OptionsForm set, and on Cancel it closes the form. Exit Sub stops this call from
        ' going on with a Nothing dialog.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        ' Any failure, including the NoDataFoundException for an empty result, is shown in the
        ' catch and the setup dialog is offered again. The Finally always closes cn.
        Try
            'open database connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'set up report printing options
            blnSPLineLevel = OptionsForm.optSPLineLevel.Checked

            ' Summary mode groups by sales person and part. The other branch lists every matching
            ' invoice line.
            If OptionsForm.optSummary.Checked = True Then
                'set up the report
                aReport = New arPersonsSalesSum

                'create new dataset and collect print data
                'create string to collect data from database
                Dim ds As New dsCustSalesSummary

                Dim cmd As New SqlClient.SqlCommand
                ' Report queries use the system report timeout instead of the command default.
                cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim strSQL As String = ""
                cmd.Connection = cn
                ' SPLineLevel chooses whether the sales name comes from each invoice line or from
                ' the invoice header. The same column is used in SELECT, the name filter, GROUP BY
                ' and ORDER BY so they all agree.
                If blnSPLineLevel = True Then
                    ' Columns are the name, part, description, line count, quantity sum, average
                    ' price and total. Average price is total / quantity, e.g. lines of qty 2
                    ' (total 20) and qty 3 (total 60) give 80 / 5 = 16. When the quantities sum to
                    ' 0 the total is shown in its place, e.g. qty +1 (10) and -1 (-8) gives 2. A
                    ' null name becomes the placeholder text so those lines group and filter
                    ' together.
                    strSQL = "SELECT ISNULL(tblInvoiceDocDT.strSalesName, '<< No Sales Person >>') as strSalesName, tblInvoiceDocDT.strPartNumber, tblInv.strDesc, COUNT(tblInvoiceDocDT.strPartNumber), SUM(tblInvoiceDocDT.decQty), CASE WHEN SUM(tblInvoiceDocDT.decQty) = 0 THEN SUM(tblInvoiceDocDT.decLineTotExc) ELSE SUM(tblInvoiceDocDT.decLineTotExc) / SUM(tblInvoiceDocDT.decQty) END, SUM(tblInvoiceDocDT.decLineTotExc) FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber WHERE"
                Else
                    strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') as strSalesName, tblInvoiceDocDT.strPartNumber, tblInv.strDesc, COUNT(tblInvoiceDocDT.strPartNumber), SUM(tblInvoiceDocDT.decQty), CASE WHEN SUM(tblInvoiceDocDT.decQty) = 0 THEN SUM(tblInvoiceDocDT.decLineTotExc) ELSE SUM(tblInvoiceDocDT.decLineTotExc) / SUM(tblInvoiceDocDT.decQty) END, SUM(tblInvoiceDocDT.decLineTotExc) FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber WHERE"
                End If
                With OptionsForm
                    ' The first checked option picks the part filter. Each filter joins the texts
                    ' of the selected lvwItems rows with commas into one parameter, which
                    ' fnSplitStringAsTable splits back into rows on the server.
                    If .optAcctSets.Checked Then
                        ' Keeps lines whose part belongs to one of the selected account sets, via
                        ' tblInvExt.
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInvExt WHERE strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet,','))))"
                        Dim lstSelAt As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelAt.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", lstSelAt.ToArray))
                    ElseIf .optAssets.Checked Then
                        ' Keeps lines whose part's account set posts its asset to one of the
                        ' selected GL account numbers.
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT tblInvExt.strPartNumber FROM tblInvExt INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber,','))))"

                        Dim lstSelAt As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelAt.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", lstSelAt.ToArray))
                    ' Item and Service build the same clause. Only the entries listed in lvwItems
                    ' differ.
                    ElseIf .optItem.Checked Then
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                        Dim lstSelIt As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelIt.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstSelIt.ToArray))
                    ElseIf .optService.Checked Then
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                        Dim lstSelIt As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelIt.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstSelIt.ToArray))
                    ElseIf .optAll.Checked Then
                        ' Keeps the selected parts plus every part whose tblInv.intType is 5,
                        ' whether or not that part was selected.
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')) OR (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 5)))"
                        Dim lstSelAll As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelAll.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstSelAll.ToArray))
                    End If

                    'sales person names
                    If blnSPLineLevel = True Then
                        ' Wraps the name in the same ISNULL as the SELECT, so the placeholder
                        ' entry in lvwNames matches lines that have no sales person.
                        strSQL &= " AND (ISNULL(tblInvoiceDocDT.strSalesName, '<< No Sales Person >>') IN (SELECT * FROM fnSplitStringAsTable(@SQSalesName, ',')))"
                    Else
                        strSQL &= " AND (ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') IN (SELECT * FROM fnSplitStringAsTable(@SQSalesName, ',')))"
                    End If
                    Dim lstSelSPName As New List(Of String)
                    For Each it As ListViewItem In .lvwNames.SelectedItems
                        lstSelSPName.Add(it.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQSalesName", String.Join(",", lstSelSPName.ToArray))
                End With

                If blnSPLineLevel = True Then
                    ' BETWEEN includes both dates. HAVING drops only groups whose quantity and
                    ' total are both zero, so a group with zero quantity and a nonzero total, such
                    ' as a credit, stays.
                    strSQL &= " AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) GROUP BY tblInvoiceDocDT.strSalesName, tblInvoiceDocDT.strPartNumber, tblInv.strDesc HAVING (SUM(tblInvoiceDocDT.decQty) <> 0 OR (SUM(tblInvoiceDocDT.decQty) = 0 AND SUM(tblInvoiceDocDT.decLineTotExc) <> 0)) ORDER BY tblInvoiceDocDT.strSalesName, tblInvoiceDocDT.strPartNumber"
                Else
                    strSQL &= " AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) GROUP BY tblInvoiceDoc.strSalesName, tblInvoiceDocDT.strPartNumber, tblInv.strDesc HAVING (SUM(tblInvoiceDocDT.decQty) <> 0 OR (SUM(tblInvoiceDocDT.decQty) = 0 AND SUM(tblInvoiceDocDT.decLineTotExc) <> 0)) ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDocDT.strPartNumber"
                End If

                cmd.CommandText = strSQL
                ' Start and end come straight from the dialog's date pickers, the same values
                ' later printed on the report.
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' Rows are copied by ordinal into the typed table: 0–2 as strings, 3 as a count,
                ' 4–6 as decimals. This must stay in step with the SELECT column order and the
                ' dataset's column order.
                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader

                    While rdr.Read
                        Dim r As DataRow = ds.tblCustSales.Rows.Add()
                        For col As Integer = 0 To 2
                            r(col) = CStr(rdr(col))
                        Next
                        r(3) = CLng(rdr(3))
                        For col As Integer = 4 To 6
                            r(col) = CDec(rdr(col))
                        Next
                    End While

                    rdr.Close()
                End Using

                ' An empty result is raised as an error, so the catch shows it and reopens the
                ' dialog instead of showing a blank report.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' store the data for the export
                LoadReportToExport(ds)

                ' The export copy has already merged the same dataset. This merge fills the
                ' separate on-screen report instance.
                aReport.DsCustSalesSummary1.Merge(ds)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = OptionsForm.dtpStart.Value
                aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
                ' Currency decimals and footer come from global settings, the same values
                ' LoadReportToExport applies to the export copy.
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.ReportFooter.Value = PL_ReportFooter

                'load the report into the viewer
                Viewer1.LoadDocument(aReport)
                ' The snapshot is taken only after a successful summary load, so a failed build
                ' keeps the snapshot of the summary still on screen.
                ShownAcctSets = OptionsForm.optAcctSets.Checked
                ShownAssets = OptionsForm.optAssets.Checked
                ShownItem = OptionsForm.optItem.Checked
                ShownService = OptionsForm.optService.Checked
                ShownAllItems = OptionsForm.optAll.Checked
                ShownStart = OptionsForm.dtpStart.Value
                ShownFinish = OptionsForm.dtpFinish.Value
                ' A new list, so later selection changes in lvwItems do not alter the saved
                ' filter.
                ShownItems = New List(Of String)
                For Each it As ListViewItem In OptionsForm.lvwItems.SelectedItems
                    ShownItems.Add(it.Text)
                Next
                ShownSPLineLevel = OptionsForm.optSPLineLevel.Checked

            Else
                'set up the report
                aReportDT = New arPersonsSales

                'create new dataset and collect print data
                'create string to collect data from database
                Dim ds As New dsCustSales

                ' Detail mode has no grouping: one row per invoice line matching the same filters
                ' as the summary.
                Dim cmd As New SqlClient.SqlCommand
                cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim strSQL As String = ""
                cmd.Connection = cn
                If blnSPLineLevel = True Then
                    ' Columns are the name, journal date, part, line description, invoice ID,
                    ' reference, journal ID, quantity, unit price and line total, in the order the
                    ' reader below expects.
                    strSQL = "SELECT ISNULL(tblInvoiceDocDT.strSalesName, '<< No Sales Person >>'), tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strReference, tblInvoiceDoc.lngJourID, tblInvoiceDocDT.decQty, tblInvoiceDocDT.decPriceEaExc, tblInvoiceDocDT.decLineTotExc FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID WHERE"
                Else
                    strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>'), tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strReference, tblInvoiceDoc.lngJourID, tblInvoiceDocDT.decQty, tblInvoiceDocDT.decPriceEaExc, tblInvoiceDocDT.decLineTotExc FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID WHERE"
                End If
                With OptionsForm
                    ' The part filters match the summary branch clause for clause, so a summary
                    ' and a detail built with the same options cover the same lines.
                    If .optAcctSets.Checked Then
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInvExt WHERE strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet,','))))"
                        Dim lstSelAt As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelAt.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", lstSelAt.ToArray))
                    ElseIf .optAssets.Checked Then
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT tblInvExt.strPartNumber FROM tblInvExt INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber,','))))"

                        Dim lstSelAt As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelAt.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", lstSelAt.ToArray))
                    ElseIf .optItem.Checked Then
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                        Dim lstSelIt As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelIt.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstSelIt.ToArray))
                    ElseIf .optService.Checked Then
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                        Dim lstSelIt As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelIt.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstSelIt.ToArray))
                    ElseIf .optAll.Checked Then
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')) OR (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 5)))"
                        Dim lstSelAll As New List(Of String)
                        For Each it As ListViewItem In .lvwItems.SelectedItems
                            lstSelAll.Add(it.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstSelAll.ToArray))
                    End If

                    'sales person names
                    If blnSPLineLevel = True Then
                        strSQL &= " AND (ISNULL(tblInvoiceDocDT.strSalesName, '<< No Sales Person >>') IN (SELECT * FROM fnSplitStringAsTable(@SQSalesName, ',')))"
                    Else
                        strSQL &= " AND (ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') IN (SELECT * FROM fnSplitStringAsTable(@SQSalesName, ',')))"
                    End If
                    Dim lstSelSPName As New List(Of String)
                    For Each it As ListViewItem In .lvwNames.SelectedItems
                        lstSelSPName.Add(it.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQSalesName", String.Join(",", lstSelSPName.ToArray))
                End With

                If blnSPLineLevel = True Then
                    ' Sorted by sales person, then date, then part, so each person's lines appear
                    ' in date order.
                    strSQL &= " AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY tblInvoiceDocDT.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber"
                Else
                    strSQL &= " AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber"
                End If

                'collect data
                cmd.CommandText = strSQL
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' Ordinal copy: 0 as a string, 1 as a date, 2–5 as strings, 6 as a long, 7–9 as
                ' decimals, matching the SELECT above.
                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader

                    While rdr.Read
                        Dim r As DataRow = ds.tblCustSales.Rows.Add()
                        r(0) = CStr(rdr(0))
                        r(1) = CDate(rdr(1))
                        For col As Integer = 2 To 5
                            r(col) = CStr(rdr(col))
                        Next
                        r(6) = CLng(rdr(6))
                        For col As Integer = 7 To 9
                            r(col) = CDec(rdr(col))
                        Next
                    End While

                    rdr.Close()
                End Using

                ' As in the summary branch, no rows means the report is cancelled through the
                ' catch.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' store the data for the export
                LoadReportToExport(ds)

                ' Fills the on-screen detail report. LoadReportToExport has already run its own
                ' copy from the same dataset.
                aReportDT.DsCustSales1.Merge(ds)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDT.FinishDate.Value = OptionsForm.dtpFinish.Value
                aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDT.ReportFooter.Value = PL_ReportFooter

                'load the report into the viewer
                Viewer1.LoadDocument(aReportDT)
            End If

        Catch ex As Exception
            ' After the error is shown, Redo offers the dialog again. Cancelling keeps an earlier
            ' report if the viewer has pages, and otherwise closes the form.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closing errors are swallowed so they cannot hide the first exception or leave
                ' the form in an error loop.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>set the report up with drill down options and load it into the viewer</summary>
    ''' <remarks></remarks>
    Public Sub DrillDown()
        ' Builds the detail report for one sales person from the stored fields. Unlike
        ' RefreshForm, each item gets its own numbered parameter in an OR chain instead of one
        ' comma-joined list.
        Try
            'open database connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'set up the report
            aReportDT = New arPersonsSales

            'create new dataset and collect print data
            'create string to collect data from database
            Dim ds As New dsCustSales

            Dim cmd As New SqlClient.SqlCommand
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            Dim strSQL As String = ""
            ' Records whether a part filter has been written, so the sales person clause knows
            ' whether it needs an AND in front.
            Dim blnAnd As Boolean = False
            cmd.Connection = cn

            If blnSPLineLevel = True Then
                strSQL = "SELECT ISNULL(tblInvoiceDocDT.strSalesName, '<< No Sales Person >>'), tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strReference, tblInvoiceDoc.lngJourID, tblInvoiceDocDT.decQty, tblInvoiceDocDT.decPriceEaExc, tblInvoiceDocDT.decLineTotExc FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID WHERE"
            Else
                strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>'), tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strReference, tblInvoiceDoc.lngJourID, tblInvoiceDocDT.decQty, tblInvoiceDocDT.decPriceEaExc, tblInvoiceDocDT.decLineTotExc FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID WHERE"
            End If


            'item 
            If blnAcctSets = True Then
                blnAnd = True
                ' Account sets are matched through fnTblInvForLocJoin here, where the summary
                ' query used tblInvExt.
                strSQL = strSQL & " (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM dbo.fnTblInvForLocJoin() tblInv WHERE"
                Dim i As Integer = 0
                ' Each item adds " strAcctSet = @SQAcctSetN OR " with N counting from 0, e.g. two
                ' items give parameters @SQAcctSet0 and @SQAcctSet1.
                For Each itm In strItems
                    strSQL = strSQL & " strAcctSet = @SQAcctSet" & i & " OR "
                    cmd.Parameters.AddWithValue("@SQAcctSet" & i, itm)
                    i += 1
                Next
                ' Cuts the trailing " OR " (4 characters) left by the loop, so the chain ends at
                ' the last comparison before the brackets close.
                strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                strSQL = strSQL & ")) "
            ElseIf blnAssets = True Then
                blnAnd = True
                ' Same GL asset join as the summary, with each GL number bound to its own
                ' parameter.
                strSQL = strSQL & " (tblInvoiceDocDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM dbo.fnTblInvForLocJoin() tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                Dim i As Integer = 0
                For Each itm In strItems
                    strSQL = strSQL & " tblAccounts.intGLNumber = @SQGLNumber" & i & " OR "
                    cmd.Parameters.AddWithValue("@SQGLNumber" & i, itm)
                    i += 1
                Next
                strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                strSQL = strSQL & ")) "
            ElseIf blnItem = True Then
                blnAnd = True
                ' Item, Service and Buyout build the same bracketed OR chain of part number
                ' comparisons.
                strSQL = strSQL & " ("
                Dim i As Integer = 0
                For Each itm In strItems
                    strSQL = strSQL & "tblInvoiceDocDT.strPartNumber = @SQPartNumber" & i & " OR "
                    cmd.Parameters.AddWithValue("@SQPartNumber" & i, itm)
                    i += 1
                Next
                strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                strSQL = strSQL & ") "
            ElseIf blnService = True Then
                blnAnd = True
                strSQL = strSQL & " ("
                Dim i As Integer = 0
                For Each itm In strItems
                    strSQL = strSQL & "tblInvoiceDocDT.strPartNumber = @SQPartNumber" & i & " OR "
                    cmd.Parameters.AddWithValue("@SQPartNumber" & i, itm)
                    i += 1
                Next
                strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                strSQL = strSQL & ") "
            ElseIf blnBuyout = True Then
                blnAnd = True
                strSQL = strSQL & " ("
                Dim i As Integer = 0
                For Each itm In strItems
                    strSQL = strSQL & "tblInvoiceDocDT.strPartNumber = @SQPartNumber" & i & " OR "
                    cmd.Parameters.AddWithValue("@SQPartNumber" & i, itm)
                    i += 1
                Next
                strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                strSQL = strSQL & ") "
            ElseIf blnAllItems = True Then
                blnAnd = True
                ' The chain starts with the intType clause followed by " OR ". With an empty
                ' strItems the trim removes that OR, leaving "(... IN (SELECT ... intType = 5)"
                ' closed by ") ", which is why AllItems can run with no items.
                strSQL = strSQL & " (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 5) OR "
                Dim i As Integer = 0
                For Each itm In strItems
                    strSQL = strSQL & "tblInvoiceDocDT.strPartNumber = @SQPartNumber" & i & " OR "
                    cmd.Parameters.AddWithValue("@SQPartNumber" & i, itm)
                    i += 1
                Next
                strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                strSQL = strSQL & ") "
            End If


            'sales person name
            If blnAnd = True Then
                ' With no part filter written, the name clause follows WHERE directly, so it must
                ' not begin with AND.
                strSQL = strSQL & "AND ("
            Else
                strSQL = strSQL & " ("
            End If
            ' Set whatever the part filter did, because the name clause is always written and the
            ' date clause needs an AND.
            blnAnd = True

            If blnSPLineLevel = True Then
                ' The name from the hyperlink is compared through the same ISNULL, so clicking the
                ' placeholder row drills into lines with no sales person.
                strSQL = strSQL & "ISNULL(tblInvoiceDocDT.strSalesName, '<< No Sales Person >>') = @SQCustName)"
            Else
                strSQL = strSQL & "ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') = @SQCustName)"
            End If

            ' The parameter is named @SQCustName but holds the sales person name from the
            ' constructor.
            cmd.Parameters.AddWithValue("@SQCustName", strSalesPerson)

            If blnAnd = True Then
                strSQL = strSQL & "AND "
            End If

            If blnSPLineLevel = True Then
                strSQL = strSQL & " (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY tblInvoiceDocDT.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber"
            Else
                strSQL = strSQL & " (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber"
            End If

            'collect data
            cmd.CommandText = strSQL
            ' The dates are those saved from the summary, so the drill-down covers the same
            ' period.
            cmd.Parameters.AddWithValue("@SQStart", dteStart)
            cmd.Parameters.AddWithValue("@SQEnd", dteFinish)

            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader

                ' Same ordinal copy as the detail branch of RefreshForm, since the SELECT list is
                ' identical.
                While rdr.Read
                    Dim r As DataRow = ds.tblCustSales.Rows.Add()
                    r(0) = CStr(rdr(0))
                    r(1) = CDate(rdr(1))
                    For col As Integer = 2 To 5
                        r(col) = CStr(rdr(col))
                    Next
                    r(6) = CLng(rdr(6))
                    For col As Integer = 7 To 9
                        r(col) = CDec(rdr(col))
                    Next
                End While

                rdr.Close()
            End Using

            ' No matching lines raises the same cancellation as the other builds.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' store the data for the export
            LoadReportToExport(ds)

            ' Report header dates come from the stored fields, because a drill-down form has no
            ' dialog to read.
            aReportDT.DsCustSales1.Merge(ds)
            aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDT.StartDate.Value = dteStart
            aReportDT.FinishDate.Value = dteFinish
            aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
            aReportDT.ReportFooter.Value = PL_ReportFooter

            'load the report into the viewer
            Viewer1.LoadDocument(aReportDT)

        Catch ex As Exception
            ' A drill-down form has no OptionsForm, so Redo opens a fresh dialog, and cancelling
            ' it closes the form.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "viewer bar"

    ''' <summary>export the report to PDF and email it</summary>
    ''' <remarks></remarks>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Sends the on-screen document, wrapping and headers included. It differs from the PDF
        ' export handler only in passing True as the third argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>export the report to excel and email it</summary>
    ''' <remarks></remarks>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Excel takes the export copy, with wrapping off and repeat headers hidden, instead of the
        ' viewer document.
        Dim sFileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' A drill-down build is always a detail report, so it always uses aReportDTExport whatever
        ' exportIsSummary holds.
        If blnDrillDown = False Then
            If exportIsSummary Then
                clExportReports.arSectionExportToExcel(sFileName, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(sFileName, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else
            clExportReports.arSectionExportToExcel(sFileName, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>export the report to word and email it</summary>
    ''' <remarks></remarks>
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ' Word works like PDF: the viewer document, with True as the third argument for the email
        ' variant.
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>export the report to PDF</summary>
    ''' <remarks></remarks>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same choice of copy as the email Excel handler, passing False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim sFileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If blnDrillDown = False Then
            If exportIsSummary Then
                clExportReports.arSectionExportToExcel(sFileName, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(sFileName, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else
            clExportReports.arSectionExportToExcel(sFileName, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Word export without email: the viewer document with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

#Region "hyperlinks"

    ''' <summary>
    ''' A click in the summary drills down to one person. A click in the detail opens the document
    ''' named by the link.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        If Not aReport Is Nothing Then
            'run the report again with this sales person only
            blnAcctSets = ShownAcctSets
            blnAssets = ShownAssets
            blnItem = ShownItem
            blnService = ShownService
            blnAllItems = ShownAllItems
            ' The summary's hyperlink value is the sales person name, placeholder text included.
            strSalesPerson = e.HyperLink
            dteStart = ShownStart
            dteFinish = ShownFinish
            ' Filter settings are those the report on screen was built from.
            strItems = ShownItems
            blnSPLineLevel = ShownSPLineLevel

            ' Opens a separate, non-modal instance. Its Load sees blnDrillDown True and runs
            ' DrillDown, while this summary stays open.
            Dim frm As New frmRptPersonsSales(blnAcctSets, blnAssets, blnItem, blnService, blnAllItems, strSalesPerson, dteStart, dteFinish, strItems, blnSPLineLevel, blnBuyout)
            frm.Show()

        ElseIf Not aReportDT Is Nothing Then
            'open invoice based on selected hyperlink

            If e.HyperLink.ToString.StartsWith("IJB") Then

                ' Links starting with "IJB" open the workshop job view. The view model gets the
                ' document number and loads the job before the view is built on it.
                Dim vm As New CreateQuotationViewModel(WSTransactionType.DeliveryJob, False)
                vm.DocNumberForNavigate = e.HyperLink.ToString
                vm.IsLoadingJob = True
                vm.LoadInvoiceJob(True)
                Dim view = New Workshop.CreateQuotation(vm)
                view.Show()
            Else
                ' Any other link is taken as an invoice ID. The sales form is shown first and then
                ' loads that invoice.
                Dim frm As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                frm.Show()

                frm.LoadInv(e.HyperLink)
            End If
        End If
    End Sub

#End Region

#Region "report export"

    ' fill the report to be exported to PDF, Excel or Word
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' reset the page count 
        reportPageCount = 0

        ' Builds a second report instance from the dataset just queried, turns wrapping off, hooks
        ' RemovePageHeader and runs it, so its document is ready for the Excel handlers.
        ' RefreshForm and DrillDown call this before loading the viewer, so the mode read here
        ' matches the build.
        If blnDrillDown = False Then
            ' Reads the same option RefreshForm branched on, so the copy's report type matches the
            ' dataset type passed in.
            If OptionsForm.optSummary.Checked = True Then
                'set up the report
                aReportExport = New arPersonsSalesSum

                aReportExport.DsCustSalesSummary1.Merge(dataSet)
                aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
                aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value
                aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportExport.ReportFooter.Value = PL_ReportFooter

                ' set the textBox.WrapMode to WrapMode.NoWrap for all controls to stop text unfolding down the page
                Dim textBoxX As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim labelX As New GrapeCity.ActiveReports.SectionReportModel.Label
                ' Walks every control of every section. Only controls whose runtime type name is
                ' exactly "TextBox" or "Label" are changed.
                For i = 0 To aReportExport.Sections.Count - 1
                    For j = 0 To aReportExport.Sections(i).Controls.Count - 1
                        If aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                            CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.[NoWrap]
                        End If

                        If aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                            CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.[NoWrap]
                        End If
                    Next
                Next

                ' remove the page header on pages after first page and on last page
                AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
                ' run the report
                aReportExport.Run()
            Else
                'set up the report
                aReportDTExport = New arPersonsSales

                ' The detail copy is filled the same way as the on-screen detail report.
                aReportDTExport.DsCustSales1.Merge(dataSet)
                aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDTExport.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDTExport.FinishDate.Value = OptionsForm.dtpFinish.Value
                aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDTExport.ReportFooter.Value = PL_ReportFooter

                ' set the textBox.WrapMode to WrapMode.NoWrap for all controls to stop text unfolding down the page
                Dim textBoxX As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim labelX As New GrapeCity.ActiveReports.SectionReportModel.Label
                ' Same wrapping pass as the summary copy, applied to the detail layout.
                For i = 0 To aReportDTExport.Sections.Count - 1
                    For j = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                        If aReportDTExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                            CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.[NoWrap]
                        End If

                        If aReportDTExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                            CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.[NoWrap]
                        End If
                    Next
                Next

                ' remove the page header on pages after first page and on last page
                AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
                ' run the report
                aReportDTExport.Run()
            End If
            ' Set only after Run returns, so if the run fails the flag still points at the copy
            ' from the previous build.
            exportIsSummary = OptionsForm.optSummary.Checked
        Else
            'set up the report
            aReportDTExport = New arPersonsSales

            ' A drill-down copy takes its dates from the stored fields, since there is no dialog.
            aReportDTExport.DsCustSales1.Merge(dataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = dteStart
            aReportDTExport.FinishDate.Value = dteFinish
            aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReportDTExport.ReportFooter.Value = PL_ReportFooter

            ' set the textBox.WrapMode to WrapMode.NoWrap for all controls to stop text unfolding down the page
            Dim textBoxX As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim labelX As New GrapeCity.ActiveReports.SectionReportModel.Label
            ' Same wrapping pass for the drill-down detail copy.
            For i = 0 To aReportDTExport.Sections.Count - 1
                For j = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                    If aReportDTExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                        CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.[NoWrap]
                    End If

                    If aReportDTExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                        CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.[NoWrap]
                    End If
                Next
            Next

            ' remove the page header on pages after first page and on last page
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            ' run the report
            aReportDTExport.Run()
        End If
    End Sub

    ' removes the page header for all pages except the first page in the report
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        ' count of pages in the report
        reportPageCount = reportPageCount + 1

        ' Called on each PageStart of an export copy. The branch must match the sender's report
        ' type, because TryCast to the other type gives Nothing. For a 3-page run the count goes
        ' 1, 2, 3 and Section2 is hidden on pages 2 and 3.
        If blnDrillDown = False Then
            ' Reads the dialog again, so the check matches the report type LoadReportToExport
            ' created.
            If OptionsForm.optSummary.Checked = True Then
                ' skip heading section on pages after the first page
                If reportPageCount > 1 Then
                    ' Section2 is shown only on the first page. Section5 and the ReportInfo1
                    ' control are hidden on every page.
                    TryCast(sender, arPersonsSalesSum).Sections("Section2").Visible = False
                End If
                ' don't print the footer
                TryCast(sender, arPersonsSalesSum).Sections("Section5").Visible = False
                ' don't print the header information
                TryCast(sender, arPersonsSalesSum).Sections("Section2").Controls("ReportInfo1").Visible = False
            Else
                ' skip heading section on pages after the first page
                If reportPageCount > 1 Then
                    ' Detail copy: same page rule, with the sender cast as the detail report type.
                    TryCast(sender, arPersonsSales).Sections("Section2").Visible = False
                End If
                ' don't print the footer
                TryCast(sender, arPersonsSales).Sections("Section5").Visible = False
                ' don't print the header information
                TryCast(sender, arPersonsSales).Sections("Section2").Controls("ReportInfo1").Visible = False
            End If
        Else
            ' skip heading section on pages after the first page
            If reportPageCount > 1 Then
                ' A drill-down copy is always the detail type, so no dialog check is needed.
                TryCast(sender, arPersonsSales).Sections("Section2").Visible = False
            End If
            ' don't print the footer
            TryCast(sender, arPersonsSales).Sections("Section5").Visible = False
            ' don't print the header information
            TryCast(sender, arPersonsSales).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub

#End Region

End Class
End Namespace
