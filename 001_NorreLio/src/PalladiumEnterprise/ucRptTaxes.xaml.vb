' Builds the sales tax / VAT reports: tax detail, detail grouped by invoice, summary, and summary
' by tax code. The option handlers, search box and tax-code grid set the filters, and GoodToGo
' keeps OK enabled only when the filter can return something. OK_Button_Click calls LoadQuery to
' create a fresh report object and copy query rows into a typed dataset, then calls
' LoadReportToExport to render a separate export copy. It then merges the same dataset into the
' on-screen report and shows it in a report viewer. The viewer's Closed event comes back to
' RptReportViewerClosed, which closes this window.
Imports System.Data.SqlClient
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.Common
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Public Class ucRptTaxes
    ''' <summary>
    ''' Earliest date returned by the load query, or the session date when there is none; used as
    ''' the lower bound of both date pickers.
    ''' </summary>
    Private dteMin As Date
    ''' <summary>
    ''' Latest date returned by the load query, or the session date; used as the default start and
    ''' finish when no report type was chosen yet.
    ''' </summary>
    Private dteMax As Date
    ''' <summary>
    ''' Tax codes from the last RefreshForm query, bound to lvwNames; cmdSelectAll_Click compares
    ''' selection size against this list's count.
    ''' </summary>
    Private lstGridControlTaxes As New List(Of clsGridControlClassTaxes)
    ''' <summary>
    ''' Only the report object that matches the chosen options is recreated by LoadQuery;
    ''' OK_Button_Click then merges data and sets parameters on that same instance.
    ''' </summary>
    Public aReport As arTaxSummary
    Public aReportDT As arTaxDetail
    Public aReportTC As arTaxSummaryCodes
    Public aReportG As arTaxDetailInv
    ''' <summary>
    ''' Typed datasets, one per report layout; LoadQuery replaces all four on every run so rows
    ''' never carry over from an earlier run.
    ''' </summary>
    Private myDataSet As New dsTaxDetail
    Private myDataSetInv As New dsTaxDetailInv
    Private myDataSetSum As New dsTaxSum
    Private myDataSetCodes As New dsTaxSumCodes
    ''' <summary>
    ''' Set to the name of the report being built ("TaxDetail", "TaxDetailInv", "TaxSummary" or
    ''' "TaxSummaryCodes").
    ''' </summary>
    Public strReportName As String
    ''' <summary>
    ''' When True, OK rebuilds and refills the report objects but opens no new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Created on first use from the current connection string; ucRptTaxes_Loaded also replaces it
    ''' at its end.
    ''' </summary>
    Private dal As DAL
    Private objGLSegmentFormatSetup As New GLSegmentFormatSetup
    ''' <summary>
    ''' Pages started in the current export render; reset to zero by LoadReportToExport before Run
    ''' so RemovePageHeader sees 1 on the first page.
    ''' </summary>
    Private reportPageCount As Integer = 0

    Public arExportToExcelReportFile As arExportToExcelReport
    ''Our report copy. Allows us to render twice
    Public aReportExport As arTaxSummary
    Public aReportDTExport As arTaxDetail
    Public aReportTCExport As arTaxSummaryCodes
    Public aReportGExport As arTaxDetailInv

    ''' <summary>
    ''' Set while OK is building a report so a second click or double-click is ignored; cleared in
    ''' the Finally of OK_Button_Click.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True after a report was built and shown; False after Cancel or after the viewer closes.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Set by LoadQuery's error handler so OK_Button_Click can stop without building a report from
    ''' partial data.
    ''' </summary>
    Private blnLoadFailed As Boolean = False

    ''' <summary>
    ''' Runs the data query that matches the option buttons and copies each result row into the
    ''' matching typed dataset, converting every column to its dataset type. It also creates the
    ''' matching empty report object, so it must run before OK_Button_Click merges data into that
    ''' report. On a query or conversion error it shows the error, sets blnLoadFailed and leaves the
    ''' dataset partly filled.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            If dal Is Nothing Then dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            myDataSet = New dsTaxDetail
            myDataSetInv = New dsTaxDetailInv
            myDataSetSum = New dsTaxSum
            myDataSetCodes = New dsTaxSumCodes
            ' Reset here so a failure from an earlier run doesn't block this one.
            blnLoadFailed = False
            Dim i As Integer
            Dim strTaxCode As String
            If optDetail.IsChecked Then
                aReportDT = New arTaxDetail
                Dim dt1 As Data.DataTable
                Dim intSelectedItems As Integer
                ' Selected codes are joined with commas and no trailing comma, e.g. selecting A, B
                ' and C gives "A,B,C"; with nothing selected the string stays empty and the optAll
                ' flag passed to the query decides the filter.
                strTaxCode = ""
                intSelectedItems = 0
                For Each tax As clsGridControlClassTaxes In lvwNames.SelectedItems
                    intSelectedItems += 1
                    ' The last selected item gets no comma after it, since the count reaches
                    ' SelectedItems.Count only there.
                    If intSelectedItems = lvwNames.SelectedItems.Count Then
                        strTaxCode = strTaxCode & tax.strTaxCode
                    Else
                        strTaxCode = strTaxCode & tax.strTaxCode & ","
                    End If
                Next
                ' Without tax-code grouping the query returns 14 columns, so the two extra dataset
                ' columns are filled with empty strings; the grouped query below supplies all 16.
                If chkTaxCodes.IsChecked = False Then
                    dt1 = dal.ucRptTaxesLoadQuery_1(optAll.IsChecked, strTaxCode, dtpStart.DateTime, dtpFinish.DateTime, chkDisplayNames.IsChecked)
                    For i = 0 To dt1.Rows.Count - 1
                        With myDataSet.tblTax.Rows.Add
                            .Item(0) = CStr(dt1.Rows(i).Item(0))
                            .Item(1) = CInt(dt1.Rows(i).Item(1))
                            .Item(2) = CBool(dt1.Rows(i).Item(2))
                            .Item(3) = CInt(dt1.Rows(i).Item(3))
                            .Item(4) = CDate(dt1.Rows(i).Item(4))
                            .Item(5) = CStr(dt1.Rows(i).Item(5))
                            .Item(6) = CDec(dt1.Rows(i).Item(6))
                            .Item(7) = CDec(dt1.Rows(i).Item(7))
                            .Item(8) = CDec(dt1.Rows(i).Item(8))
                            .Item(9) = CLng(dt1.Rows(i).Item(9))
                            .Item(10) = CInt(dt1.Rows(i).Item(10))
                            .Item(11) = CStr(dt1.Rows(i).Item(11))
                            .Item(12) = CStr(dt1.Rows(i).Item(12))
                            .Item(13) = CInt(dt1.Rows(i).Item(13))
                            ' Blank strings rather than nulls keep the 16-column dataset shape the
                            ' same for both query variants.
                            .Item(14) = ""
                            .Item(15) = ""
                        End With
                    Next i
                Else
                    dt1 = dal.ucRptTaxesLoadQuery_7(optAll.IsChecked, strTaxCode, dtpStart.DateTime, dtpFinish.DateTime, chkDisplayNames.IsChecked)
                    For i = 0 To dt1.Rows.Count - 1
                        With myDataSet.tblTax.Rows.Add
                            .Item(0) = CStr(dt1.Rows(i).Item(0))
                            .Item(1) = CInt(dt1.Rows(i).Item(1))
                            .Item(2) = CBool(dt1.Rows(i).Item(2))
                            .Item(3) = CInt(dt1.Rows(i).Item(3))
                            .Item(4) = CDate(dt1.Rows(i).Item(4))
                            .Item(5) = CStr(dt1.Rows(i).Item(5))
                            .Item(6) = CDec(dt1.Rows(i).Item(6))
                            .Item(7) = CDec(dt1.Rows(i).Item(7))
                            .Item(8) = CDec(dt1.Rows(i).Item(8))
                            .Item(9) = CLng(dt1.Rows(i).Item(9))
                            .Item(10) = CInt(dt1.Rows(i).Item(10))
                            .Item(11) = CStr(dt1.Rows(i).Item(11))
                            .Item(12) = CStr(dt1.Rows(i).Item(12))
                            .Item(13) = CInt(dt1.Rows(i).Item(13))
                            .Item(14) = CStr(dt1.Rows(i).Item(14))
                            .Item(15) = CStr(dt1.Rows(i).Item(15))
                        End With
                    Next i
                End If
            ElseIf optGrouped.IsChecked Then
                aReportG = New arTaxDetailInv
                Dim dt As Data.DataTable
                ' Columns arrive in the order the dataset expects: an integer, a date, two
                ' strings, three decimals, an integer and a string.
                dt = dal.ucRptTaxesLoadQuery_3(chkShowUnallocOnly.IsChecked, dtpStart.DateTime, dtpFinish.DateTime, chkDisplayNames.IsChecked)
                For i = 0 To dt.Rows.Count - 1
                    With myDataSetInv.tblTax.Rows.Add

                        .Item(0) = CInt(dt.Rows(i).Item(0))
                        .Item(1) = CDate(dt.Rows(i).Item(1))
                        .Item(2) = CStr(dt.Rows(i).Item(2))
                        .Item(3) = CStr(dt.Rows(i).Item(3))
                        .Item(4) = CDec(dt.Rows(i).Item(4))
                        .Item(5) = CDec(dt.Rows(i).Item(5))
                        .Item(6) = CDec(dt.Rows(i).Item(6))
                        .Item(7) = CInt(dt.Rows(i).Item(7))
                        .Item(8) = CStr(dt.Rows(i).Item(8))
                    End With
                Next i
            Else
                Dim dt As Data.DataTable
                Dim intSelectedItems As Integer
                strTaxCode = ""
                intSelectedItems = 0
                For Each tax As clsGridControlClassTaxes In lvwNames.SelectedItems
                    intSelectedItems += 1
                    If intSelectedItems = lvwNames.SelectedItems.Count Then
                        strTaxCode = strTaxCode & tax.strTaxCode
                    Else
                        strTaxCode = strTaxCode & tax.strTaxCode & ","
                    End If
                Next
                ' The plain summary and the summary by tax code use different queries, datasets
                ' and report classes; each creates its own report object here.
                If chkTaxCodes.IsChecked = False Then
                    aReport = New arTaxSummary
                    dt = dal.ucRptTaxesLoadQuery_4(optAll.IsChecked, strTaxCode, dtpStart.DateTime, dtpFinish.DateTime)
                    For i = 0 To dt.Rows.Count - 1
                        With myDataSetSum.tblTax.Rows.Add
                            .Item(0) = CStr(dt.Rows(i).Item(0))
                            .Item(1) = CInt(dt.Rows(i).Item(1))
                            .Item(2) = CBool(dt.Rows(i).Item(2))
                            .Item(3) = CInt(dt.Rows(i).Item(3))
                            ' Rows whose column 3 equals 2 have their three amount columns
                            ' negated, e.g. an amount of 150.00 becomes -150.00; any other value
                            ' keeps the sign the query gave.
                            .Item(4) = IIf(CInt(dt.Rows(i).Item(3)) = 2, CDec(dt.Rows(i).Item(4)) * -1, CDec(dt.Rows(i).Item(4)))
                            .Item(5) = IIf(CInt(dt.Rows(i).Item(3)) = 2, CDec(dt.Rows(i).Item(5)) * -1, CDec(dt.Rows(i).Item(5)))
                            .Item(6) = IIf(CInt(dt.Rows(i).Item(3)) = 2, CDec(dt.Rows(i).Item(6)) * -1, CDec(dt.Rows(i).Item(6)))
                        End With
                    Next i
                Else
                    aReportTC = New arTaxSummaryCodes
                    ' Same filter arguments as the plain summary, but the result carries an extra
                    ' leading string column, so every later column shifts one place.
                    dt = dal.ucRptTaxesLoadQuery_5(optAll.IsChecked, strTaxCode, dtpStart.DateTime, dtpFinish.DateTime)
                    For i = 0 To dt.Rows.Count - 1
                        With myDataSetCodes.tblTax.Rows.Add
                            .Item(0) = CStr(dt.Rows(i).Item(0))
                            .Item(1) = CStr(dt.Rows(i).Item(1))
                            .Item(2) = CInt(dt.Rows(i).Item(2))
                            .Item(3) = CBool(dt.Rows(i).Item(3))
                            .Item(4) = CInt(dt.Rows(i).Item(4))
                            .Item(5) = CDec(dt.Rows(i).Item(5))
                            .Item(6) = CDec(dt.Rows(i).Item(6))
                            .Item(7) = CDec(dt.Rows(i).Item(7))
                            .Item(8) = CStr(dt.Rows(i).Item(8))
                        End With
                    Next i
                End If
            End If
        Catch ex As Exception
            ' OK_Button_Click checks this right after LoadQuery returns and exits before touching
            ' any dataset.
            blnLoadFailed = True
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            Try
                ' A non-zero connection State (anything but Closed) counts as True, so only an
                ' open connection is closed; errors while closing are ignored.
                If cn.State Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Reloads the tax-code list for the grid from a LIKE-style search on the current search text,
    ''' then re-evaluates whether OK may be enabled. Every option change and every keystroke in the
    ''' search box calls this, so the list always reflects the current filter.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            ' The grid is unbound before the list is replaced so it never shows the old list while
            ' the new one is built.
            lvwNames.ItemsSource = Nothing
            lstGridControlTaxes = New List(Of clsGridControlClassTaxes)

            If dal Is Nothing Then
                dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            ' The search text is wrapped in percent signs for a contains match, e.g. "VAT" becomes
            ' "%VAT%"; an empty box gives "%%", which matches every code.
            Dim dt As Data.DataTable = dal.ucRptTaxesRefreshForm_1(String.Format("%{0}%", txtSearch.Text), optSearch.IsChecked.Value)
            For counter As Integer = 0 To dt.Rows.Count - 1
                Dim dcObject As New clsGridControlClassTaxes
                dcObject.strTaxCode = CStr(dt.Rows(counter)(0))
                dcObject.strDesc = CStr(dt.Rows(counter)(1))
                lstGridControlTaxes.Add(dcObject)
            Next
            lvwNames.ItemsSource = lstGridControlTaxes
            ' Clears the current row after rebinding so no tax code starts out selected.
            lvwNames.SelectedItem = -1

        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            ' Runs even when the query failed, so the OK button state matches the now-empty grid.
            GoodToGo()
            Try
                If cn.State Then cn.Close()
            Catch ex As Exception

            End Try

        End Try
        GoodToGo()
    End Sub
    ''' <summary>
    ''' OK is disabled only when "All" is not chosen and no tax code is selected; any selection, or
    ''' the All option, enables it.
    ''' </summary>
    Public Sub GoodToGo()

        If optAll.IsChecked = False And lvwNames.SelectedItems.Count = 0 Then
            Me.OK_Button.IsEnabled = False
        Else
            Me.OK_Button.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Validates the date range, loads the data, renders the export copy, then fills and shows the
    ''' on-screen report for the chosen layout. The four branches differ only in which dataset,
    ''' report object and title they use.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If Not IsLoading Then

            Try
                ' A start after the finish stops here; Exit Sub inside the Try still runs the
                ' Finally, so IsLoading is cleared.
                If dtpStart.EditValue > dtpFinish.EditValue Then
                    System.Windows.Forms.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' Set before LoadQuery so a repeat click while the query runs falls through the
                ' IsLoading check.
                IsLoading = True
                LoadQuery()
                If blnLoadFailed Then Exit Sub
                If optDetail.IsChecked Then
                    strReportName = "TaxDetail"
                    If myDataSet.Tables(0).Rows.Count = 0 Then
                        ' An empty result is thrown rather than shown; the Catch below displays it
                        ' in the error dialog and no viewer opens.
                        Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    ' The export copy is rendered first from the same dataset, so both copies hold
                    ' identical rows.
                    LoadReportToExport(myDataSet)
                    aReportDT.DsTaxDetail1.Merge(myDataSet)
                    aReportDT.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    ' Dates print as two-digit day, full month name and two-digit year, e.g. "Tax
                    ' Detail 01-March-24 to 31-March-24" for a one-month range.
                    Dim strReportTitle As String = "Tax Detail " & dtpStart.DateTime.ToString("dd-MMMM-yy") & " to " & dtpFinish.DateTime.ToString("dd-MMMM-yy")
                    aReportDT.ReportTitle.Value = strReportTitle
                    aReportDT.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportDT.Footer.Value = mSystemVariables.PL_ReportFooter
                    ' Passes the tax-code grouping choice into the detail layout; the other
                    ' layouts have no such parameter.
                    aReportDT.TaxCodeGroup.Value = chkTaxCodes.IsChecked
                    ' On a redo the open viewer is kept and only the report objects are refreshed.
                    If Not IsRedo Then
                        Dim r As New RptReportViewer(Nothing)
                        ' The viewer gets this control as both user control and parent form, which
                        ' lets its Redo button act on this screen.
                        r.objUserControl = Me
                        r.objParentForm = Me
                        r.strReportFilterName = Common.strSalesTaxesTransaction
                        r.btnRedo.Visibility = Windows.Visibility.Visible
                        r.Title = "Sales Taxes / VAT"
                        r.vvReport.LoadDocument(aReportDT)
                        SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, r)
                        r.Show()
                        ' Subscribed after Show, so closing the viewer later runs
                        ' RptReportViewerClosed and closes this screen as well.
                        AddHandler r.Closed, AddressOf RptReportViewerClosed
                    End If
                ElseIf optGrouped.IsChecked Then
                    strReportName = "TaxDetailInv"
                    If myDataSetInv.Tables(0).Rows.Count = 0 Then
                        Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    ' The grouped layout uses its own dataset; the tax-code grouping flag is not
                    ' passed to this report.
                    LoadReportToExport(myDataSetInv)
                    aReportG.DsTaxDetailInv1.Merge(myDataSetInv)
                    aReportG.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    Dim strReportTitle As String
                    strReportTitle = "Tax Detail (Grouped by Invoice) " & dtpStart.DateTime.ToString("dd-MMMM-yy") & " to " & dtpFinish.DateTime.ToString("dd-MMMM-yy")
                    aReportG.ReportTitle.Value = strReportTitle
                    aReportG.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportG.Footer.Value = mSystemVariables.PL_ReportFooter
                    If Not IsRedo Then
                        Dim r As New RptReportViewer(Nothing)
                        r.objUserControl = Me
                        r.objParentForm = Me
                        r.strReportFilterName = Common.strSalesTaxesTransaction
                        r.btnRedo.Visibility = Windows.Visibility.Visible
                        r.Title = "Sales Taxes / VAT"
                        r.vvReport.LoadDocument(aReportG)
                        SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, r)
                        r.Show()
                        AddHandler r.Closed, AddressOf RptReportViewerClosed
                    End If
                Else
                    If chkTaxCodes.IsChecked = False Then
                        strReportName = "TaxSummary"
                        If myDataSetSum.Tables(0).Rows.Count = 0 Then
                            Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                        End If
                        ' Summary amounts here are the values already sign-adjusted in LoadQuery.
                        LoadReportToExport(myDataSetSum)
                        aReport.DsTaxSum1.Merge(myDataSetSum)
                        aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                        Dim strReportTitle As String
                        strReportTitle = "Tax Summary " & dtpStart.DateTime.ToString("dd-MMMM-yy") & " to " & dtpFinish.DateTime.ToString("dd-MMMM-yy")
                        aReport.ReportTitle.Value = strReportTitle
                        aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                        aReport.Footer.Value = mSystemVariables.PL_ReportFooter
                        If Not IsRedo Then
                            Dim r As New RptReportViewer(Nothing)
                            r.objUserControl = Me
                            r.objParentForm = Me
                            r.strReportFilterName = Common.strSalesTaxesTransaction
                            r.btnRedo.Visibility = Windows.Visibility.Visible
                            r.Title = "Sales Taxes / VAT"
                            r.vvReport.LoadDocument(aReport)
                            SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, r)
                            r.Show()
                            AddHandler r.Closed, AddressOf RptReportViewerClosed
                        End If
                    Else
                        strReportName = "TaxSummaryCodes"
                        If myDataSetCodes.Tables(0).Rows.Count = 0 Then
                            Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                        End If
                        LoadReportToExport(myDataSetCodes)
                        aReportTC.DsTaxSumCodes1.Merge(myDataSetCodes)
                        aReportTC.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                        Dim strReportTitle As String
                        strReportTitle = "Tax Summary by Tax Code " & dtpStart.DateTime.ToString("dd-MMMM-yy") & " to " & dtpFinish.DateTime.ToString("dd-MMMM-yy")
                        aReportTC.ReportTitle.Value = strReportTitle
                        aReportTC.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                        aReportTC.Footer.Value = mSystemVariables.PL_ReportFooter
                        If Not IsRedo Then
                            Dim r As New RptReportViewer(Nothing)
                            r.objUserControl = Me
                            r.objParentForm = Me
                            r.strReportFilterName = Common.strSalesTaxesTransaction
                            r.btnRedo.Visibility = Windows.Visibility.Visible
                            r.Title = "Sales Taxes / VAT"
                            r.vvReport.LoadDocument(aReportTC)
                            SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, r)
                            r.Show()
                            AddHandler r.Closed, AddressOf RptReportViewerClosed
                        End If
                    End If
                End If
                If IsNothing(Me) Then Exit Sub
                ' Reached only when a report was built; the screen is hidden rather than closed so
                ' the viewer can return to it.
                Result = True
                Me.Hide()
                IsLoading = False
            Catch ex As Exception
                Dim frm As New DXChildErrorDialog
                frm.Show(ex, False)
                frm.ShowDialog()
            Finally
                Try
                    ' Cleared in Finally so a thrown NoDataFoundException or any other error never
                    ' leaves OK permanently ignored.
                    IsLoading = False
                    If cn.State Then cn.Close()
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Sets the name check-box label, reads the earliest and latest tax dates to bound the pickers,
    ''' and chooses default options when none is checked. Setting an option here raises its Checked
    ''' handler, which refreshes the tax-code list.
    ''' </summary>
    Private Sub ucRptTaxes_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' The label uses the configured names for vendors and customers, e.g. "Display
        ' Vendor/Customer Names".
        Me.chkDisplayNames.Content = String.Format("Display {0}/{1} Names", mSystemVariables.PL_NameVendors, mSystemVariables.PL_NameCustomer)
        Try
            If dal Is Nothing Then dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            Try
                Dim dt As Data.DataTable = dal.ucRptTaxes_Loaded()
                Dim i As Integer

                ' A single row holding NULL means there are no tax dates; that case goes to the
                ' fallback below with no rows at all.
                If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0).Item(0)) Then
                    ' Each row overwrites both dates, so with several rows the last one wins.
                    For i = 0 To dt.Rows.Count - 1
                        dteMin = dt.Rows(i).Item(0)
                        dteMax = dt.Rows(i).Item(1)
                    Next i
                Else
                    ' With no rows or no tax dates (MIN/MAX of an empty table are NULL), both
                    ' bounds fall back to the session date.
                    dteMin = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
                    dteMax = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
                End If
                ' Both pickers share the same lower bound and stop at the current year end,
                ' whatever the latest tax date is.
                dtpStart.MinValue = dteMin
                dtpFinish.MinValue = dteMin
                dtpStart.MaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
                dtpFinish.MaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            Catch ex As Exception
                ' On a query error the bounds fall back to the session date, but the picker limits
                ' are not set.
                dteMin = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
                dteMax = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
            End Try
        Catch

        Finally
            Try
                If cn.State Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
        ' Defaults apply only on first display, when no report type is chosen yet; later loads
        ' keep the user's choices.
        If optSummary.IsChecked = False And optDetail.IsChecked = False And optGrouped.IsChecked = False Then
            optSummary.IsChecked = True
            optAll.IsChecked = True
            Try
                ' Both dates start on the latest tax date, giving a one-day range; a value outside
                ' the picker limits is ignored.
                dtpStart.EditValue = dteMax
                dtpFinish.EditValue = dteMax
            Catch
            End Try
        End If
        dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
    End Sub
    ''' <summary>
    ''' Handles every checked or unchecked event of the three report-type options. Each run resets
    ''' the check boxes and re-enables the filter controls, then narrows them for the chosen layout
    ''' and refreshes the tax-code list.
    ''' </summary>
    Private Sub optSummary_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles optDetail.Checked, optDetail.Unchecked, optGrouped.Checked, optGrouped.Unchecked, optSummary.Unchecked, optSummary.Checked
        chkTaxCodes.IsChecked = False
        chkShowUnallocOnly.IsChecked = False
        Me.chkShowUnallocOnly.IsEnabled = False
        Me.optAll.IsEnabled = True
        Me.optSelected.IsEnabled = True
        Me.optSearch.IsEnabled = True
        Me.txtSearch.IsEnabled = True
        Me.lvwNames.IsEnabled = True
        Me.cmdSelectAll.IsEnabled = True

        If optSummary.IsChecked Then
            chkTaxCodes.IsEnabled = True
            ' Vendor/customer names apply only to the detail layouts, so the option is off for the
            ' summary.
            chkDisplayNames.IsEnabled = False
        Else
            ' The detail layout is forced to tax-code grouping and the box is locked, so detail
            ' always uses the 16-column query path.
            If optDetail.IsChecked Then chkTaxCodes.IsChecked = True
            chkTaxCodes.IsEnabled = False
            chkDisplayNames.IsEnabled = True
        End If
        ' The invoice-grouped report has no tax-code filter, so the whole filter area is disabled
        ' and forced to All; only the unallocated-only box stays usable.
        If optGrouped.IsChecked Then
            chkShowUnallocOnly.IsEnabled = True
            Me.optAll.IsEnabled = False
            Me.optSelected.IsEnabled = False
            Me.optSearch.IsEnabled = False
            Me.txtSearch.IsEnabled = False
            Me.lvwNames.IsEnabled = False
            Me.cmdSelectAll.IsEnabled = False
            txtSearch.Text = ""
            optAll.IsChecked = True
        End If
        ' With All chosen the list and search are locked and the search text is cleared.
        If optAll.IsChecked Then
            txtSearch.IsEnabled = False
            lvwNames.IsEnabled = False
            cmdSelectAll.IsEnabled = False
            txtSearch.Text = ""
        End If
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Handles the All, Selected and Search options. The tax-code list is reloaded first, then the
    ''' grid is usable unless All is chosen and the search box only under Search.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles optAll.Checked, optAll.Unchecked, optSelected.Checked, optSelected.Unchecked, optSearch.Unchecked, optSearch.Checked

        RefreshForm()
        If optAll.IsChecked Then
            lvwNames.IsEnabled = False
        Else
            lvwNames.IsEnabled = True
        End If
        If optSearch.IsChecked Then
            txtSearch.IsEnabled = True
        Else
            txtSearch.IsEnabled = False
        End If
        ' Clearing the text raises TextChanged when the box wasn't already empty, which reloads
        ' the list once more with an unfiltered pattern.
        txtSearch.Text = ""
    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles txtSearch.TextChanged
        ' Re-queries on every keystroke, so typing "VAT" runs three searches.
        RefreshForm()
    End Sub
    Private Sub lvwNames_SelectedItemChanged(sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs) Handles lvwNames.SelectedItemChanged
        ' Any change of selection re-evaluates the OK button.
        GoodToGo()
    End Sub
    ''' <summary>
    ''' Toggles between selecting every row and clearing the selection; does nothing when the grid
    ''' shows no rows.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdSelectAll.Click
        If lvwNames.VisibleRowCount = 0 Then
            Return
        End If

        ' Compares against the bound list's count, e.g. with 5 codes and 5 selected the selection
        ' is cleared, while 3 of 5 selected selects all 5.
        If lvwNames.SelectedItems.Count = TryCast(lvwNames.ItemsSource, List(Of clsGridControlClassTaxes)).Count Then
            lvwNames.UnselectAll()
            lvwNames.Focus()
        Else
            lvwNames.SelectAll()
            lvwNames.Focus()
            '        fix for selection and formatting during re-render problems
            lvwNames.UpdateLayout()
        End If

        ' Selection changes made in code are re-checked here so OK follows the new selection.
        GoodToGo()
    End Sub
    ''' <summary>
    ''' A double-click on a row acts as OK, but only while OK is enabled, so the same rules apply.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
        If OK_Button.IsEnabled Then
            OK_Button_Click(sender, e)
        End If
    End Sub
#Region " Methods used for exporting to Excel "
    ''' <summary>
    ''' Renders the export copy of the active report, to ensure page breaks etc
    ''' are correctly resolved.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)

        ' Reset before Run so RemovePageHeader counts pages of this render from 1.
        reportPageCount = 0

        ' The layout is chosen from the option buttons, not from the dataset passed in, so the
        ' caller must pass the dataset of the same layout.
        If optDetail.IsChecked Then

            strReportName = "TaxDetail"
            aReportDTExport = New arTaxDetail
            aReportDTExport.DsTaxDetail1.Merge(dataSet)
            aReportDTExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            Dim strReportTitle As String = "Tax Detail " & dtpStart.DateTime.ToString("dd-MMMM-yy") & " to " & dtpFinish.DateTime.ToString("dd-MMMM-yy")
            aReportDTExport.ReportTitle.Value = strReportTitle
            aReportDTExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportDTExport.Footer.Value = mSystemVariables.PL_ReportFooter
            aReportDTExport.TaxCodeGroup.Value = chkTaxCodes.IsChecked

            Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

            ' Every TextBox and Label in every section is set to no-wrap, found by comparing the
            ' runtime type name; other controls keep their settings.
            For i = 0 To aReportDTExport.Sections.Count - 1
                For j = 0 To aReportDTExport.Sections(i).Controls.Count - 1

                    If aReportDTExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then txt = CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox) : txt.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                    If aReportDTExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then lbl = CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label) : lbl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                Next
            Next

            ' The handler is attached to a report object created just above, so each render has
            ' exactly one subscription.
            AddHandler aReportDTExport.PageStart, AddressOf Me.RemovePageHeader

            ' Run renders the copy now, firing PageStart once per page while the header sections
            ' are hidden.
            aReportDTExport.Run()

        ElseIf optGrouped.IsChecked Then

            strReportName = "TaxDetailInv"
            aReportGExport = New arTaxDetailInv
            aReportGExport.DsTaxDetailInv1.Merge(dataSet)
            aReportGExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            Dim strReportTitle As String
            strReportTitle = "Tax Detail (Grouped by Invoice) " & dtpStart.DateTime.ToString("dd-MMMM-yy") & " to " & dtpFinish.DateTime.ToString("dd-MMMM-yy")
            aReportGExport.ReportTitle.Value = strReportTitle
            aReportGExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportGExport.Footer.Value = mSystemVariables.PL_ReportFooter

            Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

            For i = 0 To aReportGExport.Sections.Count - 1
                For j = 0 To aReportGExport.Sections(i).Controls.Count - 1

                    If aReportGExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then txt = CType(aReportGExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox) : txt.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                    If aReportGExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then lbl = CType(aReportGExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label) : lbl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                Next
            Next

            AddHandler aReportGExport.PageStart, AddressOf Me.RemovePageHeader

            aReportGExport.Run()
        Else

            If chkTaxCodes.IsChecked = False Then
                strReportName = "TaxSummary"

                aReportExport = New arTaxSummary
                aReportExport.DsTaxSum1.Merge(dataSet)
                aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                Dim strReportTitle As String
                strReportTitle = "Tax Summary " & dtpStart.DateTime.ToString("dd-MMMM-yy") & " to " & dtpFinish.DateTime.ToString("dd-MMMM-yy")
                aReportExport.ReportTitle.Value = strReportTitle
                aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

                Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

                For i = 0 To aReportExport.Sections.Count - 1
                    For j = 0 To aReportExport.Sections(i).Controls.Count - 1


                        If aReportExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then txt = CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox) : txt.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                        If aReportExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then lbl = CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label) : lbl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                    Next
                Next

                AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader

                aReportExport.Run()

            Else
                strReportName = "TaxSummaryCodes"
                aReportTCExport = New arTaxSummaryCodes
                aReportTCExport.DsTaxSumCodes1.Merge(dataSet)
                aReportTCExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                Dim strReportTitle As String
                strReportTitle = "Tax Summary by Tax Code " & dtpStart.DateTime.ToString("dd-MMMM-yy") & " to " & dtpFinish.DateTime.ToString("dd-MMMM-yy")
                aReportTCExport.ReportTitle.Value = strReportTitle
                aReportTCExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReportTCExport.Footer.Value = mSystemVariables.PL_ReportFooter

                Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

                For i = 0 To aReportTCExport.Sections.Count - 1
                    For j = 0 To aReportTCExport.Sections(i).Controls.Count - 1


                        If aReportTCExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then txt = CType(aReportTCExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox) : txt.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                        If aReportTCExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then lbl = CType(aReportTCExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label) : lbl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                    Next
                Next

                AddHandler aReportTCExport.PageStart, AddressOf Me.RemovePageHeader

                aReportTCExport.Run()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fires at the start of each page of an export render. It hides the report info control in
    ''' Section2 and the sections Section4 and Section5 on every page, and the first two sections
    ''' from page 2 on. The sender is cast by the option buttons, so those must not change between
    ''' LoadReportToExport and the end of its render.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        If optDetail.IsChecked = True Then
            ' With three pages the count goes 1, 2, 3; page 1 keeps its first two sections and
            ' pages 2 and 3 hide them.
            reportPageCount += 1

            If reportPageCount > 1 Then
                TryCast(sender, arTaxDetail).Sections(1).Visible = False
                TryCast(sender, arTaxDetail).Sections(0).Visible = False
            End If

            TryCast(sender, arTaxDetail).Sections("Section2").Controls("ReportInfo1").Visible = False
            TryCast(sender, arTaxDetail).Sections("Section5").Visible = False
            TryCast(sender, arTaxDetail).Sections("Section4").Visible = False

        ElseIf optGrouped.IsChecked = True Then
            reportPageCount += 1

            If reportPageCount > 1 Then
                TryCast(sender, arTaxDetailInv).Sections(1).Visible = False
                TryCast(sender, arTaxDetailInv).Sections(0).Visible = False
            End If

            TryCast(sender, arTaxDetailInv).Sections("Section2").Controls("ReportInfo1").Visible = False
            TryCast(sender, arTaxDetailInv).Sections("Section5").Visible = False
            TryCast(sender, arTaxDetailInv).Sections("Section4").Visible = False
        Else

            If chkTaxCodes.IsChecked = False Then
                reportPageCount += 1

                If reportPageCount > 1 Then
                    TryCast(sender, arTaxSummary).Sections(1).Visible = False
                    TryCast(sender, arTaxSummary).Sections(0).Visible = False
                End If


                TryCast(sender, arTaxSummary).Sections("Section2").Controls("ReportInfo1").Visible = False
                TryCast(sender, arTaxSummary).Sections("Section5").Visible = False
                TryCast(sender, arTaxSummary).Sections("Section4").Visible = False


            Else
                reportPageCount += 1

                If reportPageCount > 1 Then
                    TryCast(sender, arTaxSummaryCodes).Sections(1).Visible = False
                    TryCast(sender, arTaxSummaryCodes).Sections(0).Visible = False
                End If


                TryCast(sender, arTaxSummaryCodes).Sections("Section2").Controls("ReportInfo1").Visible = False
                TryCast(sender, arTaxSummaryCodes).Sections("Section5").Visible = False
                TryCast(sender, arTaxSummaryCodes).Sections("Section4").Visible = False

            End If


        End If

    End Sub

#End Region
    ''' <summary>
    ''' Runs when the viewer opened by OK is closed: the result becomes False and this screen closes
    ''' too.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If IsNothing(Me) Then Exit Sub
        Result = False
        Close()
    End Sub

    ''' <summary>
    ''' Hides the screen without building a report; Result stays False so the caller sees a cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Hide()
    End Sub


End Class
End Namespace
