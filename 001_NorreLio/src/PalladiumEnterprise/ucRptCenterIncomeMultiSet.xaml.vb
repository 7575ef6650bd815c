' Lets the user walk a tree of profit centres up to four levels deep, pick centres in a grid and
' produce a multi-period income report for them. Choosing a year option, toggling inactive
' centres, Open or Back each edit the path in txtLoc and then call RefreshForm, which fills the
' grid from the data layer. OK runs LoadQuery to rebuild myDataSet.tblIncome and hands it to the
' segment filter control. It then builds two page documents from the same layout, one to show and
' one to export, and both read their rows through aReport_LocateDataSource. The year handlers
' bound the as-at picker with dteMaxJourDate and dteMaxJourDateLY, which Loaded computes before it
' checks the current-year option.
Imports System.Windows
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptCenterIncomeMultiSet
    ''' <summary>
    ''' Upper bound and default for dtpAsAt when the current year is chosen; Loaded sets it and
    ''' never lets it fall below the start of the current year.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Previous-year counterpart of dteMaxJourDate; it starts from the settings value and Loaded
    ''' replaces it only when the query returns a non-null date.
    ''' </summary>
    Private dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded
    ''' <summary>
    ''' Backing list for the grid; RefreshForm swaps in a new instance on every reload instead of
    ''' clearing this one.
    ''' </summary>
    Private lstGridControlCenterIncomeMulti As New List(Of clsGridControlClassCenterIncomeMulti)
    ''' <summary>
    ''' Declared WithEvents so that aReport_LocateDataSource can supply the rows when the document
    ''' asks for data.
    ''' </summary>
    Public WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument
    ''' <summary>
    ''' Shared with ucSegmentFilterCtrl. LoadQuery replaces the instance, so the filter control must
    ''' be given the new reference afterwards, as FilterSelectionChangeEvent and
    ''' lvwAccounts_SelectedItemChanged do.
    ''' </summary>
    Private myDataSet As New dsCenterIncomeMulti
    ''' <summary>
    ''' When True, Loaded only passes the flag on to the filter control, and OK builds the documents
    ''' without opening a viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Private strSelectedItems As New List(Of String)
    ''' <summary>
    ''' Created on first use by whichever of RefreshForm, LoadQuery or Loaded runs first, from the
    ''' current connection string.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    Public IsIncomeMulti As Boolean = True
    ''' <summary>
    ''' Re-entry guard for OK_Button_Click, so a second click while a report is being built is
    ''' ignored.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True after a report was built; False after Cancel or after the viewer closes.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Counts RemovePageHeader calls; LoadReportToExport resets it to zero.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Second document built from the same layout for export, with wrapping off and some header and
    ''' footer items hidden.
    ''' </summary>
    Public WithEvents aReportExport As GrapeCity.ActiveReports.Document.PageDocument

    ''' <summary>
    ''' Reloads the centre list for the path in txtLoc, which holds up to four levels separated by
    ''' "\". Any error here is reported and leaves the grid empty.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            ' Detaches the grid, then binds it to a new empty list that the loop below fills in
            ' place.
            Me.lvwAccounts.ItemsSource = Nothing
            lstGridControlCenterIncomeMulti = New List(Of clsGridControlClassCenterIncomeMulti)
            Me.lvwAccounts.ItemsSource = lstGridControlCenterIncomeMulti
            ' Example: "A\B" splits into two parts, giving strLevel1 "A" and strLevel2 "B". An
            ' empty path gives one empty part, so strLevel1 stays empty and the count is 1.
            Dim strLocation() As String = Split(Me.txtLoc.Text, "\")
            Dim strLevel1 As String = String.Empty
            Dim strLevel2 As String = String.Empty
            Dim strLevel3 As String = String.Empty
            Dim strLevel4 As String = String.Empty

            ' Split always yields at least one part here. A path with more than four parts matches
            ' no case and leaves every level empty, but its part count is still passed on.
            If strLocation.Length > 0 Then
                Select Case strLocation.Length
                    Case 1
                        strLevel1 = strLocation(0)
                    Case 2
                        strLevel1 = strLocation(0)
                        strLevel2 = strLocation(1)
                    Case 3
                        strLevel1 = strLocation(0)
                        strLevel2 = strLocation(1)
                        strLevel3 = strLocation(2)
                    Case 4
                        strLevel1 = strLocation(0)
                        strLevel2 = strLocation(1)
                        strLevel3 = strLocation(2)
                        strLevel4 = strLocation(3)
                End Select
            End If

            ' The first column of each returned row becomes one grid entry's strLevel, which
            ' cmdOpen_Click later appends to the path.
            Dim dataTable As DataTable = dal.ucRptCenterBusinessLogicOnLoaded_1(optCurrentYear.IsChecked, chkInactive.IsChecked, strLocation.Length, Me.txtLoc.Text, strLevel1, strLevel2, strLevel3, strLevel4)
            For row As Integer = 0 To dataTable.Rows.Count - 1
                Dim objClass As New clsGridControlClassCenterIncomeMulti
                objClass.strLevel = CStr(dataTable(row)(0))
                lstGridControlCenterIncomeMulti.Add(objClass)
            Next
            ' Re-evaluates the OK button against whatever selection the grid holds after
            ' rebinding.
            GoodToGo()
        Catch ex As Exception
            ' The grid keeps any rows added before the failure.
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' OK is enabled only while at least one centre is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If
    End Sub

    Private Sub LoadQuery()
        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            ' A fresh dataset on each run drops rows from earlier runs. Until it is reassigned,
            ' the filter control still points at the previous instance.
            myDataSet = New dsCenterIncomeMulti
            Dim dataTable As DataTable
            Dim strLocation() As String = Split(Me.txtLoc.Text, "\")
            Dim strLevel1 As String = String.Empty
            Dim strLevel2 As String = String.Empty
            Dim strLevel3 As String = String.Empty
            Dim strLevel4 As String = String.Empty

            If strLocation.Length > 0 Then
                Select Case strLocation.Length
                    Case 1
                        strLevel1 = strLocation(0)
                    Case 2
                        strLevel1 = strLocation(0)
                        strLevel2 = strLocation(1)
                    Case 3
                        strLevel1 = strLocation(0)
                        strLevel2 = strLocation(1)
                        strLevel3 = strLocation(2)
                    Case 4
                        strLevel1 = strLocation(0)
                        strLevel2 = strLocation(1)
                        strLevel3 = strLocation(2)
                        strLevel4 = strLocation(3)
                End Select
            End If

            ' Each selected centre is followed by "~": selecting "A" and "B" gives "A~B~",
            ' trailing separator included.
            Dim strSelectedIDs As String = String.Empty
            For Each it As clsGridControlClassCenterIncomeMulti In Me.lvwAccounts.SelectedItems
                strSelectedIDs = strSelectedIDs & it.strLevel & "~"
            Next

            ' Passes both the character length of the path and its part count, along with the
            ' include-lower flag and the as-at date.
            dataTable = dal.ucRptCenterIncomeMultiSetLoadQuery_1(strSelectedIDs, optCurrentYear.IsChecked, chkIncLower.IsChecked, Len(Me.txtLoc.Text), strLocation.Length, dtpAsAt.DateTime, strLevel1, strLevel2, strLevel3, strLevel4)

            For row As Integer = 0 To dataTable.Rows.Count - 1
                ' Only rows whose column 2 is at least 4 are kept; all other rows are skipped.
                If CInt(dataTable(row)(2)) >= 4 Then
                    Dim newRow As DataRow = myDataSet.tblIncome.Rows.Add()
                    newRow(0) = CStr(dataTable(row)(6))
                    newRow(1) = CInt(dataTable(row)(2)) 'No. of Levels Deep the Location is
                    ' The label joins columns 0 and 1 with a single space.
                    newRow(2) = CStr(dataTable(row)(0)) & " " & CStr(dataTable(row)(1))
                    ' The period is the first day of the month built from the year in column 3 and
                    ' the month in column 4. A value outside the calendar throws, which the Catch
                    ' below reports, leaving myDataSet holding only the rows added so far.
                    newRow(3) = New Date(CInt(dataTable(row)(3)), CInt(dataTable(row)(4)), 1)
                    newRow(4) = CDec(dataTable(row)(5))
                End If
            Next

        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
        End Try
    End Sub

    Private Sub ucRptCenterIncomeMultiSet_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            ' Returns after passing the flag, so the date limits and the filter handler are not
            ' set up a second time.
            If IsRedo Then
                Me.ucSegmentFilterCtrl.IsRedo = Me.IsRedo
                Exit Sub
            End If

            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            ' Column 0 of the first row feeds dteMaxJourDate and column 1 feeds dteMaxJourDateLY.
            Dim data As DataTable = dal.ucRptBusinessLogicOnLoaded_1

            Try
                ' With no rows, the current-year bound falls back to the start of the current
                ' year. A value that can't be converted takes the same path through the Catch.
                If data.Rows.Count = 0 Then
                    dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                Else
                    dteMaxJourDate = data(0)(0)
                End If
            Catch
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try
            Try
                ' With no rows or a null in column 1, the previous-year option is disabled. If the
                ' check itself throws, the Catch gives the same result.
                If data.Rows.Count <> 0 And Not IsDBNull(data(0)(1)) Then
                    dteMaxJourDateLY = data(0)(1)
                Else
                    Me.optPreviousYear.IsEnabled = False
                End If
            Catch
                Me.optPreviousYear.IsEnabled = False
            End Try
        Catch ex As Exception
            ' If the query fails outright, both bounds fall back to the settings values.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        End Try
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        End If
        ' A previous-year bound earlier than the previous year's start is replaced by that year's
        ' end, not by its start.
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        End If

        ' On first show neither option is checked, so the current year is chosen and lower levels
        ' are included by default.
        If Not Me.optCurrentYear.IsChecked And Not Me.optPreviousYear.IsChecked Then
            Me.optCurrentYear.IsChecked = True
            Me.chkIncLower.IsChecked = True
        End If
        ' From here on, every filter change in the segment control reruns LoadQuery through
        ' FilterSelectionChangeEvent.
        Me.ucSegmentFilterCtrl.myDataSet = myDataSet
        Me.ucSegmentFilterCtrl.strGLNumber = "Account"
        AddHandler Me.ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub

    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
        LoadQuery()
        ' Needed because LoadQuery replaced myDataSet with a new instance.
        Me.ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        If Not Me.IsLoading Then
            Try
                Me.IsLoading = True
                LoadQuery()
                ' The filter control gets the new dataset before the empty check, and the check
                ' reads table 0 after that call.
                Me.ucSegmentFilterCtrl.DatesetFilterData(myDataSet)
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    ' An empty result goes through the error dialog below, and Finally clears
                    ' IsLoading.
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The layout file is read from the application's startup folder. No data is
                ' attached here; it comes later through aReport_LocateDataSource.
                Dim frpt As New IO.FileInfo(System.Windows.Forms.Application.StartupPath & "\arCenterIncomeMulti.rdlx")
                Dim report As GrapeCity.ActiveReports.PageReport = New GrapeCity.ActiveReports.PageReport(frpt)
                aReport = New GrapeCity.ActiveReports.Document.PageDocument(report)
                Dim Value2 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                Value2.Value = Settings.mSysVariables.PL_CurrentCompanyName
                aReport.Parameters("CoName").Values.Add(Value2)
                Dim Value2b As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                Value2b.Value = Me.dtpAsAt.DateTime
                aReport.Parameters("AsAt").Values.Add(Value2b)
                Dim Value3 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                Value3.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.Parameters("DecimalPlaces").Values.Add(Value3)
                Dim Value4 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                Value4.Value = mSystemVariables.PL_ReportFooter
                aReport.Parameters("Footer").Values.Add(Value4)
                Dim Value5 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                ' Wrapping is on for the on-screen document; LoadReportToExport sets it off for
                ' the export copy.
                Value5.Value = True
                aReport.Parameters("IsTextWrap").Values.Add(Value5)
                'End: Set Parameter Values

                Me.LoadReportToExport()

                ' The viewer gets this control as both its user control and its parent, and shows
                ' its GrapeCity host while the other host stays collapsed.
                If Not IsRedo Then
                    Dim frm As New RptReportViewer(aReport, IsIncomeMulti)
                    frm.objUserControl = Me
                    frm.objParentForm = Me
                    frm.wfhReportViewer.Visibility = Windows.Visibility.Collapsed
                    frm.wfhGrapeCityReportViewer.Visibility = Windows.Visibility.Visible
                    frm.strReportFilterName = strProfitCenterIncomeMultiPeriod
                    frm.Title = "Profit Center Income (Multi-Period)"
                    frm.vvGrapeCityReport.LoadDocument(aReport)
                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, frm)
                    frm.Show()
                    ' When the viewer closes, RptReportViewerClosed marks Result False and closes
                    ' this control.
                    AddHandler frm.Closed, AddressOf RptReportViewerClosed
                End If
                If Not IsNothing(Me) Then
                    Me.Result = True
                    Hide()
                    Me.IsLoading = False
                End If
            Catch ex As Exception
                Dim frm As New DXChildErrorDialog
                frm.Show(ex, False)
                frm.ShowDialog()
            Finally
                ' Runs on both success and failure, so a thrown error never leaves OK permanently
                ' ignored.
                Me.IsLoading = False
            End Try
        End If
    End Sub

    Private Sub aReport_LocateDataSource(sender As Object, args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource, aReportExport.LocateDataSource
        ' Both documents read tblIncome from whichever dataset instance is current, so they
        ' reflect the latest LoadQuery.
        args.Data = myDataSet.Tables("tblIncome")
    End Sub

    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsNothing(Me) Then
            Me.Result = False
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            Me.Result = False
            Hide()
        End If
    End Sub

    ''' <summary>
    ''' The limits are first opened to the system-wide range and then narrowed, so the new minimum
    ''' is never set against the previous year's tighter maximum. The path is then cleared and the
    ''' grid reloaded at the top level.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If Me.optCurrentYear.IsChecked = True Then
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            Me.dtpAsAt.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            Me.dtpAsAt.MaxValue = dteMaxJourDate
            Me.dtpAsAt.EditValue = dteMaxJourDate
            Me.txtLoc.Clear()
            Me.cmdOpen.IsEnabled = True
            Me.RefreshForm()
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If Me.optPreviousYear.IsChecked = True Then
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            ' Same sequence as the current-year handler, bounded by the previous year's start and
            ' dteMaxJourDateLY.
            Me.dtpAsAt.MinValue = Settings.mSysVariables.dteLYStarted
            Me.dtpAsAt.MaxValue = dteMaxJourDateLY
            Me.dtpAsAt.EditValue = dteMaxJourDateLY
            Me.txtLoc.Clear()
            Me.cmdOpen.IsEnabled = True
            Me.RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As RoutedEventArgs)
        ' Reloads the grid at the current path with the new inactive setting.
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles selection: if every row is already selected, all are unselected, otherwise all are
    ''' selected. The filters are then cleared because the selection changed.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs)
        If Me.lvwAccounts.VisibleRowCount = 0 Then
            Exit Sub
        End If
        ' Compares the selection with the count of the bound list, not with the visible rows.
        If Me.lvwAccounts.SelectedItems.Count = (TryCast(Me.lvwAccounts.ItemsSource, List(Of clsGridControlClassCenterIncomeMulti))).Count Then
            Me.lvwAccounts.UnselectAll()
            Me.lvwAccounts.Focus()
        Else
            Me.lvwAccounts.SelectAll()
            Me.lvwAccounts.Focus()
            Me.lvwAccounts.UpdateLayout()
        End If
        GoodToGo()
        ucSegmentFilterCtrl.ClearAllFilter()
    End Sub

    Private Sub lvwAccounts_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)
        ' Double-clicking a row acts like Open, but only while Open is enabled.
        If Me.cmdOpen.IsEnabled Then Me.cmdOpen.RaiseEvent(New RoutedEventArgs(System.Windows.Controls.Primitives.ButtonBase.ClickEvent))
    End Sub

    Private Sub lvwAccounts_SelectedItemChanged(sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs)
        ' Clearing the filters and handing over the current dataset keeps the filter control in
        ' step with the new selection.
        Me.ucSegmentFilterCtrl.ClearAllFilter()
        Me.ucSegmentFilterCtrl.myDataSet = myDataSet
        GoodToGo()
    End Sub

    Private Sub cmdOpen_Click(sender As Object, e As RoutedEventArgs)
        If Me.lvwAccounts.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        If Len(Me.txtLoc.Text) = 0 Then
            ' Only the first selected centre is appended. Example: path "A" with "B" selected
            ' becomes "A\B"; an empty path becomes just "B".
            Me.txtLoc.Text = TryCast(Me.lvwAccounts.SelectedItems(0), clsGridControlClassCenterIncomeMulti).strLevel
        Else
            Me.txtLoc.Text &= "\" & TryCast(Me.lvwAccounts.SelectedItems(0), clsGridControlClassCenterIncomeMulti).strLevel
        End If
        Dim strLocation() As String = Split(Me.txtLoc.Text, "\")
        ' At four parts Open is disabled, because RefreshForm assigns at most four levels.
        If strLocation.Length = 4 Then Me.cmdOpen.IsEnabled = False
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Drops the last part of the path. Example: "A\B\C" becomes "A\B", and a single part becomes
    ''' an empty path at the top level. Open is re-enabled because the path is now shallower.
    ''' </summary>
    Private Sub cmdBack_Click(sender As Object, e As RoutedEventArgs)
        If Not Me.cmdOpen.IsEnabled Then Me.cmdOpen.IsEnabled = True
        Dim strLocation() As String = Split(Me.txtLoc.Text, "\")
        If strLocation.Length = 0 Then
            Me.txtLoc.Clear()
        ElseIf strLocation.Length = 1 Then
            Me.txtLoc.Clear()
        ElseIf strLocation.Length = 2 Then
            Me.txtLoc.Text = strLocation(0)
        ElseIf strLocation.Length = 3 Then
            Me.txtLoc.Text = strLocation(0) & "\" & strLocation(1)
        ElseIf strLocation.Length = 4 Then
            Me.txtLoc.Text = strLocation(0) & "\" & strLocation(1) & "\" & strLocation(2)
        End If
        Me.RefreshForm()
    End Sub

    Private Sub chkIncLower_CheckedChanged(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub dtpAsAt_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds the export document from scratch on each call, with the same parameters as the
    ''' on-screen one except that wrapping is off. It hides the page-number item and the named
    ''' header and footer items, and lets every text box grow.
    ''' </summary>
    Public Sub LoadReportToExport()
        reportPageCount = 0 'The following Reports need to be reset every time otherwise they will not reload correctly.
        Dim frpt2 As New IO.FileInfo(System.Windows.Forms.Application.StartupPath & "\arCenterIncomeMulti.rdlx")
        Dim report2 As GrapeCity.ActiveReports.PageReport = New GrapeCity.ActiveReports.PageReport(frpt2)
        aReportExport = New GrapeCity.ActiveReports.Document.PageDocument(report2)
        Dim Value2b As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        Value2b.Value = Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.Parameters("CoName").Values.Add(Value2b)
        Dim Value2a As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        Value2a.Value = Me.dtpAsAt.DateTime
        aReportExport.Parameters("AsAt").Values.Add(Value2a)
        Dim Value2 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        Value2.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.Parameters("DecimalPlaces").Values.Add(Value2)
        Dim Value3 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        Value3.Value = mSystemVariables.PL_ReportFooter
        aReportExport.Parameters("Footer").Values.Add(Value3)
        Dim Value4 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        Value4.Value = False
        aReportExport.Parameters("IsTextWrap").Values.Add(Value4)
        DirectCast(Me.aReportExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("PageNofM1").Visibility.Hidden = True
        DirectCast(Me.aReportExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("CoName1").Visibility.Hidden = True
        DirectCast(Me.aReportExport.PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("Text6").Visibility.Hidden = True
        DirectCast(Me.aReportExport.PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("Text2").Visibility.Hidden = True
        DirectCast(Me.aReportExport.PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("Text14").Visibility.Hidden = True

        Dim rptItems As New GrapeCity.ActiveReports.PageReportModel.TextBox
        ' Only items directly in each component's ReportItems are visited, and they are matched by
        ' the type name "TextBox".
        For I = 0 To Me.aReportExport.PageReport.Report.Components.Count - 1
            For J As Integer = 0 To Me.aReportExport.PageReport.Report.Components(I).ReportItems.Count - 1
                If Me.aReportExport.PageReport.Report.Components(I).ReportItems(J).GetType.Name = "TextBox" Then
                    CType(Me.aReportExport.PageReport.Report.Components(I).ReportItems(J), GrapeCity.ActiveReports.PageReportModel.TextBox).CanGrow = True
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Each call increments the page counter. From the second call on, the company name and Text6
    ''' header items are also hidden, while the page number and the two footer items are hidden on
    ''' every call. The sender must be a PageDocument.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            DirectCast(TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("CoName1").Visibility.Hidden = True
            DirectCast(TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("Text6").Visibility.Hidden = True
        End If
        DirectCast(TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageHeader, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("PageNofM1").Visibility.Hidden = True
        DirectCast(TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("Text2").Visibility.Hidden = True
        DirectCast(TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageFooter, GrapeCity.ActiveReports.PageReportModel.ReportComponentContainer).ReportItems("Text14").Visibility.Hidden = True
    End Sub
End Class
End Namespace
