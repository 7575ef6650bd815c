Imports System.Windows
Imports System.Windows.Forms
Imports DevExpress.Xpf.Core
Imports DevExpress.Pdf


Public Class ucRptIncomeSumSet
    Private dteCurrentYearBegan, dteCurrentYearEnds As Date
    Private dteLYStarted, dteLYEnded As Date
    Private dteMinJourDateHist, dteMaxJourDateHist As Date

    '*************** For standard WPF form processing ***************
    Private parentForm As Windows.Forms.Form = Nothing
    '****************************************************************


    Public WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument
    Private Companies As New List(Of String)
    Private myDataSet As New dsIncomeSum        'Instantiate the DataSet
    Public IsRedo As Boolean = False
    Private reportPageCount As Integer = 0
    Public WithEvents aReportExport As GrapeCity.ActiveReports.Document.PageDocument

    Public IsLoading As Boolean = False


    Private Sub LoadQuery()
        Dim g As String = ""           'GroupTotal
        Dim lA As String = ""           'GroupDesc
        Dim iA As String = ""
        Dim oA As String = ""
        Dim eA As String = ""

        Try


            ' ChangeDatabase needs an open connection; it is opened once here and closed in
            ' Finally.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' A fresh DataSet on every run, so a redo does not add rows on top of the last report.
            myDataSet = New dsIncomeSum       'Instantiate the DataSet

            g = ""
            Dim companyDescs As New Dictionary(Of String, String())
            ' Each ticked item names its own database, "paldb" plus the item text, and the one
            ' connection is switched between them.
            For Each item As Windows.Forms.ListViewItem In MCRMain.lvwCompanies.CheckedItems
                Companies.Add(item.Text)
                g = "" : lA = "" : iA = "" : oA = "" : eA = ""
                cn.ChangeDatabase("paldb" & item.Text)
                ' Every row is tagged with this company name so the report can group by company.
                Dim strName As String = CType(New SqlClient.SqlCommand("SELECT strName FROM tblCompany", cn).ExecuteScalar, String)

                Dim command As New SqlClient.SqlCommand
                command.Connection = cn
                Dim strSQL As String = ""
                If optCurrentYear.IsChecked = True Then
                    ' Only accounts with a non-zero total up to the as-at date come back for group
                    ' codes 0 to 2. Every group 3 account is appended with a zero amount whatever
                    ' its journals hold. The ORDER BY sorts the whole UNION ALL by GL number.
                    strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, SUM(tblJournalEnt.decAmount), tblAccounts.intGroupCode, tblAccounts.intAccClass" &
                    " FROM tblJournal" &
                    " INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID INNER JOIN" &
                    " tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber" &
                    " WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4)" &
                    " AND (tblAccounts.intGroupCode < 3)" &
                    " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, tblAccounts.intAccClass" &
                    " HAVING SUM(tblJournalEnt.decAmount) <> 0" &
                    " UNION ALL SELECT intGLNumber,strDesc,intAccType,0,intGroupCode,intAccClass FROM tblAccounts WHERE intGroupCode = 3 AND intAccType >= 4 ORDER BY intGLNumber"
                ElseIf optPreviousYear.IsChecked = True Then
                    ' Same query as the current year, run against the LY tables.
                    strSQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, SUM(tblJournalEntLY.decAmount), tblAccountsLY.intGroupCode, tblAccountsLY.intAccClass" &
                    " FROM tblJournalLY" &
                    " INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID INNER JOIN" &
                    " tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber" &
                    " WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4)" &
                    " AND (tblAccountsLY.intGroupCode < 3)" &
                    " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAccountsLY.intGroupCode, tblAccountsLY.intAccClass" &
                    " HAVING SUM(tblJournalEntLY.decAmount) <> 0" &
                    " UNION ALL SELECT intGLNumber,strDesc,intAccType,0,intGroupCode,intAccClass FROM tblAccountsLY WHERE intGroupCode = 3 AND intAccType >= 4 ORDER BY intGLNumber"
                End If
                command.CommandText = strSQL
                command.Parameters.AddWithValue("@SQAsAt", dtpAsAt.EditValue)
                Using dr As SqlClient.SqlDataReader = command.ExecuteReader()
                    While dr.Read()
                        Dim drNew As DataRow = myDataSet.tblIncome.Rows.Add()
                        drNew(0) = strName
                        ' Reader columns are 0 GL number, 1 description, 2 type, 3 amount, 4 group
                        ' code and 5 class.
                        drNew(1) = CType(dr.Item(2), Integer)       'intAccType
                        drNew(2) = CType(dr.Item(0), String) & " " & CType(dr.Item(1), String)  'strGLName
                        drNew(3) = CType(dr.Item(3), Decimal)       'decBalance

                        'intGroupCodes are 0 = Income, 1 = CoS, 2 = Expense 3 = Tot. of Income less CoS, 4 = Net Profit.
                        '35&36=35, 42&32=42, 43&44=43, 68&69=68

                        Select Case CType(dr.Item(5), Integer)      'GroupClass
                            ' Class decides the GroupCode first, and type is only used when the
                            ' class is none of 35, 42 or 43.
                            Case 35
                                ' g, oA, eA, lA and iA are reset for each ticked company, so each
                                ' keeps the first description found in that company, and is saved
                                ' for that company's total rows below.
                                If g = "" Then
                                    'Only capture the first γ  account code/desc 
                                    g = CType(dr.Item(0), String) & " " & CType(dr.Item(1), String)
                                End If
                                drNew(4) = 1        'Write this account's GroupCode to the activeReports dataset
                            Case 42
                                If oA = "" Then
                                    'Only capture the first ε  account code/desc 
                                    oA = CType(dr.Item(0), String) & " " & CType(dr.Item(1), String)
                                End If
                                drNew(4) = 3        'Write this account's GroupCode to the activeReports dataset
                            Case 43
                                If eA = "" Then
                                    'Only capture the first ε  account code/desc 
                                    eA = CType(dr.Item(0), String) & " " & CType(dr.Item(1), String)
                                End If
                                drNew(4) = 4        'Write this account's GroupCode to the activeReports dataset
                            Case Else
                                ' The query only returns intAccType of 4 or more, and only types 4
                                ' and 5 get a GroupCode here; any higher type leaves column 4
                                ' unset.
                                If CType(dr.Item(2), Integer) = 4 Then
                                    If lA = "" Then
                                        'Only capture the first α  account code/desc 
                                        lA = CType(dr.Item(0), String) & " " & CType(dr.Item(1), String)
                                    End If
                                    drNew(4) = 0        'Write this account's GroupCode to the activeReports dataset
                                ElseIf CType(dr.Item(2), Integer) = 5 Then
                                    If iA = "" Then
                                        'Only capture the first β  account code/desc 
                                        iA = CType(dr.Item(0), String) & " " & CType(dr.Item(1), String)
                                    End If
                                    drNew(4) = 2        'Write this account's GroupCode to the activeReports dataset
                                End If
                        End Select
                    End While
                    dr.Close()
                End Using
                companyDescs(item.Text) = New String() {lA, iA, g, oA, eA}
            Next

            'Now add the totals and the Headers etc
            For Each item As Windows.Forms.ListViewItem In MCRMain.lvwCompanies.CheckedItems
                ' The database is switched again because the connection is left on the last
                ' company after the first pass.
                cn.ChangeDatabase("paldb" & item.Text)
                Dim strName As String = CType(New SqlClient.SqlCommand("SELECT strName FROM tblCompany", cn).ExecuteScalar, String)

                Dim descs As String() = companyDescs(item.Text)
                lA = descs(0) : iA = descs(1) : g = descs(2) : oA = descs(3) : eA = descs(4)
                Dim drNew As DataRow = myDataSet.tblIncome.Rows.Add()
                drNew(0) = strName          'Company name
                drNew(1) = 4                'Accounts
                drNew(2) = lA
                drNew(3) = 0D
                drNew(4) = 0                'GroupCode 0 for text groups
                Dim drNew2 As DataRow = myDataSet.tblIncome.Rows.Add()
                drNew2(0) = strName          'Company name
                drNew2(1) = 5                 'Totals
                drNew2(2) = iA
                drNew2(3) = 0D
                drNew2(4) = 2               'GroupCode 2 for total of incoming
                Dim drNew3 As DataRow = myDataSet.tblIncome.Rows.Add()
                drNew3(0) = strName          'Company name
                drNew3(1) = 5                 'Totals
                drNew3(2) = g
                drNew3(3) = 0D
                drNew3(4) = 1               'GroupCode 1 for total of subgroup γ
                Dim drNew4 As DataRow = myDataSet.tblIncome.Rows.Add()
                drNew4(0) = strName          'Company name
                drNew4(1) = 5                 'Totals
                drNew4(2) = oA
                drNew4(3) = 0D
                drNew4(4) = 3               'GroupCode 3 for total of outgoing (before net profit)
                Dim drNew5 As DataRow = myDataSet.tblIncome.Rows.Add()
                drNew5(0) = strName          'Company name
                drNew5(1) = 5                 'Totals
                drNew5(2) = eA
                drNew5(3) = 0D
                drNew5(4) = 4               'GroupCode 4 for total of net profit
            Next

            'Now tidy up the blank GroupCodes
            'intGroupCodes are 0 = Income, 1 = CoS, 2 = Expense 3 = Tot. of Income less CoS, 4 = Net Profit.
            'You cannot cast a .foreach dt row delete, so KISS it

            For rCount As Integer = CType(myDataSet.tblIncome.Rows.Count - 1, Integer) To 0 Step -1
                Dim delRow As Boolean = False
                Dim row As DataRow = myDataSet.tblIncome.Rows(rCount)
                Select Case CType(row.Item(4), Integer)         'GroupCode
                    Case 0
                        If CType(row.Item(2), String) = "" Then
                            delRow = True
                        End If
                    Case 1
                        If CType(row.Item(2), String) = "" Then
                            delRow = True
                        End If
                    Case 2
                        If CType(row.Item(2), String) = "" Then
                            delRow = True
                        End If
                    Case 3
                        If CType(row.Item(2), String) = "" Then
                            delRow = True
                        End If
                    Case 4
                        If CType(row.Item(2), String) = "" Then
                            delRow = True
                        End If
                End Select

                If delRow = True Then
                    myDataSet.tblIncome.Rows.RemoveAt(rCount)
                End If
            Next

        Catch ex As Exception
            ' Errors are rethrown, so OK_Button_Click shows them and does not go on with the
            ' rows loaded before the failure.
            Throw
        Finally
            Try
                ' Close is wrapped so a failure while closing can never throw out of Finally.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub ucRptIncomeSumSet_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            'Get the actual parent Form from the WPF container eg ElementHost
            Dim window = TryCast(PresentationSource.FromVisual(Me), Interop.HwndSource)
            If window IsNot Nothing Then
                ' The WPF control is hosted in a Windows Forms ElementHost; its Parent is the form
                ' that OK and Cancel hide.
                Dim parentHost = TryCast(Control.FromChildHandle((window.Handle)), Integration.ElementHost)
                parentForm = TryCast(parentHost.Parent, Windows.Forms.Form)
            End If

            'Now for some form unique setups
            Dim journalDates = New clMultiDates
            dteCurrentYearBegan = journalDates.CurrentYearBegan
            dteCurrentYearEnds = journalDates.CurrentYearEnds
            dteLYStarted = journalDates.LYStarted
            dteLYEnded = journalDates.LYEnded
            dteMinJourDateHist = journalDates.MinJourDateHist
            dteMaxJourDateHist = journalDates.MaxJourDateHist

            ' Previous and historical years can only be picked when clMultiDates reports data for
            ' them.
            optPreviousYear.IsEnabled = journalDates.LastYearExists
            optHistoryYear.IsEnabled = journalDates.HistoricalExists

            'Set the default button (its not retained from loaded XAML file!)
            If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False And optHistoryYear.IsChecked = False Then optCurrentYear.IsChecked = True

        Catch ex As Exception
            ' On a load failure every way to run the report is switched off before the message
            ' shows.
            OK_Button.IsEnabled = False
            optCurrentYear.IsEnabled = False
            optPreviousYear.IsEnabled = False
            optHistoryYear.IsEnabled = False
            'Using this thread messagebox destroys the control flow. Avoid at all costs in a .loaded sub.
            Windows.MessageBox.Show(ex.Message, Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)

            ' Raising Cancel's click reuses its handler, so the parent form is hidden with
            ' DialogResult Cancel.
            Cancel_Button.RaiseEvent(New RoutedEventArgs(Controls.Primitives.ButtonBase.ClickEvent))
        End Try
    End Sub


    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        ' Guards against a second OK click while a report is being built; the Finally block resets
        ' the flag on every path, errors included.
        If IsLoading Then Return
        Try
            IsLoading = True

            LoadQuery()

            'Nothing to report but the Zaphod!
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("The report requested was blank and therefore cancelled.")
            End If

            ' Relative path, so the rdlx is looked up in the process's current directory.
            Dim rptfilerdlx As New IO.FileInfo("arIncomeSum.rdlx")       'For Windows app
            Dim rpt As New GrapeCity.ActiveReports.PageReport(rptfilerdlx)
            aReport = New GrapeCity.ActiveReports.Document.PageDocument(rpt)

            Dim aParameter As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue                 '!! This is how you do it!
            aParameter = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            ' CoName takes the current company name, not the names of the ticked companies.
            aParameter.Value = PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(aParameter)

            aParameter = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            aParameter.Value = dtpAsAt.EditValue
            aReport.Parameters("AsAt").Values.Add(aParameter)

            aParameter = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            aParameter.Value = PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(aParameter)

            'Load the Report for Exporting
            LoadReportToExport()

            ' On a redo no new viewer is opened, but aReport and aReportExport are still rebuilt.
            If IsRedo = False Then
                Dim ardRP As New RptReportViewer(Nothing)
                ardRP.objUserControl = Me

                ardRP.objParentForm = parentForm

                '** For XAML UI!
                ardRP.wfhReportViewer.Visibility = Visibility.Collapsed
                ardRP.wfhGrapeCityReportViewer.Visibility = Visibility.Visible
                ardRP.strReportFilterName = strIncomeSummary
                ardRP.btnRedo.Visibility = Visibility.Visible

                ardRP.Title = "Income Summary"

                ardRP.vvGrapeCityReport.LoadDocument(aReport)

                ardRP.Show()
                ' Closing the viewer closes the hidden parent form with Cancel, which ends this
                ' control's life.
                AddHandler ardRP.Closed, AddressOf RptReportViewerClosed

            End If

            If Not IsNothing(parentForm) Then
                parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
                ' Hide rather than Close, so this control and myDataSet stay alive while the
                ' viewer pages through aReport; the form is closed only when the viewer closes.
                parentForm.Hide()
            End If

            IsLoading = False

        Catch ex As Exception
            Dim aDialog As New DXChildErrorDialog                                              'Display a error dialogue. 
            aDialog.Show(ex, False)
            aDialog.ShowDialog()
        Finally
            Try
                IsLoading = False
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Both documents share this handler and read the same tblIncome, so a rebuild of myDataSet
    ''' feeds whichever document renders next.
    ''' </summary>
    Private Sub aReport_LocateDataSource(ByVal sender As Object, ByVal args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource, aReportExport.LocateDataSource
        args.Data = myDataSet.Tables("tblIncome")
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = Windows.Forms.DialogResult.Cancel
            parentForm.Hide()
        End If
    End Sub

    'Set up the date picker defaults for both current and last year
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles optCurrentYear.Checked, optCurrentYear.Unchecked
        'The check changed event triggers on both events! Grrr
        If optCurrentYear.IsChecked = True Then
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)     'Reset max and min to defaults or you can't reset min / max to new values that cross existing range.
            ' Set the new minimum before the new maximum, while the maximum is still wide; the
            ' as-at date then defaults to the year end.
            dtpAsAt.MinValue = dteCurrentYearBegan
            dtpAsAt.MaxValue = dteCurrentYearEnds
            dtpAsAt.EditValue = dteCurrentYearEnds
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles optPreviousYear.Checked, optPreviousYear.Unchecked
        'The check changed event triggers on both events! Grrr
        If optPreviousYear.IsChecked = True Then
            dtpAsAt.MinValue = New Date(1980, 1, 1)        'Reset max and min to defaults or you can't reset min / max to new values that cross existing range.
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            ' Same reset order as the current year, using last year's start and end.
            dtpAsAt.MinValue = dteLYStarted
            dtpAsAt.MaxValue = dteLYEnded
            dtpAsAt.EditValue = dteLYEnded
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles optHistoryYear.Checked, optHistoryYear.Unchecked
        'The check changed event triggers on both events! Grrr
        If optHistoryYear.IsChecked = True Then
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)     'Reset max and min to defaults or you can't reset min / max to new values that cross existing range.
            ' Same reset order, bounded by the earliest and latest historical journal dates.
            dtpAsAt.MinValue = dteMinJourDateHist
            dtpAsAt.MaxValue = dteMaxJourDateHist
            dtpAsAt.EditValue = dteMaxJourDateHist
        End If
    End Sub

    ''' <summary>
    ''' Builds a second document from the same rdlx and the same parameter values, so the export
    ''' copy differs from the on-screen one only by the hidden items.
    ''' </summary>
    Public Sub LoadReportToExport()     'Set basic page parameters
        reportPageCount = 0

        Dim rptfilerdlx As New IO.FileInfo("arIncomeSum.rdlx")       'For Windows app
        Dim rpt As New GrapeCity.ActiveReports.PageReport(rptfilerdlx)
        aReportExport = New GrapeCity.ActiveReports.Document.PageDocument(rpt)

        Dim aParameter As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue                 '!! This is how you do it!
        aParameter = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        aParameter.Value = PL_CurrentCompanyName
        aReportExport.Parameters("CoName").Values.Add(aParameter)

        aParameter = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        aParameter.Value = dtpAsAt.EditValue
        aReportExport.Parameters("AsAt").Values.Add(aParameter)

        aParameter = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        aParameter.Value = PL_ReportFooter
        aReportExport.Parameters("Footer").Values.Add(aParameter)

        'Hide some stuff.
        CType(aReportExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("PageNofM1").Visibility.Hidden = True
        CType(aReportExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("CoName1").Visibility.Hidden = True
        CType(aReportExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("Text6").Visibility.Hidden = True
        CType(aReportExport.PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("Text2").Visibility.Hidden = True
        CType(aReportExport.PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("Text14").Visibility.Hidden = True

        'Let the textboxes grow
        For itemNum As Integer = 0 To CType(aReportExport.PageReport.Report.Body, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems.Count - 1

            If CType(aReportExport.PageReport.Report.Body, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems(itemNum).GetType.Name = "TextBox" Then

                CType(CType(aReportExport.PageReport.Report.Body, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems(itemNum), GrapeCity.ActiveReports.PageReportModel.TextBox).CanGrow = True

            End If
        Next
    End Sub


End Class
