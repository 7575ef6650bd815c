' Collects the options for a departmental income sheet and turns them into report data. The
' options are the year (current, previous or a history year), the date range, the departments, and
' the currency and exchange rate. Loading fills the department list, with an "Unallocated" entry
' first, and sets the date bounds and the currency lists. OK then fills the shared balance data
' set in this order: balance query, segment rows, segment filtering, profit labels, optional
' merging by GL number. It then builds an export copy and a display copy of the report and opens a
' viewer. The segment filter control calls back into the window to rerun the balance query
' whenever its selection changes.
Option Explicit On

Imports DevExpress.Xpf.Editors
Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports Palladium.DAL
Imports DevExpress.Xpf.Grid
Imports System.Windows
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptListIncomeDept
    Inherits System.Windows.Window

    ''' <summary>
    ''' Upper bound for the current-year date pickers. Loading reads it from the data layer and
    ''' falls back to the start of the current year when the value is missing or cannot be
    ''' converted.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Upper bound for the previous-year pickers. It starts at the end of last year and is replaced
    ''' by the loaded value when one exists.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Lower bound of the history range: one year before the start of last year.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Upper bound of the history range: the day before last year starts.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

    ''' <summary>
    ''' Year identifier passed to both balance queries. Only selecting a history year sets it, from
    ''' the first column of that year's row.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Last exchange rate fetched for the chosen currency, or 1 when none is found. The exchange
    ''' button restores the rate box to this value.
    ''' </summary>
    Dim decRate As Decimal = 1
    ''' <summary>
    ''' Report shown in the viewer. Each balance query creates a new one.
    ''' </summary>
    Public aReport As arIncomeDept
    ''' <summary>
    ''' Balance data set shared with the segment filter control. Each balance query replaces it, so
    ''' the control must be handed the new reference afterwards.
    ''' </summary>
    Dim myDataSet As New dsBalSheet
    ''' <summary>
    ''' When set, loading skips every data fetch and only passes the flag to the segment control,
    ''' and OK does not open another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Private dal As DAL
    ''' <summary>
    ''' Report caption texts for the four profit lines. The naming-convention fetch fills them from
    ''' the last row it reads.
    ''' </summary>
    Private strProfitAfterTax As String = ""
    Private strProfitBeforeTax As String = ""
    Private strGrossProfit As String = ""
    Private strOperatingProfit As String = ""
    ''' <summary>
    ''' Account class labels, indexed directly by the class number in the balance rows. List order
    ''' must therefore match class numbers: a class-35 row needs at least 36 entries, or the lookup
    ''' throws.
    ''' </summary>
    Dim lstAccountClass As List(Of String)

    ''' <summary>
    ''' Set by the select-all button and cleared by any manual selection change. When it is set,
    ''' every department in the list is used instead of only the selected rows.
    ''' </summary>
    Public blnSelectAllDepartment As Boolean = False
    ''' <summary>
    ''' Page counter for the export report. It is reset before each run so that only the first page
    ''' keeps its header.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Loads the department list, the year availability, the date bounds and the currencies, then
    ''' clamps the dates and links the segment filter callback. A failure anywhere in the main block
    ''' resets all four date fields to their defaults from the system variables.
    ''' </summary>
    Private Sub UcRptListIncomeDept_OnLoaded(sender As Object, e As RoutedEventArgs)
        Try
            ' Every entry point creates the data layer lazily, so handlers that run before or
            ' without a full load still have one.
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)

            ' A redo reuses the controls as the earlier run left them, so nothing is fetched
            ' again.
            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If
            Call FetchAccountClassDB()

            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwDepartment.ItemsSource = Nothing
            Dim lstDepartment As New List(Of MyItem)

            ' The "Unallocated" entry, with Id 0, always heads the list, so the department Id list
            ' sent to the queries can include 0.
            Dim unAllocateItem As New MyItem()
            unAllocateItem.Id = 0
            unAllocateItem.Name = "Unallocated"
            lstDepartment.Add(unAllocateItem)

            Dim dtDepartment = dal.ucRptListDeptOnLoadedBusinessLogic_1()

            ' Column 0 holds the department Id and column 1 its name.
            For intCounter As Integer = 0 To dtDepartment.Rows.Count - 1
                Dim methodID As New MyItem()
                methodID.Id = dtDepartment.Rows(intCounter)(0)
                methodID.Name = dtDepartment.Rows(intCounter)(1)
                lstDepartment.Add(methodID)
            Next
            lvwDepartment.ItemsSource = lstDepartment
            If lvwDepartment.VisibleRowCount > 0 Then
                ucSegmentFilterCtrl.IsEnabled = True
                OK_Button.IsEnabled = True
            Else
                ucSegmentFilterCtrl.IsEnabled = False
                OK_Button.IsEnabled = False
            End If

            ' Each row overwrites the three date bounds, so the last row wins. A DBNull passes the
            ' IsNothing test, but CDate then throws on it, so the Catch handles that case the same
            ' way as a missing value.
            Dim dt = dal.ucRptBusinessLogicOnLoaded_1()

            For i As Integer = 0 To dt.Rows.Count - 1
                Try
                    If Not IsNothing(dt.Rows(i)(0)) Then
                        dteMaxJourDate = CDate(dt.Rows(i)(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End Try
                Try
                    ' Without a previous-year date, the previous-year option is disabled and its
                    ' bound keeps the end-of-last-year default.
                    If Not IsNothing(dt.Rows(i)(1)) Then
                        dteMaxJourDateLY = CDate(dt.Rows(i)(1))
                    Else
                        optPreviousYear.IsEnabled = False
                    End If
                Catch
                    optPreviousYear.IsEnabled = False
                End Try
                Try
                    If Not IsNothing(dt.Rows(i)(2)) Then
                        dteMaxJourDateHist = CDate(dt.Rows(i)(2))
                    Else
                        optHistoryYear.IsEnabled = False
                    End If

                    ' History years are listed only while the history option is still enabled. Any
                    ' failure clears the list and disables the option.
                    If optHistoryYear.IsEnabled Then
                        cboHistoryYear.Items.Clear()
                        Dim dtHistoryYear = dal.ucRptBusinessLogicOnLoaded_2()
                        For intCounter As Integer = 0 To dtHistoryYear.Rows.Count - 1
                            cboHistoryYear.Items.Add(CStr(dtHistoryYear.Rows(intCounter)(0)))
                        Next
                    End If
                Catch
                    optHistoryYear.IsEnabled = False
                    cboHistoryYear.Items.Clear()
                End Try
            Next

            ' The two currency combos are parallel lists: names from column 1 and codes from
            ' column 0, at the same index. The last row flagged true in column 2 becomes the
            ' selection, and index 0 is used when no row is flagged.
            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            Dim intIndex As Integer = 0
            Dim dtCurrency = dal.ucRptBusinessLogicOnLoaded_4()

            For intCounter As Integer = 0 To dtCurrency.Rows.Count - 1
                Dim intCurrency As Integer = cboCurrency.Items.Add(CStr(dtCurrency.Rows(intCounter)(1)))
                cboCurrencyCodes.Items.Add(CStr(dtCurrency.Rows(intCounter)(0)))
                If CBool(dtCurrency.Rows(intCounter)(2)) Then intIndex = intCurrency
            Next
            cboCurrency.SelectedIndex = intIndex
            cboCurrencyCodes.SelectedIndex = intIndex
        Catch ex As Exception
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try

        ' Clamps bounds that fall before their period. A previous-year bound earlier than the
        ' start of last year is replaced by the end of last year, not the start. A history bound
        ' earlier than one year before last year's start becomes the day before last year's start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted) Then
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        End If

        ' Makes sure one year option is checked, so a date range always applies.
        If Not optCurrentYear.IsChecked And Not optPreviousYear.IsChecked And Not optHistoryYear.IsChecked Then optCurrentYear.IsChecked = True

        ' The control gets the empty data set and the GL number column name before any query has
        ' run.
        Me.ucSegmentFilterCtrl.myDataSet = myDataSet
        Me.ucSegmentFilterCtrl.strGLNumber = "GLNumber"

        AddHandler Me.ucSegmentFilterCtrl.ExecuteMethod, New EventHandler(AddressOf FilterSelectionChangeEvent)
    End Sub

    ''' <summary>
    ''' Fills the account class label list from the strCustomLabel column, in row order. On failure
    ''' the error dialog is shown and the list keeps whatever was added before the error.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            lstAccountClass = New List(Of String)

            Dim dtAcct = dal.LoadListData()
            If dtAcct.Rows.Count > 0 Then
                For Each row As DataRow In dtAcct.Rows
                    lstAccountClass.Add(CStr(row("strCustomLabel")))
                Next
            End If

        Catch ex As Exception
            Dim Errdlg As New DXChildErrorDialog()
            Errdlg.Show(ex, False)
            Errdlg.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Reads the four profit captions, with the last row winning. Errors are not caught here, so
    ''' they reach the OK handler's dialog.
    ''' </summary>
    Private Sub FetchNamingConvention()
        Dim dt As New DataTable
        If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
        dt = dal.ucRptFetchNamingConvention()

        If dt.Rows.Count > 0 Then
            For intCounter = 0 To dt.Rows.Count - 1
                strProfitAfterTax = CStr(dt.Rows(intCounter)("strRptProfitAfterTaxLabel"))
                strProfitBeforeTax = CStr(dt.Rows(intCounter)("strRptProfitBeforeTaxLabel"))
                strGrossProfit = CStr(dt.Rows(intCounter)("strRptGrossProfitLabel"))
                strOperatingProfit = CStr(dt.Rows(intCounter)("strRptOperatingProfitLabel"))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends segment rows to the sub-account table of the current data set. It must run after the
    ''' balance query, which replaces the data set; otherwise the rows would go into the previous
    ''' one.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()

        Try
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
            Dim dtProductGroup = dal.ucRptLoadQuerySegmentData()

            For intCounter As Integer = 0 To dtProductGroup.Rows.Count - 1
                Dim mySubAcctRow As DataRow
                mySubAcctRow = myDataSet.tblSubAcctDetails.Rows.Add()
                mySubAcctRow(0) = CStr(dtProductGroup.Rows(intCounter)(0))
                mySubAcctRow(1) = CStr(dtProductGroup.Rows(intCounter)(1))
                mySubAcctRow(2) = CInt(dtProductGroup.Rows(intCounter)(2))
            Next
        Catch ex As Exception
            Dim Errdlg As New DXChildErrorDialog()
            Errdlg.Show(ex, False)
            Errdlg.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Builds the balance rows in four passes. The first query lists the accounts. The second query
    ''' adds each amount converted by the exchange rate, totalling them in six buckets. Zero-balance
    ''' rows are then pruned. Finally each run of group-code-2 rows is marked with its subtotal. Any
    ''' failure clears the balance table, which OK then reports as a blank report.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)

            aReport = New arIncomeDept()
            myDataSet = New dsBalSheet
            Dim intProfitType As Integer = 0
            Dim lstItemSelected As New List(Of MyItem)

            ' The profit type is 0 when the checkbox is checked and 2 otherwise. A null checkbox
            ' state makes the comparison null, so the If is false and the type stays 0.
            If chkShowOIAsGP.IsChecked <> True Then
                intProfitType = 2
            End If

            ' Builds the Id list in the form "0, 3". Trim drops only the final space, and Remove
            ' cuts at the untrimmed length minus 2. For example, "0, 3, " has length 6; Trim gives
            ' "0, 3,", and Remove(4) leaves "0, 3". With no department selected, Remove gets -2
            ' and throws, which the Catch turns into an empty table and an error dialog.
            Dim strListIDName As String = ""
            If blnSelectAllDepartment = True Then
                For Each item2 As MyItem In lvwDepartment.ItemsSource
                    lstItemSelected.Add(item2)
                    strListIDName = strListIDName & CStr(item2.Id) & ", "
                Next
                strListIDName = strListIDName.Trim.Remove(strListIDName.Length - 2)
            Else
                For Each item2 As MyItem In lvwDepartment.SelectedItems
                    lstItemSelected.Add(item2)
                    strListIDName = strListIDName & CStr(item2.Id) & ", "
                Next
                strListIDName = strListIDName.Trim.Remove(strListIDName.Length - 2)
            End If

            Dim dt As DataTable

            ' The numeric strings are the same class codes and type values that the Select Case
            ' blocks below test.
            dt = dal.ucRptListIncomeDeptLoadQuery_1(optCurrentYear.IsChecked.Value, optPreviousYear.IsChecked.Value, optHistoryYear.IsChecked.Value,
                                                    uidYearID, strListIDName, CStr(35), CStr(42),
                                                    CStr(43), CStr(4), CStr(30),
                                                    CStr(intProfitType), CStr(5))

            ' The column order matches the grouping query in the OK handler: GL number,
            ' description, type, group code, balance, class label, class number, subtotal flag,
            ' subtotal, sequence, second GL number and department.
            For intCounter As Integer = 0 To dt.Rows.Count - 1
                Dim mySubAcctRow As DataRow
                mySubAcctRow = myDataSet.tblBalSheet.Rows.Add()
                mySubAcctRow(0) = CStr(dt.Rows(intCounter)(0))
                mySubAcctRow(1) = CStr(dt.Rows(intCounter)(1))
                mySubAcctRow(2) = CInt(dt.Rows(intCounter)(2))
                mySubAcctRow(3) = CInt(dt.Rows(intCounter)(3))
                ' The opening balance from the first query is kept only when the start date sits
                ' at its minimum, the start of the period. Otherwise the balance starts at 0 and
                ' only the dated movements below are added.
                If dtpStart.EditValue = dtpStart.MinValue Then
                    mySubAcctRow(4) = CDec(dt.Rows(intCounter)(4))
                Else
                    mySubAcctRow(4) = 0D
                End If
                mySubAcctRow(5) = lstAccountClass.Item(CInt(dt.Rows(intCounter)(5)))
                mySubAcctRow(6) = CInt(dt.Rows(intCounter)(5))
                mySubAcctRow(7) = 0
                mySubAcctRow(8) = 0D

                ' Sets the sequence column. Class 35 gives 1, class 42 gives 4 and class 43 gives
                ' 5. Other type-4 rows get 0 when the checkbox is checked or the class is 30, and
                ' 2 otherwise. Type-5 rows get 3, and any other type leaves the column unset.
                Select Case CInt(dt.Rows(intCounter)(5))
                    Case 35
                        mySubAcctRow(9) = 1
                    Case 42
                        mySubAcctRow(9) = 4
                    Case 43
                        mySubAcctRow(9) = 5
                    Case Else
                        If CInt(dt.Rows(intCounter)(2)) = 4 Then
                            If chkShowOIAsGP.IsChecked = True Then
                                mySubAcctRow(9) = 0
                            Else
                                If CInt(dt.Rows(intCounter)(5)) = 30 Then
                                    mySubAcctRow(9) = 0
                                Else
                                    mySubAcctRow(9) = 2
                                End If
                            End If
                        ElseIf CInt(dt.Rows(intCounter)(2)) = 5 Then
                            mySubAcctRow(9) = 3
                        End If
                End Select
                mySubAcctRow(10) = CStr(dt.Rows(intCounter)(0))
                ' Column 11 holds the department, or 0 when the source value is DBNull. The second
                ' pass matches amounts on it.
                If IsDBNull(dt.Rows(intCounter)(7)) Then
                    mySubAcctRow(11) = 0
                Else
                    mySubAcctRow(11) = CStr(dt.Rows(intCounter)(7))
                End If
            Next

            ' No accounts means nothing to add or prune, so the report data stays empty.
            If myDataSet.Tables(0).Rows.Count = 0 Then Exit Sub

            Dim flagShowOIInGP As Boolean = False
            Dim flagShowCoSInGP As Boolean = False
            Dim flagShowOI As Boolean = False
            Dim flagShowCoS As Boolean = False
            Dim flagShowDt As Boolean = False
            Dim flagShowExR As Boolean = False
            Dim OISum As Decimal = 0
            Dim CoSSum As Decimal = 0
            Dim OthersRSum As Decimal = 0
            Dim GPOISum As Decimal = 0
            Dim CoSOSum As Decimal = 0
            Dim ICDSum As Decimal = 0

            Dim dtg As DataTable
            dtg = dal.ucRptListIncomeDeptLoadQuery_2(optCurrentYear.IsChecked.Value, optPreviousYear.IsChecked.Value, optHistoryYear.IsChecked.Value,
                                                     uidYearID, dtpStart.DateTime, dtpFinish.DateTime, strListIDName)

            For intCounter As Integer = 0 To dtg.Rows.Count - 1
                Dim strGLNumber As String = CStr(dtg.Rows(intCounter)(0))
                Dim intAccClass As Integer = CInt(dtg.Rows(intCounter)(2))
                ' Amounts are converted by dividing by the rate: 1000 at a rate of 4 adds 250. A
                ' zero rate throws on the Decimal division, and the Catch clears the table.
                Dim decAmount As Decimal = CDec(dtg.Rows(intCounter)(1)) / nudExchange.Value

                ' An amount is added to every row with the same GL number and department. It also
                ' goes into the bucket that follows the same class and type rules as the sequence
                ' column, and that bucket's flag is set.
                For Each SRow As DataRow In myDataSet.tblBalSheet.Rows
                    If CStr(SRow(0)) = strGLNumber And CInt(SRow(11)) = intAccClass Then
                        SRow(4) = CDec(SRow(4)) + decAmount
                        Select Case CInt(SRow(6))
                            Case 35
                                OISum += decAmount
                                If flagShowOI = False Then flagShowOI = True

                            Case 42
                                OthersRSum += decAmount
                                If flagShowExR = False Then flagShowExR = True

                            Case 43
                                ICDSum += decAmount
                                If flagShowDt = False Then flagShowDt = True

                            Case Else
                                If CInt(SRow(2)) = 4 Then
                                    If chkShowOIAsGP.IsChecked = True Then
                                        GPOISum += decAmount
                                        If flagShowOIInGP = False Then flagShowOIInGP = True
                                    Else
                                        If CInt(SRow(6)) = 30 Then
                                            GPOISum += decAmount
                                            If flagShowOIInGP = False Then flagShowOIInGP = True
                                        Else
                                            CoSOSum += decAmount
                                            If flagShowCoSInGP = False Then flagShowCoSInGP = True
                                        End If
                                    End If
                                ElseIf CInt(SRow(2)) = 5 Then
                                    CoSSum += decAmount
                                    If flagShowCoS = False Then flagShowCoS = True
                                End If
                        End Select
                    End If
                Next
            Next

            ' A bucket whose amounts net to zero is treated as not yet shown, so the pruning pass
            ' will keep one zero row for it.
            If OISum = 0 Then flagShowOI = False
            If OthersRSum = 0 Then flagShowExR = False
            If ICDSum = 0 Then flagShowDt = False
            If GPOISum = 0 Then flagShowOIInGP = False
            If CoSOSum = 0 Then flagShowCoSInGP = False
            If CoSSum = 0 Then flagShowCoS = False

            ' The loop runs backwards so that RemoveAt never shifts a row that has not been
            ' visited yet. In each bucket whose flag is still false, the first zero-balance row
            ' met is kept and sets the flag; later zero rows are removed. For example, three zero
            ' class-35 rows with no class-35 total keep only the bottom one. Zero rows of any type
            ' other than 4 or 5, outside classes 35, 42 and 43, are always removed.
            For intCounter As Integer = myDataSet.tblBalSheet.Rows.Count - 1 To 0 Step -1
                Dim blnToSkip As Boolean = False

                Dim typerowerase As DataRow = myDataSet.tblBalSheet.Rows(intCounter)

                If CDec(typerowerase(4)) = 0 Then
                    Select Case CInt(typerowerase(6))
                        Case 35
                            If flagShowOI = False Then
                                flagShowOI = True
                                blnToSkip = False
                            Else
                                blnToSkip = True
                            End If
                        Case 42
                            If flagShowExR = False Then
                                flagShowExR = True
                                blnToSkip = False
                            Else
                                blnToSkip = True
                            End If
                        Case 43
                            If flagShowDt = False Then
                                flagShowDt = True
                                blnToSkip = False
                            Else
                                blnToSkip = True
                            End If
                        Case Else
                            If CInt(typerowerase(2)) = 4 Then
                                If chkShowOIAsGP.IsChecked = True Then
                                    If flagShowOIInGP = False Then
                                        flagShowOIInGP = True
                                        blnToSkip = False
                                    Else
                                        blnToSkip = True
                                    End If
                                Else
                                    If CInt(typerowerase(6)) = 30 Then
                                        If flagShowOIInGP = False Then
                                            flagShowOIInGP = True
                                            blnToSkip = False
                                        Else
                                            blnToSkip = True
                                        End If
                                    Else
                                        If flagShowCoSInGP = False Then
                                            flagShowCoSInGP = True
                                            blnToSkip = False
                                        Else
                                            blnToSkip = True
                                        End If
                                    End If
                                End If
                            ElseIf CInt(typerowerase(2)) = 5 Then
                                If flagShowCoS = False Then
                                    flagShowCoS = True
                                    blnToSkip = False
                                Else
                                    blnToSkip = True
                                End If
                            Else
                                blnToSkip = True
                            End If
                    End Select
                    If blnToSkip Then myDataSet.tblBalSheet.Rows.RemoveAt(intCounter) 'LB019
                End If
                'LB019 End
            Next
            ' Marks subtotals. Consecutive group-code-2 rows add up in sumSub. When the next row
            ' has another group code or class, the previous row gets flag 1 and the sum. For
            ' example, A (code 2, 100), B (code 2, 50), then C (code 1) gives B a flag and a
            ' subtotal of 150.
            Dim boolSubTotalFlag As Boolean = False
            Dim intCategory As Integer = -1
            Dim sumSub As Decimal = 0

            For i As Integer = 0 To myDataSet.tblBalSheet.Rows.Count - 1
                Dim typerowerase As DataRow = myDataSet.tblBalSheet.Rows(i)
                If i = 0 Then intCategory = CInt(typerowerase(6))

                ' Closing a run takes priority, so a group-code-1 row that ends a run does not
                ' also copy its balance. A group-code-2 row that ends a run of another class
                ' starts a new sum after the reset.
                If boolSubTotalFlag And ((CInt(typerowerase(3)) <> 2) Or (intCategory <> CInt(typerowerase(6)))) Then 'Cat different
                    Dim typerowerase2 As DataRow = myDataSet.tblBalSheet.Rows(i - 1)
                    typerowerase2(7) = 1 'To Indicate it is the subtotal section
                    typerowerase2(8) = sumSub  'the subtotal amount of each set accounts ie. Operating Expenses
                    boolSubTotalFlag = False
                    sumSub = 0
                ElseIf CInt(typerowerase(3)) = 1 Then
                    myDataSet.tblBalSheet.Rows(CInt(IIf(i = 0, 0, i - 1)))(8) = CDec(typerowerase(4))
                End If

                If CInt(typerowerase(3)) = 2 Then
                    boolSubTotalFlag = True
                    sumSub += CDec(typerowerase(4))
                End If

                intCategory = CInt(typerowerase(6))
            Next

            ' A run that reaches the last row is closed here, unless that row is already marked.
            If boolSubTotalFlag Then
                Dim typerowerase As DataRow = myDataSet.tblBalSheet.Rows(myDataSet.tblBalSheet.Rows.Count - 1)
                If CInt(typerowerase(7)) = 0 Then
                    typerowerase(7) = 1
                    typerowerase(8) = sumSub
                End If
            End If

        Catch ex As Exception
            myDataSet.tblBalSheet.Clear()
            Dim Errdlg As New DXChildErrorDialog()
            Errdlg.Show(ex, False)
            Errdlg.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the balance query for the segment control and hands it the replaced data set, since
    ''' the old reference is no longer the one being filled.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Validates the dates, builds the data in the required order, assembles both report copies and
    ''' opens the viewer, then hides this window. IsLoading blocks a second run while one is in
    ''' progress, such as one started by a double-click, and Finally clears it on every path.
    ''' </summary>
    Private Sub OK_Button_OnClick(sender As Object, e As RoutedEventArgs)
        If IsLoading Then Exit Sub

        Try
            If dtpStart.DateTime > dtpFinish.DateTime Then
                System.Windows.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                Exit Sub
            End If

            IsLoading = True

            ' Order matters here. The balance query replaces the data set, segment rows go into
            ' that new set, and filtering then works on the filled tables.
            Call LoadQuery()
            Call LoadQuerySegmentsData()
            Call ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))

            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then Call ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)
            Call FetchNamingConvention()

            ' The department caption lists "Id - Name" entries and uses the same
            ' trailing-separator trimming as the query Id list.
            Dim strListIDName As String = ""
            If blnSelectAllDepartment Then
                For Each item As MyItem In lvwDepartment.ItemsSource
                    strListIDName = strListIDName & CStr(item.Id) & " - " & item.Name & ", "
                Next
                strListIDName = strListIDName.Trim.Remove(strListIDName.Length - 2)
            Else
                For Each item As MyItem In lvwDepartment.SelectedItems
                    strListIDName = strListIDName & CStr(item.Id) & " - " & item.Name & ", "
                Next
                strListIDName = strListIDName.Trim.Remove(strListIDName.Length - 2)
            End If

            ' A blank result is reported through the error dialog below instead of opening an
            ' empty report.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Run data pre-processing
            Dim dt As DataTable = myDataSet.Tables(0)
            ' Without main-account merging, this is the same data set, so the column-10 edits
            ' below change the shared balance rows in place.
            Dim myDataSet2 As dsBalSheet = myDataSet

            If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked = True Then
                myDataSet2 = New dsBalSheet

                ' Merges the department rows of each GL number into one. Descriptive fields come
                ' from the group's first row, and balance, subtotal flag and subtotal are summed.
                ' For example, GL 4000 rows for departments 1 and 2 with balances 100 and 50
                ' become one row with balance 150 and departments "1,2". Each second GL number is
                ' paired with its department as "number/dept", and the pairs are joined by commas.
                Dim q = (From row In dt
                         Group row By GLNumber = row.Field(Of String)("GLNumber") Into GLNumberGroup = Group
                         Select GLNumber,
                                Description = GLNumberGroup(0).Field(Of String)("Description"),
                                Type = GLNumberGroup(0).Field(Of Integer)("Type"),
                                GroupCode = GLNumberGroup(0).Field(Of Integer)("GroupCode"),
                                Balance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"),
                                intAccClass = GLNumberGroup(0).Field(Of Integer)("intAccClass"),
                                SubAccTotal = GLNumberGroup.Sum(Function(r) r.Field(Of Integer)("SubAccTotal")),
                                SubAccBalance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("SubAccBalance")),
                                GroupSeq = GLNumberGroup(0).Field(Of Integer)("GroupSeq"),
                                GLNumber2 = String.Join(",", (From dr In GLNumberGroup Select dr.Field(Of String)("GLNumber2") + "/" + dr.Field(Of String)("Dept")).ToArray()),
                                Dept = String.Join(",", (From dr In GLNumberGroup Select dr.Field(Of String)("Dept")).ToArray())
                                ).ToList


                For intCounter As Integer = 0 To q.Count - 1
                    Dim mySubAcctRow As DataRow
                    mySubAcctRow = myDataSet2.tblBalSheet.Rows.Add()
                    mySubAcctRow(0) = CStr(q(intCounter).GLNumber)
                    mySubAcctRow(1) = CStr(q(intCounter).Description)
                    mySubAcctRow(2) = CInt(q(intCounter).Type)
                    mySubAcctRow(3) = CInt(q(intCounter).GroupCode)
                    mySubAcctRow(4) = CDec(q(intCounter).Balance)
                    mySubAcctRow(5) = CStr(q(intCounter).AccountClass)
                    mySubAcctRow(6) = CInt(q(intCounter).intAccClass)
                    mySubAcctRow(7) = CInt(q(intCounter).SubAccTotal)
                    mySubAcctRow(8) = CDec(q(intCounter).SubAccBalance)
                    mySubAcctRow(9) = CInt(q(intCounter).GroupSeq)
                    mySubAcctRow(10) = CStr(q(intCounter).GLNumber2)
                    mySubAcctRow(11) = CStr(q(intCounter).Dept)
                Next
            Else
                ' Appends the department to each second GL number as "number/dept", so both paths
                ' give column 10 the same form.
                For intCounter As Integer = 0 To myDataSet2.tblBalSheet.Rows.Count - 1
                    myDataSet2.tblBalSheet.Rows(intCounter)(10) = CStr(myDataSet2.tblBalSheet.Rows(intCounter)(10) + "/" + myDataSet2.tblBalSheet.Rows(intCounter)(11))
                Next
            End If

            ' The export copy is built and run first, from the same data, and the data is then
            ' merged into the displayed report.
            LoadReportToExport(myDataSet2, strListIDName)
            aReport.DsBalSheet1.Merge(myDataSet2)

            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = CStr(dtpStart.DateTime)
            aReport.FinishDate.Value = CStr(dtpFinish.DateTime)
            aReport.DisplayAccCode.Value = CStr(chkAccountCode.IsChecked.Value)
            aReport.Department.Value = strListIDName
            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' The currency caption is set only when the selected code differs from the home
            ' currency code.
            If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
            End If
            aReport.ProfitAfterTax.Value = strProfitAfterTax
            aReport.ProfitBeforeTax.Value = strProfitBeforeTax
            aReport.GrossProfit.Value = strGrossProfit
            aReport.OperatingProfit.Value = strOperatingProfit

            ' Only a first run opens a viewer. The viewer keeps this window as its owner control,
            ' and closing the viewer closes this window.
            If IsRedo = False Then
                Dim rptForm As New RptReportViewer(Nothing)
                rptForm.objUserControl = Me
                rptForm.objParentForm = Me
                rptForm.strReportFilterName = strDepartmentalIncomeSheet
                rptForm.btnRedo.Visibility = Visibility.Visible
                rptForm.Title = "Departmental Income Sheet"
                rptForm.vvReport.LoadDocument(aReport)
                SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, rptForm)
                rptForm.Show()
                AddHandler rptForm.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(Me) Then
                Exit Sub
            Else
                ' The window is hidden rather than closed, so a redo from the viewer can reuse its
                ' selections.
                Result = True
                Me.Hide()
                IsLoading = False
            End If
        Catch ex As Exception
            Dim Errdlg As New DXChildErrorDialog()
            Errdlg.Show(ex, False)
            Errdlg.ShowDialog()
        Finally
            Try
                IsLoading = False
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Hides without closing and reports no result.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then
        Else
            Result = False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Closing the viewer ends this window too, with a false result.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsNothing(Me) Then
        Else
            Result = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each year handler first widens the pickers to the system-wide range, so the new minimum and
    ''' maximum can be set in either order without the minimum passing above the maximum. The
    ''' current year runs from its start to the last journal date.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue = dteMaxJourDate
            dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue = dteMaxJourDate

            dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' The previous year runs from the start of last year to its last journal date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optPreviousYear.IsChecked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.IsEnabled = False
            cboHistoryYear.IsEnabled = False

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = mSysVariables.dteLYStarted
            dtpStart.MaxValue = dteMaxJourDateLY
            dtpFinish.MinValue = mSysVariables.dteLYStarted
            dtpFinish.MaxValue = dteMaxJourDateLY

            dtpStart.EditValue = mSysVariables.dteLYStarted
            dtpFinish.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' Selecting the first history year fires the history selection handler, which sets the real
    ''' bounds and the year identifier.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked = True Then
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.IsEnabled = True
            cboHistoryYear.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Index -1 is set when another year option is chosen, so no lookup is made. In the row, column
    ''' 0 is the year identifier, column 1 the start and column 2 the end; the last row wins.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        If cboHistoryYear.SelectedIndex = -1 Then Exit Sub

        Try
            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
            Dim dt = dal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)

            For i As Integer = 0 To dt.Rows.Count - 1
                uidYearID = dt.Rows(i)(0)
                dtpStart.MinValue = CDate(dt.Rows(i)(1))
                dtpStart.MaxValue = CDate(dt.Rows(i)(2))
                dtpStart.EditValue = CDate(dt.Rows(i)(1))
                dtpFinish.MinValue = CDate(dt.Rows(i)(1))
                dtpFinish.MaxValue = CDate(dt.Rows(i)(2))
                dtpFinish.EditValue = CDate(dt.Rows(i)(2))
            Next
        Catch ex As Exception
            Dim Errdlg As New DXChildErrorDialog()
            Errdlg.Show(ex, False)
            Errdlg.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Changing departments changes the underlying data, so select-all is cancelled and the segment
    ''' filters are cleared.
    ''' </summary>
    Private Sub lvwDepartment_SelectedIndexChanged(sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs)
        blnSelectAllDepartment = False
        If lvwDepartment.SelectedItems.Count = 0 Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If
        ucSegmentFilterCtrl.ClearAllFilter()
    End Sub

    ''' <summary>
    ''' Keeps the code combo on the same index as the name combo and fetches that currency's rate,
    ''' defaulting to 1 when no row is found. The home currency's rate cannot be edited.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex

            If cn.State <> ConnectionState.Open Then cn.Open()
            decRate = 1

            If dal Is Nothing Then dal = New DAL(mSysVariables.PL_CurrentConnectionString)
            Dim dtf = dal.ucRptBusinessLogicCurrency_5(cboCurrencyCodes.Text)

            For intCounter As Integer = 0 To dtf.Rows.Count - 1
                decRate = dtf.Rows(intCounter)(0)
            Next

            nudExchange.Value = decRate

            If mSystemVariables.PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If
        Catch ex As Exception
            Dim Errdlg As New DXChildErrorDialog()
            Errdlg.Show(ex, False)
            Errdlg.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnExchange_Click(sender As System.Object, e As RoutedEventArgs)
        nudExchange.Value = decRate
    End Sub

    Private Sub chkAccountCode_Checked(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub chkAccountCode_Unchecked(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub chkShowOIAsGP_Checked(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub chkShowOIAsGP_Unchecked(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub dtpStart_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub

    Private Sub dtpFinish_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Toggles the selection. When every visible row is already selected it clears them; otherwise
    ''' it selects all and sets the select-all flag. Segment filters are cleared either way.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ucSegmentFilterCtrl.ClearAllFilter()

        If lvwDepartment.VisibleRowCount = 0 Then Exit Sub

        If lvwDepartment.SelectedItems.Count = lvwDepartment.VisibleRowCount Then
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

    Public aReportExport As arIncomeDept
    ''' <summary>
    ''' Re-entry guard for the OK handler.
    ''' </summary>
    Public IsLoading As Boolean = False

    ''' <summary>
    ''' True after a successful OK; false after cancel or after the viewer closes.
    ''' </summary>
    Public Result As Boolean = False

    ''' <summary>
    ''' Builds and runs a separate report instance with the same parameters as the displayed report.
    ''' Every TextBox and Label, found by type name, is set to no-wrap, and page headers are trimmed
    ''' through the page-start handler.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet, ByVal intListDepartmentIDName As String)
        reportPageCount = 0

        aReportExport = New arIncomeDept()

        aReportExport.DsBalSheet1.Merge(dataSet)

        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = CStr(dtpStart.DateTime)
        aReportExport.FinishDate.Value = CStr(dtpFinish.DateTime)
        aReportExport.DisplayAccCode.Value = CStr(chkAccountCode.IsChecked.Value)
        aReportExport.Department.Value = intListDepartmentIDName
        aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        If cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
            aReportExport.Currency.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
        End If
        aReportExport.ProfitAfterTax.Value = strProfitAfterTax
        aReportExport.ProfitBeforeTax.Value = strProfitBeforeTax
        aReportExport.GrossProfit.Value = strGrossProfit
        aReportExport.OperatingProfit.Value = strOperatingProfit

        Dim objTxtBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim objLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For j As Integer = 0 To aReportExport.Sections.Item(i).Controls.Count - 1
                If aReportExport.Sections.Item(i).Controls.Item(j).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections.Item(i).Controls.Item(j).GetType().Name = "Label" Then
                    CType(aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader

        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' The first page keeps Section2, and later pages hide it. Section5 and the ReportInfo1 control
    ''' are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arIncomeDept).Sections("Section2").Visible = False
        End If
        TryCast(sender, arIncomeDept).Sections("Section5").Visible = False
        TryCast(sender, arIncomeDept).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' A row double-click acts as OK only while OK is enabled.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
        If OK_Button.IsEnabled = True Then OK_Button_OnClick(sender, e)
    End Sub

End Class
End Namespace
