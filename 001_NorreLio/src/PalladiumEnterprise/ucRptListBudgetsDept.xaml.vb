' Drives a department budget report: on load it fills the department list from the data layer and
' sets up the segment filter control, the user picks a budget and departments, and the OK handler
' builds and shows the report. LoadQuery reads the budget rows for the chosen budget and
' department ids into a new dsBudgets held in myDataSet. The segment filter control and both
' report objects then read from that dataset. On OK the rows may be collapsed to one per main
' account, a word-wrapped export copy is built and run, and the on-screen report is filled and
' opened in a viewer unless this is a redo. Each data-loading handler closes the shared connection
' cn in its Finally block, and IsLoading keeps OK from running twice at once.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.WindowsUI
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptListBudgetsDept
    Dim decRate As Decimal = 1
    ''' <summary>
    ''' Report shown in the viewer; LoadQuery replaces it with a new instance each time, and the OK
    ''' handler fills it afterwards.
    ''' </summary>
    Public aReport As arBudgetsDept
    ''' <summary>
    ''' Holds the latest query results. LoadQuery swaps in a new dsBudgets, so the segment filter
    ''' control is handed the new reference after each query.
    ''' </summary>
    Dim myDataSet As dsBudgets = New dsBudgets
    ''' <summary>
    ''' When True, loading keeps the existing list and filters, and OK does not open another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Private objDal As DAL
    ''' <summary>
    ''' True only right after the select-all button selected every row; any later selection change
    ''' clears it, and from then on only SelectedItems are used.
    ''' </summary>
    Dim blnSelectAllDepartment As Boolean = False
    ''' <summary>
    ''' Counts PageStart events of the export report so its header can be hidden after page one;
    ''' reset before each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Public aReportExport As arBudgetsDept

    ''' <summary>
    ''' Set while OK is running so a second click or a row double-click does nothing until it
    ''' finishes.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True after a report was produced; False after cancel or after the viewer closes.
    ''' </summary>
    Public Result As Boolean = False

    ''' <summary>
    ''' Fills the department list, enables the controls to match, and connects the segment filter
    ''' control to this screen's dataset.
    ''' </summary>
    Private Sub UcRptListBudgetsDept_OnLoaded(sender As Object, e As RoutedEventArgs)
        Try

            ' Created on first use and kept for the other handlers.
            If objDal Is Nothing Then
                objDal = New DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            End If

            ' Exit Sub still runs the Finally block but skips the field resets after End Try, so a
            ' redo keeps the previous budget text and OK state.
            If IsRedo = True Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            '05.07.2021 - added check before opening SQL connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwDepartment.ItemsSource = Nothing
            Dim listData As List(Of MyItem) = New List(Of MyItem)
            ' Column 0 is read as the id and column 1 as the name; a DBNull in either makes CInt
            ' or CStr throw, which lands in the Catch below.
            Dim dataTable As DataTable = objDal.ucRptListDeptOnLoadedBusinessLogic_1()
            For i As Integer = 0 To dataTable.Rows.Count - 1
                Dim x As New MyItem
                x.Id = CInt(dataTable.Rows(i)(0))
                x.Name = CStr(dataTable.Rows(i)(1))
                listData.Add(x)
            Next


            lvwDepartment.ItemsSource = listData

            ' With no departments the filter and OK stay disabled, since there is nothing to
            ' report on.
            If lvwDepartment.VisibleRowCount > 0 Then
                ucSegmentFilterCtrl.IsEnabled = True
                OK_Button.IsEnabled = True
            Else
                ucSegmentFilterCtrl.IsEnabled = False
                OK_Button.IsEnabled = False
            End If

            ucSegmentFilterCtrl.myDataSet = myDataSet
            ucSegmentFilterCtrl.strGLNumber = "Account"
            ucSegmentFilterCtrl.DisableMainAccFilter()

            ' Filter changes in the control re-run LoadQuery through FilterSelectionChangeEvent.
            AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent

        Catch ex As Exception
            '25.08.2021 - simplified error handling - all exceptions are basically handled the same way
            Dim ErrWin As DXChildErrorDialog = New DXChildErrorDialog
            ErrWin.Show(ex, False)
            ' Show(ex, False) fills the dialog and ShowDialog then blocks until the user closes
            ' it.
            ErrWin.ShowDialog()

        Finally
            '05.07.2021 - Fixed SQL connection close
            Try
                ' Close errors are swallowed so they cannot replace an exception already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

        ' Runs after every non-redo load, even after an error, so OK ends disabled until a budget
        ' is picked and Budget_OnEditValueChanged turns it back on.
        txtBudget.Text = String.Empty
        txtDescription.Text = String.Empty
        OK_Button.IsEnabled = False

    End Sub

    ''' <summary>
    ''' Appends one three-column row per result row to tblSubAcctDetails of the current myDataSet;
    ''' called only after LoadQuery, so the rows land in that query's new dataset.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try

            If objDal Is Nothing Then
                objDal = New DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            End If
            Dim dataTable As DataTable = objDal.ucRptLoadQuerySegmentData()

            For counter As Integer = 0 To dataTable.Rows.Count - 1
                Dim dataRowNSort As DataRow
                ' Rows.Add with no values adds a row of defaults and returns it, so its columns
                ' are filled in place.
                dataRowNSort = myDataSet.tblSubAcctDetails.Rows.Add
                dataRowNSort.Item(0) = CStr(dataTable.Rows(counter).Item(0))
                dataRowNSort.Item(1) = CStr(dataTable.Rows(counter).Item(1))
                dataRowNSort.Item(2) = CStr(dataTable.Rows(counter).Item(2))
            Next
            '21.05.2021 - converted to DAL
        Catch ex As Exception
            '25.08.2021 - simplified error handling - all exceptions are basically handled the same way
            Dim ErrWin As DXChildErrorDialog = New DXChildErrorDialog
            ErrWin.Show(ex, False)
            ErrWin.ShowDialog()
        Finally
            '05.07.2021 - Fixed SQL connection close
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new report and dataset, works out the department id list, and loads the budget rows
    ''' with a twelve-period total per row.
    ''' </summary>
    Private Sub LoadQuery()

        Try
            aReport = New arBudgetsDept
            myDataSet = New dsBudgets()
            Dim items As List(Of MyItem) = New List(Of MyItem)
            Dim listDeptID As String = ""

            ' After select-all every row in ItemsSource counts; otherwise only the highlighted
            ' rows do.
            If blnSelectAllDepartment Then
                For Each item As MyItem In lvwDepartment.ItemsSource
                    items.Add(item)
                    listDeptID &= item.Id & ", "
                Next
                ' The length is taken before Trim, so the trailing comma and space both go: "3, 7,
                ' " trims to "3, 7," and Remove(4) leaves "3, 7".
                listDeptID = listDeptID.Trim.Remove(listDeptID.Length - 2)

            Else
                For Each item As MyItem In lvwDepartment.SelectedItems
                    items.Add(item)
                    listDeptID &= item.Id & ", "
                Next
                ' With nothing selected the list stays empty and is passed as-is to the query.
                If listDeptID <> String.Empty Then listDeptID = listDeptID.Trim.Remove(listDeptID.Length - 2)

            End If


            Dim dt As DataTable = objDal.ucRptListBudgetsDeptLoadQuery_MultiDept(txtBudget.Text, listDeptID)

            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    For counter As Integer = 0 To dt.Rows.Count - 1

                        Dim dataRowNSort As DataRow
                        ' Nothing for a Decimal is 0, so the running total starts at zero.
                        Dim decTotal As Decimal = Nothing

                        dataRowNSort = myDataSet.tblBudgets.Rows.Add

                        '12/16/2010 - Fixed selecting GL account in redo.
                        dataRowNSort.Item(0) = CStr(dt.Rows(counter).Item(0))
                        dataRowNSort.Item(1) = CStr(dt.Rows(counter).Item(1))
                        dataRowNSort.Item(2) = CInt(dt.Rows(counter).Item(2)) 'Type

                        '08/25/2010 - updated typecasting. Was CDbl.
                        For i = 3 To 14
                            ' Columns 3 to 14 are the twelve periods; each is copied and added to
                            ' the total.
                            dataRowNSort.Item(i) = CDec(dt.Rows(counter).Item(i))
                            'Create total column here.  It's a tendency that user like to see the total
                            decTotal += (CDec(dt.Rows(counter).Item(i)))
                        Next

                        ' Column 15 holds the sum, e.g. twelve periods of 100 give 1200.
                        dataRowNSort.Item(15) = decTotal
                    Next
                End If
            End If

        Catch ex As Exception
            '25.08.2021 - simplified error handling - all exceptions are basically handled the same way
            Dim ErrWin As DXChildErrorDialog = New DXChildErrorDialog
            ErrWin.Show(ex, False)
            ErrWin.ShowDialog()
        Finally
            '05.07.2021 - Fixed SQL connection close
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Re-runs the query for the current selections and hands the new dataset back to the filter
    ''' control; segment details are not reloaded here.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadQuery()

        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Any manual change ends select-all mode and clears the segment filters, since they were built
    ''' from the earlier selection.
    ''' </summary>
    Private Sub LvwDepartment_OnSelectionChanged(ByVal sender As System.Object, e As SelectedItemChangedEventArgs)
        blnSelectAllDepartment = False

        If lvwDepartment.SelectedItems.Count = 0 Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If

        ucSegmentFilterCtrl.clearAllFilter()
    End Sub


    ''' <summary>
    ''' Runs the full report path: query, segment data, filter application, optional main-account
    ''' grouping, export build, viewer.
    ''' </summary>
    Private Sub OK_Button_OnClick(sender As Object, e As RoutedEventArgs)

        If IsLoading Then Exit Sub

        Try
            IsLoading = True
            ' LoadQuery must come first because it replaces myDataSet, which LoadQuerySegmentsData
            ' then fills.
            LoadQuery()
            LoadQuerySegmentsData()


            ' The filter control receives the budget table and the whole dataset.
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            Dim listDepartmentIDName As String = ""

            ' Select-all joins entries as "5 Sales", individual selection as "5 - Sales"; either
            ' way the last ", " is stripped as in LoadQuery.
            If blnSelectAllDepartment Then
                For Each item As MyItem In lvwDepartment.ItemsSource
                    listDepartmentIDName &= item.Id & " " & item.Name & ", "
                Next
                listDepartmentIDName = listDepartmentIDName.Trim.Remove(listDepartmentIDName.Length - 2)

            Else
                For Each item As MyItem In lvwDepartment.SelectedItems
                    listDepartmentIDName &= item.Id & " - " & item.Name & ", "
                Next
                If listDepartmentIDName <> String.Empty Then listDepartmentIDName = listDepartmentIDName.Trim.Remove(listDepartmentIDName.Length - 2)

            End If

            ' Throwing here routes an empty result to the error dialog and skips building the
            ' report.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'update on 5/24/2012
            Dim dt As DataTable = myDataSet.Tables(0)
            Dim dsBugets As dsBudgets = myDataSet

            ' When checked, rows are collapsed to one per account into a new dataset; otherwise
            ' the query dataset is used unchanged.
            If True = ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                dsBugets = New dsBudgets()

                ' Groups by Account, takes Description and Type from the group's first row, and
                ' sums each period; two "4000" rows with Period1 100 and 50 become one row with
                ' 150. Account2 values are joined with commas.
                Dim list As Object = (From row In dt
                                      Group By Account = row.Field(Of String)("Account") Into AccountGroup = Group
                                      Select Account,
                                          Description = AccountGroup(0).Field(Of String)("Description"),
                                          [Type] = AccountGroup(0).Field(Of Integer)("Type"),
                                          Period1 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period1")),
                                          Period2 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period2")),
                                          Period3 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period3")),
                                          Period4 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period4")),
                                          Period5 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period5")),
                                          Period6 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period6")),
                                          Period7 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period7")),
                                          Period8 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period8")),
                                          Period9 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period9")),
                                          Period10 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period10")),
                                          Period11 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period11")),
                                          Period12 = AccountGroup.Sum(Function(r) r.Field(Of Decimal)("Period12")),
                                          Account2 = String.Join(",", (From add In AccountGroup Select add.Field(Of String)("Account2")).ToArray())).ToList()

                ' list is typed Object, so Count and the member reads are resolved at run time
                ' through late binding.
                For index As Integer = 0 To list.Count - 1
                    Dim dataRowNSort As DataRow
                    dataRowNSort = dsBugets.tblBudgets.Rows.Add
                    dataRowNSort(0) = CStr(list(index).Account)
                    dataRowNSort(1) = CStr(list(index).Description)
                    dataRowNSort(2) = CInt(list(index).Type)
                    dataRowNSort(3) = CDec(list(index).Period1)
                    dataRowNSort(4) = CDec(list(index).Period2)
                    dataRowNSort(5) = CDec(list(index).Period3)
                    dataRowNSort(6) = CDec(list(index).Period4)
                    dataRowNSort(7) = CDec(list(index).Period5)
                    dataRowNSort(8) = CDec(list(index).Period6)
                    dataRowNSort(9) = CDec(list(index).Period7)
                    dataRowNSort(10) = CDec(list(index).Period8)
                    dataRowNSort(11) = CDec(list(index).Period9)
                    dataRowNSort(12) = CDec(list(index).Period10)
                    dataRowNSort(13) = CDec(list(index).Period11)
                    dataRowNSort(14) = CDec(list(index).Period12)
                    ' Column 15 gets the joined Account2 text here, not the period total built in
                    ' LoadQuery.
                    dataRowNSort(15) = CStr(list(index).Account2)
                Next

            End If

            ' Builds and runs the separate export report from the same data before the on-screen
            ' report is filled.
            LoadReportToExport(dsBugets, listDepartmentIDName)

            aReport.DsBudgets1.Merge(dsBugets)

            aReport.CoName.Value = PL_CurrentCompanyName

            Dim period As String = String.Empty
            period = txtBudget.Text
            period = period & " for Department: " & listDepartmentIDName

            aReport.Period.Value = period

            ' Headings start at the month the year began and step one month each, e.g. an April
            ' start gives Period1 April and Period10 January.
            aReport.Period1.Value = MonthName(dteCurrentYearBegan.Month) 'Request on 5/22/2012.
            aReport.Period2.Value = MonthName(DateAdd(DateInterval.Month, 1.0, dteCurrentYearBegan).Month)
            aReport.Period3.Value = MonthName(DateAdd(DateInterval.Month, 2.0, dteCurrentYearBegan).Month)

            aReport.Period4.Value = MonthName(DateAdd(DateInterval.Month, 3.0, dteCurrentYearBegan).Month)
            aReport.Period5.Value = MonthName(DateAdd(DateInterval.Month, 4.0, dteCurrentYearBegan).Month)
            aReport.Period6.Value = MonthName(DateAdd(DateInterval.Month, 5.0, dteCurrentYearBegan).Month)
            aReport.Period7.Value = MonthName(DateAdd(DateInterval.Month, 6.0, dteCurrentYearBegan).Month)
            aReport.Period8.Value = MonthName(DateAdd(DateInterval.Month, 7.0, dteCurrentYearBegan).Month)
            aReport.Period9.Value = MonthName(DateAdd(DateInterval.Month, 8.0, dteCurrentYearBegan).Month)
            aReport.Period10.Value = MonthName(DateAdd(DateInterval.Month, 9.0, dteCurrentYearBegan).Month)
            aReport.Period11.Value = MonthName(DateAdd(DateInterval.Month, 10.0, dteCurrentYearBegan).Month)
            aReport.Period12.Value = MonthName(DateAdd(DateInterval.Month, 11.0, dteCurrentYearBegan).Month)


            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = PL_ReportFooter

            'If you change the WPF RPTREPORTVIEWER wording please check and adjust the voice over text
            'that pertains to the Budgets List report.  Currently the file is located 
            'in WORKSPACE\Palladium\Utility\Change_Talk\Change_Talk_Library.xml
            If IsRedo = False Then
                ' A redo skips this block, so no second viewer is opened.
                Dim x As RptReportViewer = New RptReportViewer(Nothing)

                x.objUserControl = Me
                x.objParentForm = Me
                x.strReportFilterName = Common.strDepartmentalBudgets
                x.btnRedo.Visibility = Visibility.Visible
                x.Title = "Department Budgets"
                x.vvReport.LoadDocument(aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, x)
                x.Show()
                ' Closing the viewer closes this screen through RptReportViewerClosed.
                AddHandler x.Closed, AddressOf RptReportViewerClosed

            End If

            If IsNothing(Me) Then Exit Sub

            Me.Result = True
            ' The screen is hidden, not closed, so the viewer can still use it as objUserControl.
            Me.Hide()
            IsLoading = False

        Catch ex As Exception
            '25.08.2021 - simplified error handling - all exceptions are basically handled the same way
            Dim ErrWin As DXChildErrorDialog = New DXChildErrorDialog
            ErrWin.Show(ex, False)
            ErrWin.ShowDialog()
        Finally
            Try
                IsLoading = False
                '05.07.2021 - Fixed SQL connection close
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Clears Result and closes this screen once its viewer is gone.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsNothing(Me) Then Exit Sub
        Me.Result = False
        Me.Close()
    End Sub


    ''' <summary>
    ''' Hides rather than closes, leaving the screen's state in place.
    ''' </summary>
    Private Sub Cancel_Button_OnClick(sender As Object, e As RoutedEventArgs)
        If IsNothing(Me) Then Exit Sub
        Me.Result = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Toggles: if every visible row is already selected it clears the selection, otherwise it
    ''' selects all. Segment filters are cleared either way.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        ucSegmentFilterCtrl.clearAllFilter()

        If lvwDepartment.VisibleRowCount = 0 Then Exit Sub

        If lvwDepartment.SelectedItems.Count = lvwDepartment.VisibleRowCount Then
            lvwDepartment.UnselectAll()
            lvwDepartment.Focus()
            blnSelectAllDepartment = False

            Exit Sub
        End If

        lvwDepartment.SelectAll()
        ' Set after SelectAll because the selection-changed handler resets the flag to False.
        blnSelectAllDepartment = True
        lvwDepartment.UpdateLayout()
        lvwDepartment.Focus()
    End Sub

    ''' <summary>
    ''' Enables OK whenever a budget name is present, whatever departments are selected.
    ''' </summary>
    Private Sub Budget_OnEditValueChanged(sender As Object, e As EditValueChangedEventArgs)
        If String.IsNullOrEmpty(txtBudget.Text) = False Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the budget picker in non-GL mode and copies the chosen budget's name and description.
    ''' </summary>
    Private Sub cmdBudget_Click(sender As Object, e As RoutedEventArgs) Handles cmdBudget.Click
        Try
            Dim oAccount = New Global.Palladium.ViewModels.ControlPanel.BudgetsTargetsViewModel()
            oAccount.IsGLAccount = False
            Dim windAccountPicker = New Global.Palladium.Views.BudgetPicker(oAccount)

            ' A False or empty dialog result leaves the current budget unchanged.
            If windAccountPicker.ShowDialog() <> True Then Exit Sub

            ' Setting the text fires Budget_OnEditValueChanged, which enables OK.
            txtBudget.Text = oAccount.SelectedBudgetEntity.BudgetName
            txtDescription.Text = oAccount.SelectedBudgetEntity.BudgetDesc

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a second report from the given dataset with the same parameters as the on-screen one,
    ''' turns on word wrap for its text boxes and labels, and runs it.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet, intListDepartmentIDName As String)
        reportPageCount = 0
        aReportExport = New arBudgetsDept
        aReportExport.DsBudgets1.Merge(dataSet)
        aReportExport.CoName.Value = PL_CurrentCompanyName

        Dim period As String = String.Empty
        period = txtBudget.Text
        period = period & " for Department: " & intListDepartmentIDName

        aReportExport.Period.Value = period

        aReportExport.Period1.Value = MonthName(dteCurrentYearBegan.Month) 'Request on 5/22/2012.
        aReportExport.Period2.Value = MonthName(DateAdd(DateInterval.Month, 1.0, dteCurrentYearBegan).Month)
        aReportExport.Period3.Value = MonthName(DateAdd(DateInterval.Month, 2.0, dteCurrentYearBegan).Month)
        aReportExport.Period4.Value = MonthName(DateAdd(DateInterval.Month, 3.0, dteCurrentYearBegan).Month)
        aReportExport.Period5.Value = MonthName(DateAdd(DateInterval.Month, 4.0, dteCurrentYearBegan).Month)
        aReportExport.Period6.Value = MonthName(DateAdd(DateInterval.Month, 5.0, dteCurrentYearBegan).Month)
        aReportExport.Period7.Value = MonthName(DateAdd(DateInterval.Month, 6.0, dteCurrentYearBegan).Month)
        aReportExport.Period8.Value = MonthName(DateAdd(DateInterval.Month, 7.0, dteCurrentYearBegan).Month)
        aReportExport.Period9.Value = MonthName(DateAdd(DateInterval.Month, 8.0, dteCurrentYearBegan).Month)
        aReportExport.Period10.Value = MonthName(DateAdd(DateInterval.Month, 9.0, dteCurrentYearBegan).Month)
        aReportExport.Period11.Value = MonthName(DateAdd(DateInterval.Month, 10.0, dteCurrentYearBegan).Month)
        aReportExport.Period12.Value = MonthName(DateAdd(DateInterval.Month, 11.0, dteCurrentYearBegan).Month)

        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        aReportExport.Footer.Value = PL_ReportFooter

        Dim tb As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lb As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Matches controls by simple type name, so only controls whose class is named TextBox or
        ' Label are changed.
        For j As Integer = 0 To aReportExport.Sections.Count - 1

            For idx = 0 To aReportExport.Sections(j).Controls.Count() - 1
                If (aReportExport.Sections(j).Controls(idx)).GetType.Name = "TextBox" Then
                    DirectCast(aReportExport.Sections(j).Controls(idx), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If

                If (aReportExport.Sections(j).Controls(idx)).GetType.Name = "Label" Then
                    DirectCast(aReportExport.Sections(j).Controls(idx), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next

        Next

        ' The handler must be attached before Run so it sees every page start.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' On each page start it hides Section5 and ReportInfo1, and from page two on it hides all of
    ''' Section2 too.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As System.Object, ByVal e As System.EventArgs)
        reportPageCount += 1

        If reportPageCount > 1 Then
            TryCast(sender, arBudgetsDept).Sections("Section2").Visible = False
        End If

        TryCast(sender, arBudgetsDept).Sections("Section5").Visible = False
        TryCast(sender, arBudgetsDept).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' Double-clicking a row acts like OK, but only when OK is enabled.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
        If Not OK_Button.IsEnabled Then Exit Sub

        OK_Button_OnClick(sender, e)
    End Sub

End Class
End Namespace
