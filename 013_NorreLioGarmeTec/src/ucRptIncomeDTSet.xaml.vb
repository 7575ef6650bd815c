' A WPF control hosted inside a Windows Forms dialog that builds a per-company, per-month income
' detail report from journal data and opens it in a report viewer. Loading reads the year
' boundaries and sets which year options are enabled, and each option handler limits the as-at
' date picker to its period. OK runs LoadQuery to refill myDataSet from every checked company's
' database, then builds two page documents from the same layout: aReport for viewing, and
' aReportExport with some header and footer items hidden for export. Both documents get their data
' from myDataSet through the shared LocateDataSource handler, and the shared connection cn is
' closed after each run.
Imports System.IO
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports

Public Class ucRptIncomeDTSet
    ''' <summary>
    ''' Period boundaries copied from clMultiDates in the Loaded handler; the option handlers use
    ''' them as the as-at picker's minimum, maximum and default value.
    ''' </summary>
    Dim dteCurrentYearBegan As Date
    Dim dteCurrentYearEnds As Date
    Dim dteLYStarted As Date
    Dim dteLYEnded As Date
    Dim dteMinJourDateHist As Date
    Dim dteMaxJourDateHist As Date
    ''' <summary>
    ''' Windows Forms dialog whose ElementHost hosts this control, found in the Loaded handler; it
    ''' stays Nothing when no hosting form is found, and the OK, Cancel and viewer-closed handlers
    ''' then skip hiding or closing it.
    ''' </summary>
    Dim parentForm As System.Windows.Forms.Form = Nothing
    ''' <summary>
    ''' Declared WithEvents so that aReport_LocateDataSource can supply tblIncome whenever the
    ''' viewer runs this document.
    ''' </summary>
    Public WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument
    Dim Companies As New List(Of String)
    ''' <summary>
    ''' Replaced with a new instance on each LoadQuery call; both report documents read its
    ''' tblIncome table at run time.
    ''' </summary>
    Dim myDataSet As New dsIncomeDT
    ''' <summary>
    ''' When True, OK rebuilds aReport and aReportExport but does not open a new viewer window.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim reportPageCount As Integer = 0
    Public WithEvents aReportExport As GrapeCity.ActiveReports.Document.PageDocument
    ''' <summary>
    ''' Re-entrancy guard for OK_Button_Click, so a second click during a run is ignored; the
    ''' Finally block there always clears it.
    ''' </summary>
    Public IsLoading As Boolean = False

    ''' <summary>
    ''' Fills tblIncome with two kinds of rows for each checked company: account-level monthly sums,
    ''' then zero-amount placeholder rows for every month that has activity. Column 5 holds the
    ''' section order used by the report: 0 sales, 1 other income, 2 cost of sales, 3 other
    ''' expenses, 4 company expenses. On any error the dataset is cleared, so the caller's row-count
    ''' check sees an empty report.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            ' The connection is shared and is closed again in the Finally block below, so it is
            ' opened here only if needed.
            If cn.State <> ConnectionState.Open Then cn.Open()
            myDataSet = New dsIncomeDT
            For Each lvCompany As System.Windows.Forms.ListViewItem In MCRMain.lvwCompanies.CheckedItems
                Companies.Add(lvCompany.Text)
                ' Each company code selects its own database, named "paldb" plus the code, on the
                ' same connection.
                cn.ChangeDatabase("paldb" & lvCompany.Text)
                Dim CompanyName As String = CStr(New SqlCommand("SELECT strName FROM tblCompany", cn).ExecuteScalar)
                Dim SalesName As String = ""
                Dim CostSaleName As String = ""
                Dim CompanyExpensesName As String = ""
                Dim OtherIncomeName As String = ""
                Dim OtherExpensesName As String = ""
                Dim GrossExpenseName As New SqlCommand
                Dim NetOpIncomemandNetIncome As New SqlCommand
                GrossExpenseName.Connection = cn
                NetOpIncomemandNetIncome.Connection = cn
                Dim strOpCompany As String = ""
                Dim strOpNet As String = ""
                ' Current-year query: sums each account's journal entries per calendar year and
                ' month up to the as-at date. Only accounts with type 4 or above and group code
                ' below 3 are included, and months that sum to zero are dropped. Rows come back in
                ' GL number order, which decides which account supplies each section's label
                ' below.
                If optCurrentYear.IsChecked = True Then
                    strOpCompany = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate) AS Year, DATEPART(m,tblJournal.dteJournalDate) AS Month, " & _
                    "SUM(tblJournalEnt.decAmount), tblAccounts.intAccClass " & _
                    "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " & _
                    "WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4) AND (tblAccounts.intGroupCode < 3) " & _
                    "GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate), tblAccounts.intAccClass " & _
                    "HAVING SUM(tblJournalEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"

                    ' Totals per account type and month, with the same filters; it is used only to
                    ' find which months have activity for each type.
                    strOpNet = "SELECT MIN(tblAccounts.intGLNumber), tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate) AS Year, DATEPART(m,tblJournal.dteJournalDate) AS Month, SUM(tblJournalEnt.decAmount) FROM tblJournal " & _
                    "INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4) " & _
                    "AND (tblAccounts.intGroupCode < 3) GROUP BY tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblJournalEnt.decAmount) <> 0 " & _
                    "ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate), tblAccounts.intAccType"

                ElseIf optPreviousYear.IsChecked = True Then

                    ' Previous-year variant of the same two queries, reading the LY tables. No
                    ' branch sets the query text for the historical option.
                    strOpCompany = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year, DATEPART(m,tblJournalLY.dteJournalDate) AS Month, " &
                "SUM(tblJournalEntLY.decAmount), tblAccountsLY.intAccClass " &
                "FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " &
                "WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4) AND (tblAccountsLY.intGroupCode < 3) " &
                "GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate), tblAccountsLY.intAccClass " &
                "HAVING SUM(tblJournalEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"

                    strOpNet = "SELECT MIN(tblAccountsLY.intGLNumber), tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year, DATEPART(m,tblJournalLY.dteJournalDate) AS Month, SUM(tblJournalEntLY.decAmount) FROM tblJournalLY " &
                "INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4) " &
                "AND (tblAccountsLY.intGroupCode < 3) GROUP BY tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblJournalEntLY.decAmount) <> 0 " &
                "ORDER BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate), tblAccountsLY.intAccType"
                End If
                GrossExpenseName.CommandText = strOpCompany
                ' The picker's value becomes the inclusive upper date bound; there is no lower
                ' bound because each table set already covers only one period.
                GrossExpenseName.Parameters.AddWithValue("@SQAsAt", dtpAsAt.EditValue)
                Using reader As SqlDataReader = GrossExpenseName.ExecuteReader
                    While reader.Read()
                        ' Row layout: company name, account type, "GLnumber description" label,
                        ' first day of the month, month total, section order.
                        Dim row As DataRow = myDataSet.tblIncome.Rows.Add()
                        row(0) = CompanyName 'Company Name
                        row(1) = CInt(reader(2)) 'Account Type
                        row(2) = reader(0) & " " & reader(1) 'gl description
                        ' Year and month are turned into a first-of-month date; for example, year
                        ' 2023 and month 7 give 1 July 2023.
                        row(3) = New Date(CInt(reader(3)), CInt(reader(4)), 1) 'year and month
                        row(4) = CDec(reader(5)) ' month total
                        ' Account class comes first: 35, 42 and 43 set the section whatever the
                        ' type. For other classes, type 4 becomes sales and type 5 cost of sales;
                        ' any other type leaves column 5 unassigned.
                        Select Case CInt(reader(6))
                            Case 35
                                ' Because rows are in GL order, each section's label is taken from
                                ' its lowest-numbered account with activity; these labels are
                                ' reused for the placeholder rows below.
                                If OtherIncomeName = "" Then
                                    OtherIncomeName = reader(0) & " " & reader(1)
                                End If
                                row(5) = 1
                            Case 42
                                If OtherExpensesName = "" Then
                                    OtherExpensesName = reader(0) & " " & reader(1)
                                End If
                                row(5) = 3
                            Case 43
                                If CompanyExpensesName = "" Then
                                    CompanyExpensesName = reader(0) & " " & reader(1)
                                End If
                                row(5) = 4
                            Case Else
                                If CInt(reader(2)) = 4 Then
                                    If SalesName = "" Then
                                        SalesName = reader(0) & " " & reader(1)
                                    End If
                                    row(5) = 0
                                ElseIf CInt(reader(2)) = 5 Then
                                    If CostSaleName = "" Then
                                        CostSaleName = reader(0) & " " & reader(1)
                                    End If
                                    row(5) = 2
                                End If
                        End Select
                    End While
                    reader.Close()
                End Using
                ' For each type-and-month row, five zero-amount rows are added, one per section,
                ' using the labels found above. This gives every section an entry in each active
                ' month without changing any total. For example, a month with both type 4 and type
                ' 5 activity returns two rows here and adds ten zero rows. A section with no
                ' activity at all gets an empty label.
                NetOpIncomemandNetIncome.CommandText = strOpNet
                NetOpIncomemandNetIncome.Parameters.AddWithValue("@SQAsAt", dtpAsAt.EditValue)
                Using reader As SqlDataReader = NetOpIncomemandNetIncome.ExecuteReader
                    While reader.Read()
                        Dim row1 As DataRow = myDataSet.tblIncome.Rows.Add()
                        row1(0) = CompanyName '1st Column
                        ' The placeholder for sales is given type 4; the other four placeholders
                        ' use type 5.
                        row1(1) = 4 '2nd Column
                        row1(2) = SalesName '3rd Column
                        row1(3) = New Date(CInt(reader(2)), CInt(reader(3)), 1) '4th Column
                        row1(4) = 0D '5th Column
                        row1(5) = 0 'Order by

                        Dim row2 As DataRow = myDataSet.tblIncome.Rows.Add()
                        row2(0) = CompanyName
                        row2(1) = 5
                        row2(2) = CostSaleName
                        row2(3) = New Date(CInt(reader(2)), CInt(reader(3)), 1)
                        row2(4) = 0D
                        row2(5) = 2

                        Dim row3 As DataRow = myDataSet.tblIncome.Rows.Add()
                        row3(0) = CompanyName
                        row3(1) = 5
                        row3(2) = OtherIncomeName
                        row3(3) = New Date(CInt(reader(2)), CInt(reader(3)), 1)
                        row3(4) = 0D
                        row3(5) = 1

                        Dim row4 As DataRow = myDataSet.tblIncome.Rows.Add()
                        row4(0) = CompanyName
                        row4(1) = 5
                        row4(2) = OtherExpensesName
                        row4(3) = New Date(CInt(reader(2)), CInt(reader(3)), 1)
                        row4(4) = 0D
                        row4(5) = 3

                        Dim row5 As DataRow = myDataSet.tblIncome.Rows.Add()
                        row5(0) = CompanyName
                        row5(1) = 5
                        row5(2) = CompanyExpensesName
                        row5(3) = New Date(CInt(reader(2)), CInt(reader(3)), 1)
                        row5(4) = 0D
                        row5(5) = 4
                    End While
                    reader.Close()
                End Using
            Next
        Catch ex As Exception
            ' The error is shown modally. Clearing the dataset leaves Tables(0) empty, so
            ' OK_Button_Click then stops with its blank-report message.
            Dim aChildErrorDialog As New DXChildErrorDialog
            aChildErrorDialog.Show(ex, False)
            aChildErrorDialog.ShowDialog()
            myDataSet.Clear()
            Return
        Finally
            ' Close errors are swallowed so that they cannot replace the original exception or
            ' interrupt the return.
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
                'don't care, ignore and proceed
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Finds the hosting form, loads the period boundaries, and picks a default year option. Any
    ''' failure disables OK and cancels the dialog.
    ''' </summary>
    Private Sub ucRptIncomeDTSet_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        Try
            ' The Windows Forms form is found through the WPF window handle: first the ElementHost
            ' that owns the handle, then that host's parent form.
            Dim wpfHwndSource As System.Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
            If Not wpfHwndSource Is Nothing Then
                Dim elementHost As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(wpfHwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
                parentForm = TryCast(elementHost.Parent, System.Windows.Forms.Form)
            End If

            Dim multiDates As New clMultiDates

            dteCurrentYearBegan = multiDates.CurrentYearBegan
            dteCurrentYearEnds = multiDates.CurrentYearEnds
            dteLYStarted = multiDates.LYStarted
            dteLYEnded = multiDates.LYEnded
            dteMinJourDateHist = multiDates.MinJourDateHist
            dteMaxJourDateHist = multiDates.MaxJourDateHist

            ' Previous-year and historical options can be selected only when clMultiDates reports
            ' that the data exists.
            optPreviousYear.IsEnabled = multiDates.LastYearExists
            optHistoryYear.IsEnabled = multiDates.HistoricalExists

            ' Checking the current-year option raises its Checked handler, which sets the picker's
            ' range and default date.
            If optCurrentYear.IsChecked = False AndAlso optPreviousYear.IsChecked = False AndAlso optHistoryYear.IsChecked = False Then
                optCurrentYear.IsChecked = True
            End If
        Catch ex As Exception
            OK_Button.IsEnabled = False
            System.Windows.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
            ' Raising Click on Cancel runs Cancel_Button_Click, which hides the parent dialog with
            ' a Cancel result.
            Me.Cancel_Button.RaiseEvent(New System.Windows.RoutedEventArgs(System.Windows.Controls.Primitives.ButtonBase.ClickEvent))
        End Try
    End Sub
    ''' <summary>
    ''' Runs the query, builds the view and export documents, and opens the viewer unless IsRedo is
    ''' set. It then hides the selection dialog with an OK result.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If IsLoading = True Then Return
        Try
            IsLoading = True
            LoadQuery()
            ' An empty dataset, whether from no matching rows or from a failed query, is turned
            ' into an exception so that the error dialog explains why no report was opened.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("The report requested was blank and therefore cancelled.")
            End If
            ' The layout file path is relative, so it is resolved against the process's current
            ' directory.
            Dim arDoc As New FileInfo("arIncomeDT.rdlx")

            Dim Rpt = New GrapeCity.ActiveReports.PageReport(arDoc)

            aReport = New GrapeCity.ActiveReports.Document.PageDocument(Rpt)

            ' The layout must declare parameters named CoName, AsAt and Footer; indexing by a name
            ' it lacks would throw and reach the Catch below.
            Dim pCoName As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            pCoName.Value = PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(pCoName)

            Dim pAsAt As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            pAsAt.Value = dtpAsAt.EditValue
            aReport.Parameters("AsAt").Values.Add(pAsAt)

            Dim pFooter As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            pFooter.Value = PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(pFooter)

            ' The export copy is rebuilt on every run, so it always matches the as-at date just
            ' used for aReport.
            LoadReportToExport()

            If IsRedo = True Then
            Else
                ' The viewer holds references to this control and its parent form; its redo button
                ' is shown, and the viewer's Closed event is handled below.
                Dim AR As New RptReportViewer(Nothing)
                AR.objUserControl = Me
                AR.objParentForm = parentForm
                AR.wfhReportViewer.Visibility = System.Windows.Visibility.Collapsed
                AR.wfhGrapeCityReportViewer.Visibility = System.Windows.Visibility.Visible
                AR.strReportFilterName = strIncomeDetail
                AR.btnRedo.Visibility = System.Windows.Visibility.Visible
                AR.Title = "Income Detail"
                AR.vvGrapeCityReport.LoadDocument(aReport)
                AR.Show()
                AddHandler AR.Closed, AddressOf RptReportViewerClosed 'handle the event for closed
            End If
            'Hide the underlying selection criteria form
            If IsNothing(parentForm) Then Return
            ' The dialog is hidden, not closed, so this control and its data stay alive while the
            ' viewer is open.
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
            parentForm.Hide()
            IsLoading = False
        Catch ex As Exception
            Dim aChildErrorDialog As New DXChildErrorDialog
            aChildErrorDialog.Show(ex, False)
            aChildErrorDialog.ShowDialog()
            Return
        Finally
            Try
                IsLoading = False
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
                'don't care, ignore and proceed
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Runs when the viewer window closes, and closes the hidden selection dialog with a Cancel
    ''' result.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsNothing(parentForm) Then Return
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        parentForm.Close()
    End Sub
    ''' <summary>
    ''' One handler serves both documents and returns the current tblIncome, so each one renders
    ''' whatever myDataSet holds when it runs.
    ''' </summary>
    Private Sub aReport_LocateDataSource(ByVal sender As Object, ByVal args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource, aReportExport.LocateDataSource
        args.Data = myDataSet.Tables("tblIncome")
    End Sub
    ''' <summary>
    ''' Hides the dialog rather than closing it; the Loaded handler also uses this path after a load
    ''' failure.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(parentForm) Then Return
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        parentForm.Hide()
    End Sub

    ''' <summary>
    ''' Also handles Unchecked, but it acts only when this option becomes checked.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles optCurrentYear.Checked, optCurrentYear.Unchecked
        If optCurrentYear.IsChecked = True Then
            ' The picker is first widened to a broad range, so that when the new minimum is set it
            ' never lies above the maximum still left from another period. For example, when
            ' switching from previous year to current year, the current-year start would otherwise
            ' exceed the last-year end.
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            dtpAsAt.MinValue = dteCurrentYearBegan
            dtpAsAt.MaxValue = dteCurrentYearEnds
            dtpAsAt.EditValue = dteCurrentYearEnds
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the previous year: limits the picker to the previous year's bounds and
    ''' defaults to its last day.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles optPreviousYear.Checked, optPreviousYear.Unchecked
        If optPreviousYear.IsChecked = True Then
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            dtpAsAt.MinValue = dteLYStarted
            dtpAsAt.MaxValue = dteLYEnded
            dtpAsAt.EditValue = dteLYEnded
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for history: limits the picker to the earliest and latest historical journal
    ''' dates and defaults to the latest.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles optHistoryYear.Checked, optHistoryYear.Unchecked
        If optHistoryYear.IsChecked = True Then
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            dtpAsAt.MinValue = dteMinJourDateHist
            dtpAsAt.MaxValue = dteMaxJourDateHist
            dtpAsAt.EditValue = dteMaxJourDateHist
        End If
    End Sub

    ''' <summary>
    ''' Builds a second document from the same layout with the same three parameters, for export. It
    ''' hides the named header and footer items listed below, and lets body text boxes grow so that
    ''' their text is not cut off.
    ''' </summary>
    Public Sub LoadReportToExport()
        Dim arDoc As New FileInfo("arIncomeDT.rdlx")

        Dim Rpt = New GrapeCity.ActiveReports.PageReport(arDoc)

        aReportExport = New GrapeCity.ActiveReports.Document.PageDocument(Rpt)

        Dim pCoName As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        pCoName.Value = PL_CurrentCompanyName
        aReportExport.Parameters("CoName").Values.Add(pCoName)

        Dim pAsAt As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        pAsAt.Value = dtpAsAt.EditValue
        aReportExport.Parameters("AsAt").Values.Add(pAsAt)

        Dim pFooter As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        pFooter.Value = PL_ReportFooter
        aReportExport.Parameters("Footer").Values.Add(pFooter)

        ' Item names must match the layout exactly; a missing name makes the lookup throw.
        CType(aReportExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems.Item("PageNofM1").Visibility.Hidden = CType(True, GrapeCity.ActiveReports.Expressions.ExpressionInfo)
        CType(aReportExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems.Item("CoName1").Visibility.Hidden = CType(True, GrapeCity.ActiveReports.Expressions.ExpressionInfo)
        CType(aReportExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems.Item("Text6").Visibility.Hidden = CType(True, GrapeCity.ActiveReports.Expressions.ExpressionInfo)
        CType(aReportExport.PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems.Item("Text2").Visibility.Hidden = CType(True, GrapeCity.ActiveReports.Expressions.ExpressionInfo)
        CType(aReportExport.PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems.Item("Text14").Visibility.Hidden = CType(True, GrapeCity.ActiveReports.Expressions.ExpressionInfo)
        'Note: for text boxes
        Dim productIDTextBox As GrapeCity.ActiveReports.PageReportModel.TextBox = New GrapeCity.ActiveReports.PageReportModel.TextBox()
        ' Only items placed directly in the body are visited; text boxes nested inside other
        ' containers are left as they are.
        For i As Integer = 0 To CType(aReportExport.PageReport.Report.Body, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems.Count - 1
            ' The match is on the exact runtime type name, so subclasses with other names are
            ' skipped.
            If CType(aReportExport.PageReport.Report.Body, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems.Item(i).GetType().Name = "TextBox" Then
                CType(CType(aReportExport.PageReport.Report.Body, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems.Item(i), GrapeCity.ActiveReports.PageReportModel.TextBox).CanGrow = True
            End If
        Next

    End Sub

End Class
