' Lets the user choose general ledger accounts, a fiscal year (current, previous or a history
' year), a date range and a journal range, then builds a general ledger report from them.
' RefreshForm reloads the account grid from the data layer whenever the year, search text,
' inactive flag or account option changes, and GoodToGo enables OK only when there is something to
' report. On OK, LoadQuery packs the selected accounts into comma-delimited strings and fetches
' dsReport. That dataset feeds both an on-screen report and a separate export copy, whose header
' sections are hidden after page one. The lazily created dal, uidYearID, dsReport and the page
' counter are shared across these steps, and the shared connection in mSystemVariables is closed
' in a Finally block after each database step.
Imports System.Windows.Controls
Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.Xpf.Editors
Imports NorreLio.Palladium.Common.System
Imports Palladium

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptGeneral

#Region "Class Variables"

    ''' <summary>
    ''' Last journal date in the current year, read on load and used as the default finish date when
    ''' the current-year option is chosen; it is raised to the year's start if it is earlier.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Default finish date for the previous year; it starts at that year's end and is replaced by
    ''' the last previous-year journal date found on load.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Lower bound for history dates: one year before the previous year began.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Default history end date: the day before the previous year started.
    ''' </summary>
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Year key passed to the account and report queries; it is set from the chosen history year
    ''' and becomes Guid.Empty if that lookup fails.
    ''' </summary>
    Friend uidYearID As Guid
    Dim decRate As Decimal = 1
    ''' <summary>
    ''' Backing list for the account grid; each refresh replaces it rather than clearing it, so the
    ''' grid is bound to a fresh list.
    ''' </summary>
    Private lstGridControlGeneral As New List(Of ClsGridControlClassGeneral)
    Public aReport As arGeneral
    Public aReportF As arGeneralF
    ''' <summary>
    ''' Holds the selected account numbers in column 2 of tblGeneral for the segment filter control;
    ''' LoadDataSetFilters rebuilds it.
    ''' </summary>
    Private myDataSet As New dsGeneral
    ''' <summary>
    ''' When True, the Loaded handler only passes the flag to the segment filter and skips all other
    ''' setup, and OK does not open another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim dal As DAL.DAL
    Dim objGLSegmentFormatSetup As New DAL.GLSegmentFormatSetup
    ''' <summary>
    ''' Page counter read by RemovePageHeader; LoadReportToExport resets it before each export run
    ''' so that only page one keeps its header.
    ''' </summary>
    Private reportPageCount As Integer = 0
    Public arExportToExcelReportFile As arExportToExcelReport

    ''' <summary>
    ''' Export copies of the report, built from the same dsReport with hyperlinks and text wrapping
    ''' switched off.
    ''' </summary>
    Public aReportExport As arGeneral
    Public aReportFExport As arGeneralF
    ''' <summary>
    ''' Result of the last query; LoadQuery sets it to Nothing first, so a failed query leaves it
    ''' Nothing and OK stops there.
    ''' </summary>
    Private dsReport As DataSet

    ''' <summary>
    ''' Stops OK from running again while a report is being built; the Finally in OK_Button_Click
    ''' always clears it.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' Set to True once a report was produced and the control hidden, and to False on cancel or
    ''' when the viewer closes.
    ''' </summary>
    Public Result As Boolean = False

#End Region

    ''' <summary>
    ''' Rebuilds the account grid for the current year options, year key, inactive flag and search
    ''' text, then re-checks OK. Detaching ItemsSource first makes the grid drop its old rows before
    ''' the new list is bound.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            lvwAccounts.ItemsSource = Nothing
            lstGridControlGeneral = New List(Of ClsGridControlClassGeneral)
            lvwAccounts.ItemsSource = lstGridControlGeneral

            Dim clSecurity As New clAcctSecurity

            If dal Is Nothing Then
                dal = New DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            ' The three year flags and uidYearID decide which year's accounts come back, and the
            ' search text narrows the rows.
            Dim dtbGL As DataTable = dal.ucRptGeneralRefreshForm_1(clSecurity.GLAccountAccess("", ""), Me.chkInactive.IsChecked.Value, Me.optCurrentYear.IsChecked.Value, Me.optPreviousYear.IsChecked.Value, Me.optHistoryYear.IsChecked.Value, Me.uidYearID, mSystemVariables.PL_oCurrentUser.UserName, Me.txtSearch.Text)

            ' Columns 0 and 1 hold the account number and description. A row is kept when column 2
            ' is 0, or when column 2 is positive and column 3 is not empty; for example (0,"") and
            ' (2,"x") are kept, while (2,"") is dropped.
            For x As Integer = 0 To dtbGL.Rows.Count - 1
                If CInt(dtbGL.Rows(x).Item(2)) = 0 OrElse
                  (CInt(dtbGL.Rows(x).Item(2)) > 0 AndAlso CStr(dtbGL.Rows(x).Item(3)) <> "") Then
                    Dim objBankRecEntry As New ClsGridControlClassGeneral
                    objBankRecEntry.intGLNumber = CStr(dtbGL.Rows(x).Item(0))
                    objBankRecEntry.strDesc = CStr(dtbGL.Rows(x).Item(1))
                    lstGridControlGeneral.Add(objBankRecEntry)
                End If
            Next
            lvwAccounts.ItemsSource = lstGridControlGeneral
            GoodToGo()
        Catch ex As Exception
            ' On failure the error dialog is shown, and the grid keeps whatever rows were added
            ' before the error.
            Dim objNewEr As New DXChildErrorDialog
            objNewEr.Show(ex, False)
            objNewEr.ShowDialog()

        Finally
            Try
                ' ConnectionState converts to Boolean, so any non-zero (non-Closed) state closes
                ' the shared connection; errors raised while closing are swallowed.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub
    ''' <summary>
    ''' OK is enabled when the all-accounts option is on, or when at least one grid row is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.optAll.IsChecked = False Then
            If lvwAccounts.SelectedItems.Count = 0 Then
                Me.OK_Button.IsEnabled = False
            Else
                Me.OK_Button.IsEnabled = True
            End If
        Else
            Me.OK_Button.IsEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Fetches the report data for the selected accounts and the current options into dsReport. Any
    ''' error is shown in the dialog and leaves dsReport as Nothing.
    ''' </summary>
    Private Sub LoadQuery()
        Try

            dsReport = Nothing

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            If dal Is Nothing Then
                dal = New DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            aReportF = New arGeneralF

            myDataSet = New dsGeneral
            ' Both strings are wrapped in "0" sentinels. For accounts 1000 and 2000: "0," becomes
            ' "0,1000," and then "0,1000,2000,0". With nothing selected the string stays "0,".
            Dim strGLTemp As String = "0" & ","
            Dim strdescTemp As String = "0" & ","
            Dim intCounter As Integer = 0
            For Each objItem As ClsGridControlClassGeneral In lvwAccounts.SelectedItems
                intCounter += 1
                If intCounter = lvwAccounts.SelectedItems.Count Then
                    strGLTemp += objItem.intGLNumber & ",0"
                    strdescTemp += objItem.strDesc & ",0"
                Else
                    strGLTemp += objItem.intGLNumber & ","
                    strdescTemp += objItem.strDesc & ","
                End If
            Next

            ' Both strings always start non-empty, so these lines leave them unchanged.
            strGLTemp = If(strGLTemp Is Nothing, "", strGLTemp)
            strdescTemp = If(strdescTemp Is Nothing, "", strdescTemp)

            ' The date range, journal range, year flags, unallocated-only, journal-range,
            ' date-sort and omit-closing flags come straight from the controls. The returned
            ' dataset becomes dsReport.
            dsReport = dal.ucRptGeneralLoadQuery_Final(strGLTemp, strdescTemp, Me.uidYearID, Me.dtpStart.DateTime, Me.dtpFinish.DateTime, CInt(Me.nudJourStart.Value), CInt(Me.nudJourEnd.Value), 0, Me.optCurrentYear.IsChecked.Value, Me.optPreviousYear.IsChecked.Value, Me.optHistoryYear.IsChecked.Value, Me.chkShowUnallocOnly.IsChecked.Value, Me.optJournalRange.IsChecked.Value, Me.optSortDate.IsChecked.Value, Me.chkOmitClosingBal.IsChecked.Value, 5, 6)

        Catch ex As Exception
            Dim objNewEr As New DXChildErrorDialog
            objNewEr.Show(ex, False)
            objNewEr.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds myDataSet with one row per selected account, for the segment filter control.
    ''' </summary>
    Private Sub LoadDataSetFilters()
        Try
            myDataSet = New dsGeneral
            For Each objItem As ClsGridControlClassGeneral In lvwAccounts.SelectedItems
                ' Rows.Add() with no values appends an empty row and returns it, so the account
                ' number goes into column 2 of that row.
                myDataSet.tblGeneral.Rows.Add()(2) = objItem.intGLNumber
            Next
        Catch ex As Exception
            Dim objNewEr As New DXChildErrorDialog
            objNewEr.Show(ex, False)
            objNewEr.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the last journal dates, fills the history-year list, applies default options on first
    ''' use and hooks up the segment filter.
    ''' </summary>
    Private Sub ucRptGeneral_Loaded(sender As Object, e As Windows.RoutedEventArgs) Handles MyBase.Loaded
        Try
            ' Returning here leaves the dates, options and filter handler exactly as the first
            ' load set them.
            If IsRedo Then
                Me.ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            dal = New DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            If dal Is Nothing Then
                dal = New DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            ' Column 0 holds the current-year date, column 1 the previous-year date and column 2
            ' the history date. Each read has its own Try, so one bad value only falls back that
            ' date or disables that option.
            Dim dtbLastJournalEntry As DataTable = dal.ucRptBusinessLogicOnLoaded_1()

            For x As Integer = 0 To dtbLastJournalEntry.Rows.Count - 1
                Try
                    ' A DBNull value is not Nothing, so it reaches CDate, which throws; the Catch
                    ' then applies the same fallback.
                    If Not IsNothing(dtbLastJournalEntry.Rows(x).Item(0)) Then
                        dteMaxJourDate = CDate(dtbLastJournalEntry.Rows(x).Item(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End Try

                Try
                    If Not IsNothing(dtbLastJournalEntry.Rows(x).Item(1)) Then
                        dteMaxJourDateLY = CDate(dtbLastJournalEntry.Rows(x).Item(1))
                    Else
                        Me.optPreviousYear.IsEnabled = False
                    End If
                Catch
                    Me.optPreviousYear.IsEnabled = False
                End Try

                Try
                    If Not IsNothing(dtbLastJournalEntry.Rows(x).Item(1)) Then
                        dteMaxJourDateHist = CDate(dtbLastJournalEntry.Rows(x).Item(2))
                    Else
                        Me.optHistoryYear.IsEnabled = False
                    End If

                    ' The history-year list is filled only while the history option is still
                    ' enabled; the first column of each row becomes one combo item.
                    If Me.optHistoryYear.IsEnabled Then
                        Me.cboHistoryYear.Items.Clear()
                        Dim dtb As DataTable = dal.ucRptBusinessLogicOnLoaded_2()
                        For n As Integer = 0 To dtb.Rows.Count - 1
                            Me.cboHistoryYear.Items.Add(CStr(dtb.Rows(n).Item(0)))
                        Next
                    End If
                Catch
                    Me.optHistoryYear.IsEnabled = False
                    Me.cboHistoryYear.Items.Clear()
                End Try
            Next
        Catch
            ' Any failure outside the per-row Trys resets all four dates to their initial field
            ' values.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        End Try

        ' Clamps the defaults so that a stale journal date cannot give a finish date before the
        ' year's start; for example, a last entry dated in the prior year is raised to
        ' dteCurrentYearBegan.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        ' On the first use no year option is set, so the defaults become current year, sort by
        ' date, search, and all journals.
        If (Me.optCurrentYear.IsChecked = False And Me.optPreviousYear.IsChecked = False) And Me.optHistoryYear.IsChecked = False Then
            Me.optCurrentYear.IsChecked = True
            Me.optSortDate.IsChecked = True
            Me.optSearch.IsChecked = True
            Me.optAllJournals.IsChecked = True
        End If


        ' The segment filter receives the shared dataset and the "Account" label, its main-account
        ' filter is disabled, and its ExecuteMethod event is routed to FilterSelectionChangeEvent.
        Me.ucSegmentFilterCtrl.myDataSet = myDataSet
        Me.ucSegmentFilterCtrl.strGLNumber = "Account"
        Me.ucSegmentFilterCtrl.DisableMainAccFilter()

        AddHandler Me.ucSegmentFilterCtrl.ExecuteMethod, New EventHandler(AddressOf FilterSelectionChangeEvent)

    End Sub

    ''' <summary>
    ''' Runs when the segment filter changes. With the all-accounts option it disables the grid and
    ''' selects every row, then rebuilds myDataSet from the selection and hands it back to the
    ''' filter.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
        If optAll.IsChecked = True Then
            Me.lvwAccounts.IsEnabled = False
            Me.lvwAccounts.SelectAll()
        End If
        LoadDataSetFilters()
        Me.ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Validates the dates, loads the data, builds the export and viewer reports, opens the viewer
    ''' on a first run, and hides this control. IsLoading blocks a second click while this runs.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As Windows.RoutedEventArgs) Handles OK_Button.Click
        If Me.IsLoading = False Then

            Try

                ' This check runs before IsLoading is set, so after the warning the control stays
                ' usable.
                If dtpStart.EditValue > dtpFinish.EditValue Then
                    MessageBox.Show("Start date can't be after ending date.", Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Me.IsLoading = True

                ' With all accounts chosen, the grid is enabled and fully selected so that
                ' LoadQuery packs every account.
                If optAll.IsChecked = True Then
                    Me.lvwAccounts.IsEnabled = True
                    Me.lvwAccounts.SelectAll()
                End If

                'Populate dataset
                LoadQuery()
                ' Exit Try still runs the Finally, which clears IsLoading and closes the
                ' connection.
                If dsReport Is Nothing Then Exit Try
                ' The first result table is passed to the segment filter control before the empty
                ' check.
                Me.ucSegmentFilterCtrl.DataTableFilterData(dsReport.Tables(0))

                'Error Checking
                If dsReport.Tables(0).Rows.Count = 0 Then
                    ' This exception is caught below and shown in the error dialog, and the
                    ' control stays visible.
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                'create reports for exporting
                LoadReportToExport()

                ' The foreign-currency checkbox picks arGeneralF or arGeneral; both get the same
                ' company, date, decimal-place and footer values.
                If Me.chkIncludeForeign.IsChecked = True Then

                    aReportF = New arGeneralF(dsReport)
                    aReportF.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportF.StartDate.Value = CStr(Me.dtpStart.DateTime)
                    aReportF.FinishDate.Value = CStr(Me.dtpFinish.DateTime)
                    aReportF.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                    aReportF.Footer.Value = PL_ReportFooter
                Else

                    aReport = New arGeneral(dsReport)
                    aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReport.StartDate.Value = CStr(Me.dtpStart.DateTime)
                    aReport.FinishDate.Value = CStr(Me.dtpFinish.DateTime)
                    aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                    aReport.Footer.Value = PL_ReportFooter
                End If

                ' On a redo the existing viewer stays in use; only a first run opens a viewer with
                ' a Redo button and this control as its parent.
                If Not IsRedo Then
                    Dim frm As New RptReportViewer(Nothing)
                    frm.objUserControl = Me
                    frm.objParentForm = Me
                    frm.strReportFilterName = strGeneralLedgerTransaction
                    frm.btnRedo.Visibility = Visibility.Visible
                    frm.Title = "General Ledger"

                    If Me.chkIncludeForeign.IsChecked = True Then
                        frm.vvReport.LoadDocument(aReportF)
                    Else
                        frm.vvReport.LoadDocument(aReport)
                    End If

                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, frm)
                    frm.Show()
                    ' When the viewer closes, RptReportViewerClosed closes this control as well.
                    AddHandler frm.Closed, New EventHandler(AddressOf RptReportViewerClosed)
                End If

                If IsNothing(Me) Then Exit Try

                Me.Result = True
                Me.Hide()
                Me.IsLoading = False

            Catch ex As Exception
                Dim objNewEr As New DXChildErrorDialog
                objNewEr.Show(ex, False)
                objNewEr.ShowDialog()
            Finally
                Try
                    Me.IsLoading = False

                    If mSystemVariables.cn.State Then
                        mSystemVariables.cn.Close()
                    End If
                Catch

                End Try
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Builds the export copy of the report matching the foreign checkbox, with hyperlinks off and
    ''' no text wrapping, and runs it with RemovePageHeader attached to PageStart.
    ''' </summary>
    Public Sub LoadReportToExport()
        ' The reset has to come before Run, because RemovePageHeader counts pages from this value.
        reportPageCount = 0
        If Me.chkIncludeForeign.IsChecked = True Then
            aReportFExport = New arGeneralF(dsReport)
            aReportFExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportFExport.StartDate.Value = CStr(Me.dtpStart.DateTime)
            aReportFExport.FinishDate.Value = CStr(Me.dtpFinish.DateTime)
            aReportFExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReportFExport.Footer.Value = PL_ReportFooter

            aReportFExport.IsHyperLinkEnabled = False

            Dim objITemp As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim objTemp As New GrapeCity.ActiveReports.SectionReportModel.Label

            For x As Integer = 0 To aReportFExport.Sections.Count - 1
                For y As Integer = 0 To aReportFExport.Sections(x).Controls.Count - 1
                    ' Controls are matched by type name, so every TextBox and Label in every
                    ' section is set to NoWrap.
                    If aReportFExport.Sections(x).Controls(y).GetType().Name = "TextBox" Then
                        DirectCast(aReportFExport.Sections(x).Controls(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                    If aReportFExport.Sections(x).Controls(y).GetType().Name = "Label" Then
                        DirectCast(aReportFExport.Sections(x).Controls(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            AddHandler aReportFExport.PageStart, AddressOf RemovePageHeader
            aReportFExport.Run()
        Else
            aReportExport = New arGeneral(dsReport)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = CStr(Me.dtpStart.DateTime)
            aReportExport.FinishDate.Value = CStr(Me.dtpFinish.DateTime)
            aReportExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReportExport.Footer.Value = PL_ReportFooter

            aReportExport.IsHyperLinkEnabled = False

            Dim objITemp As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim objTemp As New GrapeCity.ActiveReports.SectionReportModel.Label

            For x As Integer = 0 To aReportExport.Sections.Count - 1
                For y As Integer = 0 To aReportExport.Sections(x).Controls.Count - 1
                    If aReportExport.Sections(x).Controls(y).GetType().Name = "TextBox" Then
                        DirectCast(aReportExport.Sections(x).Controls(y), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                    If aReportExport.Sections(x).Controls(y).GetType().Name = "Label" Then
                        DirectCast(aReportExport.Sections(x).Controls(y), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        End If

    End Sub
    ''' <summary>
    ''' Page start handler for the export copy. The sender is cast to the report type chosen by the
    ''' same checkbox used when the report was built. Page one keeps sections 0 and 1; every page
    ''' hides ReportInfo1 in Section2 and sections 5 and 6. For a three-page run the count goes 1,
    ''' 2, 3, so sections 0 and 1 are hidden on pages 2 and 3.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        If Me.chkIncludeForeign.IsChecked = True Then
            reportPageCount = reportPageCount + 1
            If reportPageCount > 1 Then
                TryCast(sender, arGeneralF).Sections(0).Visible = False
                TryCast(sender, arGeneralF).Sections(1).Visible = False
            End If
            TryCast(sender, arGeneralF).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
            TryCast(sender, arGeneralF).Sections(5).Visible = False
            TryCast(sender, arGeneralF).Sections(6).Visible = False
        Else
            reportPageCount = reportPageCount + 1
            If reportPageCount > 1 Then
                TryCast(sender, arGeneral).Sections(0).Visible = False
                TryCast(sender, arGeneral).Sections(1).Visible = False
            End If
            TryCast(sender, arGeneral).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
            TryCast(sender, arGeneral).Sections(5).Visible = False
            TryCast(sender, arGeneral).Sections(6).Visible = False
        End If

    End Sub
    ''' <summary>
    ''' When the viewer closes, Result is set to False and this control is closed, not just hidden.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If IsNothing(Me) Then Exit Sub
        Me.Result = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel only hides the control, with Result set to False.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then Exit Sub

        Me.Result = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Disables the history combo, widens the date bounds and then narrows them to the current
    ''' year, so a new minimum is never compared against an older, tighter maximum. The start date
    ''' becomes the year's start, the finish date the last journal date, and the accounts are
    ''' reloaded.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If optCurrentYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False

            Me.dtpStart.MinValue = PL_MinDate
            Me.dtpStart.MaxValue = PL_MaxDate
            Me.dtpFinish.MinValue = PL_MinDate
            Me.dtpFinish.MaxValue = PL_MaxDate

            Me.dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
            Me.dtpStart.MaxValue = mSysVariables.dteCurrentYearEnds
            Me.dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
            Me.dtpFinish.MaxValue = mSysVariables.dteCurrentYearEnds

            dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, using the previous year's bounds and its last
    ''' journal date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If optPreviousYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False

            Me.dtpStart.MinValue = PL_MinDate
            Me.dtpStart.MaxValue = PL_MaxDate
            Me.dtpFinish.MinValue = PL_MinDate
            Me.dtpFinish.MaxValue = PL_MaxDate

            Me.dtpStart.MinValue = mSysVariables.dteLYStarted
            Me.dtpStart.MaxValue = mSysVariables.dteLYEnded
            Me.dtpFinish.MinValue = mSysVariables.dteLYStarted
            Me.dtpFinish.MaxValue = mSysVariables.dteLYEnded

            dtpStart.EditValue = mSysVariables.dteLYStarted
            dtpFinish.EditValue = dteMaxJourDateLY
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Widens the date bounds, enables the history combo and picks its first year;
    ''' cboHistoryYear_SelectedIndexChanged is what narrows the range and sets uidYearID.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If optHistoryYear.IsChecked = True Then
            Me.dtpStart.MinValue = PL_MinDate
            Me.dtpStart.MaxValue = PL_MaxDate
            Me.dtpFinish.MinValue = PL_MinDate
            Me.dtpFinish.MaxValue = PL_MaxDate

            cboHistoryYear.SelectedIndex = (0)
            cboHistoryYear.IsEnabled = True
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the chosen history year by its text and sets uidYearID, the date bounds and the
    ''' start and finish dates to that year's full range. Each returned row overwrites the last, so
    ''' the final row wins. On error uidYearID becomes Guid.Empty.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                Me.dtpStart.MinValue = PL_MinDate
                Me.dtpStart.MaxValue = PL_MaxDate
                Me.dtpFinish.MinValue = PL_MinDate
                Me.dtpFinish.MaxValue = PL_MaxDate

                If dal Is Nothing Then
                    dal = New DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                End If

                Dim dtb As DataTable = dal.ucRptBusinessLogicHistoryYear_4(Me.cboHistoryYear.Text)

                For x As Integer = 0 To dtb.Rows.Count - 1
                    Me.uidYearID = dtb.Rows(x).Item(0)
                    Me.dtpStart.MinValue = CDate(dtb.Rows(x).Item(1))
                    Me.dtpFinish.MinValue = CDate(dtb.Rows(x).Item(1))
                    Me.dtpStart.MaxValue = CDate(dtb.Rows(x).Item(2))
                    Me.dtpFinish.MaxValue = CDate(dtb.Rows(x).Item(2))
                    dtpStart.EditValue = CDate(dtb.Rows(x).Item(1))
                    dtpFinish.EditValue = CDate(dtb.Rows(x).Item(2))
                Next
            Catch ex As Exception
                Me.uidYearID = Guid.Empty
                Dim objNewEr As New DXChildErrorDialog
                objNewEr.Show(ex, False)
                objNewEr.ShowDialog()

            Finally
                Try
                    If mSystemVariables.cn.State Then
                        mSystemVariables.cn.Close()
                    End If
                Catch

                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A change to the inactive flag changes which accounts the query returns, so the grid is
    ''' reloaded.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles between selecting all rows and none by comparing the selected count with the bound
    ''' list's count; an empty grid exits early.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If lvwAccounts.VisibleRowCount = 0 Then Exit Sub
        If lvwAccounts.SelectedItems.Count = TryCast(lvwAccounts.ItemsSource, List(Of clsGridControlClassGeneral)).Count Then
            lvwAccounts.UnselectAll()
            lvwAccounts.Focus()
        Else
            lvwAccounts.SelectAll()
            lvwAccounts.Focus()
            lvwAccounts.UpdateLayout()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Passes the current myDataSet (not rebuilt here) to the filter and re-checks OK.
    ''' </summary>
    Private Sub lvwAccounts_SelectedItemChanged(sender As Object, e As SelectedItemChangedEventArgs) Handles lvwAccounts.SelectedItemChanged
        Me.ucSegmentFilterCtrl.myDataSet = Me.myDataSet
        GoodToGo()
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If optSearch.IsChecked = True Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The all-accounts option locks the grid and the select-all button, because OK and the segment
    ''' filter select every row themselves.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If optAll.IsChecked = True Then
            Me.lvwAccounts.IsEnabled = False
            Me.cmdSelectAll.IsEnabled = False
            RefreshForm()
        Else
            Me.lvwAccounts.IsEnabled = True
            Me.cmdSelectAll.IsEnabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If optSelected.IsChecked = True Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The journal range panel is hidden for all journals and shown only for the range option.
    ''' </summary>
    Private Sub optAllJournals_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If optAllJournals.IsChecked = True Then pnlJournal.Visibility = Visibility.Collapsed
    End Sub

    Private Sub optJournalRange_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)
        If optJournalRange.IsChecked = True Then pnlJournal.Visibility = Visibility.Visible
    End Sub

    Private Sub optSortDate_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)

    End Sub

    Private Sub optSortJournal_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)

    End Sub

    Private Sub ChkShowUnallocOnly_CheckedChanged(ByVal sender As Object, ByVal e As Windows.RoutedEventArgs)

    End Sub

    Private Sub dtpStart_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
    End Sub

    Private Sub dtpFinish_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
    End Sub

    Private Sub NudJourStart_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
    End Sub

    Private Sub NudJourEnd_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)

    End Sub

    ''' <summary>
    ''' A row double-click runs OK, so the same IsLoading guard and date check apply.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(ByVal sender As Object, ByVal e As RowDoubleClickEventArgs)
        OK_Button_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Entering the search box marks the search option as active.
    ''' </summary>
    Private Sub TxtSearch_GotFocus(sender As Object, e As Windows.RoutedEventArgs)
        optSearch.IsChecked = True
    End Sub

End Class
End Namespace
