' A WPF report dialog that lets the user pick a budget and one or more general-ledger accounts,
' then builds the Budgets report from the database. Picking a budget calls RefreshForm to list its
' accounts, and the account selection drives GoodToGo, which turns the OK button on or off. OK
' runs LoadQuery and then LoadQuerySegmentsData into a fresh dsBudgets, passes it through the
' segment filter control, and can collapse sub-accounts into main accounts. The result fills both
' a viewer report and a separate export report. The shared myDataSet is replaced on every load, so
' any consumer holding it must be handed the new instance.
Imports System.Windows
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptBudgets


    ''' <summary>
    ''' Backing list bound to lvwAccounts; RefreshForm replaces it, and cmdSelectAll compares
    ''' selection counts against it.
    ''' </summary>
    Private lstGridControlBudgets As New List(Of clsGridControlClassBudgets)
    Public aReport As arBudgets
    ''' <summary>
    ''' Replaced by LoadQuery on each run, so the segment filter control is given the new reference
    ''' afterwards.
    ''' </summary>
    Private myDataSet As New dsBudgets
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Created lazily from the current connection string by whichever load method runs first, then
    ''' reused.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    Private dtTable1, dtTable2, dtTable3 As DataTable
    ''' <summary>
    ''' Counts PageStart events of the export report; LoadReportToExport resets it so only the first
    ''' page keeps its header.
    ''' </summary>
    Private reportPageCount As Integer = 0
    Public aReportExport As arBudgets
    ''' <summary>
    ''' Re-entrancy guard so a second OK click or double-click during a load is ignored.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True after a report was produced; set False on cancel or when the viewer closes.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Appends sub-account detail rows to tblSubAcctDetails of the current myDataSet. It must run
    ''' after LoadQuery, because LoadQuery replaces the data set and would drop these rows.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            'Setup Data Access Layer if not already setup
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            Dim dt As DataTable = dal.ucRptLoadQuerySegmentData()
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim row = myDataSet.tblSubAcctDetails.Rows.Add()
                ' Each of the three columns is converted with CStr, so a DBNull value here raises
                ' and goes to the error dialog.
                row(0) = CStr(dt.Rows(i).Item(0))
                row(1) = CStr(dt.Rows(i).Item(1))
                row(2) = CStr(dt.Rows(i).Item(2))
            Next
        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex)
            frm.ShowDialog()
        Finally
            ' Errors while closing are swallowed so the dialog from the Catch is the only one
            ' shown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds aReport and myDataSet, then loads budget rows for the selected accounts under the
    ''' budget named in txtBudget.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            'Setup Data Access Layer if not already setup
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            'Create a new report instance
            aReport = New arBudgets
            myDataSet = New dsBudgets

            ' Builds one quoted, comma-separated list padded with 0 at both ends. For example,
            ' selections 101 and 205 give '0,101,205,0', and a single selection 101 gives
            ' '0,101,0'. With no selection the string stays empty.
            Dim strGLNumbers As String = ""
            Dim p As Integer = 0
            For Each GLNumber As clsGridControlClassBudgets In lvwAccounts.SelectedItems
                If p = 0 Then
                    strGLNumbers = strGLNumbers & "'0," & GLNumber.intGLNumber & If(p = lvwAccounts.SelectedItems.Count - 1, ",0'", ",")
                ElseIf p = lvwAccounts.SelectedItems.Count - 1 Then
                    strGLNumbers = strGLNumbers & GLNumber.intGLNumber & ",0'"
                Else
                    strGLNumbers = strGLNumbers & GLNumber.intGLNumber & ","
                End If
                p = p + 1
            Next

            dtTable1 = dal.ucRptFilterSubAccountsBusinessLogic_MultiGL(strGLNumbers, txtBudget.Text)
            ' The query result is matched against the selection again, so only rows whose first
            ' column equals a selected account number are kept.
            For i As Integer = 0 To dtTable1.Rows.Count - 1
                For Each GLNumber As clsGridControlClassBudgets In lvwAccounts.SelectedItems
                    If GLNumber.intGLNumber = dtTable1.Rows(i).Item(0) Then
                        ' Column 15 holds the year total of the twelve period columns 3 to 14. For
                        ' example, 100 in every period gives 1200.
                        Dim decYearTotals As Decimal = 0
                        Dim row = myDataSet.tblBudgets.Rows.Add()
                        row(0) = CStr(dtTable1.Rows(i).Item(0))
                        row(1) = CStr(dtTable1.Rows(i).Item(1))
                        row(2) = CInt(dtTable1.Rows(i).Item(2))

                        For j As Integer = 3 To 14
                            row(j) = CDec(dtTable1.Rows(i).Item(j))
                            decYearTotals = decYearTotals + CDec(dtTable1.Rows(i).Item(j))
                        Next

                        row(15) = decYearTotals
                        ' Stops at the first matching account so a row is added at most once.
                        Exit For
                    End If
                Next
            Next

        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex)
            frm.ShowDialog()
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the account grid to the accounts of the chosen budget, optionally including inactive
    ''' ones. ItemsSource is cleared before the list is replaced, and it is assigned again once the
    ''' rows are in.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            'Setup Data Access Layer if not already setup
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            lvwAccounts.ItemsSource = Nothing
            lstGridControlBudgets = New List(Of clsGridControlClassBudgets)
            lvwAccounts.ItemsSource = lstGridControlBudgets
            dtTable2 = dal.ucRptBudgets_MultiGL(txtBudget.Text, chkInactive.IsChecked.Value)

            For i As Integer = 0 To dtTable2.Rows.Count - 1
                Dim x As New clsGridControlClassBudgets
                ' The account number is stored as its string form.
                x.intGLNumber = CStr(dtTable2.Rows(i).Item(0))
                x.strDesc = CStr(dtTable2.Rows(i).Item(1))
                lstGridControlBudgets.Add(x)
            Next

            lvwAccounts.ItemsSource = lstGridControlBudgets
            GoodToGo()

        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex)
            frm.ShowDialog()
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' OK is enabled only while at least one account row is selected.
    ''' </summary>
    Private Sub GoodToGo()

        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' On a redo, only the flag is passed to the filter control and the fields keep their values.
    ''' Otherwise the inputs are cleared and the filter control is wired to this dialog's data set
    ''' and change event.
    ''' </summary>
    Private Sub ucRptBudgets_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        If IsRedo Then
            ucSegmentFilterCtrl.IsRedo = IsRedo
        Else
            txtBudget.Text = String.Empty
            txtDescription.Text = String.Empty
            OK_Button.IsEnabled = False

            ucSegmentFilterCtrl.myDataSet = myDataSet
            ucSegmentFilterCtrl.strGLNumber = "Account"
            AddHandler ucSegmentFilterCtrl.ExecuteMethod, New EventHandler(AddressOf FilterSelectionChangeEvent)
        End If
    End Sub

    ''' <summary>
    ''' Runs when the segment filter changes. LoadQuery creates a new myDataSet, so the filter
    ''' control must be pointed at that new instance.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As System.EventArgs)
        'clear the data and we need to reload the data based on how 
        'many of the account segments are still active...
        Call LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Loads, filters, optionally groups and then shows the report. Any exception, including the
    ''' blank-report case, is shown in the error dialog, and IsLoading is always reset in Finally.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        If IsLoading Then
            Exit Sub
        End If

        Try
            IsLoading = True

            Call LoadQuery()
            Call LoadQuerySegmentsData()
            ' The filter control trims the loaded rows by segment before the emptiness check, so a
            ' filter that removes every row cancels the report.
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If


            ' GROUPING CODE BELOW
            Dim oDataTable = myDataSet.Tables(0)
            Dim dsDataSet = myDataSet
            Dim x

            ' Main-account-only mode merges all sub-account rows that share an Account into one
            ' row. Description and Type come from the first row of the group, and each period is
            ' summed. For example, rows 4000/01 and 4000/02 with Period1 values of 10 and 5 become
            ' one row for 4000 with Period1 15 and Account2 "01,02".
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then
                dsDataSet = New dsBudgets

                ' Do a LINQ query with grouping, where a new item is created with the field names from the dataset in it
                x = (From mStructure In oDataTable Group By Account = mStructure.Field(Of String)("Account") _
                    Into GLNumberGroup = Group Select Account, _
                        Description = GLNumberGroup(0).Field(Of String)("Description"), _
                        Type = GLNumberGroup(0).Field(Of Integer)("Type"), _
                        Period1 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period1")), _
                        Period2 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period2")), _
                        Period3 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period3")), _
                        Period4 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period4")), _
                        Period5 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period5")), _
                        Period6 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period6")), _
                        Period7 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period7")), _
                        Period8 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period8")), _
                        Period9 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period9")), _
                        Period10 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period10")), _
                        Period11 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period11")), _
                        Period12 = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Period12")), _
                        Account2 = String.Join(",", (From rSub In GLNumberGroup Select rSub.Field(Of String)("Account2")).ToArray)).ToList

                ' The new objects are then added to the new dataset
                For i As Integer = 0 To x.Count - 1
                    ' The grouped rows go into a new dsBudgets so the filtered myDataSet itself is
                    ' left unchanged. Column 15 here receives the joined Account2 list.
                    Dim row = dsDataSet.tblBudgets.Rows.Add()
                    row(0) = CStr(x(i).Account)
                    row(1) = CStr(x(i).Description)
                    row(2) = CInt(x(i).Type)
                    row(3) = CDec(x(i).Period1)
                    row(4) = CDec(x(i).Period2)
                    row(5) = CDec(x(i).Period3)
                    row(6) = CDec(x(i).Period4)
                    row(7) = CDec(x(i).Period5)
                    row(8) = CDec(x(i).Period6)
                    row(9) = CDec(x(i).Period7)
                    row(10) = CDec(x(i).Period8)
                    row(11) = CDec(x(i).Period9)
                    row(12) = CDec(x(i).Period10)
                    row(13) = CDec(x(i).Period11)
                    row(14) = CDec(x(i).Period12)
                    row(15) = CStr(x(i).Account2)
                Next
            End If

            ' GROUPING CODE ABOVE



            Call LoadReportToExport(dsDataSet)

            Dim strPeriod As String = String.Empty

            aReport.DsBudgets1.Merge(dsDataSet)

            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            strPeriod = txtBudget.Text
            aReport.Period.Value = strPeriod
            ' The twelve headings are month names counted from the month the current year began,
            ' and DateAdd wraps across years. For example, a year starting in July labels Period1
            ' July and Period7 January.
            aReport.Period1.Value = MonthName(mSysVariables.dteCurrentYearBegan.Month)
            aReport.Period2.Value = MonthName(DateAdd(DateInterval.Month, 1, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period3.Value = MonthName(DateAdd(DateInterval.Month, 2, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period4.Value = MonthName(DateAdd(DateInterval.Month, 3, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period5.Value = MonthName(DateAdd(DateInterval.Month, 4, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period6.Value = MonthName(DateAdd(DateInterval.Month, 5, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period7.Value = MonthName(DateAdd(DateInterval.Month, 6, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period8.Value = MonthName(DateAdd(DateInterval.Month, 7, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period9.Value = MonthName(DateAdd(DateInterval.Month, 8, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period10.Value = MonthName(DateAdd(DateInterval.Month, 9, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period11.Value = MonthName(DateAdd(DateInterval.Month, 10, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period12.Value = MonthName(DateAdd(DateInterval.Month, 11, mSysVariables.dteCurrentYearBegan).Month)
            aReport.DecimalSpaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)

            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' A viewer window opens only on the first run. Closing it also closes this dialog
            ' through RptReportViewerClosed.
            If IsRedo = False Then
                Dim frmReportViewer As New RptReportViewer(Nothing)
                frmReportViewer.objUserControl = Me
                frmReportViewer.objParentForm = Me
                frmReportViewer.strReportFilterName = Common.strBudgets
                frmReportViewer.btnRedo.Visibility = Visibility.Visible
                frmReportViewer.Title = "Budgets"
                frmReportViewer.vvReport.LoadDocument(aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, frmReportViewer)
                frmReportViewer.Show()
                AddHandler frmReportViewer.Closed, New EventHandler(AddressOf RptReportViewerClosed)
            End If
            If IsNothing(Me) Then Exit Sub
            Result = True
            Me.Hide()
            IsLoading = False
        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex)
            frm.ShowDialog()
        Finally
            Try
                IsLoading = False
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Ties the dialog's lifetime to the report viewer it opened.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As System.EventArgs)
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides rather than closes, so the instance and its field values remain for the caller.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Hide()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
    End Sub

    ''' <summary>
    ''' Toggling inactive accounts reloads the account list for the current budget.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub


    ''' <summary>
    ''' Acts as a toggle. It clears the segment filter, then unselects everything if every bound
    ''' account is selected, and otherwise selects all.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As System.Object, e As System.EventArgs)
        ucSegmentFilterCtrl.ClearAllFilter()

        If lvwAccounts.VisibleRowCount = 0 Then Exit Sub

        ' The comparison uses the full bound list, so the toggle depends on ItemsSource still
        ' being a List(Of clsGridControlClassBudgets).
        If lvwAccounts.SelectedItems.Count = (TryCast(lvwAccounts.ItemsSource, List(Of clsGridControlClassBudgets))).Count Then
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
    ''' A change of account selection invalidates any segment filter, so the filter is cleared and
    ''' re-pointed at the current data set.
    ''' </summary>
    Private Sub lvwAccounts_SelectedItemChanged(sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs)
        ucSegmentFilterCtrl.ClearAllFilter()
        ucSegmentFilterCtrl.myDataSet = myDataSet
        GoodToGo()
    End Sub

    ''' <summary>
    ''' After the list refresh, the state of OK depends only on whether a budget name is present,
    ''' which overrides the selection-based result set by GoodToGo.
    ''' </summary>
    Private Sub Budget_OnEditValueChanged(sender As System.Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        RefreshForm()

        If Not String.IsNullOrEmpty(Me.txtBudget.Text) Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the budget picker restricted to GL accounts. Cancelling it leaves both text boxes
    ''' unchanged.
    ''' </summary>
    Private Sub cmdBudget_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles cmdBudget.Click
        Try
            Dim viewModel As New Global.Palladium.ViewModels.ControlPanel.BudgetsTargetsViewModel
            viewModel.IsGLAccount = True
            Dim form As New Global.Palladium.Views.BudgetPicker(viewModel)
            If form.ShowDialog() = False Then Exit Try

            Me.txtBudget.Text = viewModel.SelectedBudgetEntity.BudgetName
            Me.txtDescription.Text = viewModel.SelectedBudgetEntity.BudgetDesc


        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, New Form)
        End Try
    End Sub

    ''' <summary>
    ''' Builds and runs a separate arBudgets for export, with the same parameters as the viewer
    ''' report. Every TextBox and Label is switched to NoWrap, and a PageStart handler hides header
    ''' sections page by page.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arBudgets

        Dim strPeriod As String = String.Empty

        aReportExport.DsBudgets1.Merge(dataSet)

        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        strPeriod = txtBudget.Text
        aReportExport.Period.Value = strPeriod
        aReportExport.Period1.Value = MonthName(mSysVariables.dteCurrentYearBegan.Month)
        aReportExport.Period2.Value = MonthName(DateAdd(DateInterval.Month, 1, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period3.Value = MonthName(DateAdd(DateInterval.Month, 2, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period4.Value = MonthName(DateAdd(DateInterval.Month, 3, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period5.Value = MonthName(DateAdd(DateInterval.Month, 4, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period6.Value = MonthName(DateAdd(DateInterval.Month, 5, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period7.Value = MonthName(DateAdd(DateInterval.Month, 6, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period8.Value = MonthName(DateAdd(DateInterval.Month, 7, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period9.Value = MonthName(DateAdd(DateInterval.Month, 8, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period10.Value = MonthName(DateAdd(DateInterval.Month, 9, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period11.Value = MonthName(DateAdd(DateInterval.Month, 10, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.Period12.Value = MonthName(DateAdd(DateInterval.Month, 11, mSysVariables.dteCurrentYearBegan).Month)
        aReportExport.DecimalSpaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)

        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        Dim fieldTextBox2 As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim fieldLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
        Dim sec As Integer
        Dim cont As Integer
        sec = 0
        While sec <= aReportExport.Sections.Count - 1
            cont = 0
            While cont <= aReportExport.Sections(sec).Controls.Count - 1
                ' The type is matched by exact class name, so a control of a derived type with
                ' another name keeps its wrap mode.
                If aReportExport.Sections(sec).Controls(cont).GetType().Name = "TextBox" Then
                    DirectCast(aReportExport.Sections(sec).Controls(cont), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(sec).Controls(cont).GetType().Name = "Label" Then
                    DirectCast(aReportExport.Sections(sec).Controls(cont), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                cont = cont + 1
            End While
            sec = sec + 1
        End While

        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        ' The page counter was reset above, so RemovePageHeader starts from page 1 for this run.
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Runs at the start of each export page. Section2 appears only on the first page, while
    ''' Section5 and the ReportInfo1 control are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As System.EventArgs)
        reportPageCount = reportPageCount + 1

        If reportPageCount > 1 Then
            TryCast(sender, arBudgets).Sections("Section2").Visible = False
        End If

        TryCast(sender, arBudgets).Sections("Section5").Visible = False
        TryCast(sender, arBudgets).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' A row double-click acts like OK, but only while OK is enabled.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
        If OK_Button.IsEnabled = True Then
            Call OK_Button_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
