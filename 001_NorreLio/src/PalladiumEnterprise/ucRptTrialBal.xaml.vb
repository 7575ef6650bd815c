' Builds a trial balance report for the current, previous or a history fiscal year, either as at a
' chosen date or from opening balances, with amounts divided by an exchange rate. When the control
' loads, it reads the latest journal dates and fills the history-year and currency lists. The
' option handlers then keep the date picker inside the chosen year's range. OK runs LoadQuery to
' rebuild the dsTrialBal dataset, adds segment details, applies ucSegmentFilterCtrl and can roll
' sub-accounts up to main accounts; it then builds an export copy and a viewer copy of arTrialBal.
' The dal field is created by whichever method first needs it, and myDataSet is shared with the
' filter control, whose ExecuteMethod event reruns LoadQuery.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.ReportsWPF.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.ViewModels
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptTrialBal
    ''' <summary>
    ''' Latest journal date of the current year, read in Loaded and raised to dteCurrentYearBegan if
    ''' earlier; it becomes the picker value when the current year is chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Defaults to the end of last year until Loaded reads the latest journal date for that year.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' One year before the start of last year; Loaded puts this value back if its setup fails.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' The day before last year started, the default latest date for the history period.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Fiscal year id passed to both load queries; set from the history-year lookup and reset to
    ''' Guid.Empty when that lookup fails.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Rate last read for the selected currency, or 1 if none was found; btnExchange copies it back
    ''' into nudExchange after manual edits.
    ''' </summary>
    Dim decRate As Decimal = 1
    Dim lstComboboxCurrencyTrialBal As New List(Of clsComboboxCurrencyTrialBal)
    Dim lstComboboxHistoryTrialBal As New List(Of clsComboboxHistoryTrialBal)
    ''' <summary>
    ''' The copy of the report shown in the viewer; aReportExport is built separately from the same
    ''' data.
    ''' </summary>
    Public aReport As arTrialBal
    ''' <summary>
    ''' Replaced by a new instance on every LoadQuery, so any holder of the old reference, such as
    ''' the filter control, must be handed the new one.
    ''' </summary>
    Dim myDataSet As New dsTrialBal
    ''' <summary>
    ''' When True, Loaded only passes the flag to the filter control, and OK builds the report
    ''' without opening a new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim dal As Global.Palladium.DAL.DAL
    Dim IsSegment1 As Boolean = False
    Dim IsSegment2 As Boolean = False
    Dim IsSegment3 As Boolean = False

    ''' <summary>
    ''' Stays empty unless FetchNamingConvention finds a row; the report label is only overwritten
    ''' when it is non-empty.
    ''' </summary>
    Dim strProfitAfterTax As String = ""
    ''' <summary>
    ''' Reset before each export run and counted up by RemovePageHeader to tell the first page from
    ''' the rest.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Public aReportExport As arTrialBal
    ''' <summary>
    ''' Guards OK against re-entry while a report is being built; the Finally block in OK clears it
    ''' on every path.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True once a report has been produced, False after Cancel or after the viewer closes.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Set by LoadQuery when it catches an error, so OK can stop before building a report from
    ''' partial data.
    ''' </summary>
    Dim IsLoadFailed As Boolean = False

    ''' <summary>
    ''' Every row overwrites strProfitAfterTax, so the last row returned wins; an empty table leaves
    ''' the previous value in place.
    ''' </summary>
    Private Sub FetchNamingConvention()
        ' - Get the ProfitAfterTax Label from Database
        Dim tbllNamingConvention As New DataTable
        If dal Is Nothing Then : dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString) : End If
        tbllNamingConvention = dal.ucRptFetchNamingConvention()
        If tbllNamingConvention.Rows.Count > 0 Then
            For Each dsrNamingConvention As DataRow In tbllNamingConvention.Rows
                strProfitAfterTax = dsrNamingConvention("strRptProfitAfterTaxLabel")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds tblTrialBal with one row per account. Columns are 0 account number, 1 description,
    ''' 2 debit, 3 credit, 4 account type, and 5 a second copy of the account number, which
    ''' main-account grouping later joins. Errors show a dialog and set IsLoadFailed instead of
    ''' propagating.
    ''' </summary>
    Public Sub LoadQuery()
        IsLoadFailed = False
        Try
            If dal Is Nothing Then : dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString) : End If
            'Load our temporary clAcctLedgend class
            Dim objAcctLegend As New clAcctLegend(False, Nothing)
            'Load the User-defined Data Set with Data
            myDataSet = New dsTrialBal

            'Load the current year's figures
            Dim tblTemp As DataTable

            ' The three year options plus uidYearID choose which year's balances come back, as
            ' account number, description, balance and type.
            tblTemp = dal.ucRptTrialBalLoadQuery_1(Me.optCurrentYear.IsChecked, Me.optPreviousYear.IsChecked, Me.optHistoryYear.IsChecked, uidYearID)


            For I As Integer = 0 To tblTemp.Rows.Count - 1
                Dim drNew As DataRow = myDataSet.tblTrialBal.Rows.Add()
                drNew(0) = CStr(tblTemp.Rows(I).Item(0))
                drNew(1) = CStr(tblTemp.Rows(I).Item(1))
                ' Converts into the selected currency by division; for example, 1000 at a rate of
                ' 2 gives 500. A rate of zero raises DivideByZeroException, which the Catch below
                ' turns into a failed load.
                Dim decWork As Decimal = CDec(tblTemp.Rows(I).Item(2)) / nudExchange.Value
                ' The sign means opposite things by account type. For a credit-type account a
                ' positive balance is a credit and a negative one a debit, so -250 becomes debit
                ' 250. For other accounts a positive balance is a debit.
                If objAcctLegend.IsCreditAccountType(CStr(tblTemp.Rows(I).Item(0))) Then
                    If decWork > 0 Then
                        drNew(2) = 0D
                        drNew(3) = decWork
                    ElseIf decWork < 0 Then
                        drNew(2) = decWork * -1
                        drNew(3) = 0D
                    Else
                        drNew(2) = 0D
                        drNew(3) = 0D
                    End If
                Else
                    If decWork > 0 Then
                        drNew(2) = decWork
                        drNew(3) = 0D
                    ElseIf decWork < 0 Then
                        drNew(2) = 0D
                        drNew(3) = decWork * -1
                    Else
                        drNew(2) = 0D
                        drNew(3) = 0D
                    End If
                End If
                drNew(4) = CInt(tblTemp.Rows(I).Item(3))
                ' Starts as the plain account number so that, after grouping by main account, the
                ' joined list shows which sub-accounts were merged.
                drNew(5) = CStr(tblTemp.Rows(I).Item(0))
            Next

            ' A blank first query cancels before opening balances are read; the exception lands in
            ' the Catch below and marks the load failed.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Load opening balances

            If Me.optAsAt.IsChecked = True Then
                Dim tblTemp2 As DataTable

                ' Only in As At mode: movements up to the picker date are added onto the rows
                ' already loaded. Accounts that this second query returns but the first did not
                ' are ignored.
                tblTemp2 = dal.ucRptTrialBalLoadQuery_2(Me.optCurrentYear.IsChecked, Me.optPreviousYear.IsChecked, Me.optHistoryYear.IsChecked, uidYearID, Me.dtpAsAt.DateTime)

                For I As Integer = 0 To tblTemp2.Rows.Count - 1
                    Dim drNew As String = CStr(tblTemp2.Rows(I).Item(0))
                    Dim decWork As Decimal = CDec(tblTemp2.Rows(I).Item(1)) / nudExchange.Value

                    ' Each movement is matched by a linear scan on account number, so every row
                    ' sharing that number receives it.
                    For Each drRec As DataRow In myDataSet.tblTrialBal.Rows
                        If CStr(drRec(0)) = drNew Then
                            If objAcctLegend.IsCreditAccountType(CStr(tblTemp2.Rows(I).Item(0))) Then
                                If decWork > 0 Then
                                    ' Amounts are added to the matching side rather than netted
                                    ' here; the netting pass below settles each row to a single
                                    ' side.
                                    drRec(3) = CDec(drRec(3)) + decWork
                                ElseIf decWork < 0 Then
                                    drRec(2) = CDec(drRec(2)) + decWork * -1
                                End If
                            Else
                                If decWork > 0 Then
                                    drRec(2) = CDec(drRec(2)) + decWork
                                ElseIf decWork < 0 Then
                                    drRec(3) = CDec(drRec(3)) + decWork * -1
                                End If
                            End If
                        End If
                    Next
                Next
            End If
            'Subtract Debit from Credit (or vice versa) according to the way our ledger book does it
            For Each drRec As DataRow In myDataSet.tblTrialBal.Rows
                ' Leaves each row on one side only. For example, debit 300 and credit 120 become
                ' debit 180, credit 0. Equal sides, such as 100 and 100, fall into the Else and
                ' end as 0 and 0, so omit-zeros can then drop them.
                If CDec(drRec(2)) > 0 And CDec(drRec(3)) > 0 Then
                    If CDec(drRec(2)) > CDec(drRec(3)) Then
                        drRec(2) = CDec(drRec(2)) - CDec(drRec(3))
                        drRec(3) = 0D
                    Else
                        drRec(3) = CDec(drRec(3)) - CDec(drRec(2))
                        drRec(2) = 0D
                    End If
                End If
            Next
            'Now zap the zeros if the user has checked the omit zeros option
            If Me.chkOmitZero.IsChecked = True Then
                ' Walks backwards so that RemoveAt does not shift the rows still to be visited.
                For I As Integer = myDataSet.tblTrialBal.Rows.Count - 1 To 0 Step -1
                    Dim dr As DataRow = myDataSet.tblTrialBal.Rows(I)
                    If CDec(dr(2)) = 0 And CDec(dr(3)) = 0 Then
                        myDataSet.tblTrialBal.Rows.RemoveAt(I)
                    End If
                Next
            End If
        Catch ex As Exception
            ' OK checks this flag right after LoadQuery returns, so no segment or report work
            ' follows a failed load.
            IsLoadFailed = True
            Dim frmError As New DXChildErrorDialog() : frmError.Show(ex, False) : frmError.ShowDialog()
        Finally
            ' Close the Connection
            Try
                ' A State of zero is Closed, so this closes any connection that is not closed;
                ' errors while closing are swallowed.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub
    ''' <summary>
    ''' Appends segment detail rows to tblSubAcctDetails of the current myDataSet, so it must run
    ''' after LoadQuery has replaced the dataset. Failures show a dialog but do not stop the caller.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If dal Is Nothing Then : dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString) : End If

            Dim tblSegments As DataTable
            tblSegments = dal.ucRptLoadQuerySegmentData()
            For I As Integer = 0 To tblSegments.Rows.Count - 1
                Dim drNew As DataRow = myDataSet.tblSubAcctDetails.Rows.Add()
                drNew(0) = CStr(tblSegments.Rows(I).Item(0))
                drNew(1) = CStr(tblSegments.Rows(I).Item(1))
                drNew(2) = CStr(tblSegments.Rows(I).Item(2))
            Next
        Catch ex As Exception
            Dim frmError As New DXChildErrorDialog() : frmError.Show(ex, False) : frmError.ShowDialog()
        Finally
            ' Close the Connection
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' On a redo, the Exit Sub inside the Try still runs the Finally but skips everything after End
    ''' Try, including the ExecuteMethod handler wiring, so the handler is not added twice.
    ''' </summary>
    Private Sub ucRptTrialBal_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        Try
            If dal Is Nothing Then : dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString) : End If
            If Me.IsRedo = True Then
                ucSegmentFilterCtrl.IsRedo = Me.IsRedo
                Exit Sub
            Else
                ' Columns 0 to 2 hold the latest journal dates for the current, previous and
                ' history years; a later row overwrites an earlier one.
                Dim tblTemp As DataTable = dal.ucRptBusinessLogicOnLoaded_1()
                For I As Integer = 0 To tblTemp.Rows.Count - 1
                    Try
                        ' A database null is DBNull rather than Nothing, so it reaches CDate,
                        ' which throws; the Catch then applies the same fallback as the Else
                        ' branch.
                        If IsNothing(tblTemp.Rows(I).Item(0)) = False Then
                            dteMaxJourDate = CDate(tblTemp.Rows(I).Item(0))
                        Else
                            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                        End If
                    Catch
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End Try

                    Try
                        If IsNothing(tblTemp.Rows(I).Item(1)) = False Then
                            dteMaxJourDateLY = CDate(tblTemp.Rows(I).Item(1))
                        Else
                            ' With no journal date for last year, that option is switched off and
                            ' dteMaxJourDateLY keeps its default.
                            optPreviousYear.IsEnabled = False
                        End If
                    Catch
                        optPreviousYear.IsEnabled = False
                    End Try
                    Try
                        If IsNothing(tblTemp.Rows(I).Item(2)) = False Then
                            dteMaxJourDateHist = CDate(tblTemp.Rows(I).Item(2))
                        Else
                            optHistoryYear.IsEnabled = False
                        End If

                        ' The history-year list is only filled while the option is still enabled;
                        ' on any error it is emptied and the option disabled.
                        If optHistoryYear.IsEnabled = True Then
                            DirectCast(Me.cboHistoryYear, DevExpress.Xpf.Editors.LookUpEditBase).ItemsSource = Nothing
                            lstComboboxHistoryTrialBal = New List(Of clsComboboxHistoryTrialBal)
                            Dim tblTemp2 As DataTable
                            tblTemp2 = dal.ucRptBusinessLogicOnLoaded_2()
                            For j As Integer = 0 To tblTemp2.Rows.Count - 1
                                Dim classHisComboBox As New clsComboboxHistoryTrialBal
                                classHisComboBox.intFiscalYr = tblTemp2.Rows(j).Item(0)
                                lstComboboxHistoryTrialBal.Add(classHisComboBox)
                            Next
                            DirectCast(Me.cboHistoryYear, DevExpress.Xpf.Editors.LookUpEditBase).ItemsSource = lstComboboxHistoryTrialBal
                        End If
                    Catch
                        optHistoryYear.IsEnabled = False
                        DirectCast(Me.cboHistoryYear, DevExpress.Xpf.Editors.LookUpEditBase).ItemsSource = Nothing
                        lstComboboxHistoryTrialBal = New List(Of clsComboboxHistoryTrialBal)
                    End Try
                Next
            End If

            ' cboCurrency shows names and cboCurrencyCodes holds codes at the same indices, so the
            ' two combos can be kept in step by index.
            DirectCast(Me.cboCurrency, DevExpress.Xpf.Editors.LookUpEditBase).ItemsSource = Nothing
            lstComboboxCurrencyTrialBal = New List(Of clsComboboxCurrencyTrialBal)

            Dim I2 As Integer
            Dim intDefault As Integer
            cboCurrencyCodes.Items.Clear()
            intDefault = 0
            'Get the List of Defined Currencies
            Dim pTblTemp4 As DataTable
            pTblTemp4 = dal.ucRptBusinessLogicOnLoaded_4()
            For J As Integer = 0 To pTblTemp4.Rows.Count - 1
                Dim classComboBox As New clsComboboxCurrencyTrialBal
                classComboBox.strCurrName = pTblTemp4.Rows(J).Item(1)
                lstComboboxCurrencyTrialBal.Add(classComboBox)
                I2 = lstComboboxCurrencyTrialBal.Count - 1
                cboCurrencyCodes.Items.Add(CStr(pTblTemp4.Rows(J).Item(0)))
                ' Column 2 marks the default currency. If several rows are marked the last one
                ' wins; if none is, the first currency is selected.
                If CBool(pTblTemp4.Rows(J).Item(2)) Then intDefault = I2
            Next

            DirectCast(Me.cboCurrency, DevExpress.Xpf.Editors.LookUpEditBase).ItemsSource = lstComboboxCurrencyTrialBal
            DirectCast(Me.cboCurrency, DevExpress.Xpf.Editors.LookUpEditBase).SelectedIndex = intDefault
            DirectCast(Me.cboCurrencyCodes, DevExpress.Xpf.Editors.LookUpEditBase).SelectedIndex = intDefault

        Catch ex As Exception
            ' Any failure during setup restores all date fields to their system-derived defaults;
            ' the currency lists may be only partly filled.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            ' Close the Connection
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

        ' Raises dates that fall before the start of their year. A previous-year date earlier than
        ' last year's start is replaced by last year's end, not its start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        End If
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End If
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        End If

        ' Defaults apply only on a first open, when no year option is checked yet.
        If Not optCurrentYear.IsChecked And Not optPreviousYear.IsChecked And Not optHistoryYear.IsChecked Then
            optCurrentYear.IsChecked = True
            optAsAt.IsChecked = True
            chkOmitZero.IsChecked = True
        End If

        ' The filter control works on the same dataset and keys its filtering on the AcctNumber
        ' column.
        Me.ucSegmentFilterCtrl.myDataSet = Me.myDataSet
        Me.ucSegmentFilterCtrl.strGLNumber = "AcctNumber"
        AddHandler Me.ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub

    ''' <summary>
    ''' LoadQuery replaces myDataSet, so the new instance must be handed to the filter control after
    ''' every reload.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)
        Call LoadQuery()
        Me.ucSegmentFilterCtrl.myDataSet = Me.myDataSet
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        ' A second click while a report is still being built is ignored.
        If Me.IsLoading = True Then Exit Sub
        Try
            Me.IsLoading = True

            Call LoadQuery()                'Run the query
            ' The Finally block still clears IsLoading on this early exit.
            If IsLoadFailed Then Exit Sub
            Call LoadQuerySegmentsData() 'Run the query for Segment data
            Me.ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))

            If Me.ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                Me.ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            End If

            Call FetchNamingConvention()

            ' Checked again after the filter and segment steps, not only inside LoadQuery.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            Dim dt = myDataSet.Tables(0)

            'change the data table with only Main Account
            Dim dsGrouped = myDataSet
            If Me.ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then

                dsGrouped = New dsTrialBal
                ' Groups rows by account number. Description and Type come from the first row of
                ' each group, Debits and Credits are summed, and AcctNumber2 values are joined
                ' with commas.
                Dim myGrouped = From c In dt.AsEnumerable()
                                Group c By AcctNumber = c.Field(Of String)("AcctNumber") Into GLNumberGroup = Group


                ' lstData is typed Object, so the member accesses below are resolved late, at run
                ' time.
                Dim lstData As Object = (From st In myGrouped Select New With {Key .AcctNumber = st.AcctNumber,
            .Description = st.GLNumberGroup(0).Field(Of String)("Description"), .Type = st.GLNumberGroup(0).Field(Of Integer)("Type"),
            .Debits = CDec(st.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Debits"))), .Credits = CDec(st.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Credits"))), .AcctNumber2 = String.Join(",", st.GLNumberGroup.Select(Function(s) s.Field(Of String)("AcctNumber2")).ToArray())}).ToList()

                For lP As Integer = 0 To lstData.Count - 1
                    Dim dnew As DataRow = dsGrouped.tblTrialBal.Rows.Add
                    dnew(0) = CStr(lstData(lP).AcctNumber)
                    dnew(1) = CStr(lstData(lP).Description)
                    ' Nets each group to one side. For example, debit 500 and credit 200 give
                    ' debit 300. Equal sums give 0 and 0 through the Else branch.
                    If CDec(lstData(lP).Debits) - CDec(lstData(lP).Credits) > 0 Then
                        dnew(2) = CDec(lstData(lP).Debits) - CDec(lstData(lP).Credits)
                        dnew(3) = 0
                    Else
                        dnew(2) = 0
                        dnew(3) = CDec(lstData(lP).Credits) - CDec(lstData(lP).Debits)
                    End If
                    dnew(4) = CInt(lstData(lP).Type)
                    dnew(5) = CStr(lstData(lP).AcctNumber2)
                Next
            End If

            ' The export copy is built and run before the viewer copy, from the same grouped
            ' dataset.
            Call LoadReportToExport(dsGrouped)

            'Load our ActiveReport
            aReport = New arTrialBal
            aReport.DsTrialBal1.Merge(dsGrouped)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' The Profit After Tax label on the report is only replaced when a naming convention
            ' value was found.
            If Not strProfitAfterTax Is Nothing And strProfitAfterTax <> "" Then
                aReport.ProfitAfterTax.Value = strProfitAfterTax.ToUpper
            End If
            If Me.optAsAt.IsChecked = True Then
                'only show the date ....
                aReport.Title.Value = "As At: " & Format(Me.dtpAsAt.DateTime, "SHORT DATE")
            Else
                aReport.Title.Value = "As At: (Opening Balances)"
            End If

            ' Decimal places and footer come from system settings, in the same way as in
            ' LoadReportToExport.
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            'Apply currency symbol to report title only if foreign currency
            If Me.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                ' Produces text such as "[Name (ROE: 1.25)]" from the currency name and the rate
                ' used for the division in LoadQuery.
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", Me.cboCurrency.SelectedItem, Me.nudExchange.Value)
            End If

            If Me.IsRedo = False Then
                ' The viewer keeps a reference to this control as both user control and parent,
                ' and shows a Redo button.
                Dim frmViewReport As New RptReportViewer(Nothing)
                frmViewReport.objUserControl = Me
                frmViewReport.objParentForm = Me
                frmViewReport.strReportFilterName = Common.strTrialBalance
                frmViewReport.btnRedo.Visibility = Visibility.Visible
                frmViewReport.Title = "Trial Balance"
                frmViewReport.vvReport.LoadDocument(aReport)
                SetWPFScreenOwnerAsWindowsForm(MainForm, frmViewReport)
                frmViewReport.Show()
                ' Closing the viewer closes this control with Result False.
                AddHandler frmViewReport.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(Me) = True Then Exit Sub
            Result = True
            ' Hidden rather than closed, so that the control and its settings stay available while
            ' the viewer is open.
            Me.Hide()
            Me.IsLoading = False
        Catch ex As Exception
            Dim frmError As New DXChildErrorDialog() : frmError.Show(ex, False) : frmError.ShowDialog()
        Finally
            Try
                ' Runs on every path, including the early exit after a failed load and after
                ' errors, so OK is usable again.
                Me.IsLoading = False
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If IsNothing(Me) = True Then Exit Sub
        Result = False
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) = True Then Exit Sub
        Result = False
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Each year handler first opens the picker to the system-wide range and then narrows it to the
    ''' year, so the new minimum is never set while the old, possibly earlier, maximum is still in
    ''' force.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs)
        If Me.optCurrentYear.IsChecked = True Then
            DirectCast(Me.cboHistoryYear, DevExpress.Xpf.Editors.LookUpEditBase).SelectedIndex = -1
            Me.cboHistoryYear.IsEnabled = False
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            Me.dtpAsAt.MinValue = mSysVariables.dteCurrentYearBegan
            Me.dtpAsAt.MaxValue = mSysVariables.dteCurrentYearEnds
            ' Defaults the picker to the latest journal date found for the current year.
            Me.dtpAsAt.EditValue = dteMaxJourDate
        End If
    End Sub
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs)
        If Me.optPreviousYear.IsChecked = True Then
            DirectCast(Me.cboHistoryYear, DevExpress.Xpf.Editors.LookUpEditBase).SelectedIndex = -1
            Me.cboHistoryYear.IsEnabled = False
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            Me.dtpAsAt.MinValue = mSysVariables.dteLYStarted
            Me.dtpAsAt.MaxValue = mSysVariables.dteLYEnded
            Me.dtpAsAt.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' Selecting index 0 raises cboHistoryYear_SelectedIndexChanged, which sets uidYearID and the
    ''' picker range for that history year.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs)
        If Me.optHistoryYear.IsChecked = True Then
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            DirectCast(Me.cboHistoryYear, DevExpress.Xpf.Editors.LookUpEditBase).SelectedIndex = 0
            Me.cboHistoryYear.IsEnabled = True

        End If
    End Sub

    ''' <summary>
    ''' The picker is enabled only in As At mode; this handler and the next keep optAsAt and
    ''' optOpenBalances as opposites.
    ''' </summary>
    Private Sub optAsAt_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs)
        Me.dtpAsAt.IsEnabled = Me.optAsAt.IsChecked
        If Me.optAsAt.IsChecked = True Then
            Me.optOpenBalances.IsChecked = False
        ElseIf Me.optAsAt.IsChecked = False Then
            Me.optOpenBalances.IsChecked = True
        End If
    End Sub

    Private Sub optOpenBalances_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs)
        If Me.optOpenBalances.IsChecked = True Then
            Me.optAsAt.IsChecked = False
        ElseIf Me.optOpenBalances.IsChecked = False Then
            Me.optAsAt.IsChecked = True
        End If
    End Sub

    ''' <summary>
    ''' Index -1 is set by the current and previous year handlers when they clear the combo, so
    ''' there is nothing to look up then.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As System.Windows.RoutedEventArgs)
        If DirectCast(Me.cboHistoryYear, DevExpress.Xpf.Editors.LookUpEditBase).SelectedIndex = -1 Then Exit Sub
        Try
            ' Get the ID for the History Year Index
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate

            If dal Is Nothing Then : dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString) : End If
            Dim tBlTemp As DataTable

            ' Looks up the selected fiscal year by its displayed text; columns are year id, first
            ' day and last day.
            tBlTemp = dal.ucRptBusinessLogicHistoryYear_4(Me.cboHistoryYear.Text)

            For I As Integer = 0 To tBlTemp.Rows.Count - 1
                Me.uidYearID = tBlTemp.Rows(I).Item(0)
                Me.dtpAsAt.MinValue = CDate(tBlTemp.Rows(I).Item(1))
                Me.dtpAsAt.MaxValue = CDate(tBlTemp.Rows(I).Item(2))
                ' The picker defaults to the last day of the chosen history year.
                Me.dtpAsAt.EditValue = CDate(tBlTemp.Rows(I).Item(2))

            Next
        Catch ex As Exception
            ' A failed lookup leaves no year id, so a later load for history runs with Guid.Empty.
            Me.uidYearID = Guid.Empty
            Dim frmError As New DXChildErrorDialog() : frmError.Show(ex, False) : frmError.ShowDialog()
        Finally
            ' Close the Connection
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As System.Windows.RoutedEventArgs)
        Try

            ' Keeps the code combo on the same index as the name combo, because the rate lookup
            ' below uses the code text.
            Me.cboCurrencyCodes.SelectedIndex = Me.cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Reset so that a currency with no stored rate falls back to 1; if several rows come
            ' back, the last one wins.
            decRate = 1
            If dal Is Nothing Then : dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString) : End If
            Dim tblTemp As DataTable
            tblTemp = dal.ucRptBusinessLogicCurrency_5(Me.cboCurrencyCodes.Text)
            For I As Integer = 0 To tblTemp.Rows.Count - 1
                decRate = tblTemp.Rows(I).Item(0)
            Next
            Me.nudExchange.Value = decRate

            ' The rate can only be edited, or restored with btnExchange, for a currency other than
            ' the home currency.
            If mSystemVariables.PL_HomeCurrencyCode = Me.cboCurrencyCodes.Text Then
                Me.nudExchange.IsEnabled = False
                Me.btnExchange.IsEnabled = False
            Else
                Me.nudExchange.IsEnabled = True
                Me.btnExchange.IsEnabled = True
            End If

        Catch ex As Exception
            Me.nudExchange.IsEnabled = True
            Dim frmError As New DXChildErrorDialog() : frmError.Show(ex, False) : frmError.ShowDialog()
        Finally
            ' Close the Connection
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    Private Sub btnExchange_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Discards manual edits and restores the rate read for the selected currency.
        Me.nudExchange.Value = decRate
    End Sub
    ''' <summary>
    ''' Builds and runs a second arTrialBal for export with the same header values as the viewer
    ''' copy. Word wrap is turned off on every TextBox and Label, and RemovePageHeader is attached
    ''' before Run so it sees each page from the first one.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)


        reportPageCount = 0

        'Load our ActiveReport
        aReportExport = New arTrialBal
        aReportExport.DsTrialBal1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName

        If Not strProfitAfterTax Is Nothing And strProfitAfterTax <> "" Then
            aReportExport.ProfitAfterTax.Value = strProfitAfterTax.ToUpper
        End If

        If Me.optAsAt.IsChecked = True Then
            'only show the date ....
            aReportExport.Title.Value = "As At: " & Format(Me.dtpAsAt.DateTime, "SHORT DATE")
        Else
            aReportExport.Title.Value = "As At: (Opening Balances)"
        End If

        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        'Apply currency symbol to report title only if foreign currency
        If Me.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", Me.cboCurrency.SelectedItem, Me.nudExchange.Value)
        End If


        'Set the text box wordwrap false
        Dim txt As New TextBox
        Dim lbl As New Label
        For k As Integer = 0 To aReportExport.Sections.Count - 1
            For i As Integer = 0 To aReportExport.Sections(k).Controls.Count - 1
                ' Matches on the exact type name, so only controls whose runtime type is named
                ' TextBox or Label are changed.
                If aReportExport.Sections(k).Controls(i).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(k).Controls(i), TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(k).Controls(i).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(k).Controls(i), Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        ' The handler relies on reportPageCount being reset to zero earlier in this method.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub


    ''' <summary>
    ''' Counts pages. Section2 is hidden from the second page on, Section5 on every page, and the
    ''' ReportInfo1 control inside Section2 on every page. For example, page 1 keeps Section2
    ''' without ReportInfo1, and page 2 shows neither section.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1

        If reportPageCount > 1 Then
            TryCast(sender, arTrialBal).Sections("Section2").Visible = False
        End If
        TryCast(sender, arTrialBal).Sections("Section5").Visible = False
        TryCast(sender, arTrialBal).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    Private Sub chkOmitZero_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs)
    End Sub

    Private Sub dtpAsAt_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrencyCodes_SelectedIndexChanged(sender As Object, e As System.Windows.RoutedEventArgs)

    End Sub
End Class
End Namespace
