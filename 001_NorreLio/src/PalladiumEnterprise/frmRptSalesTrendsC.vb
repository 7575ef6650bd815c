' Builds and shows a customer sales-trends report in one of three layouts, chosen on a reusable
' options dialog. The optFormatC layout is a section report of monthly and overall totals per
' customer. The optFormatG layout is a page report loaded from an .rdlx file. The remaining layout
' is a section report of contact details with each customer's last invoice date and total. Loading
' the form calls RefreshForm, which routes through btnRedo to show the dialog while no options
' exist and comes back to RefreshForm on OK; each refresh queries non-history invoices between
' dteLYStarted and dteCurrentYearEnds, fills a typed dataset, hands it to LoadReportToExport for a
' separately formatted export copy, then loads the viewer. The export menu handlers choose between
' the on-screen and export copies by the layout option still checked on the dialog, and
' reportPageCount is shared state between LoadReportToExport and its page-start handler
' RemovePageHeader.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Holds one on-screen report field and one export copy field per layout; a refresh sets only the
''' fields for the layout checked at that moment.
''' </summary>
Public Class frmRptSalesTrendsC
    ''' <summary>
    ''' Stays Nothing until the dialog is first closed with OK, and RefreshForm and btnRedo_Click
    ''' both treat Nothing as no report requested yet; once set, reopening shows the earlier
    ''' choices.
    ''' </summary>
    Private OptionsForm As frmRptSalesTrendsCSet
    Private aReport As arSalesTrendsCa
    ''' <summary>
    ''' Typed dataset for the optFormatG layout; aReportG_LocateDataSource hands its tblSalesTrendsG
    ''' table to both page documents, so it must be filled before either one renders.
    ''' </summary>
    Private myDataSet As dsSalesTrendsG
    ''' <summary>
    ''' Typed dataset for the optFormatC layout, merged into both the on-screen report and its
    ''' export copy.
    ''' </summary>
    Private myDataSetdsSalesTrendsC As dsSalesTrendsC
    ''' <summary>
    ''' Declared WithEvents so the Handles clause on aReportG_LocateDataSource can hook this
    ''' document's LocateDataSource event.
    ''' </summary>
    Private WithEvents aReportG As GrapeCity.ActiveReports.Document.PageDocument
    Private aReportR As arSalesTrendsR
    ''' <summary>
    ''' Count of pages started in the current export run; LoadReportToExport sets it to 0 and
    ''' RemovePageHeader adds 1 per page.
    ''' </summary>
    Private reportPageCount As Integer = 0
    'Export Reports
    Private aReportExport As arSalesTrendsCa
    ''' <summary>
    ''' Also WithEvents, so the same LocateDataSource handler feeds data to the export copy of the
    ''' page report.
    ''' </summary>
    Private WithEvents aReportGExport As GrapeCity.ActiveReports.Document.PageDocument
    Private aReportRExport As arSalesTrendsR

    ''' <summary>
    ''' Drops the report references, disposes the viewer and forces a collection; the empty Catch
    ''' swallows any error so the form always finishes closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try 'Remove form objects
            If IsNothing(aReport) = False Then aReport = Nothing
            If IsNothing(aReportG) = False Then aReportG = Nothing
            If IsNothing(aReportR) = False Then aReportR = Nothing
            Viewer1.Dispose() : GC.WaitForPendingFinalizers() : GC.Collect()

        Catch : End Try
    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimized, then raises it; this form stays open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        'Bring the main form to the front
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the options dialog, creating it only on first use. On OK the previous reports are
    ''' released, the dialog is stored and RefreshForm rebuilds; on cancel the previous report stays
    ''' unless the viewer has nothing to keep.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim paramForm As frmRptSalesTrendsCSet
        'Load the parameters form
        If Me.OptionsForm Is Nothing Then
            paramForm = New frmRptSalesTrendsCSet ' First time
        Else
            paramForm = Me.OptionsForm ' More than once
        End If
        'Check for user requested to cancel the parameters form
        'Otherwise refresh form
        If paramForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            'Check for first time load .. close if cancel at first load
            'Otherwise keep last successful version on screen
            If Me.OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then Me.Close()
            Exit Sub
        Else
            'Remove the last report
            Try
                If IsNothing(aReport) = False Then
                    aReport = Nothing
                End If
                If IsNothing(aReportG) = False Then
                    aReportG = Nothing
                End If
                If IsNothing(aReportR) = False Then
                    aReportR = Nothing
                End If
                ' Collecting after the references are cleared lets the old report's memory be
                ' reclaimed before RefreshForm builds a new one.
                GC.WaitForPendingFinalizers() : GC.Collect()
            Catch : End Try

            'Refresh the form
            Me.OptionsForm = paramForm
            Me.RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Sets the caption from the configured customer term, then starts the first refresh, which
    ''' opens the options dialog.
    ''' </summary>
    Private Sub frmRptSalesTrendsC_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Set form header
        Me.Text = mSystemVariables.PL_NameCustomer & " Sales Trends"

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the report for the layout checked on OptionsForm. Each path opens the shared
    ''' connection, fills a fresh typed dataset, throws NoDataFoundException when the dataset's
    ''' first table is empty, builds the export copy, sets the title and report parameters and loads
    ''' the viewer. Any exception is shown and the dialog reopened, and Finally always closes the
    ''' connection.
    ''' </summary>
    Public Sub RefreshForm()
        Dim totalSales As Decimal
        Dim Title As String
        Dim aCust As System.Collections.Generic.List(Of String)
        Dim sumCommand As SqlCommand

        'Check for valid report
        If Me.OptionsForm Is Nothing Then
            ' The click shows the dialog, and on OK btnRedo_Click calls RefreshForm again with
            ' OptionsForm set, so this call has nothing left to do.
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Try 'show sales trends

            'Check connection to database
            If mSystemVariables.cn.State = ConnectionState.Open = False Then
                mSystemVariables.cn.Open()
            End If
            If Me.OptionsForm.optFormatC.Checked Then
                ' Grand total of all invoices in the period, not limited to the chosen customers;
                ' ISNULL yields 0 rather than DBNull when no invoices exist, so ExecuteScalar
                ' converts cleanly to Decimal.
                Dim SQLdss As New SqlCommand("SELECT ISNULL(SUM(decTotal),0) AS TotalSales " &
                                              "FROM tblInvoiceDoc " &
                                              "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0)", mSystemVariables.cn) With {.CommandTimeout = mSystemVariables.PL_ReportTimeout}

                SQLdss.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                SQLdss.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                totalSales = SQLdss.ExecuteScalar

                aReport = New arSalesTrendsCa
                myDataSetdsSalesTrendsC = New dsSalesTrendsC


                aCust = New System.Collections.Generic.List(Of String)

                ' A name is included when its item is selected or when optAll is checked, so
                ' optAll takes every listed name whatever the selection.
                For Each lstvItem As ListViewItem In Me.OptionsForm.lvwNames.Items
                    If lstvItem.Selected = True Or Me.OptionsForm.optAll.Checked Then

                        ' Example: a name "A, B" is stored as "A@;@ B", and joined with a second
                        ' name "C" the parameter becomes "A@;@ B,C", which splits on the server
                        ' into exactly two names.
                        aCust.Add(lstvItem.Text.Replace(",", "@;@"))

                    End If
                Next lstvItem

                'Get tblCustomers
                sumCommand = New SqlCommand("SELECT * FROM tblCustomers WHERE strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCust, ','))", mSystemVariables.cn)
                sumCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                ' The chosen names go in as one comma-joined parameter, and fnSplitStringAsTable
                ' splits it on the server. A comma inside a name is sent as "@;@" and restored
                ' after the split.
                sumCommand.Parameters.AddWithValue("@SQCust", String.Join(Chr(44), aCust.ToArray))
                ' Fills the dataset's tblCustomers table with the full customer records for the
                ' chosen names.
                With New SqlDataAdapter(sumCommand)
                    .Fill(Me.myDataSetdsSalesTrendsC, "tblCustomers")
                End With

                'Get data for tblSalesTrendsC
                Dim SQLdc As New SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decTotal),0) AS TotalSales, strCustName " &
                                              "FROM tblInvoiceDoc " &
                                              "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) AND (strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCust, ','))) " &
                                              "GROUP BY strCustName, DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) " &
                                              "ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", mSystemVariables.cn) With {.CommandTimeout = mSystemVariables.PL_ReportTimeout}
                Dim dteTemp As Date
                Dim MonthAdded As Date

                SQLdc.Parameters.Clear()
                SQLdc.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                SQLdc.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                SQLdc.Parameters.AddWithValue("@SQCust", String.Join(Chr(44), aCust.ToArray))
                Using dr2 As SqlDataReader = SQLdc.ExecuteReader
                    Do While dr2.Read
                        ' Adding an empty value array creates a row with default values, which the
                        ' next lines fill by column position: name, month label, total.
                        Dim myRow As DataRow = Me.myDataSetdsSalesTrendsC.tblSalesTrendsC.Rows.Add(New Object() {})

                        myRow.Item(0) = CStr(dr2(3))

                        ' Takes the last day of the returned month; for example, month 2 gives day
                        ' 28, or 29 in a leap year. Only the "MMM, yyyy" text is stored in this
                        ' layout, so under an English culture month 3 becomes "Mar, " followed by
                        ' the four-digit year.
                        dteTemp = New Date(dr2(0), dr2(1), Date.DaysInMonth(dr2(0), dr2(1)))

                        MonthAdded = dteTemp
                        myRow.Item(1) = Format(MonthAdded, "MMM, yyyy")
                        myRow.Item(2) = CDec(dr2(2))
                    Loop
                    dr2.Close()
                End Using

                ''Get data for tblTotalSales
                Dim SQLdts As New SqlCommand("SELECT ISNULL(SUM(decTotal),0) AS TotalSales,strCustName " &
                                             "FROM tblInvoiceDoc " &
                                             "WHERE (strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCust, ','))) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) " &
                                             "GROUP BY strCustName", mSystemVariables.cn) With {.CommandTimeout = mSystemVariables.PL_ReportTimeout}

                SQLdts.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                SQLdts.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                SQLdts.Parameters.AddWithValue("@SQCust", String.Join(Chr(44), aCust.ToArray))
                Using drt As SqlDataReader = SQLdts.ExecuteReader
                    Do While drt.Read
                        Dim myRow As DataRow = myDataSetdsSalesTrendsC.tblTotalSales.Rows.Add(New Object() {})

                        myRow.Item(0) = CStr(drt(1))
                        ' The same grand total is written on every row, whichever customer the row
                        ' belongs to.
                        myRow.Item(1) = totalSales
                        myRow.Item(2) = CDec(drt(0))
                    Loop
                    drt.Close()
                End Using

                ' Checks only the dataset's first table; the exception is caught below, shown to
                ' the user, and the options dialog reopened.
                If myDataSetdsSalesTrendsC.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                'Copy report data into export dataset
                LoadReportToExport(myDataSetdsSalesTrendsC)

                ' When no filter option is checked the title stays empty. The three increase
                ' options share one title, and the three decrease options share another.
                Title = ""
                If Me.OptionsForm.optNoFilter.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends"
                ElseIf Me.OptionsForm.optIYTD.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI90.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI180.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optDYTD.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD90.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD180.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
                End If

                'Add data to report
                aReport.DsSalesTrendsC1.Merge(myDataSetdsSalesTrendsC)

                'Add parameters
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.Period.Value = Title
                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                'Load the report in the viewer
                Me.Viewer1.LoadDocument(aReport)

            ElseIf Me.OptionsForm.optFormatG.Checked Then
                ' A new dataset on every refresh; aReportG_LocateDataSource reads this field when
                ' a document asks for data, so documents always get the latest rows.
                Me.myDataSet = New dsSalesTrendsG

                'Get data from invoices for selected customers
                Dim SQLdv As New SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decTotal),0) AS TotalSales " &
                                         "FROM tblInvoiceDoc " &
                                         "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) AND (strCustName = @SQCust) " &
                                         "GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) " &
                                         "ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", mSystemVariables.cn)
                SQLdv.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim ZeroSales As Boolean
                Dim dteTemp As Date
                Dim MonthAdded As Date

                For Each lstvItem As ListViewItem In Me.OptionsForm.lvwNames.Items
                    If lstvItem.Selected = True Or Me.OptionsForm.optAll.Checked Then
                        ' Reset for each customer and set True as soon as one monthly row is read,
                        ' so False after the reader finishes means the customer had no invoices in
                        ' the period.
                        ZeroSales = False

                        ''Collect the data and add to the report dataset for customer
                        SQLdv.Parameters.Clear()
                        SQLdv.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                        SQLdv.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                        SQLdv.Parameters.AddWithValue("@SQCust", lstvItem.Text)
                        Using dr As SqlDataReader = SQLdv.ExecuteReader
                            Do While dr.Read

                                If ZeroSales = False Then ZeroSales = True


                                Dim myRow As DataRow = Me.myDataSet.tblSalesTrendsG.Rows.Add(New Object() {})

                                ' The series label is the list item text plus its second column,
                                ' joined by a space. Unlike the optFormatC layout, column 1 holds
                                ' a real Date, the last day of the month, rather than text.
                                myRow.Item(0) = lstvItem.Text & " " & lstvItem.SubItems(1).Text

                                dteTemp = New Date(dr(0), dr(1), Date.DaysInMonth(dr(0), dr(1)))

                                MonthAdded = dteTemp
                                myRow.Item(1) = MonthAdded
                                myRow.Item(2) = CDec(dr(2))
                            Loop
                            dr.Close()
                        End Using

                        'Add zeros
                        If Me.OptionsForm.chkInclZeroSales.Checked = True And ZeroSales = False Then
                            Dim myRow As DataRow = Me.myDataSet.tblSalesTrendsG.Rows.Add(New Object() {})

                            myRow.Item(0) = lstvItem.Text & " " & lstvItem.SubItems(1).Text

                            Dim myDay As Integer
                            ' The zero row is dated at the end of the month holding
                            ' dteCurrentYearEnds; for example, if that falls in month 6, myDay is
                            ' 30.
                            myDay = Date.DaysInMonth(mSysVariables.dteCurrentYearEnds.Year, mSysVariables.dteCurrentYearEnds.Month)

                            dteTemp = New Date(mSysVariables.dteCurrentYearEnds.Year, mSysVariables.dteCurrentYearEnds.Month, myDay)

                            MonthAdded = dteTemp
                            myRow.Item(1) = MonthAdded
                            myRow.Item(2) = 0D
                        End If

                    End If
                Next lstvItem

                ' With chkInclZeroSales unchecked and no invoices for any chosen customer, the
                ' table is empty and the report is cancelled here.
                If Me.myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                'Copy report data into export dataset
                LoadReportToExport(Me.myDataSet)

                ' Same title rules as the optFormatC branch.
                Title = ""
                If Me.OptionsForm.optNoFilter.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends"
                ElseIf Me.OptionsForm.optIYTD.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI90.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI180.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optDYTD.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD90.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD180.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
                End If

                ' pull the RDL definition into a place where it can be used
                Dim fi As IO.FileInfo = New IO.FileInfo(Application.StartupPath & "\arSalesTrendsG.rdlx")
                Dim PageReport As GrapeCity.ActiveReports.PageReport = New GrapeCity.ActiveReports.PageReport(fi)
                ' convert the report section to a generic document
                Me.aReportG = New GrapeCity.ActiveReports.Document.PageDocument(PageReport)

                ' Each parameter gets its own ParameterValue added to its Values collection by
                ' name; the names must match the parameters defined in the .rdlx file.
                Dim paramValue As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue

                'Add parameters
                paramValue.Value = mSysVariables.PL_CurrentCompanyName
                aReportG.Parameters("CoName").Values.Add(paramValue)
                Dim paramValue2 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                paramValue2.Value = Title
                aReportG.Parameters("Period").Values.Add(paramValue2)
                Dim paramValue3 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                paramValue3.Value = mSystemVariables.PL_CurrencyDecimal
                aReportG.Parameters("DecimalPlaces").Values.Add(paramValue3)
                Dim paramValue4 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                paramValue4.Value = mSystemVariables.PL_ReportFooter
                aReportG.Parameters("ReportFooter").Values.Add(paramValue4)

                'Load the report in the viewer
                Me.Viewer1.LoadDocument(aReportG)
            Else
                ' Contact-details layout: one row per chosen customer, not one per month.
                Me.aReportR = New arSalesTrendsR

                'Load the data from the database
                Dim myDataSetr As New dsSalesTrendsR

                'Get data from tblInvoiceDoc for customers
                Dim SQLds As New SqlCommand("SELECT tblCustomers.strCustName, tblCustomers.strCustDesc, tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, tblCustomers.strEmail, MAX(tblInvoiceDoc.dteJournalDate), SUM(tblInvoiceDoc.decTotal) " &
                                            "FROM tblCustomers INNER JOIN tblInvoiceDoc ON tblCustomers.strCustName = tblInvoiceDoc.strCustName " &
                                            "WHERE (tblCustomers.strCustName = @SQCust) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblInvoiceDoc.bitHistoryTrans = 0) " &
                                            "GROUP BY tblCustomers.strCustName, tblCustomers.strCustDesc, tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, tblCustomers.strEmail", mSystemVariables.cn)
                ' Reads contact fields only; used for the zero row of a customer without invoices
                ' in the period.
                Dim SQLdr As New SqlCommand("SELECT strCustName, strCustDesc, strPhone, strCellPhone, strFax, strEmail FROM tblCustomers WHERE (strCustName = @SQCust) ", mSystemVariables.cn)

                SQLds.CommandTimeout = mSystemVariables.PL_ReportTimeout
                SQLdr.CommandTimeout = mSystemVariables.PL_ReportTimeout

                For Each lstvItem As ListViewItem In Me.OptionsForm.lvwNames.Items
                    If lstvItem.Selected = True Or Me.OptionsForm.optAll.Checked Then
                        Dim ZeroSales As Boolean = False

                        'Collect the data and add to the report dataset for customer
                        SQLds.Parameters.Clear()
                        SQLds.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                        SQLds.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                        SQLds.Parameters.AddWithValue("@SQCust", lstvItem.Text)
                        Using salesReader As SqlDataReader = SQLds.ExecuteReader
                            Do While salesReader.Read
                                If ZeroSales = False Then ZeroSales = True
                                Dim myRow As DataRow = myDataSetr.tblSalesTrendsR.Rows.Add(New Object() {})
                                myRow.Item(0) = lstvItem.Text & " " & lstvItem.SubItems(1).Text
                                ' Reader columns 2 to 5 (phone, cell phone, fax, email) go into
                                ' row columns 1 to 4. Reader column 1 is not copied, because row
                                ' column 0 takes the list item label instead.
                                For i = 2 To 5    'Add each extra details line
                                    myRow.Item(i - 1) = CStr(salesReader.Item(i))
                                Next
                                ' Column 5 is the latest invoice date and column 6 the period
                                ' total, matching positions 6 and 7 of the SELECT list.
                                myRow.Item(5) = CDate(salesReader.Item(6))
                                myRow.Item(6) = CDec(salesReader.Item(7))
                            Loop
                            salesReader.Close()
                        End Using

                        If Me.OptionsForm.chkInclZeroSales.Checked = True And ZeroSales = False Then

                            SQLdr.Parameters.Clear()
                            SQLdr.Parameters.AddWithValue("@SQCust", lstvItem.Text)
                            Using custReader As SqlDataReader = SQLdr.ExecuteReader
                                ' HasRows guards the read, so a listed name missing from
                                ' tblCustomers adds no row even with chkInclZeroSales checked.
                                If custReader.HasRows = True Then
                                    custReader.Read()
                                    Dim myRow As DataRow = myDataSetr.tblSalesTrendsR.Rows.Add(New Object() {})
                                    myRow.Item(0) = lstvItem.Text & " " & lstvItem.SubItems(1).Text
                                    For i = 2 To 5    'Add each extra details line
                                        myRow.Item(i - 1) = CStr(custReader.Item(i))
                                    Next
                                    ' The zero row is dated at dteCurrentYearEnds itself, not at
                                    ' the end of its month as in the optFormatG layout.
                                    myRow.Item(5) = mSysVariables.dteCurrentYearEnds
                                    myRow.Item(6) = 0D
                                End If
                                custReader.Close()
                            End Using

                        End If
                    End If
                Next lstvItem

                ' The report is cancelled when no customer yielded a row.
                If myDataSetr.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                'Copy report data into export dataset
                LoadReportToExport(myDataSetr)

                'Load the report definition with parameters
                Title = ""
                ' Same title rules as the other two branches.
                If Me.OptionsForm.optNoFilter.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends"
                ElseIf Me.OptionsForm.optIYTD.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI90.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI180.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optDYTD.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD90.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD180.Checked Then
                    Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
                End If

                'Add data to report
                aReportR.DsSalesTrendsR1.Merge(myDataSetr)

                'Add parameters
                aReportR.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportR.Period.Value = Title
                aReportR.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReportR.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                'Load the report in the viewer
                Me.Viewer1.LoadDocument(aReportR)

            End If

        Catch ex As Exception
            ' Shows any failure, NoDataFoundException included, then reopens the dialog.
            ' Cancelling there closes the form only if the viewer has no pages or no options were
            ' ever stored.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            ' Runs after success and failure alike, so the shared connection is left closed
            ' between refreshes; its own errors are swallowed.
            Try 'Close connection to database
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If

            Catch
            End Try
        End Try

    End Sub

#Region "Exports"
    ''' <summary>
    ''' Every Email and Export handler reads OptionsForm, which is set once a report has been shown.
    ''' For the same format, the Email and Export versions differ only in the third argument, True
    ''' in the Email handlers and False in the Export handlers.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        Dim exportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' For optFormatG the page document aReportG is passed; for the other layouts it is
        ' whatever document the viewer is showing.
        If Me.OptionsForm.optFormatG.Checked Then   'aReportG
            clExportReports.arSectionExportToPDF(exportTitle, Me.aReportG, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else    'aReport
            clExportReports.arSectionExportToPDF(exportTitle, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    ''' <summary>
    ''' Excel output uses the copies built by LoadReportToExport, which have wrapping turned off and
    ''' page headers thinned.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        Dim exportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If Me.OptionsForm.optFormatC.Checked Then   'aReportExport
            clExportReports.arSectionExportToExcel(exportTitle, Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        ElseIf Me.OptionsForm.optFormatG.Checked Then 'aReportGExport
            clExportReports.arSectionExportToExcel(exportTitle, Me.aReportGExport, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else    'aReportRExport
            clExportReports.arSectionExportToExcel(exportTitle, Me.aReportRExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    ''' <summary>
    ''' Word output follows the same source choice as PDF: aReportG for optFormatG, otherwise the
    ''' viewer's document.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        Dim exportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If Me.OptionsForm.optFormatG.Checked Then   'aReportG
            clExportReports.arSectionExportToWord(exportTitle, Me.aReportG, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else    'aReport
            clExportReports.arSectionExportToWord(exportTitle, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    ''' <summary>
    ''' Same sources as tsmEmail_PDF_Click, with the third argument False.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        Dim exportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If Me.OptionsForm.optFormatG.Checked Then   'aReportG
            clExportReports.arSectionExportToPDF(exportTitle, Me.aReportG, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else    'aReport
            clExportReports.arSectionExportToPDF(exportTitle, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    ''' <summary>
    ''' For optFormatC this passes the document of the on-screen aReport; the other two formats use
    ''' the export copies.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Dim exportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If Me.OptionsForm.optFormatC.Checked Then   'aReport
            clExportReports.arSectionExportToExcel(exportTitle, Me.aReport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        ElseIf Me.OptionsForm.optFormatG.Checked Then 'aReportGExport
            clExportReports.arSectionExportToExcel(exportTitle, Me.aReportGExport, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else    'aReportRExport
            clExportReports.arSectionExportToExcel(exportTitle, Me.aReportRExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    ''' <summary>
    ''' Same sources as tsmEmail_Word_Click, with the third argument False.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        Dim exportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If Me.OptionsForm.optFormatG.Checked Then   'aReportG
            clExportReports.arSectionExportToWord(exportTitle, Me.aReportG, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else    'aReport
            clExportReports.arSectionExportToWord(exportTitle, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Serves both page documents through the two Handles entries, giving each the tblSalesTrendsG
    ''' table of whatever dataset myDataSet holds at the moment the document asks.
    ''' </summary>
    Private Sub aReportG_LocateDataSource(sender As Object, args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReportG.LocateDataSource, aReportGExport.LocateDataSource
        args.Data = Me.myDataSet.tblSalesTrendsG
    End Sub

    ''' <summary>
    ''' Initializes the designer controls first, so the form exists before it is centered on the
    ''' screen.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.CenterToScreen()
    End Sub

#Region "Export Processing"
    ''' <summary>
    ''' Builds the export copy for the layout checked on OptionsForm from the dataset passed in. The
    ''' optFormatC and contact-details copies are merged, given parameters, switched to no-wrap,
    ''' given the page-start handler and run at once. The optFormatG copy gets parameters and hidden
    ''' header and footer boxes; it renders only when exported, pulling its data through
    ''' LocateDataSource.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' Initialise the page counter
        reportPageCount = 0
        Dim Title As String = ""

        ' Repeats the title rules from RefreshForm, so the export copy always carries the same
        ' title as the report on screen.
        If Me.OptionsForm.optNoFilter.Checked Then
            Title = mSystemVariables.PL_NameCustomer & " Sales Trends"
        ElseIf Me.OptionsForm.optIYTD.Checked Then
            Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
        ElseIf Me.OptionsForm.optI90.Checked Then
            Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
        ElseIf Me.OptionsForm.optI180.Checked Then
            Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Increased Sales)"
        ElseIf Me.OptionsForm.optDYTD.Checked Then
            Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
        ElseIf Me.OptionsForm.optD90.Checked Then
            Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
        ElseIf Me.OptionsForm.optD180.Checked Then
            Title = mSystemVariables.PL_NameCustomer & " Sales Trends (Decreased Sales)"
        End If

        If Me.OptionsForm.optFormatC.Checked Then
            Me.aReportExport = New arSalesTrendsCa

            ' convert the report section to a generic document
            Me.aReportExport.DsSalesTrendsC1.Merge(dataSet)

            'Add parameters
            Me.aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            Me.aReportExport.Period.Value = Title
            Me.aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            Me.aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            'format report for export
            Dim myTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim myLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
            ' Visits every control in every section and switches TextBox and Label controls to
            ' NoWrap, matching each one by its short type name.
            For i = 0 To Me.aReportExport.Sections.Count - 1
                For j = 0 To Me.aReportExport.Sections(i).Controls.Count - 1

                    If Me.aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                        CType(Me.aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                    If Me.aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                        CType(Me.aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next j
            Next i

            ' The handler is attached to this new instance only. Run renders right away, so
            ' RemovePageHeader fires once per page before this call returns.
            AddHandler Me.aReportExport.PageStart, AddressOf RemovePageHeader
            Me.aReportExport.Run()
        ElseIf Me.OptionsForm.optFormatG.Checked Then

            ' pull the RDL definition into a place where it can be used
            Dim fi As IO.FileInfo = New IO.FileInfo(Application.StartupPath & "\arSalesTrendsG.rdlx")
            Dim PageReport As GrapeCity.ActiveReports.PageReport = New GrapeCity.ActiveReports.PageReport(fi)
            ' convert the report section to a generic document
            Me.aReportGExport = New GrapeCity.ActiveReports.Document.PageDocument(PageReport)

            Dim paramValue As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue

            'Add parameters
            paramValue.Value = mSysVariables.PL_CurrentCompanyName
            aReportGExport.Parameters("CoName").Values.Add(paramValue)
            Dim paramValue2 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            paramValue2.Value = Title
            aReportGExport.Parameters("Period").Values.Add(paramValue2)
            Dim paramValue3 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            paramValue3.Value = mSystemVariables.PL_CurrencyDecimal
            aReportGExport.Parameters("DecimalPlaces").Values.Add(paramValue3)
            Dim paramValue4 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            paramValue4.Value = mSystemVariables.PL_ReportFooter
            aReportGExport.Parameters("ReportFooter").Values.Add(paramValue4)

            'format report for export
            'Remove header and footer information from each page
            CType(aReportGExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("TextBox3").Visibility.Hidden = True
            CType(aReportGExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("TextBox1").Visibility.Hidden = True
            CType(aReportGExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("TextBox4").Visibility.Hidden = True
            CType(aReportGExport.PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("TextBox11").Visibility.Hidden = True
            CType(aReportGExport.PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("TextBox12").Visibility.Hidden = True

            Dim myTextBox As New GrapeCity.ActiveReports.PageReportModel.TextBox
            ' Casting each component to Object makes the ReportItems calls late-bound, so every
            ' component must expose ReportItems at run time. Every TextBox found is set to
            ' CanGrow, which lets its height grow to fit its text.
            For i = 0 To aReportGExport.PageReport.Report.Components.Count - 1
                For j = 0 To DirectCast(aReportGExport.PageReport.Report.Components(i), Object).ReportItems.Count - 1
                    If DirectCast(aReportGExport.PageReport.Report.Components(i), Object).ReportItems(j).GetType.Name = "TextBox" Then
                        CType(DirectCast(aReportGExport.PageReport.Report.Components(i), Object).ReportItems(j), GrapeCity.ActiveReports.PageReportModel.TextBox).CanGrow = True
                    End If


                Next j
            Next i

        Else

            ' The contact-details export copy is built the same way as the optFormatC one, from
            ' the dataset passed in.
            Me.aReportRExport = New arSalesTrendsR

            ' convert the report section to a generic document
            Me.aReportRExport.DsSalesTrendsR1.Merge(dataSet)

            'Add parameters
            Me.aReportRExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            Me.aReportRExport.Period.Value = Title
            Me.aReportRExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            Me.aReportRExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            'format report for export
            Dim myTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim myLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
            ' Same no-wrap pass as the optFormatC copy, over every section of this report.
            For i = 0 To Me.aReportRExport.Sections.Count - 1
                For j = 0 To Me.aReportRExport.Sections(i).Controls.Count - 1

                    If Me.aReportRExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                        CType(Me.aReportRExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                    If Me.aReportRExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                        CType(Me.aReportRExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next j
            Next i

            ' Attached only to this new instance; Run fires it once per page during the call.
            AddHandler Me.aReportRExport.PageStart, AddressOf RemovePageHeader
            Me.aReportRExport.Run()

        End If

    End Sub
    ''' <summary>
    ''' Handles each page start of the optFormatC or contact-details export copy, casting sender by
    ''' whether optFormatC is checked and otherwise to arSalesTrendsR. For example, a three-page run
    ''' counts 1, 2, 3: Section2 stays on page 1 and is hidden on pages 2 and 3, while Section5 is
    ''' hidden on all three.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Update page count
        reportPageCount = reportPageCount + 1

        If Me.OptionsForm.optFormatC.Checked Then
            If reportPageCount > 1 Then
                ' Remove page header on all but first page
                TryCast(sender, arSalesTrendsCa).Sections.Item("Section2").Visible = False
            End If
            ' Always clear out page footers
            TryCast(sender, arSalesTrendsCa).Sections.Item("Section5").Visible = False
            ' ReportInfo1 inside Section2 is hidden on every page, including the first page, where
            ' Section2 itself stays visible.
            TryCast(sender, arSalesTrendsCa).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                ' Remove page header on all but first page
                TryCast(sender, arSalesTrendsR).Sections.Item("Section2").Visible = False
            End If
            ' Always clear out page footers
            TryCast(sender, arSalesTrendsR).Sections.Item("Section5").Visible = False
            ' Same rule for the contact-details report: ReportInfo1 is hidden even on page 1.
            TryCast(sender, arSalesTrendsR).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
        End If
    End Sub
#End Region


End Class
End Namespace
