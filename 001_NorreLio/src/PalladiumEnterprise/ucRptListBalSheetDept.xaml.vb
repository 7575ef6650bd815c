Imports System.Windows
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptListBalSheetDept
    Inherits Window

    ''' <summary>
    ''' Upper bound and default value of the as-at picker for the current-year option; set on load
    ''' from column 0 of the max-date query and never left earlier than dteCurrentYearBegan.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts as the configured end of last year and is replaced on load by column 1 of the
    ''' max-date query; the previous-year option uses it as the picker maximum and default.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Defaults to the day before last year started, i.e. the final day of the year before last
    ''' year; replaced on load by column 2 of the max-date query.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' On-screen report; LoadQuery creates a new one on every run and OK fills its parameters and
    ''' shows it.
    ''' </summary>
    Public aReport As arBalSheetDept
    ''' <summary>
    ''' Report data; LoadQuery replaces it with a new instance on every run, so the segment filter
    ''' control must be handed the current reference again afterwards.
    ''' </summary>
    Dim myDataSet As New dsBalSheetDept
    ''' <summary>
    ''' Year id passed to every report query; cboHistoryYear_SelectedIndexChanged sets it from the
    ''' chosen history year.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Rate last looked up for the selected currency; btnExchange_Click puts it back into
    ''' nudExchange after a manual edit.
    ''' </summary>
    Dim decRate As Decimal = 1
    ''' <summary>
    ''' When True, loading skips filling the lists and OK builds the report without opening a new
    ''' viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Friend WithEvents lvwGLSecurity As System.Windows.Forms.ListView
    Private objDal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Custom account-class labels in the order LoadListData returns them; LoadQuery indexes it
    ''' with the class number from the heading query.
    ''' </summary>
    Dim lstAccountClass As List(Of String)
    ''' <summary>
    ''' True only after cmdSelectAll_Click selected every row; any later selection change clears it.
    ''' While True, the whole ItemsSource is used instead of SelectedItems.
    ''' </summary>
    Dim blnSelectAllDepartment As Boolean = False
    ''' <summary>
    ''' Pages started in the current export run; RemovePageHeader uses it to keep the header on the
    ''' first page only.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Public aReportExport As arBalSheetDept
    ''' <summary>
    ''' Re-entry guard for OK_Button_OnClick, so a second click or double-click while a report is
    ''' being built does nothing.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True after OK built the report, False after Cancel or after the viewer closes.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' Set when LoadQuery catches an error, so OK stops instead of building a report from partial
    ''' data.
    ''' </summary>
    Private blnLoadQueryFailed As Boolean = False
    ''' <summary>
    ''' Prepares the dialog: data access object, class labels, department list, date limits per year
    ''' option and currency lists, then wires the segment filter control.
    ''' </summary>
    Private Sub UcRptListBalSheetDept_OnLoaded(sender As Object, e As RoutedEventArgs)
        Try
            ' The data access object is created lazily here and in every other handler that
            ' queries, because any of them may run first.
            If objDal Is Nothing Then
                objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            'Load customlabels
            FetchAccountClassDB()
            ' In redo mode the lists keep their earlier state; only the filter control is told,
            ' and the date clamping and filter wiring further down are not reached.
            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If
            lvwDepartment.ItemsSource = Nothing
            ' The Unallocated entry with id 0 is always first; OK later treats a department list
            ' of exactly "0" as unallocated only.
            Dim unallocated As New List(Of MyItem)
            Dim deptUnalloc As New MyItem With {.Id = 0, .Name = "Unallocated"}
            unallocated.Add(deptUnalloc)

            Dim tblData As DataTable = objDal.ucRptListDeptOnLoadedBusinessLogic_1()
            For intRowCount = 0 To tblData.Rows.Count - 1
                ' Column 0 of the department query is the numeric id and column 1 the display
                ' name.
                Dim dept As New MyItem With {.Id = CInt(tblData.Rows(intRowCount)(0)), .Name = CStr(tblData.Rows(intRowCount)(1))}
                unallocated.Add(dept)
            Next

            lvwDepartment.ItemsSource = unallocated

            ' OK and the segment filter are enabled only while the grid shows at least one
            ' department row.
            If lvwDepartment.VisibleRowCount > 0 Then
                ucSegmentFilterCtrl.IsEnabled = True
                OK_Button.IsEnabled = True
            Else
                ucSegmentFilterCtrl.IsEnabled = False
                OK_Button.IsEnabled = False
            End If

            ' Max-date query: column 0 is the latest current-year journal date, column 1 last
            ' year's, column 2 the history one. Each is read in its own Try so a bad value only
            ' falls back or disables its own option; with several rows the last row wins.
            Dim tblMaxDate As DataTable = objDal.ucRptBusinessLogicOnLoaded_1()
            For intCtr As Integer = 0 To tblMaxDate.Rows.Count - 1
                Try
                    ' A database null is not Nothing, so it reaches CDate, which throws and lands
                    ' in the Catch that applies the same fallback.
                    If Not IsNothing(tblMaxDate.Rows(intCtr).Item(0)) Then
                        dteMaxJourDate = CDate(tblMaxDate.Rows(intCtr).Item(0))
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                End Try
                Try
                    If Not IsNothing(tblMaxDate.Rows(intCtr).Item(1)) Then
                        dteMaxJourDateLY = CDate(tblMaxDate.Rows(intCtr).Item(1))
                    Else
                        optPreviousYear.IsEnabled = False
                    End If
                Catch
                    optPreviousYear.IsEnabled = False
                End Try
                Try
                    If Not IsNothing(tblMaxDate.Rows(intCtr).Item(2)) Then
                        dteMaxJourDateHist = CDate(tblMaxDate.Rows(intCtr).Item(2))
                    Else
                        optHistoryYear.IsEnabled = False
                    End If
                    ' History years are listed only while the history option is still enabled; any
                    ' failure disables the option and empties the list.
                    If optHistoryYear.IsEnabled Then
                        cboHistoryYear.Items.Clear()
                        Dim tblHistYear As DataTable = objDal.ucRptBusinessLogicOnLoaded_2()
                        For intCtr1 = 0 To tblHistYear.Rows.Count - 1
                            cboHistoryYear.Items.Add(CStr(tblHistYear.Rows(intCtr1).Item(0)))
                        Next
                    End If
                Catch
                    optHistoryYear.IsEnabled = False
                    cboHistoryYear.Items.Clear()
                End Try
            Next

            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            Dim intIndexFound As Integer = 0
            ' Currency query: column 0 is the code, column 1 the name, column 2 a flag for the
            ' default. The two combos are filled in the same order so one index selects the same
            ' currency in both; the last flagged row wins and with none flagged index 0 is chosen.
            Dim tblCurrencies As DataTable = objDal.ucRptBusinessLogicOnLoaded_4()
            For intCtr As Integer = 0 To tblCurrencies.Rows.Count - 1
                Dim intNewIndex = cboCurrency.Items.Add(CStr(tblCurrencies.Rows(intCtr).Item(1)))
                cboCurrencyCodes.Items.Add(CStr(tblCurrencies.Rows(intCtr).Item(0)))
                If CBool(tblCurrencies.Rows(intCtr).Item(2)) Then
                    intIndexFound = intNewIndex
                End If
            Next
            cboCurrency.SelectedIndex = intIndexFound
            cboCurrencyCodes.SelectedIndex = intIndexFound

        Catch ex As Exception
            ' Any failure while loading resets all four date fields to the values derived from the
            ' year settings.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                ' The connection state is an enumeration whose Closed value is zero, so any other
                ' state converts to True and the connection is closed.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
        ' Clamps the latest dates so no picker maximum lies before its year start; a too-early
        ' last-year date is replaced by the configured last-year end, not by its start.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        End If
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        End If
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
        End If
        ' Makes sure one year option is always selected when the dialog opens.
        If Not optCurrentYear.IsChecked And Not optPreviousYear.IsChecked And Not optHistoryYear.IsChecked Then
            optCurrentYear.IsChecked = True
        End If

        ' The filter control works on the current dataset and GL number column; its ExecuteMethod
        ' event re-runs LoadQuery through FilterSelectionChangeEvent.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf Me.FilterSelectionChangeEvent
    End Sub

    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
        ' LoadQuery swaps in a new dataset, so the control's reference is refreshed afterwards or
        ' it would keep filtering the old one.
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Rebuilds the label list from scratch on every call; the position of each label is the class
    ''' number LoadQuery looks up. The function returns nothing that callers use.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            lstAccountClass = New List(Of String)
            Dim tbd As DataTable = objDal.LoadListData()
            If tbd.Rows.Count > 0 Then
                For Each row As DataRow In tbd.Rows
                    lstAccountClass.Add(CStr(row("strCustomLabel")))
                Next
            End If
        Catch ex As Exception
            Dim wndwErr As New DXChildErrorDialog
            wndwErr.Show(ex, False)
            wndwErr.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Appends the three string columns of the segment query to tblSubAcctDetails of the current
    ''' dataset. OK runs it after LoadQuery, because LoadQuery replaces myDataSet and would drop
    ''' these rows.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If objDal Is Nothing Then
                objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            Dim tbd As DataTable = objDal.ucRptLoadQuerySegmentData()
            For intRowCount = 0 To tbd.Rows.Count - 1
                Dim rowData As DataRow
                rowData = myDataSet.tblSubAcctDetails.Rows.Add()
                rowData(0) = CStr(tbd.Rows(intRowCount).Item(0))
                rowData(1) = CStr(tbd.Rows(intRowCount).Item(1))
                rowData(2) = CStr(tbd.Rows(intRowCount).Item(2))
            Next
        Catch ex As Exception
            Dim wndwErr As New DXChildErrorDialog
            wndwErr.Show(ex, False)
            wndwErr.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    'loading of data into reports
    Private Sub LoadQuery()
        ' Builds tblBalSheet in steps: heading rows per GL number and sub-account, then
        ' departmental and non-departmental amounts from four more queries, then removal of
        ' all-zero rows and a subtotal pass over group code 2 runs. Amounts are divided by the
        ' exchange rate, e.g. 1000 at rate 2 becomes 500.
        blnLoadQueryFailed = False
        Try
            If objDal Is Nothing Then
                objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            ' Fresh report and dataset per run, so repeated runs (OK, filter changes) do not pile
            ' up rows.
            aReport = New arBalSheetDept

            myDataSet = New dsBalSheetDept

            Dim lstDept As New List(Of MyItem)
            Dim strListDepartmentIDName As String = ""
            ' Builds the comma-separated id list passed to the queries, e.g. Unallocated and
            ' department 3 give "0, 3"; Remove drops the trailing comma and space.
            If blnSelectAllDepartment Then
                For Each item As MyItem In lvwDepartment.ItemsSource
                    lstDept.Add(item)
                    strListDepartmentIDName += CStr(item.Id) + ", "
                Next
                strListDepartmentIDName = strListDepartmentIDName.Trim.Remove(strListDepartmentIDName.Length - 2)
            Else
                For Each item As MyItem In lvwDepartment.SelectedItems
                    lstDept.Add(item)
                    strListDepartmentIDName += CStr(item.Id) + ", "
                Next
                strListDepartmentIDName = strListDepartmentIDName.Trim.Remove(strListDepartmentIDName.Length - 2)
            End If

            ' Heading columns: 0 GL number, 1 description, 2 type, 3 group code, 4 balance, 5
            ' total balance, 6 class number, 7 sub-account id. Column 5 of the row starts at zero
            ' and is filled by the sub-account step; columns 9 and 10 are the subtotal flag and
            ' amount filled at the end.
            Dim tblBalSheetHeading As DataTable = objDal.ucRptListBalSheetDeptLoadQuery_1(CBool(optCurrentYear.IsChecked), CBool(optPreviousYear.IsChecked), CBool(optHistoryYear.IsChecked), strListDepartmentIDName, uidYearID)
            For intRowCount = 0 To tblBalSheetHeading.Rows.Count - 1

                Dim rowData As DataRow = myDataSet.tblBalSheet.Rows.Add
                rowData(0) = CStr(tblBalSheetHeading.Rows(intRowCount).Item(0))
                rowData(1) = CStr(tblBalSheetHeading.Rows(intRowCount).Item(1))
                rowData(2) = CInt(tblBalSheetHeading.Rows(intRowCount).Item(2))
                rowData(3) = CInt(tblBalSheetHeading.Rows(intRowCount).Item(3))
                rowData(4) = CDec(tblBalSheetHeading.Rows(intRowCount).Item(4)) / nudExchange.Value
                rowData(5) = CDec(0.0)
                rowData(6) = CDec(tblBalSheetHeading.Rows(intRowCount).Item(5)) / nudExchange.Value
                ' The class number picks the label by position in lstAccountClass; a number
                ' outside the list throws and ends the run through the Catch.
                rowData(7) = lstAccountClass(CInt(tblBalSheetHeading.Rows(intRowCount).Item(6)))
                rowData(8) = CInt(tblBalSheetHeading.Rows(intRowCount).Item(6))
                rowData(9) = 0
                rowData(10) = CDec(0.0)
                rowData(11) = CStr(tblBalSheetHeading.Rows(intRowCount).Item(0))
                ' A missing sub-account id is stored as 0, the value the balance steps below match
                ' for rows without a sub-account.
                If IsDBNull(tblBalSheetHeading.Rows(intRowCount).Item(7)) Then
                    rowData(12) = 0
                Else
                    rowData(12) = CStr(tblBalSheetHeading.Rows(intRowCount).Item(7))
                End If
            Next
            ' With no heading rows the dataset stays empty, and OK then reports the blank report
            ' as no data found.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            ' Legend entries 3 and 4 supply the two GL number ranges passed to the balance
            ' queries.
            Dim myClAcctLegendCA = New clAcctLegend(False, Nothing)
            Dim clAcctLegendCA As clAccountLegend = myClAcctLegendCA(3)
            Dim myClAcctLegendFA = New clAcctLegend(False, Nothing)
            Dim clAcctLegendFA As clAccountLegend = myClAcctLegendFA(4)
            'Load accounts which are not departmental
            Dim tblBalSheetBalanceNotDept As DataTable = objDal.ucRptListBalSheetDeptLoadQuery_2(CBool(optCurrentYear.IsChecked), CBool(optPreviousYear.IsChecked),
                                                                                        CBool(optHistoryYear.IsChecked), dtpAsAt.DateTime, uidYearID, clAcctLegendCA.GLNumberFrom, clAcctLegendCA.GLNumberTo,
                                                                                        clAcctLegendFA.GLNumberFrom, clAcctLegendFA.GLNumberTo)
            Dim strGLNumberBalSheet As String
            Dim decBalSheetTotal As Decimal
            ' Only the branch for the checked year option runs; all three compute BOP + CR - (DR +
            ' EOP), e.g. 100 + 30 - (20 + 10) = 100.
            For intRowCount = 0 To tblBalSheetBalanceNotDept.Rows.Count - 1
                If CBool(optCurrentYear.IsChecked) = True Then
                    Dim decBOP As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(1)) / nudExchange.Value
                    Dim decDR As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(2)) / nudExchange.Value
                    Dim decCR As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(3)) / nudExchange.Value
                    Dim decEOP As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(4)) / nudExchange.Value
                    strGLNumberBalSheet = CStr(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(0))
                    decBalSheetTotal = decBOP + decCR - (decDR + decEOP)
                ElseIf CBool(optPreviousYear.IsChecked) = True Then
                    Dim decBOPLY As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(1)) / nudExchange.Value
                    Dim decDRLY As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(2)) / nudExchange.Value
                    Dim decCRLY As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(3)) / nudExchange.Value
                    Dim decEOPLY As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(4)) / nudExchange.Value
                    strGLNumberBalSheet = CStr(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(0))
                    decBalSheetTotal = decBOPLY + decCRLY - (decDRLY + decEOPLY)
                ElseIf CBool(optHistoryYear.IsChecked) = True Then
                    Dim decBOPHist As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(1)) / nudExchange.Value
                    Dim decDRHist As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(2)) / nudExchange.Value
                    Dim decCRHist As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(3)) / nudExchange.Value
                    Dim decEOPHist As Decimal = CDec(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(4)) / nudExchange.Value
                    strGLNumberBalSheet = CStr(tblBalSheetBalanceNotDept.Rows(intRowCount).Item(0))
                    decBalSheetTotal = decBOPHist + decCRHist - (decDRHist + decEOPHist)
                End If
            Next

            ' Departmental query limited to the chosen departments; its columns start at the
            ' opening balance, without a GL number, and use the same formula into decTotal.
            Dim tblBalSheet As DataTable = objDal.ucRptListBalSheetDeptLoadQuery_3(CBool(optCurrentYear.IsChecked), CBool(optPreviousYear.IsChecked),
                                                                              CBool(optHistoryYear.IsChecked), dtpAsAt.DateTime, uidYearID, clAcctLegendCA.GLNumberFrom, clAcctLegendCA.GLNumberTo,
                                                                              clAcctLegendFA.GLNumberFrom, clAcctLegendFA.GLNumberTo, strListDepartmentIDName)
            Dim decTotal As Decimal
            For intRowCount = 0 To tblBalSheet.Rows.Count - 1
                If CBool(optCurrentYear.IsChecked) = True Then
                    Dim decBOP As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(0)) / nudExchange.Value
                    Dim decDR As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(1)) / nudExchange.Value
                    Dim decCR As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(2)) / nudExchange.Value
                    Dim decEOP As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(3)) / nudExchange.Value
                    decTotal = decBOP + decCR - (decDR + decEOP)

                ElseIf CBool(optPreviousYear.IsChecked) = True Then
                    Dim decBOPLY As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(0)) / nudExchange.Value
                    Dim decDRLY As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(1)) / nudExchange.Value
                    Dim decCRLY As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(2)) / nudExchange.Value
                    Dim decEOPLY As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(3)) / nudExchange.Value
                    decTotal = decBOPLY + decCRLY - (decDRLY + decEOPLY)
                ElseIf CBool(optHistoryYear.IsChecked) = True Then
                    Dim decBOPHist As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(0)) / nudExchange.Value
                    Dim decDRHist As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(1)) / nudExchange.Value
                    Dim decCRHist As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(2)) / nudExchange.Value
                    Dim decEOPHist As Decimal = CDec(tblBalSheet.Rows(intRowCount).Item(3)) / nudExchange.Value
                    decTotal = decBOPHist + decCRHist - (decDRHist + decEOPHist)
                End If
            Next
            ' Balance query: column 0 GL number, column 1 amount, column 2 sub-account id. The
            ' amount is added to the total balance of every row with the same GL number and
            ' sub-account id.
            Dim tblBalSheetBalance As DataTable = objDal.ucRptListBalSheetDeptLoadQuery_4(CBool(optCurrentYear.IsChecked), CBool(optPreviousYear.IsChecked),
                                                                                       CBool(optHistoryYear.IsChecked), dtpAsAt.DateTime, uidYearID)
            Dim sngBalanceValue As Decimal
            Dim strGLNumber As String
            Dim intSubAccTotal As Integer
            For intRowCount = 0 To tblBalSheetBalance.Rows.Count - 1
                sngBalanceValue = CDec(tblBalSheetBalance.Rows(intRowCount).Item(1)) / nudExchange.Value
                Dim strGLNumberAmount = CStr(tblBalSheetBalance.Rows(intRowCount).Item(0))
                intSubAccTotal = CInt(tblBalSheetBalance.Rows(intRowCount).Item(2))
                For Each row As DataRow In myDataSet.tblBalSheet.Rows
                    If CStr(row.Item(0)) = strGLNumberAmount And CInt(row.Item(12)) = intSubAccTotal Then
                        row.Item(6) = CDec(row.Item(6)) + sngBalanceValue
                    ElseIf CStr(row.Item(0)) = strGLNumberBalSheet And CInt(row.Item(12)) = 0 Then
                        row.Item(6) = decBalSheetTotal
                    End If
                Next
            Next
            ' Sub-account balances for the chosen departments: an id of 0 adds to column 5, any
            ' other id adds to the balance in column 4.
            Dim tblBalSheetSubAccount As DataTable = objDal.ucRptListBalSheetDeptLoadQuery_5(CBool(optCurrentYear.IsChecked), CBool(optPreviousYear.IsChecked),
                                                                                         CBool(optHistoryYear.IsChecked), dtpAsAt.DateTime, uidYearID, strListDepartmentIDName)
            Dim decSubAccBalance As Decimal
            Dim strGLAmount As String
            Dim intSubAccTotals As Integer
            For intRowCount = 0 To tblBalSheetSubAccount.Rows.Count - 1
                strGLAmount = CStr(tblBalSheetSubAccount.Rows(intRowCount).Item(0))
                intSubAccTotals = CInt(tblBalSheetSubAccount.Rows(intRowCount).Item(2))
                decSubAccBalance = CDec(tblBalSheetSubAccount.Rows(intRowCount).Item(1)) / nudExchange.Value
                For Each rows As DataRow In myDataSet.tblBalSheet.Rows
                    If CStr(rows.Item(0)) = strGLAmount And CInt(rows.Item(12)) = intSubAccTotals Then
                        If intSubAccTotals = 0 Then
                            rows.Item(5) = CDec(rows.Item(5)) + decSubAccBalance
                        Else
                            rows.Item(4) = CDec(rows.Item(4)) + decSubAccBalance
                        End If
                    ElseIf CStr(rows.Item(0)) = strGLNumberBalSheet And CInt(rows.Item(12)) = 0 Then
                        rows.Item(4) = decTotal
                    End If
                Next
            Next

            ' Drops rows whose three amount columns are all zero; the loop runs backwards so
            ' RemoveAt does not shift rows not yet visited.
            For intRowCounter = myDataSet.tblBalSheet.Rows.Count - 1 To 0 Step -1
                Dim row = myDataSet.tblBalSheet.Rows(intRowCounter)
                If CDec(row.Item(4)) = 0.0 And CDec(row.Item(5)) = 0.0 And CDec(row.Item(6)) = 0.0 Then
                    myDataSet.tblBalSheet.Rows.RemoveAt(intRowCounter)
                End If
            Next

            ' Subtotal pass: consecutive rows with group code 2 and the same class add up their
            ' balance. When a run ends, the row before gets flag 1 in column 9 and the sum in
            ' column 10, e.g. codes 2, 2, 1 with balances 50 and 70 mark the second row with 120.
            Dim bolConAA As Boolean = False
            Dim intTempAcctClass As Integer = -1
            Dim decSubTotal As Decimal

            For intRowCount = 0 To myDataSet.tblBalSheet.Rows.Count - 1
                Dim rowData As DataRow = myDataSet.tblBalSheet.Rows(intRowCount)
                If intRowCount = 0 Then
                    intTempAcctClass = CInt(rowData.Item(8))
                End If
                ' The run ends at a row whose group code is not 2 or whose class differs from the
                ' previous row; that row then skips the group code 1 branch.
                If bolConAA = True And (CInt(rowData.Item(3)) <> 2 Or intTempAcctClass <> CInt(rowData.Item(8))) Then
                    Dim rowSetSubTotal As DataRow = myDataSet.tblBalSheet.Rows(intRowCount - 1)
                    rowSetSubTotal.Item(9) = 1
                    rowSetSubTotal.Item(10) = decSubTotal
                    bolConAA = False
                    decSubTotal = 0

                ElseIf CInt(rowData.Item(3)) = 1 Then
                    ' A group code 1 row copies its balance into column 10 of the row above it, or
                    ' of itself when it is the first row.
                    myDataSet.tblBalSheet.Rows(CInt(IIf(intRowCount = 0, 0, intRowCount - 1))).Item(10) = CDec(rowData.Item(4))
                End If

                If CInt(rowData.Item(3)) = 2 Then
                    bolConAA = True
                    decSubTotal += CDec(rowData.Item(4))
                End If

                intTempAcctClass = CInt(rowData.Item(8))
            Next

            ' A run reaching the last row is closed here, unless that row already carries the
            ' flag.
            If bolConAA Then
                Dim rowSetSubTotalLast As DataRow = myDataSet.tblBalSheet.Rows(myDataSet.tblBalSheet.Rows.Count - 1)
                If CInt(rowSetSubTotalLast.Item(9)) = 0 Then
                    rowSetSubTotalLast.Item(9) = 1
                    rowSetSubTotalLast.Item(10) = decSubTotal
                End If
            End If
        Catch ex As Exception
            ' Lets OK stop after the error dialog instead of going on with an incomplete dataset.
            blnLoadQueryFailed = True
            Dim wndwErr As New DXChildErrorDialog
            wndwErr.Show(ex, False)
            wndwErr.ShowDialog()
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
    ''' Hides rather than closes, so the caller can still read Result and reuse the window.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) = False Then
            Result = False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Current year: the picker runs from the start of the current year to the latest journal date
    ''' and defaults to that date. The range is first widened to the system limits so the new
    ''' minimum cannot clash with an earlier maximum.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            Me.dtpAsAt.MinValue = Settings.mSysVariables.dteCurrentYearBegan
            Try
                Me.dtpAsAt.MaxValue = dteMaxJourDate
                dtpAsAt.EditValue = dteMaxJourDate
            Catch
                Me.dtpAsAt.MaxValue = Settings.mSysVariables.dteCurrentYearBegan
                dtpAsAt.EditValue = Settings.mSysVariables.dteCurrentYearBegan
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Previous year: the picker runs from last year's start to its latest journal date and
    ''' defaults to that date, after the same widening.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optPreviousYear.IsChecked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            Me.dtpAsAt.MinValue = Settings.mSysVariables.dteLYStarted
            Me.dtpAsAt.MaxValue = dteMaxJourDateLY
            dtpAsAt.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' History year: the picker stays at the system limits until
    ''' cboHistoryYear_SelectedIndexChanged reads the chosen year's range.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked Then
            Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
            Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.IsEnabled = True
            cboHistoryYear.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Any manual selection change cancels select-all and clears the segment filters, which were
    ''' built for the earlier selection.
    ''' </summary>
    Private Sub lvwDepartment_SelectedIndexChanged(sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs)
        blnSelectAllDepartment = False
        If lvwDepartment.VisibleRowCount = 0 Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If

        ucSegmentFilterCtrl.ClearAllFilter()
    End Sub

    ''' <summary>
    ''' Keeps the code combo on the same index as the name combo, looks up that code's rate (1 when
    ''' no row comes back, the last row when several) and locks rate editing for the home currency.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        Try
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            decRate = 1
            If objDal Is Nothing Then
                objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            Dim tblCurrency As DataTable = objDal.ucRptBusinessLogicCurrency_5(Me.cboCurrencyCodes.Text)
            For intCtr As Integer = 0 To tblCurrency.Rows.Count - 1
                decRate = CDec(tblCurrency.Rows(intCtr).Item(0))
            Next

            nudExchange.Value = decRate

            'Modify screen accordingly
            If mSystemVariables.PL_HomeCurrencyCode = Me.cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If
        Catch ex As Exception
            Dim wndwErr As New DXChildErrorDialog
            wndwErr.Show(ex, False)
            wndwErr.ShowDialog()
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
    ''' Restores the rate last looked up for the selected currency.
    ''' </summary>
    Private Sub btnExchange_Click(sender As Object, e As RoutedEventArgs)
        nudExchange.Value = decRate
    End Sub
    ''' <summary>
    ''' The history-year query returns the year id, first and last date; the picker is bound to that
    ''' range and defaults to the last date. An index of -1, set when another year option is chosen,
    ''' does nothing.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                Me.dtpAsAt.MinValue = mSystemVariables.PL_MinDate
                Me.dtpAsAt.MaxValue = mSystemVariables.PL_MaxDate
                If objDal Is Nothing Then
                    objDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                End If
                Dim tblHistoryYear As DataTable = objDal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)
                For intCtr As Integer = 0 To tblHistoryYear.Rows.Count - 1
                    Me.uidYearID = CType(tblHistoryYear.Rows(intCtr).Item(0), Guid)
                    Me.dtpAsAt.MinValue = CDate(tblHistoryYear.Rows(intCtr).Item(1))
                    Me.dtpAsAt.MaxValue = CDate(tblHistoryYear.Rows(intCtr).Item(2))
                    dtpAsAt.EditValue = CDate(tblHistoryYear.Rows(intCtr).Item(2))
                Next
            Catch ex As Exception
                Dim wndwErr As New DXChildErrorDialog
                wndwErr.Show(ex, False)
                wndwErr.ShowDialog()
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
    ''' Builds and shows the report: LoadQuery, segment rows, filter data, department label,
    ''' optional grouping by GL number, report parameters and viewer. IsLoading blocks re-entry and
    ''' the Finally clears it on every path.
    ''' </summary>
    Private Sub OK_Button_OnClick(sender As Object, e As RoutedEventArgs)
        If IsLoading Then Exit Sub
        Try
            IsLoading = True
            LoadQuery()
            If blnLoadQueryFailed Then Exit Sub
            LoadQuerySegmentsData()
            ' The filter control receives the balance table and the whole dataset produced by this
            ' run.
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            ' Department label for the report header, e.g. "0 - Unallocated, 3 - Sales".
            Dim strDepartment As String = ""
            If blnSelectAllDepartment Then
                For Each item As MyItem In lvwDepartment.ItemsSource
                    strDepartment += CStr(item.Id) + " - " + item.Name + ", "
                Next

                strDepartment = strDepartment.Trim.Remove(strDepartment.Length - 2)
            Else
                For Each item As MyItem In lvwDepartment.SelectedItems
                    strDepartment += CStr(item.Id) + " - " + item.Name + ", "
                Next

                strDepartment = strDepartment.Trim.Remove(strDepartment.Length - 2)
            End If

            If myDataSet.Tables(0).Rows.Count = 0 Then
                ' The exception is caught below and shown in the error dialog, so nothing is shown
                ' for an empty result.
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            Dim tblBalSheetData As DataTable = myDataSet.Tables(0)
            Dim dsReport As dsBalSheetDept = myDataSet
            ' Main-account-only mode groups rows by GL number into a new dataset: text and code
            ' fields come from the first row, amounts are summed, and GL number/department pairs
            ' are joined, e.g. "1000/1,1000/2".
            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                dsReport = New dsBalSheetDept
                Dim groupedData = From row In tblBalSheetData Group row By GLNumber = row.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                ' Declared as Object, so the member access in the loop below is late bound.
                Dim groupedResult As Object = (From GLNumberGroup In groupedData Select GLNumberGroup.GLNumber,
                                Description = GLNumberGroup.GLNumberGroup(0).Field(Of String)("Description"),
                                Type = GLNumberGroup.GLNumberGroup(0).Field(Of Integer)("Type"),
                                GroupCode = GLNumberGroup.GLNumberGroup(0).Field(Of Integer)("GroupCode"),
                                Balance = GLNumberGroup.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                BalanceNotDept = GLNumberGroup.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("BalanceNotDept")),
                                TotalBalance = GLNumberGroup.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("TotalBalance")),
                                AccountClass = GLNumberGroup.GLNumberGroup(0).Field(Of String)("AccountClass"),
                                intAccClass = GLNumberGroup.GLNumberGroup(0).Field(Of Integer)("intAccClass"),
                                SubAccBalance = GLNumberGroup.GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("SubAccBalance")),
                                SubAccTotal = GLNumberGroup.GLNumberGroup(0).Field(Of Integer)("SubAccTotal"),
                                GLNumber2 = String.Join(",", (From rowGL In GLNumberGroup.GLNumberGroup Select rowGL.Field(Of String)("GLNumber2") + "/" + rowGL.Field(Of String)("Dept")).ToArray),
                                Dept = String.Join(",", (From rowDept In GLNumberGroup.GLNumberGroup Select rowDept.Field(Of String)("Dept")).ToArray)).ToList

                For intCtr As Integer = 0 To groupedResult.Count - 1
                    Dim dr As DataRow
                    dr = dsReport.tblBalSheet.Rows.Add
                    dr.Item(0) = CStr(groupedResult(intCtr).GLNumber)
                    dr.Item(1) = CStr(groupedResult(intCtr).Description)
                    dr.Item(2) = CInt(groupedResult(intCtr).Type)
                    dr.Item(3) = CInt(groupedResult(intCtr).GroupCode)
                    dr.Item(4) = CDec(groupedResult(intCtr).Balance)
                    dr.Item(5) = CStr(groupedResult(intCtr).BalanceNotDept)
                    dr.Item(6) = CStr(groupedResult(intCtr).TotalBalance)
                    dr.Item(7) = CStr(groupedResult(intCtr).AccountClass)
                    dr.Item(8) = CInt(groupedResult(intCtr).intAccClass)
                    dr.Item(9) = CInt(groupedResult(intCtr).SubAccTotal)
                    dr.Item(10) = CDec(groupedResult(intCtr).SubAccBalance)
                    dr.Item(11) = CStr(groupedResult(intCtr).GLNumber2)
                    dr.Item(12) = CStr(groupedResult(intCtr).Dept)
                Next
            Else
                ' Otherwise column 11 becomes GL number, slash, department, e.g. "1000" and "2"
                ' give "1000/2".
                For intCtr As Integer = 0 To dsReport.tblBalSheet.Rows.Count - 1
                    dsReport.tblBalSheet.Rows(intCtr).Item(11) = CStr(dsReport.tblBalSheet.Rows(intCtr).Item(11) + ("/") + dsReport.tblBalSheet.Rows(intCtr).Item(12))
                Next
            End If

            Dim strListDepartmentID As String = ""
            If blnSelectAllDepartment Then
                For Each item As MyItem In lvwDepartment.ItemsSource
                    strListDepartmentID += CStr(item.Id) + ", "
                Next
                strListDepartmentID = strListDepartmentID.Trim.Remove(strListDepartmentID.Length - 2)
            Else
                For Each item As MyItem In lvwDepartment.SelectedItems
                    strListDepartmentID += CStr(item.Id) + ", "
                Next
                strListDepartmentID = strListDepartmentID.Trim.Remove(strListDepartmentID.Length - 2)
            End If

            ' When only Unallocated is selected, just rows with type below 4 are kept: the view
            ' filter is copied to a new table and paired with a copy of the second table for both
            ' reports.
            If strListDepartmentID = "0" Then '0 is unallocated dept
                Dim dvBalSheet As DataView = dsReport.tblBalSheet.DefaultView
                dvBalSheet.RowFilter = "Type < 4"
                Dim dt As DataTable = dvBalSheet.ToTable()
                Dim tblBalSheet1 As DataTable = dt.Copy
                Dim tblBalSheet2 As DataTable = dsReport.Tables(1).Copy
                Dim dsBalSheet As New DataSet
                dsBalSheet.Tables.Add(tblBalSheet1)
                dsBalSheet.Tables.Add(tblBalSheet2)
                aReport.DsBalSheetDept1.Merge(dsBalSheet)
                LoadReportToExport(dsBalSheet, strDepartment)
            Else
                aReport.DsBalSheetDept1.Merge(dsReport)
                LoadReportToExport(dsReport, strDepartment)
            End If

            ' Parameters of the on-screen report; the currency note appears only for a foreign
            ' currency, e.g. "[Euro (ROE: 1.2)]".
            aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReport.AsAt.Value = CStr(dtpAsAt.DateTime)
            aReport.Department.Value = strDepartment
            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter
            If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                Me.aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
            End If

            ' Redo mode builds the data and parameters but opens no viewer; otherwise closing the
            ' viewer closes this dialog through RptReportViewerClosed.
            If IsRedo = False Then
                Dim rptViewer As New RptReportViewer(Nothing)
                rptViewer.objUserControl = Me
                rptViewer.objParentForm = Me
                rptViewer.WindowState = WindowState.Normal
                rptViewer.strReportFilterName = Common.strDepartmentalBalanceSheet
                rptViewer.btnRedo.Visibility = Windows.Visibility.Visible
                rptViewer.Title = "Departmental Balance Sheet"
                rptViewer.vvReport.LoadDocument(Me.aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, rptViewer)
                rptViewer.Show()
                AddHandler rptViewer.Closed, AddressOf Me.RptReportViewerClosed
            End If
            If IsNothing(Me) Then Exit Sub
            Result = True
            Me.Hide()
            IsLoading = False
        Catch ex As Exception
            Dim wndwErr As New DXChildErrorDialog
            wndwErr.Show(ex, False)
            wndwErr.ShowDialog()
        Finally
            Try
                IsLoading = False
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Ends the dialog when the report viewer closes, with Result set to False.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If IsNothing(Me) = False Then
            Result = False
            Me.Close()
        End If
    End Sub

    Private Sub dtpAsAt_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrency_SelectedIndexChanged_1(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Toggles selection: if every visible row is already selected all are cleared, otherwise all
    ''' are selected and select-all is recorded; e.g. 3 of 3 selected clears, 2 of 3 selects all.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        ucSegmentFilterCtrl.ClearAllFilter()

        If lvwDepartment.VisibleRowCount = 0 Then
            Exit Sub
        End If

        Dim blnSelectAll As Boolean = lvwDepartment.SelectedItems.Count <> lvwDepartment.VisibleRowCount
        If blnSelectAll = False Then
            lvwDepartment.UnselectAll()
            lvwDepartment.Focus()
            blnSelectAllDepartment = False
        Else
            lvwDepartment.SelectAll()
            blnSelectAllDepartment = True
            lvwDepartment.UpdateLayout()
            lvwDepartment.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds a second report from the given dataset for export, with the same parameters as the
    ''' on-screen one. The second parameter holds the department label text. Every text box and
    ''' label is set to word wrap, matched by type name.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet, ByVal intListDepartmentIDName As String)
        ' Reset so page counting in RemovePageHeader starts again for this run.
        reportPageCount = 0
        aReportExport = New arBalSheetDept

        aReportExport.DsBalSheetDept1.Merge(dataSet)

        aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.AsAt.Value = CStr(dtpAsAt.DateTime)
        aReportExport.Department.Value = intListDepartmentIDName
        aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
        End If
        Dim txtGLNumber As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Dim lblDeptID As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()
        For aintIndex As Integer = 0 To CInt(aReportExport.Sections.Count) - 1
            For aintControlCtr As Integer = 0 To aReportExport.Sections(aintIndex).Controls.Count - 1
                If (aReportExport.Sections(aintIndex).Controls(aintControlCtr)).[GetType]().Name = "TextBox" Then
                    CType(aReportExport.Sections(aintIndex).Controls(aintControlCtr), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If

                If (aReportExport.Sections(aintIndex).Controls(aintControlCtr)).[GetType]().Name = "Label" Then
                    CType(aReportExport.Sections(aintIndex).Controls(aintControlCtr), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next
        Next
        ' The handler is attached before Run so it fires for every page generated.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Runs at the start of each export page: Section2 shows only on the first page, while Section5
    ''' and the ReportInfo1 control in Section2 are hidden on every page.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arBalSheetDept).Sections("Section2").Visible = False
        End If
        TryCast(sender, arBalSheetDept).Sections("Section5").Visible = False
        TryCast(sender, arBalSheetDept).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' A double-click on a department row acts like OK, but only while OK is enabled.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
        If OK_Button.IsEnabled Then
            OK_Button_OnClick(sender, e)
        End If
    End Sub
End Class
End Namespace
