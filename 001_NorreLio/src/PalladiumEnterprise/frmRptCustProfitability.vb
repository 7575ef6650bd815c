' Builds a customer profitability report for a date range from invoice and inventory tracking
' data, shows it in an ActiveReports viewer, and offers email or file output as PDF, Excel or
' Word. Loading the form calls RefreshForm, which, until an options dialog has been accepted once,
' clicks the redo button to show that dialog; accepting it stores the dialog and calls RefreshForm
' again. RefreshForm picks one of four SQL queries from two options (grouped by salesperson or
' not, salesperson taken per invoice line or per document) and reads the rows into a typed
' dataset. The same dataset feeds the on-screen report and, through LoadReportToExport, a second
' pre-run copy with word wrapping and trimmed headers. PDF and Word output use the viewer's
' document, while Excel uses that export copy.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Constants
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustProfitability
    ''' <summary>
    ''' Set only after the dialog is accepted, then reused by later redo clicks, so the user reopens
    ''' the same instance with the previous selections; RefreshForm and RemovePageHeader read their
    ''' settings from it.
    ''' </summary>
    Private OptionsForm As frmRptCustProfitabilitySet

    ' CR variables
    Private aReport As arCustProfitability
    ''' <summary>
    ''' Only one of aReport and aReportG is built per refresh, chosen by the salesperson check box;
    ''' the other stays as it was.
    ''' </summary>
    Private aReportG As arCustProfitabilityG
    ''' <summary>
    ''' Page counter shared with RemovePageHeader; LoadReportToExport resets it to zero before each
    ''' export run so the first page is recognised again.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' After LoadReportToExport exactly one of these two export copies is non-null, which is how
    ''' the Excel handlers pick their source.
    ''' </summary>
    Private aReportExport As arCustProfitability
    Private aReportGExport As arCustProfitabilityG

#Region "Form"

    ''' <summary>
    ''' Silently handles any errors by trying to run garbage collection.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the report references and disposes the viewer before forcing a collection; the
        ' empty Catch lets the form close even if any of these steps throws.
        Try

            If aReport IsNot Nothing Then
                aReport = Nothing
            End If

            If aReportG IsNot Nothing Then
                aReportG = Nothing
            End If

            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main form from minimized and brings it forward, leaving this report window open
    ''' behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If

        MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Shared by first load, the user's redo button and RefreshForm's error path, so cancelling
    ''' here must decide between closing the form and keeping the current report.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRedo.Click

        ' Reuses the stored dialog when one exists so earlier choices are kept; a new dialog is
        ' built only before the first accepted run.
        Dim OForm As frmRptCustProfitabilitySet

        If OptionsForm Is Nothing Then
            OForm = New frmRptCustProfitabilitySet()
        Else
            OForm = OptionsForm
        End If

        ' Load options form (for printing options)
        If OForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then

            ' On cancel the form closes when no options were ever accepted or the viewer holds no
            ' pages; otherwise the report already on screen stays.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            Else
                Exit Sub
            End If

        Else

            Try

                ' Drops the previous display reports and forces a collection before the new run
                ' allocates fresh report objects.
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If

                If aReportG IsNot Nothing Then
                    aReportG = Nothing
                End If

                GC.WaitForPendingFinalizers()
                GC.Collect()

            Catch
            End Try

            ' The dialog is stored only on OK, so RefreshForm's guard sees options only after a
            ' confirmed choice.
            OptionsForm = OForm
            RefreshForm()

        End If

    End Sub


    Private Sub frmRptCustProfitability_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        ' Because no options exist yet on first load, this call ends up opening the options dialog
        ' through the redo button.
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Centers the form after the designer controls exist.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()

    End Sub

#End Region

#Region "CR Procedures"

    ' Re-create report (using selection no additional user input required)
    Sub RefreshForm()

        ' Without accepted options there is nothing to query; the redo click shows the dialog and,
        ' on OK, calls RefreshForm itself, so this call must exit rather than run a second time.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        ' Every failure below, including an empty result, is reported in the Catch and sends the
        ' user back to the options dialog.
        Try

            ' Open SQL connection
            If cn.State <> ConnectionState.Open Then
                ' Opened only when needed; the Finally block closes it again, so the connection
                ' ends closed after each refresh.
                cn.Open()
            End If

            ' When checked, salesperson filtering and grouping use each invoice line's
            ' salesperson, which needs the line-detail join; otherwise the document header's
            ' salesperson is used.
            Dim blnSPLine As Boolean = OptionsForm.optSPLineLevel.Checked

            ' Unchecked builds the flat per-customer report; checked builds the version grouped by
            ' salesperson, whose rows carry one extra leading column.
            If OptionsForm.chkSalesPerson.Checked = False Then

                ' Create report
                Me.aReport = New arCustProfitability()

                ' Declare dataset
                Dim DS_CustProfitability As New dsCustProfitability

                ' Declare data command
                Dim cmd As New SqlClient.SqlCommand
                ' The SQL is assembled in pieces so the optional security clause can sit between
                ' the base WHERE and the salesperson filter, before GROUP BY is appended.
                Dim strSQL As String = ""

                ' Populate data table
                cmd.Connection = cn

                ' Line-level query: tracking detail rows are matched to invoice lines by line
                ' number, so each line's revenue and cost pair with that line's salesperson.
                If blnSPLine = True Then

                    'Posted query
                    strSQL = "SELECT tblInvoiceDoc.strCustName, tblCustomers.strCustDesc, " & _
                        "SUM(tblInvTrackingDT.decRevenue), SUM(tblInvTrackingDT.decCOGS), " & _
                        "SUM(tblInvTrackingDT.decRevenue) - SUM(tblInvTrackingDT.decCOGS) AS GP, " & _
                        "SUM(tblInvTrackingDT.decLastPPUnit) AS LRC " & _
                            "FROM tblInvoiceDoc " & _
                            "INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                            "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                            "INNER JOIN tblInvTracking ON tblInvoiceDoc.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                            "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                "AND tblInvoiceDocDT.intLineNo = tblInvTrackingDT.intLineNo " & _
                            "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                            "AND (tblInvTracking.intModule = 2)"

                    'Modifies the SQL to query based on the supervisor if not in BP Tools Mode
                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        ' Category filter: a customer category with no rows in tblCustomerCatSec
                        ' is visible to everyone, while a category with rows is visible only if
                        ' one row names the current user.
                        strSQL &= " AND (strCustCategory IN " & _
                                                    "(SELECT tblCustomerCat.strCustCategory " & _
                                                    "FROM tblCustomerCat LEFT JOIN " & _
                                                    "tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " & _
                                                    "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) " & _
                                                    "FROM tblCustomerCatSec " & _
                                                    "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " & _
                                                    "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) " & _
                                                    "FROM tblCustomerCatSec " & _
                                                    "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 " & _
                                                    "AND tblCustomerCatSec.strUserName = @SQUserName)))"

                        ' The user-name parameter is added only together with the clause that uses
                        ' it, so the parameter list always matches the SQL text.
                        cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

                    End If

                    ' ISNULL maps a missing salesperson to the placeholder text so such rows can
                    ' still be kept when that entry is among the selected names.
                    strSQL &= " AND (ISNULL(tblInvoiceDocDT.strSalesName, '<< No Sales Person >>') IN (SELECT * FROM fnSplitStringAsTable(@SQSalesNames, ',')))"

                    ' The texts of the selected list items are joined with commas into one
                    ' parameter, for example items Rep1 and Rep2 give "Rep1,Rep2", which
                    ' fnSplitStringAsTable is called with alongside a comma separator.
                    Dim lstNames As List(Of String) = New List(Of String)()
                    For Each lstItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        lstNames.Add(lstItem.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQSalesNames", String.Join(",", lstNames.ToArray))

                    ' Grouping by customer name and description yields one row per customer, in
                    ' name order.
                    strSQL = strSQL + " GROUP BY tblInvoiceDoc.strCustName, tblCustomers.strCustDesc ORDER BY tblInvoiceDoc.strCustName"

                Else

                    ' Posted query
                    strSQL = "SELECT tblInvoiceDoc.strCustName, tblCustomers.strCustDesc, " & _
                    "SUM(tblInvTrackingDT.decRevenue), SUM(tblInvTrackingDT.decCOGS), " & _
                    "SUM(tblInvTrackingDT.decRevenue) - SUM(tblInvTrackingDT.decCOGS) AS GP, " & _
                    "SUM(tblInvTrackingDT.decLastPPUnit) AS LRC " & _
                        "FROM tblInvoiceDoc " & _
                        "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                        "INNER JOIN tblInvTracking ON tblInvoiceDoc.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                        "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                            "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                            "AND (tblInvTracking.intModule = 2)"

                    'Modifies the SQL to query based on the supervisor if not in BP Tools Mode
                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        ' Same category visibility rule as the line-level branch.
                        strSQL &= " AND (strCustCategory IN " & _
                                                    "(SELECT tblCustomerCat.strCustCategory " & _
                                                    "FROM tblCustomerCat LEFT JOIN " & _
                                                    "tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " & _
                                                    "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) " & _
                                                    "FROM tblCustomerCatSec " & _
                                                    "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " & _
                                                    "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) " & _
                                                    "FROM tblCustomerCatSec " & _
                                                    "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 " & _
                                                    "AND tblCustomerCatSec.strUserName = @SQUserName)))"

                        cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

                    End If

                    ' Filters on the document header's salesperson, with the same placeholder for
                    ' a missing name.
                    strSQL &= " AND (ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') IN (SELECT * FROM fnSplitStringAsTable(@SQSalesNames, ',')))"

                    Dim lstNames As List(Of String) = New List(Of String)()
                    For Each lstItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        lstNames.Add(lstItem.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQSalesNames", String.Join(",", lstNames.ToArray))

                    ' Append order/grouping
                    strSQL = strSQL + " GROUP BY tblInvoiceDoc.strCustName, tblCustomers.strCustDesc ORDER BY tblInvoiceDoc.strCustName"

                End If

                ' Command settings common to both queries; the report timeout comes from system
                ' settings, and the named date parameters may be added after the text because
                ' SqlClient binds by name.
                cmd.CommandText = strSQL
                cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' Read data into dataSet
                Using drReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    ' Reader columns are name, description, revenue, cost and gross profit, then
                    ' the LRC sum; dataset columns 0 to 4 copy the first five, column 5 holds a
                    ' computed margin and column 6 takes the LRC value.
                    While drReader.Read

                        'Fills values into the tblProfitability datatable
                        Dim drNewRow As DataRow = DS_CustProfitability.tblProfitability.Rows.Add()

                        ' CStr and CDec fail on a database NULL, so such a value ends the refresh
                        ' through the Catch.
                        drNewRow.Item(0) = CStr(drReader.Item(0))
                        drNewRow.Item(1) = CStr(drReader.Item(1))
                        drNewRow.Item(2) = CDec(drReader.Item(2))
                        drNewRow.Item(3) = CDec(drReader.Item(3))
                        drNewRow.Item(4) = CDec(drReader.Item(4))

                        'Makes sure there are no conversions stemming from dividing by zero
                        If CDec(drReader.Item(2)) <> 0 Then
                            ' Margin is one minus cost over revenue: revenue 200 and cost 150 give
                            ' 1 - 0.75 = 0.25; zero revenue stores 0 instead of dividing.
                            drNewRow.Item(5) = 1 - (CDec(drReader.Item(3)) / CDec(drReader.Item(2)))
                        Else
                            drNewRow.Item(5) = 0D
                        End If


                        drNewRow.Item(6) = CDec(drReader.Item(5))

                    End While

                    ' Close reader
                    drReader.Close()

                End Using

                ' An empty result is turned into an exception so the shared error path shows a
                ' message and reopens the options dialog.
                If DS_CustProfitability.Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built from the same filled dataset before the display report
                ' receives it.
                LoadReportToExport(DS_CustProfitability)

                ' Merge copies the rows into the report's own dataset; the parameters that follow
                ' set header values, decimal places and footer text.
                aReport.DsCustProfitability1.Merge(DS_CustProfitability)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = OptionsForm.dtpStart.Value
                aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
                aReport.PLCustName.Value = PL_NameCustomer
                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                ' Displaying happens last, so a failure earlier leaves the viewer's previous
                ' document in place.
                Viewer1.LoadDocument(aReport)

            Else
                'SalesPerson Section

                ' Create report
                Me.aReportG = New arCustProfitabilityG()

                ' Declare dataset
                Dim DS_CustProfitabilityG As New dsCustProfitabilityG

                ' Declare data command
                Dim cmd As New SqlClient.SqlCommand
                Dim strSQL As String = ""

                ' Populate data table
                cmd.Connection = cn

                ' Line-level grouped query; grouping by the raw salesperson column puts all lines
                ' without one in a single group, shown as the ISNULL placeholder.
                If blnSPLine = True Then

                    ' Posted query
                    strSQL = "SELECT ISNULL(tblInvoiceDocDT.strSalesName,'<<No Sales Person>>'), tblInvoiceDoc.strCustName, tblCustomers.strCustDesc, " & _
                        "SUM(tblInvTrackingDT.decRevenue), SUM(tblInvTrackingDT.decCOGS), " & _
                        "SUM(tblInvTrackingDT.decRevenue) - SUM(tblInvTrackingDT.decCOGS) AS GP, " & _
                        "SUM(tblInvTrackingDT.decLastPPUnit) AS LRC " & _
                        "FROM tblInvoiceDoc " & _
                        "INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                        "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                            "INNER JOIN tblInvTracking ON tblInvoiceDoc.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                            "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                            "AND tblInvoiceDocDT.intLineNo = tblInvTrackingDT.intLineNo " & _
                        "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                        "AND (tblInvTracking.intModule = 2)"

                    'Modifies the SQL to query based on the supervisor if not in BP Tools Mode
                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        ' Same category visibility rule, again with the user parameter added only
                        ' when the clause is present.
                        strSQL &= " AND (strCustCategory IN " & _
                                                    "(SELECT tblCustomerCat.strCustCategory " & _
                                                    "FROM tblCustomerCat LEFT JOIN " & _
                                                    "tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " & _
                                                    "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) " & _
                                                    "FROM tblCustomerCatSec " & _
                                                    "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " & _
                                                    "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) " & _
                                                    "FROM tblCustomerCatSec " & _
                                                    "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 " & _
                                                    "AND tblCustomerCatSec.strUserName = @SQUserName)))"


                        cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

                    End If

                    ' Selected names are filtered against the line's salesperson, joined into one
                    ' comma list as in the flat report.
                    strSQL &= " AND (ISNULL(tblInvoiceDocDT.strSalesName, '<< No Sales Person >>') IN (SELECT * FROM fnSplitStringAsTable(@SQSalesNames, ',')))"
                    Dim lstNames As List(Of String) = New List(Of String)()
                    For Each lstItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        lstNames.Add(lstItem.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQSalesNames", String.Join(",", lstNames.ToArray))

                    ' Append order/grouping
                    strSQL = strSQL + " GROUP BY tblInvoiceDocDT.strSalesName, tblInvoiceDoc.strCustName, tblCustomers.strCustDesc ORDER BY tblInvoiceDocDT.strSalesName, tblInvoiceDoc.strCustName"

                Else
                    ' Posted query
                    strSQL = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'<<No Sales Person>>'), tblInvoiceDoc.strCustName, tblCustomers.strCustDesc, " & _
                        "SUM(tblInvTrackingDT.decRevenue), SUM(tblInvTrackingDT.decCOGS), " & _
                        "SUM(tblInvTrackingDT.decRevenue) - SUM(tblInvTrackingDT.decCOGS) AS GP, " & _
                        "SUM(tblInvTrackingDT.decLastPPUnit) AS LRC " & _
                        "FROM tblInvoiceDoc " & _
                        "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                        "INNER JOIN tblInvTracking ON tblInvoiceDoc.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                        "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                        "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                        "AND (tblInvTracking.intModule = 2)"

                    'Modifies the SQL to query based on the supervisor if not in BP Tools Mode
                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        ' Same category visibility rule as above.
                        strSQL &= " AND (strCustCategory IN " & _
                                                    "(SELECT tblCustomerCat.strCustCategory " & _
                                                    "FROM tblCustomerCat LEFT JOIN " & _
                                                    "tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " & _
                                                    "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) " & _
                                                    "FROM tblCustomerCatSec " & _
                                                    "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " & _
                                                    "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) " & _
                                                    "FROM tblCustomerCatSec " & _
                                                    "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 " & _
                                                    "AND tblCustomerCatSec.strUserName = @SQUserName)))"


                        cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

                    End If

                    ' Filter and parameter built exactly as in the line-level branch.
                    strSQL &= " AND (ISNULL(tblInvoiceDoc.strSalesName, '<< No Sales Person >>') IN (SELECT * FROM fnSplitStringAsTable(@SQSalesNames, ',')))"
                    Dim lstNames As List(Of String) = New List(Of String)()
                    For Each lstItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        lstNames.Add(lstItem.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQSalesNames", String.Join(",", lstNames.ToArray))

                    ' Append order/grouping
                    strSQL = strSQL + " GROUP BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.strCustName, tblCustomers.strCustDesc ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.strCustName"

                End If

                ' Same command settings and date parameters as the flat report.
                cmd.CommandText = strSQL
                cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' Read data into dataSet
                Using drReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    ' Columns are shifted by one against the flat report: 0 salesperson, 1
                    ' customer, 2 description, 3 revenue, 4 cost, 5 gross profit, 6 computed
                    ' margin, 7 LRC.
                    While drReader.Read
                        'Fills values into the tblProfitability datatable
                        Dim drNewRow As DataRow = DS_CustProfitabilityG.tblProfitability.Rows.Add()

                        drNewRow.Item(0) = CStr(drReader.Item(0))
                        drNewRow.Item(1) = CStr(drReader.Item(1))
                        drNewRow.Item(2) = CStr(drReader.Item(2))
                        drNewRow.Item(3) = CDec(drReader.Item(3))
                        drNewRow.Item(4) = CDec(drReader.Item(4))
                        drNewRow.Item(5) = CDec(drReader.Item(5))

                        'Makes sure there are no conversions stemming from dividing by zero
                        If CDec(drReader.Item(3)) <> 0 Then
                            ' Margin from cost at index 4 over revenue at index 3; revenue 500
                            ' with cost 400 gives 0.2, and zero revenue gives 0.
                            drNewRow.Item(6) = 1 - (CDec(drReader.Item(4)) / CDec(drReader.Item(3)))
                        Else
                            drNewRow.Item(6) = 0D
                        End If

                        drNewRow.Item(7) = CDec(drReader.Item(6))

                    End While

                    ' Close reader
                    drReader.Close()

                End Using

                ' Same empty-result rule as the flat report.
                If DS_CustProfitabilityG.Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' As in the flat branch, the export copy is built before the display report is
                ' filled and loaded.
                LoadReportToExport(DS_CustProfitabilityG)

                aReportG.DsCustProfitabilityG1.Merge(DS_CustProfitabilityG)
                aReportG.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportG.StartDate.Value = OptionsForm.dtpStart.Value
                aReportG.FinishDate.Value = OptionsForm.dtpFinish.Value
                aReportG.PLCustName.Value = PL_NameCustomer
                aReportG.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReportG.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                Viewer1.LoadDocument(aReportG)

            End If

        Catch ex As Exception
            ' Shows the error, then reopens the options dialog; cancelling there keeps an existing
            ' report or closes an empty form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Close connection 
            Try
                ' Closes whatever state the connection is in, swallowing close errors so they
                ' cannot hide the original failure.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

#End Region

#Region "Email"

    ''' <summary>
    ''' The subject is the company name and the form caption joined by " - "; the emailed PDF is the
    ''' viewer's document.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_PDF.Click

        Dim subj As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Email and export handlers differ only in the third argument, True here and False in the
        ' Export region.
        clExportReports.arSectionExportToPDF(subj, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Excel.Click

        Dim subj As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' The Excel target is whichever export report the last successful RefreshForm built, as
        ' LoadReportToExport keeps only one of the two.
        If aReportGExport Is Nothing Then
            ' Uses the flat export copy when no grouped copy exists, otherwise the grouped one.
            clExportReports.arSectionExportToExcel(subj, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(subj, aReportGExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Word output, like PDF, comes from the on-screen document rather than the export copy.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Word.Click

        Dim subj As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToWord(subj, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Same call as the email PDF handler with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_PDF.Click

        Dim subj As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToPDF(subj, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Picks the export copy the same way as the email Excel handler, passing False instead of
    ''' True.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Excel.Click

        Dim subj As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        If aReportGExport Is Nothing Then
            clExportReports.arSectionExportToExcel(subj, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(subj, aReportGExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Word export from the viewer's document, the file counterpart of the email Word handler.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Word.Click

        Dim subj As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToWord(subj, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Builds and runs a second report from an already filled dataset, with the type chosen by the
    ''' same check box RefreshForm used, so its data shape must match that report's dataset.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)

        ' Reset before the run so RemovePageHeader counts this report's pages from one.
        reportPageCount = 0

        If OptionsForm.chkSalesPerson.Checked = False Then
            ' Creating the flat copy clears the grouped one, keeping exactly one export target for
            ' the Excel handlers.
            aReportExport = New arCustProfitability()
            aReportGExport = Nothing

            aReportExport.DsCustProfitability1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReportExport.PLCustName.Value = PL_NameCustomer
            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter


            'Handles the wordwrap for the email/export function
            Dim colTxt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim colLbl As New GrapeCity.ActiveReports.SectionReportModel.Label

            ' Visits each control in each section; only controls whose runtime type name is
            ' exactly TextBox or Label get word wrapping, any other type is left unchanged.
            For i = 0 To aReportExport.Sections.Count - 1

                For c = 0 To aReportExport.Sections(i).Controls.Count - 1
                    'Inserts wordwrap into all textboxes
                    If CType(aReportExport.Sections(i).Controls(c), Object).GetType().Name = "TextBox" Then

                        'Casts a control to a textbox and then enables word wrapping
                        CType(aReportExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap

                    End If

                    'Inserts wordwrap into all labels
                    If CType(aReportExport.Sections(i).Controls(c), Object).GetType().Name = "Label" Then

                        'Casts a control to a label and then enables word wrapping
                        CType(aReportExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap

                    End If

                Next

            Next

            ' The handler is attached to the new instance only, so each export report receives it
            ' once.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

            ' Running renders the pages now, so the Document passed to the Excel export already
            ' exists.
            aReportExport.Run()
        Else
            ' The grouped path mirrors the flat one, clearing the flat copy instead.
            aReportGExport = New arCustProfitabilityG()
            aReportExport = Nothing

            aReportGExport.DsCustProfitabilityG1.Merge(dataSet)
            aReportGExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportGExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportGExport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReportGExport.PLCustName.Value = PL_NameCustomer
            aReportGExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportGExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter


            'Handles the wordwrap for the email/export function
            Dim colTxt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim colLbl As New GrapeCity.ActiveReports.SectionReportModel.Label

            ' Same word-wrap pass over the grouped report's sections and controls.
            For i = 0 To aReportGExport.Sections.Count - 1

                For c = 0 To aReportGExport.Sections(i).Controls.Count - 1
                    'Inserts wordwrap into all textboxes
                    If CType(aReportGExport.Sections(i).Controls(c), Object).GetType().Name = "TextBox" Then

                        'Casts a control to a textbox and then enables word wrapping
                        CType(aReportGExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap

                    End If

                    'Inserts wordwrap into all labels
                    If CType(aReportGExport.Sections(i).Controls(c), Object).GetType().Name = "Label" Then

                        'Casts a control to a label and then enables word wrapping
                        CType(aReportGExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap

                    End If

                Next

            Next

            ' Attached before Run so the handler sees every page start, the first one included.
            AddHandler aReportGExport.PageStart, AddressOf RemovePageHeader

            aReportGExport.Run()
        End If

    End Sub

    ''' <summary>
    ''' PageStart handler for the export copies; it reads the check box again to choose the cast, so
    ''' the option must still match the report type being run.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        ' Counting starts from the zero set by LoadReportToExport, so the first page sees 1.
        reportPageCount = reportPageCount + 1

        If OptionsForm.chkSalesPerson.Checked = False Then
            'Hides the column header on all but the first page
            If reportPageCount > 1 Then
                ' From page 2 on, Section2 is hidden, so its column header appears only on page 1.
                TryCast(sender, arCustProfitability).Sections("Section2").Visible = False
            End If

            'Hides the blank spacer section
            TryCast(sender, arCustProfitability).Sections("Section5").Visible = False

            'Hides the 12 hours clock
            TryCast(sender, arCustProfitability).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            'SalesPerson Section
            'Hides the column header on all but the first page
            If reportPageCount > 1 Then
                ' Same page-count rule for the grouped report: Section2 only on page 1, Section5
                ' and ReportInfo1 hidden on every page.
                TryCast(sender, arCustProfitabilityG).Sections("Section2").Visible = False
            End If

            'Hides the blank spacer section
            TryCast(sender, arCustProfitabilityG).Sections("Section5").Visible = False

            'Hides the 12 hours clock
            TryCast(sender, arCustProfitabilityG).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If

    End Sub

#End Region

End Class
End Namespace
