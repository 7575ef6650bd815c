' Shows a customer sales report in a report viewer, either a summary grouped by customer and part
' or a line-by-line detail, built from invoice lines in a chosen date range. The lines are
' filtered by account sets, asset GL numbers or part numbers, and by customers. RefreshForm reads
' its filters from a setup dialog kept in OptionsForm, while the second constructor stores filter
' values in fields so that Load calls DrillDown instead; summary hyperlinks open such a drill-down
' window for one customer. Each load fills a typed dataset from a SqlDataReader, then
' LoadReportToExport runs a second copy of the report for Excel export, and only then is the
' displayed report given the same data. The flag blnDrillDown and OptionsForm.optSummary decide
' which report objects exist, and the export, hyperlink and page handlers branch on the same
' flags.
Option Explicit On
Option Strict On

Imports System.Windows.Forms
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports.Viewer.Win
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Document.Section
Imports System.Data.SqlClient
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Holds two report objects for display and two for Excel export; each load builds only the display
''' and export pair that matches the current mode.
''' </summary>
Public Class frmRptCustSales
    'Force using of constructors
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        CenterToScreen()
    End Sub
    ''' <summary>
    ''' Used for a drill-down window: copies the summary window's filter choices into fields and
    ''' sets blnDrillDown, so Load calls DrillDown, which reads these fields instead of a setup
    ''' dialog.
    ''' </summary>
    Public Sub New(AcctSets As Boolean, Assets As Boolean, Item As Boolean, Service As Boolean, AllItems As Boolean, Customer As String, StartDate As Date, FinishDate As Date, ListItems As List(Of String), Buyout As Boolean)
        MyBase.New()
        InitializeComponent()
        CenterToScreen()
        blnAcctSets = AcctSets
        blnAssets = Assets
        blnItem = Item
        blnService = Service
        blnBuyout = Buyout
        blnAllItems = AllItems
        strCustomer = Customer
        dteStart = StartDate
        dteFinish = FinishDate
        strItems = ListItems
        ' This flag sends Load, both Excel export handlers, LoadReportToExport and
        ' RemovePageHeader down their detail-only drill-down path.
        blnDrillDown = True
    End Sub
#Region "Global Variables"
    ''' <summary>
    ''' Setup dialog whose controls are read directly by RefreshForm, LoadReportToExport,
    ''' RemovePageHeader and the Excel handlers; it is Nothing until a dialog first returns OK, and
    ''' it is reused afterwards so earlier choices reappear.
    ''' </summary>
    Private OptionsForm As frmRptCustSalesSetup
    ''' <summary>
    ''' Summary report currently shown; Viewer1_HyperLink treats a non-Nothing value as meaning that
    ''' links carry customer names.
    ''' </summary>
    Private aReport As arCustSalesSummary
    ''' <summary>
    ''' Detail report currently shown; when aReport is Nothing, its links are treated as document
    ''' numbers.
    ''' </summary>
    Private aReportDT As arCustSales
    'DrillDown Variables
    Private blnDrillDown As Boolean = False
    ''' <summary>
    ''' Filter state copied from the dialog after a summary load, or from the constructor, so a
    ''' hyperlink can hand it to a new drill-down window.
    ''' </summary>
    Private blnAcctSets As Boolean
    Private blnAssets As Boolean
    Private blnItem As Boolean
    Private blnService As Boolean
    Private blnBuyout As Boolean
    Private blnAllItems As Boolean
    Private strCustomer As String
    Private dteStart As Date
    Private dteFinish As Date
    ''' <summary>
    ''' Raw selected list texts without comma encoding; DrillDown encodes commas only in its
    ''' part-number branch.
    ''' </summary>
    Private strItems As List(Of String)

    ''' <summary>
    ''' Page counter shared with RemovePageHeader; LoadReportToExport resets it to 0 so numbering
    ''' restarts for every export run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Separate report instances that are run only for Excel export, so their wrap and section
    ''' changes never touch the viewer's document.
    ''' </summary>
    Public aReportExport As arCustSalesSummary
    Public aReportDTExport As arCustSales
#End Region
#Region "Form Closing"
    ''' <summary>
    ''' Drops the report references and disposes the viewer, then forces a collection; the empty
    ''' Catch keeps any exception from escaping the closing event.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If IsNothing(aReport) = False Then
                aReport = Nothing
            End If
            If IsNothing(aReportDT) = False Then
                aReportDT = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
#End Region
#Region "Form Events"
    ''' <summary>
    ''' Restores the main window if it is minimized and brings it in front of this report.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Shows the setup dialog, reusing OptionsForm so the last choices stay filled in; it is also
    ''' triggered from RefreshForm when no options exist yet, and from both Catch blocks after a
    ''' failure.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        'Bring the report options back up for changes
        Dim frmRedo As frmRptCustSalesSetup
        If OptionsForm Is Nothing Then
            frmRedo = New frmRptCustSalesSetup
        Else
            frmRedo = OptionsForm
        End If
        If frmRedo.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the window closes only if no options were ever accepted or nothing is on
            ' display; otherwise the current report stays. A fresh dialog cancelled at first load
            ' leaves OptionsForm Nothing, so the form closes.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close() : Exit Sub
        Else
            Try
                ' Clearing both report fields matters: Viewer1_HyperLink checks aReport first, so
                ' a summary left from an earlier run would make detail links be read as customer
                ' names.
                If IsNothing(aReport) = False Then aReport = Nothing
                If IsNothing(aReportDT) = False Then aReportDT = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            OptionsForm = frmRedo
            ' Accepting options always returns this window to dialog mode, even if it was opened
            ' as a drill-down.
            blnDrillDown = False
            RefreshForm()
        End If
    End Sub
    ''' <summary>
    ''' blnDrillDown is True only when the parameterized constructor ran, so a drill-down window
    ''' never shows the setup dialog on load.
    ''' </summary>
    Private Sub frmRptSalesTrendsC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Set the Title of the Form to the Custom Customer Name
        Me.Text = mSystemVariables.PL_NameCustomer & " Sales"
        If blnDrillDown = False Then RefreshForm() Else DrillDown()
    End Sub
    ''' <summary>
    ''' Builds whichever report optSummary selects, using the dialog's filters; failures and empty
    ''' results go to the Catch, which shows the error and reopens the dialog.
    ''' </summary>
    Public Sub RefreshForm()
        ' Without options, the redo button shows the dialog; on OK it sets OptionsForm and calls
        ' RefreshForm again, so this call just returns.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub
        Try
            ' The connection cn is opened only if it is not already open, and the Finally block
            ' closes it on every path.
            If cn.State <> ConnectionState.Open Then cn.Open()
            If OptionsForm.optSummary.Checked = True Then
                'Summary Report
                'Create new report object
                aReport = New arCustSalesSummary
                ' Typed dataset filled row by row from the reader and later merged into both the
                ' export report and the viewer report.
                Dim dsO As New dsCustSalesSummary
                Dim ds As New SqlCommand
                ds.CommandTimeout = mSystemVariables.PL_ReportTimeout
                ds.Connection = cn
                ' Groups invoice lines per customer and part. Reader column 6 is the average
                ' price: for a total of 100 and a quantity of 4 it is 25, and when either sum is 0
                ' the CASE yields 0 instead of dividing by zero.
                Dim SalesSQL As String = _
                    "SELECT tblInvoiceDoc.strCustName, " & _
                    "(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName), " & _
                    "tblInvoiceDocDT.strPartNumber, " & _
                    "tblInvoiceDocDT.strPartDesc, " & _
                    "COUNT(tblInvoiceDocDT.strPartNumber), " & _
                    "SUM(tblInvoiceDocDT.decQty), " & _
                    "CASE WHEN SUM(tblInvoiceDocDT.decLineTotExc) = 0 OR SUM(tblInvoiceDocDT.decQty) = 0 THEN 0 ELSE SUM(tblInvoiceDocDT.decLineTotExc) / SUM(tblInvoiceDocDT.decQty) END, " & _
                    "SUM(tblInvoiceDocDT.decLineTotExc) " & _
                    "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                    "WHERE (tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                ' Exactly one item filter is added: account sets, asset GL numbers, or part
                ' numbers. Each one passes a single comma-joined parameter that
                ' fnSplitStringAsTable splits in SQL, so the values never become SQL text.
                With OptionsForm
                    'Check if the Account Sets option was selected
                    If .optAcctSets.Checked = True Then 'Selected Account Sets
                        ' Account set names are joined as they are, without the comma encoding
                        ' used for part numbers and customer names.
                        SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInvExt WHERE strAcctSet IN " & _
                            "(SELECT * FROM fnSplitStringAsTable(@SQAcctSet,','))))"
                        'Create a list
                        Dim lstAcctSets As New List(Of String)
                        For Each lstItem As ListViewItem In .lvwItems.SelectedItems
                            lstAcctSets.Add(lstItem.Text)
                        Next
                        'Add the list to the query param
                        ds.Parameters.AddWithValue("@SQAcctSet", String.Join(",", lstAcctSets.ToArray))
                    ' Here the selected texts are GL numbers, and a part matches when its account
                    ' set's intGLAsset is one of them.
                    ElseIf .optAssets.Checked = True Then 'Selected Assets
                        'Show the Items for this Account Set
                        SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN " & _
                            "(SELECT tblInvExt.strPartNumber FROM tblInvExt INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet " & _
                            "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber,','))))"
                        'Create a list
                        Dim lstAssets As New List(Of String)
                        For Each lstItem As ListViewItem In .lvwItems.SelectedItems
                            lstAssets.Add(lstItem.Text)
                        Next
                        'Add the list to the query param
                        ds.Parameters.AddWithValue("@SQGLNumber", String.Join(",", lstAssets.ToArray))
                    Else
                        'Check if all Items was selected
                        If .optAllItems.Checked = True Then 'Selected All Items
                            ' With All Items, any part whose tblInv.intType is 5 is included as
                            ' well as the selected part numbers.
                            SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN " & _
                                "(SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQPartNumber, ',')) OR " & _
                                "(tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 5)))"
                        Else
                            SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN " & _
                                "(SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                        End If
                        'Create a list
                        Dim lstItems As New List(Of String)
                        For Each lstItem As ListViewItem In .lvwItems.SelectedItems
                            ' A comma inside a part number would split it in two, so it is encoded
                            ' as "@;@" before joining and restored by the SQL Replace. For
                            ' example, "A,B" and "C" become "A@;@B,C", which splits into "A@;@B"
                            ' and "C" and then yields "A,B".
                            lstItems.Add(lstItem.Text.Replace(",", "@;@"))
                        Next
                        'Add the list to the query param
                        ds.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstItems.ToArray))
                    End If
                    'Check if all Customers were selected
                    If .optAll.Checked = False AndAlso (Not .lvwNames.Items.Count = .lvwNames.SelectedItems.Count _
                        Or .lvwNames.Items.Count = 1) Then 'Selected Leads
                        'Only show the selected Customers
                        SalesSQL &= " AND (tblInvoiceDoc.strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCustName, ',')))"
                        'Create a list
                        Dim lstCustomers As New List(Of String)
                        For Each lstItem As ListViewItem In .lvwNames.SelectedItems
                            lstCustomers.Add(lstItem.Text.Replace(",", "@;@"))
                        Next
                        'Add the list to the query param
                        ds.Parameters.AddWithValue("@SQCustName", String.Join(",", lstCustomers.ToArray))
                    End If
                End With
                ' HAVING drops a customer-part group only when both the net quantity and the net
                ' total are 0, such as a sale of 2 offset by a return of -2 at the same value.
                SalesSQL &= " GROUP BY tblInvoiceDoc.strCustName, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc " & _
                    "HAVING (SUM(tblInvoiceDocDT.decQty) <> 0 OR SUM(tblInvoiceDocDT.decLineTotExc) <> 0) " & _
                    "ORDER BY tblInvoiceDoc.strCustName, tblInvoiceDocDT.strPartNumber"
                ds.CommandText = SalesSQL
                ' BETWEEN includes both the start and the finish values.
                ds.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                ds.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Using dr As SqlClient.SqlDataReader = ds.ExecuteReader()
                    While dr.Read
                        Dim dr1 As DataRow = dsO.tblCustSales.Rows.Add
                        ' Customer name and description are joined into the first dataset column.
                        ' The reader's quantity, average and total (columns 5 to 7) therefore
                        ' shift down by one into dataset columns 4 to 6.
                        dr1(0) = CStr(dr(0)) & " " & CStr(dr(1))
                        dr1(1) = CStr(dr(2))
                        dr1(2) = CStr(dr(3))
                        dr1(3) = CLng(dr(4))
                        For val As Integer = 5 To 7
                            dr1(val - 1) = CDec(dr(val))
                        Next
                    End While
                    dr.Close()
                End Using
                ' An empty result throws NoDataFoundException, which the Catch shows before
                ' reopening the dialog, so a blank report is never displayed.
                If dsO.Tables(0).Rows.Count = 0 Then
                    Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built before the viewer report so both use the same rows;
                ' LoadReportToExport reads blnDrillDown and optSummary to choose the same report
                ' type as here.
                LoadReportToExport(dsO)

                aReport.DsCustSalesSummary1.Merge(dsO)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' Dates are shown as CStr text, which follows the current culture's format.
                aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                ' Loading the document displays it; the export copy has already been run by
                ' LoadReportToExport.
                Viewer1.LoadDocument(aReport)
                ' These fields are saved only after a successful summary load, because summary
                ' hyperlinks pass them to the drill-down windows they open.
                With OptionsForm
                    blnAcctSets = .optAcctSets.Checked
                    blnAssets = .optAssets.Checked
                    blnItem = .optItem.Checked
                    blnService = .optService.Checked
                    blnBuyout = .optBuyout.Checked
                    blnAllItems = .optAllItems.Checked
                    dteStart = .dtpStart.Value
                    dteFinish = .dtpFinish.Value
                    ' A new list is created so that an already open drill-down window keeps the
                    ' list it was given.
                    strItems = New List(Of String)
                    For Each lstItem As ListViewItem In .lvwItems.SelectedItems
                        strItems.Add(lstItem.Text)
                    Next
                End With
            Else
                'Detail Report
                'Create new report object
                aReportDT = New arCustSales
                Dim dsO As New dsCustSales
                Dim ds As New SqlCommand
                ds.CommandTimeout = mSystemVariables.PL_ReportTimeout
                ds.Connection = cn
                ' Lists every invoice line without grouping: customer, description, journal date,
                ' part, part description, document ID, reference, journal ID (0 when NULL),
                ' quantity, unit price and line total.
                Dim SalesSQL As String = _
                    "SELECT tblInvoiceDoc.strCustName, " & _
                    "(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName), " & _
                    "tblInvoiceDoc.dteJournalDate, " & _
                    "tblInvoiceDocDT.strPartNumber, " & _
                    "tblInvoiceDocDT.strPartDesc, " & _
                    "tblInvoiceDoc.strInvDocID, " & _
                    "tblInvoiceDoc.strReference, " & _
                    "ISNULL(tblInvoiceDoc.lngJourID,0), " & _
                    "tblInvoiceDocDT.decQty, " & _
                    "tblInvoiceDocDT.decPriceEaExc, " & _
                    "tblInvoiceDocDT.decLineTotExc " & _
                    "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                    "WHERE (tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                ' Item filters are built exactly as in the summary branch.
                With OptionsForm
                    'Check if the Account Sets option was selected
                    If .optAcctSets.Checked = True Then 'Selected Account Sets
                        SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInvExt WHERE strAcctSet IN " & _
                            "(SELECT * FROM fnSplitStringAsTable(@SQAcctSet,','))))"
                        'Create a list
                        Dim lstAcctSets As New List(Of String)
                        For Each lstItem As ListViewItem In .lvwItems.SelectedItems
                            lstAcctSets.Add(lstItem.Text)
                        Next
                        'Add the list to the query param
                        ds.Parameters.AddWithValue("@SQAcctSet", String.Join(",", lstAcctSets.ToArray))
                    ElseIf .optAssets.Checked = True Then 'Selected Assets
                        'Show the Items for this Account Set
                        SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN " & _
                            "(SELECT tblInvExt.strPartNumber FROM tblInvExt INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet " & _
                            "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber,','))))"
                        'Create a list
                        Dim lstAssets As New List(Of String)
                        For Each lstItem As ListViewItem In .lvwItems.SelectedItems
                            lstAssets.Add(lstItem.Text)
                        Next
                        'Add the list to the query param
                        ds.Parameters.AddWithValue("@SQGLNumber", String.Join(",", lstAssets.ToArray))
                    Else
                        'Check if all Items was selected
                        If .optAllItems.Checked = True Then 'Selected All Items
                            SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN " & _
                                "(SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQPartNumber, ',')) OR " & _
                                "(tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 5)))"
                        Else
                            SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN " & _
                                "(SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                        End If
                        'Create a list
                        Dim lstItems As New List(Of String)
                        For Each lstItem As ListViewItem In .lvwItems.SelectedItems
                            lstItems.Add(lstItem.Text.Replace(",", "@;@"))
                        Next
                        'Add the list to the query param
                        ds.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstItems.ToArray))
                    End If
                    ' Unlike the summary, the detail report always filters by the selected
                    ' customers, even when all of them are selected.
                    SalesSQL &= " AND (tblInvoiceDoc.strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCustName, ',')))"
                    'Create a list
                    Dim lstCustomers As New List(Of String)
                    For Each lstItem As ListViewItem In .lvwNames.SelectedItems
                        lstCustomers.Add(lstItem.Text.Replace(",", "@;@"))
                    Next
                    'Add the list to the query param
                    ds.Parameters.AddWithValue("@SQCustName", String.Join(",", lstCustomers.ToArray))
                End With
                ' Rows are ordered by customer, then date, then part; with no HAVING, zero-value
                ' lines appear too.
                SalesSQL &= " ORDER BY tblInvoiceDoc.strCustName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber"
                ds.CommandText = SalesSQL
                ds.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                ds.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Using dr As SqlClient.SqlDataReader = ds.ExecuteReader()
                    While dr.Read
                        Dim dr1 As DataRow = dsO.tblCustSales.Rows.Add
                        ' Reader columns map to dataset columns one lower after name and
                        ' description merge: the date goes to 1, the text columns 3 to 6 go to 2
                        ' to 5, the journal ID goes to 6, and quantity, price and total (8 to 10)
                        ' go to 7 to 9.
                        dr1(0) = CStr(dr(0)) & " " & CStr(dr(1))
                        dr1(1) = CDate(dr(2))
                        For val As Integer = 3 To 6
                            dr1(val - 1) = CStr(dr(val))
                        Next
                        dr1(6) = CLng(dr(7))
                        For val As Integer = 8 To 10
                            dr1(val - 1) = CDec(dr(val))
                        Next
                    End While
                    dr.Close()
                End Using
                If dsO.Tables(0).Rows.Count = 0 Then
                    Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                LoadReportToExport(dsO)

                ' Merge copies the filled rows into the report's own dataset before the header
                ' fields are set and the document is loaded.
                aReportDT.DsCustSales1.Merge(dsO)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReportDT.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReportDT.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Viewer1.LoadDocument(aReportDT)
            End If
        Catch ex As Exception
            ' The error is shown first and then the dialog reopens; if the dialog is cancelled
            ' with nothing on display, the form closes.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are ignored so that the outcome of the load stands.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Builds the detail report for one customer from the fields set by the constructor, with no
    ''' setup dialog; its row mapping and empty check match the detail branch of RefreshForm.
    ''' </summary>
    Public Sub DrillDown()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Detail Report from History
            'Create new report object
            aReportDT = New arCustSales
            Dim dsO As New dsCustSales
            Dim ds As New SqlCommand
            ds.CommandTimeout = mSystemVariables.PL_ReportTimeout
            ds.Connection = cn
            Dim SalesSQL As String = _
                "SELECT tblInvoiceDoc.strCustName, " & _
                "(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName), " & _
                "tblInvoiceDoc.dteJournalDate, " & _
                "tblInvoiceDocDT.strPartNumber, " & _
                "tblInvoiceDocDT.strPartDesc, " & _
                "tblInvoiceDoc.strInvDocID, " & _
                "tblInvoiceDoc.strReference, " & _
                "ISNULL(tblInvoiceDoc.lngJourID,0), " & _
                "tblInvoiceDocDT.decQty, " & _
                "tblInvoiceDocDT.decPriceEaExc, " & _
                "tblInvoiceDocDT.decLineTotExc " & _
                "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                "WHERE (tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            'Check if the Account Sets option was selected
            If blnAcctSets = True Then 'Selected Account Sets
                SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInvExt WHERE strAcctSet IN " & _
                    "(SELECT * FROM fnSplitStringAsTable(@SQAcctSet,','))))"
                'Create a list
                Dim lstAcctSets As New List(Of String)
                ' strItems holds the raw list texts saved by the summary window that opened this
                ' one.
                For Each lstItem As String In strItems
                    lstAcctSets.Add(lstItem)
                Next
                'Add the list to the query param
                ds.Parameters.AddWithValue("@SQAcctSet", String.Join(",", lstAcctSets.ToArray))
            ElseIf blnAssets = True Then 'Selected Assets
                'Show the Items for this Account Set
                SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN " & _
                    "(SELECT tblInv.strPartNumber FROM dbo.fnTblInvForLocJoin() tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet " & _
                    "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " & _
                    "WHERE (tblInvoiceDocDT.strLocation = tblInv.strLocName) AND tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber,','))))"
                'Create a list
                Dim lstAssets As New List(Of String)
                For Each lstItem As String In strItems
                    lstAssets.Add(lstItem)
                Next
                'Add the list to the query param
                ds.Parameters.AddWithValue("@SQGLNumber", String.Join(",", lstAssets.ToArray))
            Else
                'Check if all Items was selected
                If blnAllItems = True Then 'Selected All Items
                    SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN " & _
                        "(SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQPartNumber, ',')) OR " & _
                        "(tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 5)))"
                Else
                    SalesSQL &= " AND (tblInvoiceDocDT.strPartNumber IN " & _
                        "(SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                End If
                'Create a list
                Dim lstItems As New List(Of String)
                ' The item texts come from the parent unencoded, so commas are encoded as "@;@"
                ' here and restored by the SQL Replace.
                For Each lstItem As String In strItems
                    lstItems.Add(lstItem.Replace(",", "@;@"))
                Next
                'Add the list to the query param
                ds.Parameters.AddWithValue("@SQPartNumber", String.Join(",", lstItems.ToArray))
            End If
            ' The customer is matched by equality on a single parameter, so no comma encoding is
            ' applied to it.
            SalesSQL &= " AND (tblInvoiceDoc.strCustName = @SQCustName)"
            SalesSQL &= " ORDER BY tblInvoiceDoc.strCustName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber"
            ds.CommandText = SalesSQL
            ds.Parameters.AddWithValue("@SQCustName", strCustomer)
            ds.Parameters.AddWithValue("@SQStart", dteStart)
            ds.Parameters.AddWithValue("@SQEnd", dteFinish)

            Using dr As SqlClient.SqlDataReader = ds.ExecuteReader()
                While dr.Read
                    Dim dr1 As DataRow = dsO.tblCustSales.Rows.Add
                    dr1(0) = CStr(dr(0)) & " " & CStr(dr(1))
                    dr1(1) = CDate(dr(2))
                    For val As Integer = 3 To 6
                        dr1(val - 1) = CStr(dr(val))
                    Next
                    dr1(6) = CLng(dr(7))
                    For val As Integer = 8 To 10
                        dr1(val - 1) = CDec(dr(val))
                    Next
                End While
                dr.Close()
            End Using
            If dsO.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            LoadReportToExport(dsO)

            aReportDT.DsCustSales1.Merge(dsO)
            aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDT.StartDate.Value = CStr(dteStart)
            aReportDT.FinishDate.Value = CStr(dteFinish)
            aReportDT.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Viewer1.LoadDocument(aReportDT)
        Catch ex As Exception
            ' On failure OptionsForm is Nothing here, so a fresh setup dialog opens. Accepting it
            ' turns this window into a normal report window; cancelling it closes the window if
            ' nothing is displayed.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region
#Region "Export Events"
    ''' <summary>
    ''' The email and export handlers differ only in the third argument, which is True here and
    ''' False in the tsmExport handlers; PDF and Word use the viewer's document directly.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel uses the separately run export report, which has word wrap and page-start section
    ''' hiding, rather than the viewer's document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim title As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' The choice must match what LoadReportToExport built: drill-down windows have only the
        ' detail export, and otherwise optSummary picks the summary or the detail export.
        If Not blnDrillDown Then
            If OptionsForm.optSummary.Checked Then clExportReports.arSectionExportToExcel(title, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None) Else clExportReports.arSectionExportToExcel(title, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(title, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim title As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If Not blnDrillDown Then
            ' Makes the same report choice as the email Excel handler, with False as the third
            ' argument.
            If OptionsForm.optSummary.Checked Then clExportReports.arSectionExportToExcel(title, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None) Else clExportReports.arSectionExportToExcel(title, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(title, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region
#Region "Viewer Events"
    ''' <summary>
    ''' Which meaning a clicked link has depends on which report field is set, and both RefreshForm
    ''' and btnRedo keep only one of them non-Nothing.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' A non-null summary report means the link value is a customer name. A new detail window
        ' is opened with the option flags, dates and selected item texts the summary was built
        ' from, kept by RefreshForm.
        If Not aReport Is Nothing Then
            strCustomer = CStr(e.HyperLink)
            ' Each click opens its own window, which receives the same strItems list object this
            ' window holds.
            Dim newWindow As New frmRptCustSales(blnAcctSets, blnAssets, blnItem, blnService, blnAllItems, strCustomer, dteStart, dteFinish, strItems, blnBuyout)
            newWindow.Show()
        ElseIf Not aReportDT Is Nothing Then
            ' A link starting with "IJB" opens the workshop job view for that document number; any
            ' other link opens it as an invoice in a sales window.
            If e.HyperLink.ToString.StartsWith("IJB") Then
                Dim createJobVM As New CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.WSJob, False)
                createJobVM.DocNumberForNavigate = e.HyperLink.ToString
                createJobVM.IsLoadingJob = True
                createJobVM.LoadInvoiceJob(True)
                Dim viewForm As New Global.Palladium.Views.Workshop.CreateQuotation(createJobVM)
                viewForm.Show()
            Else
                Dim newWindow As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                newWindow.Show()
                ' The window is shown before LoadInv is called with the link value.
                newWindow.LoadInv(e.HyperLink)
            End If
        End If
    End Sub
#End Region

#Region "Event to remove the page header from the second report page if pages to this object exceed 1"
    ''' <summary>
    ''' Runs a separate copy of the report with the same data for Excel export. Every TextBox and
    ''' Label is set to word wrap, and RemovePageHeader is attached to PageStart before Run so that
    ''' it acts on each page as that page is generated.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        ' Reset here because RemovePageHeader uses the count to treat only the first page
        ' differently.
        reportPageCount = 0
        If Not blnDrillDown Then
            'Load export report document
            If OptionsForm.optSummary.Checked Then
                aReportExport = New arCustSalesSummary
                aReportExport.DsCustSalesSummary1.Merge(dataSet)
                aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReportExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReportExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                Dim oText As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim oLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                For section As Integer = 0 To aReportExport.Sections.Count - 1
                    'label and textbox controls on detail, footer and header
                    For ctl As Integer = 0 To aReportExport.Sections(section).Controls.Count - 1
                        ' Controls are matched by their simple type name, and the casts assume
                        ' they are the SectionReportModel TextBox and Label types.
                        If aReportExport.Sections(section).Controls(ctl).GetType.Name = "TextBox" Then
                            CType(aReportExport.Sections(section).Controls(ctl), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                        End If
                        If aReportExport.Sections(section).Controls(ctl).GetType.Name = "Label" Then
                            CType(aReportExport.Sections(section).Controls(ctl), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                        End If
                    Next
                Next
                ' The handler must be attached before Run, since Run generates the pages and
                ' raises PageStart for each of them.
                AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
                aReportExport.Run()
            Else
                aReportDTExport = New arCustSales
                aReportDTExport.DsCustSales1.Merge(dataSet)
                aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDTExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReportDTExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReportDTExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                Dim oText As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim oLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

                For section As Integer = 0 To aReportDTExport.Sections.Count - 1
                    'label and textbox controls on detail, footer and header
                    For ctl As Integer = 0 To aReportDTExport.Sections(section).Controls.Count - 1
                        If aReportDTExport.Sections(section).Controls(ctl).GetType.Name = "TextBox" Then
                            CType(aReportDTExport.Sections(section).Controls(ctl), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                        End If
                        If aReportDTExport.Sections(section).Controls(ctl).GetType.Name = "Label" Then
                            CType(aReportDTExport.Sections(section).Controls(ctl), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                        End If
                    Next
                Next
                AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
                aReportDTExport.Run()
            End If
        Else
            'Drilldown
            aReportDTExport = New arCustSales
            aReportDTExport.DsCustSales1.Merge(dataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = CStr(dteStart)
            aReportDTExport.FinishDate.Value = CStr(dteFinish)
            aReportDTExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim oText As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim oLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            For section As Integer = 0 To aReportDTExport.Sections.Count - 1
                'label and textbox controls on detail, footer and header
                For ctl As Integer = 0 To aReportDTExport.Sections(section).Controls.Count - 1
                    If aReportDTExport.Sections(section).Controls(ctl).GetType.Name = "TextBox" Then
                        CType(aReportDTExport.Sections(section).Controls(ctl), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                    End If
                    If aReportDTExport.Sections(section).Controls(ctl).GetType.Name = "Label" Then
                        CType(aReportDTExport.Sections(section).Controls(ctl), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                    End If
                Next
            Next
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' PageStart handler for the export reports. The first page keeps Section2 but hides its
    ''' ReportInfo1 control, later pages hide Section2 entirely, and Section5 is hidden on every
    ''' page. For a three-page run the count goes 1, 2, 3, so Section2 shows only on page 1.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As System.EventArgs)
        reportPageCount += 1
        ' The branch must match the choice made in LoadReportToExport, since TryCast to the wrong
        ' report type gives Nothing and the property access that follows then throws.
        If Not blnDrillDown Then
            If OptionsForm.optSummary.Checked Then
                If reportPageCount > 1 Then
                    TryCast(sender, arCustSalesSummary).Sections("Section2").Visible = False
                End If
                TryCast(sender, arCustSalesSummary).Sections("Section5").Visible = False
                TryCast(sender, arCustSalesSummary).Sections("Section2").Controls("ReportInfo1").Visible = False
            Else
                If reportPageCount > 1 Then
                    TryCast(sender, arCustSales).Sections("Section2").Visible = False
                End If
                TryCast(sender, arCustSales).Sections("Section5").Visible = False
                TryCast(sender, arCustSales).Sections("Section2").Controls("ReportInfo1").Visible = False
            End If
        Else
            'Drilldown
            If reportPageCount > 1 Then
                TryCast(sender, arCustSales).Sections("Section2").Visible = False
            End If
            TryCast(sender, arCustSales).Sections("Section5").Visible = False
            TryCast(sender, arCustSales).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub
#End Region

End Class
End Namespace
