' Sets up and builds a budget-against-actual income report for the current year, the previous year
' or a chosen history year. On load it reads account-class labels, the latest posting dates and
' the history years, and these set the date pickers' bounds. When OK is pressed, LoadQuery fills
' tblBudget in a new myDataSet. It puts actual balances for the dtpStart..dtpFinish range in
' column 4 and the summed budget periods for the chosen budget months in column 5. It then drops
' zero rows, keeping at most one placeholder per report group. The dataset is shared with
' ucSegmentFilterCtrl, can optionally be collapsed to one row per main account, and is then loaded
' into an export copy and into the viewer copy of arBudgetIncome.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports Palladium.DAL
Imports Palladium.Common
Imports NorreLio.Palladium.Common
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' OK and Cancel only hide the control after setting Result, so the caller can read it; the report
''' viewer's Closed event is the only path shown that actually closes it.
''' </summary>
Public Class ucRptBudgetIncomeSetup
    ''' <summary>
    ''' Latest posting date for the current year, taken in Loaded from the last row of the first
    ''' date query, and never earlier than dteCurrentYearBegan; used as the upper bound and default
    ''' finish of the current-year pickers.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at last year's end and is overwritten by each non-null date from the last-year query;
    ''' it bounds and defaults the previous-year pickers.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Default history window: the full year that precedes last year's start, ending the day before
    ''' it; Loaded's error paths restore these same two values.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    Dim decRate As Decimal = 1
    ''' <summary>
    ''' Preview report built by LoadQuery; OK_Button_Click replaces it with a new instance before
    ''' passing it to the viewer.
    ''' </summary>
    Public aReport As arBudgetIncome
    ''' <summary>
    ''' Replaced by a new dsBudgetIncome on every LoadQuery, so any holder of the old reference,
    ''' such as ucSegmentFilterCtrl, must be handed the new one again.
    ''' </summary>
    Private myDataSet As New dsBudgetIncome

    ''' <summary>
    ''' When True, Loaded skips all setup and OK does not open another viewer, so an existing viewer
    ''' can be refreshed through this same instance.
    ''' </summary>
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Created lazily from the current connection string by whichever entry point runs first; every
    ''' later query goes through this one instance.
    ''' </summary>
    Dim oDal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Report label texts filled by FetchNamingConvention and copied onto both the viewer and
    ''' export reports.
    ''' </summary>
    Dim strProfitAfterTax As String = ""
    Dim strProfitBeforeTax As String = ""
    Dim strGrossProfit As String = ""
    Dim strOperatingProfit As String = ""

    ''' <summary>
    ''' Indexed directly by the account-class number from column 5 of the account query, so label
    ''' positions must line up with class numbers.
    ''' </summary>
    Dim lstAccountClass As List(Of String)
    ''' <summary>
    ''' Page counter for the export report; reset before each Run and advanced once per page by
    ''' RemovePageHeader.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Public aReportExport As arBudgetIncome
    ''' <summary>
    ''' Set by the history-year lookup and passed to the history-year queries; choosing another
    ''' option does not clear it.
    ''' </summary>
    Friend uidYearID As Guid
    Private lstComboboxHistory1IncomeComp As New List(Of clsComboboxHistory1IncomeComp)

    ''' <summary>
    ''' Rebuilds lstAccountClass from the strCustomLabel column in row order; on failure the error
    ''' dialog is shown and the list keeps whatever rows were added before the error.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            ' A fresh list per call keeps repeated loads from appending duplicate labels and
            ' shifting the class-number indexes.
            lstAccountClass = New List(Of String)
            Dim odt As DataTable
            odt = oDal.LoadListData()
            If odt.Rows.Count > 0 Then
                For Each row As DataRow In odt.Rows
                    ' Row order sets the index: a class number of 35 later reads the label at
                    ' position 35, i.e. the 36th row returned here.
                    lstAccountClass.Add(row("strCustomLabel"))
                Next
            End If
        Catch ex As Exception
            Dim dxErrDlg As New DXChildErrorDialog
            dxErrDlg.Show(ex, False)
            dxErrDlg.ShowDialog()
        Finally
            Try
                ' Closes the module-level connection if any call left it open; the empty Catch
                ' keeps a failed close from replacing the outcome of the block above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Every row overwrites the four labels, so only the last row's values are kept; with no rows
    ''' the labels keep their earlier values.
    ''' </summary>
    Private Sub FetchNamingConvention()
        Dim oDataTable As New DataTable
        If IsNothing(oDal) Then oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        oDataTable = oDal.ucRptFetchNamingConvention
        If oDataTable.Rows.Count > 0 Then
            For x = 0 To oDataTable.Rows.Count - 1
                strProfitAfterTax = oDataTable.Rows(x)("strRptProfitAfterTaxLabel")
                strProfitBeforeTax = oDataTable.Rows(x)("strRptProfitBeforeTaxLabel")
                strGrossProfit = oDataTable.Rows(x)("strRptGrossProfitLabel")
                strOperatingProfit = oDataTable.Rows(x)("strRptOperatingProfitLabel")
            Next
        End If
    End Sub


    ''' <summary>
    ''' Copies the first three columns of the segment query into tblSubAcctDetails as strings; a
    ''' null value makes CStr throw, the dialog is shown and the table stays partly filled.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            ' Filling only an empty table lets OK call this again after LoadQuery already did,
            ' without duplicating rows in the same dataset.
            If myDataSet.tblSubAcctDetails.Rows.Count <= 0 Then
                If IsNothing(oDal) Then oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim dt As DataTable = oDal.ucRptLoadQuerySegmentData
                For x = 0 To dt.Rows.Count - 1
                    Dim row1 As DataRow = myDataSet.tblSubAcctDetails.Rows.Add()
                    row1(0) = CStr(dt.Rows(x)(0))
                    row1(1) = CStr(dt.Rows(x)(1))
                    row1(2) = CStr(dt.Rows(x)(2))
                Next
            End If
        Catch EX As Exception
            Dim dxErrDlg As New DXChildErrorDialog
            dxErrDlg.Show(EX, False)
            dxErrDlg.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Builds tblBudget in four passes: account rows from the query chosen by the year option,
    ''' actual balances added per GL number, budget sums over the chosen periods, and removal of
    ''' all-zero rows. It then fills aReport. Errors are shown in the error dialog and leave
    ''' myDataSet as far as it got.
    ''' </summary>
    Private Sub LoadQuery()
        If IsNothing(oDal) Then oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        Dim position, position1 As Integer
        Dim dtFilterOptYearData As DataTable
        Dim dtFilterSubAccountsDAL As New DataTable
        ' The budget months become period numbers that later pick budget columns; FiscalPeriodLY
        ' is used for both the previous-year and history options.
        If optCurrentYear.IsChecked = True Then
            position = FiscalPeriod(dtpStartBudget.DateTime)
            position1 = FiscalPeriod(dtpFinishBudget.DateTime)
        Else
            position = FiscalPeriodLY(dtpStartBudget.DateTime)
            position1 = FiscalPeriodLY(dtpFinishBudget.DateTime)
        End If

        ' Only the finish period is tested against 12. Returning here leaves a fresh, empty
        ' myDataSet and aReport, so callers find no rows from the previous run.
        If position1 > 12 Then
            System.Windows.Forms.MessageBox.Show("Budget Reports only allow 12 periods.", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            aReport = New arBudgetIncome
            myDataSet = New dsBudgetIncome
            Exit Sub
        End If

        Try
            ' Opens the shared connection; the Finally below closes it even when the method leaves
            ' early through an Exit Sub inside this Try.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim oDataTable As DataTable

            ' A new report and dataset on each run keep rows from an earlier filter or date range
            ' out of this result.
            aReport = New arBudgetIncome
            myDataSet = New dsBudgetIncome

            ' The sixth query argument is 0 when chkShowOIAsGP is ticked and 2 when it is not; the
            ' same checkbox also changes the group mapping below.
            Dim intDP As Integer = 0
            If chkShowOIAsGP.IsChecked = False Then
                intDP = 2
            End If

            If optCurrentYear.IsChecked = True Then
                ' The constants 35, 42, 43, 4 and 30 passed to the query are the same class
                ' numbers and type codes the Select Case blocks below test for.
                oDataTable = oDal.ucRptBudgetIncomeSetup_1_1(35, 42, 43, 4, 30, intDP, 5)
            Else
                If optPreviousYear.IsChecked = True Then
                    oDataTable = oDal.ucRptBudgetIncomeSetup_1_2(35, 42, 43, 4, 30, intDP, 5)
                Else
                    ' The history branch passes all three option states and uidYearID, so a
                    ' history year must have been looked up first.
                    oDataTable = oDal.ucRptIncomeLoadQuery_1_1(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked,
                    35, 42, 43, 4, 30, intDP, 5, uidYearID)
                End If
            End If

            ' Column layout of tblBudget: 0 GLNumber, 1 Description, 2 Type, 3 GroupCode, 4
            ' Balance, 5 Budget, 6 AccountClass label, 7 intAccClass, 8 GroupSeq, 9 GLNumber2; OK
            ' relies on this order when it rebuilds rows.
            For x = 0 To oDataTable.Rows.Count - 1
                Dim row As DataRow = myDataSet.tblBudget.Rows.Add()
                row(0) = CStr(oDataTable.Rows(x)(0))
                row(1) = CStr(oDataTable.Rows(x)(1))
                row(2) = CInt(oDataTable.Rows(x)(2))
                row(3) = CInt(oDataTable.Rows(x)(3))
                ' The query's own balance is kept only when dtpStart is at its minimum value;
                ' otherwise the row starts at zero and the period actuals added below are its
                ' whole balance.
                If dtpStart.EditValue = dtpStart.MinValue Then
                    row(4) = CDec(oDataTable.Rows(x)(4))
                Else
                    row(4) = 0D
                End If
                row(5) = 0D
                ' A class number at or above the label count makes Item throw; the outer Catch
                ' then shows the error and the dataset keeps the rows added so far.
                row(6) = lstAccountClass.Item(CInt(oDataTable.Rows(x)(5)))
                row(7) = CInt(oDataTable.Rows(x)(5))
                ' GroupSeq mapping: class 35 gives 1, 42 gives 4, 43 gives 5; type 4 gives 0 when
                ' the checkbox is ticked or the class is 30, otherwise 2; type 5 gives 3. Example:
                ' type 4, class 12, checkbox unticked gives 2. Any other type leaves column 8 as
                ' the new row had it.
                Select Case CInt(oDataTable.Rows(x)(5))
                    Case 35
                        row(8) = 1
                    Case 42
                        row(8) = 4
                    Case 43
                        row(8) = 5
                    Case Else
                        If CInt(oDataTable.Rows(x)(2)) = 4 Then
                            If chkShowOIAsGP.IsChecked = True Then
                                row(8) = 0
                            Else
                                If CInt(oDataTable.Rows(x)(5)) = 30 Then
                                    row(8) = 0
                                Else
                                    row(8) = 2
                                End If
                            End If
                        Else
                            If CInt(oDataTable.Rows(x)(2)) = 5 Then
                                row(8) = 3
                            End If
                        End If
                End Select
                row(9) = CStr(oDataTable.Rows(x)(0))
            Next

            ' No account rows means an empty dataset and no report fields set; the Finally still
            ' closes the connection.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            ' One flag per report group records whether that group has a nonzero actual total; the
            ' flags decide later which zero rows survive.
            Dim bProfitAfterTax, bProfitBeforeTax, bGrossProfit, bMHGeneral, bMHService, bMHOwners As Boolean

            bProfitAfterTax = False
            bProfitBeforeTax = False
            bGrossProfit = False
            bMHGeneral = False
            bMHService = False
            bMHOwners = False


            Dim decProfitAfterTax As Decimal
            Dim decProfitBeforeTax As Decimal
            Dim decGrossProfit As Decimal
            Dim decMHGeneral As Decimal
            Dim decMHService As Decimal
            Dim decMHOwners As Decimal

            decProfitAfterTax = 0
            decProfitBeforeTax = 0
            decGrossProfit = 0
            decMHGeneral = 0
            decMHService = 0
            decMHOwners = 0
            ' Actual balances are taken for the dtpStart..dtpFinish range from the query that
            ' matches the selected year option.
            If optCurrentYear.IsChecked = True Then
                dtFilterOptYearData = oDal.ucRptFilterOptYearBusinessLogic_1(dtpStart.DateTime, dtpFinish.DateTime)
            Else
                If optPreviousYear.IsChecked = True Then
                    dtFilterOptYearData = oDal.ucRptFilterOptYearBusinessLogic_2(dtpStart.DateTime, dtpFinish.DateTime)
                Else
                    dtFilterOptYearData = oDal.ucRptIncomeLoadQuery_1_2(optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked, uidYearID, dtpStart.DateTime, dtpFinish.DateTime)
                End If
            End If

            ' Each actual row is matched against every budget row by GL number, so a GL number
            ' that appears in several budget rows adds its balance to each of them.
            For x = 0 To dtFilterOptYearData.Rows.Count - 1
                Dim GLNumber As String = (CStr(dtFilterOptYearData.Rows(x)(0)))
                Dim decBalance As Decimal = (CDec(dtFilterOptYearData.Rows(x)(1)))
                For Each row As DataRow In myDataSet.tblBudget.Rows
                    If CStr(row(0)) = GLNumber Then
                        row(4) = CDec(row(4)) + CDec(decBalance)
                        ' Group totals follow the same rules as the GroupSeq mapping above; rows
                        ' whose type is neither 4 nor 5, outside classes 35, 42 and 43, go into no
                        ' total.
                        Select Case CInt(row(7))

                            Case 35
                                decProfitAfterTax += decBalance
                                If bProfitAfterTax = False Then
                                    bProfitAfterTax = True
                                End If
                            Case 42
                                decProfitBeforeTax += decBalance
                                If bProfitBeforeTax = False Then
                                    bProfitBeforeTax = True
                                End If
                            Case 43
                                decGrossProfit += decBalance
                                If bGrossProfit = False Then
                                    bGrossProfit = True
                                End If
                            Case Else
                                If CInt(row(2)) = 4 Then

                                    If chkShowOIAsGP.IsChecked = True Then
                                        decMHGeneral += decBalance
                                        If bMHGeneral = False Then
                                            bMHGeneral = True

                                        End If
                                    Else
                                        If CInt(row(7)) = 30 Then
                                            decMHGeneral += decBalance
                                            If bMHGeneral = False Then
                                                bMHGeneral = True
                                            End If
                                        Else
                                            decMHService += decBalance
                                            If bMHService = False Then
                                                bMHService = True
                                            End If
                                        End If
                                    End If

                                Else
                                    If CInt(row(2)) = 5 Then
                                        decMHOwners += decBalance
                                        If bMHOwners = False Then
                                            bMHOwners = True
                                        End If
                                    End If
                                End If
                        End Select
                    End If
                Next
            Next

            ' A group whose balances net to zero loses its flag, e.g. +100 and -100 in class 42
            ' give a total of 0, so bProfitBeforeTax is cleared.
            If decProfitAfterTax = 0 Then bProfitAfterTax = False
            If decProfitBeforeTax = 0 Then bProfitBeforeTax = False
            If decGrossProfit = 0 Then bGrossProfit = False
            If decMHGeneral = 0 Then bMHGeneral = False
            If decMHService = 0 Then bMHService = False
            If decMHOwners = 0 Then bMHOwners = False

            ' A second set of flags and totals holds the same group sums for budget amounts.
            Dim bProfitAfterTax2, bProfitBeforeTax2, bGrossProfit2, bMHGeneral2, bMHService2, bMHOwners2 As Boolean
            bProfitAfterTax2 = False
            bProfitBeforeTax2 = False
            bGrossProfit2 = False
            bMHGeneral2 = False
            bMHService2 = False
            bMHOwners2 = False

            Dim decProfitAfterTax2, decProfitBeforeTax2, decGrossProfit2, decMHGeneral2, decMHService2, decMHOwners2 As Decimal
            decProfitAfterTax2 = 0
            decProfitBeforeTax2 = 0
            decGrossProfit2 = 0
            decMHGeneral2 = 0
            decMHService2 = 0
            decMHOwners2 = 0

            ' Builds one quoted, comma-separated GL list that starts with 0; for three rows A, B
            ' and C the result is '0,A,B,C'.
            Dim strSubAccFilter As String = ""

            For Each row As DataRow In myDataSet.tblBudget.Rows
                If myDataSet.tblBudget.Rows.IndexOf(row) = 0 Then
                    strSubAccFilter = strSubAccFilter + "'0," + CStr(row(0)) + ","
                Else
                    If myDataSet.tblBudget.Rows.IndexOf(row) = myDataSet.tblBudget.Rows.Count - 1 Then
                        strSubAccFilter = strSubAccFilter + CStr(row(0)) + "'"
                    Else
                        strSubAccFilter = strSubAccFilter + CStr(row(0)) + ","
                    End If
                End If
            Next

            ' Returns budget figures for the listed GL numbers under the budget named in
            ' txtBudget; Copy detaches the result from the table the DAL returned.
            dtFilterSubAccountsDAL = oDal.ucRptFilterSubAccountsBusinessLogic_MultiGL(strSubAccFilter, txtBudget.Text).Copy

            ' With no budget rows, every Budget cell stays at the 0 set when the row was added.
            If dtFilterSubAccountsDAL.Rows.Count > 0 Then
                For Each row As DataRow In myDataSet.tblBudget.Rows
                    Dim decValue As Decimal = 0
                    Dim strGL As String = CStr(row(0))
                    For x = 0 To dtFilterSubAccountsDAL.Rows.Count - 1
                        If dtFilterSubAccountsDAL.Rows(x)(0).ToString() = strGL.ToString() Then
                            ' Budget period columns begin two places in, so periods
                            ' position..position1 map to columns position+2..position1+2. Example:
                            ' periods 2 to 4 sum columns 4, 5 and 6 of every matching row.
                            For y As Integer = position + 2 To position1 + 2
                                decValue = decValue + CDec(dtFilterSubAccountsDAL.Rows(x)(y))
                            Next
                        End If
                    Next

                    ' Overwrites column 5 even when the sum is zero; only nonzero sums feed the
                    ' group totals.
                    row(5) = decValue
                    If decValue <> 0 Then
                        Select Case CInt(row(7))

                            Case 35
                                decProfitAfterTax2 += decValue
                                If bProfitAfterTax2 = False Then
                                    bProfitAfterTax2 = True
                                End If
                            Case 42
                                decProfitBeforeTax2 += decValue
                                If bProfitBeforeTax2 = False Then
                                    bProfitBeforeTax2 = True
                                End If
                            Case 43
                                decGrossProfit2 += decValue
                                If bGrossProfit2 = False Then
                                    bGrossProfit2 = True
                                End If
                            Case Else
                                If CInt(row(2)) = 4 Then
                                    If chkShowOIAsGP.IsChecked = True Then
                                        decMHGeneral2 += decValue
                                        If bMHGeneral2 = False Then
                                            bMHGeneral2 = True
                                        End If
                                    Else
                                        If CInt(row(7)) = 30 Then
                                            decMHGeneral2 += decValue
                                            If bMHGeneral2 = False Then
                                                bMHGeneral2 = True
                                            End If
                                        Else
                                            decMHService2 += decValue
                                            If bMHService2 = False Then
                                                bMHService2 = True
                                            End If
                                        End If
                                    End If
                                Else
                                    If CInt(row(2)) = 5 Then
                                        decMHOwners2 += decValue
                                        If bMHOwners2 = False Then
                                            bMHOwners2 = True
                                        End If
                                    End If
                                End If

                        End Select
                    End If
                Next
            End If


            ' A group with no nonzero actual total still counts as having data when its budget
            ' total is nonzero; checking the total rather than the flag lets budgets that net to
            ' zero leave the group flagged as empty.
            If bProfitAfterTax = False Then
                If decProfitAfterTax2 <> 0 Then
                    bProfitAfterTax = bProfitAfterTax2
                End If
            End If
            If bProfitBeforeTax = False Then
                If decProfitBeforeTax2 <> 0 Then
                    bProfitBeforeTax = bProfitBeforeTax2
                End If
            End If
            If bGrossProfit = False Then
                If decGrossProfit2 <> 0 Then
                    bGrossProfit = bGrossProfit2
                End If
            End If
            If bMHGeneral = False Then
                If decMHGeneral2 <> 0 Then
                    bMHGeneral = bMHGeneral2
                End If
            End If
            If bMHService = False Then
                If decMHService2 <> 0 Then
                    bMHService = bMHService2
                End If
            End If
            If bMHOwners = False Then
                If decMHOwners2 <> 0 Then
                    bMHOwners = bMHOwners2
                End If
            End If

            'Remove blank rows

            For i = (myDataSet.tblBudget.Rows.Count - 1) To 0 Step -1
                ' Walking from the last index down lets RemoveAt(i) drop a row without shifting
                ' any row still to be visited.
                Dim blnRemove As Boolean = False
                Dim row As DataRow = myDataSet.tblBudget.Rows(i)

                ' Among rows with zero actual and zero budget, a group with no data keeps the
                ' first one met, i.e. its highest-indexed row, and marks the group so its other
                ' zero rows go. Groups that have data lose all their zero rows. Example: three
                ' zero class-35 rows with no data keep only the last row.
                If (CDec(row(4)) = 0) And (CDec(row(5)) = 0) Then
                    Select Case CInt(row(7))

                        Case 35
                            If bProfitAfterTax = False Then
                                bProfitAfterTax = True
                                blnRemove = False
                            Else
                                blnRemove = True
                            End If
                        Case 42
                            If bProfitBeforeTax = False Then
                                bProfitBeforeTax = True
                                blnRemove = False
                            Else
                                blnRemove = True
                            End If
                        Case 43
                            If bGrossProfit = False Then
                                bGrossProfit = True
                                blnRemove = False
                            Else
                                blnRemove = True
                            End If
                        Case Else
                            If CInt(row(2)) = 4 Then


                                If chkShowOIAsGP.IsChecked = True Then
                                    If bMHGeneral = False Then
                                        bMHGeneral = True
                                        blnRemove = False
                                    Else
                                        blnRemove = True
                                    End If
                                Else
                                    If CInt(row(7)) = 30 Then
                                        If bMHGeneral = False Then
                                            bMHGeneral = True
                                            blnRemove = False
                                        Else
                                            blnRemove = True
                                        End If

                                    Else
                                        If bMHService = False Then
                                            bMHService = True
                                            blnRemove = False
                                        Else
                                            blnRemove = True
                                        End If
                                    End If
                                End If
                            Else
                                If CInt(row(2)) = 5 Then
                                    If bMHOwners = False Then
                                        bMHOwners = True
                                        blnRemove = False
                                    Else
                                        blnRemove = True
                                    End If
                                Else
                                    ' Zero rows whose type is neither 4 nor 5, outside classes 35,
                                    ' 42 and 43, are always removed.
                                    blnRemove = True
                                End If
                            End If
                    End Select
                    If blnRemove = True Then
                        myDataSet.tblBudget.Rows.RemoveAt(i)
                    End If
                End If
            Next

            If myDataSet.Tables(0).Rows.Count = 0 Then
                ' Thrown inside the Try, so the Catch below shows it in the error dialog and the
                ' emptied table stays in myDataSet for the caller's own check.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            myDataSet.Merge(myDataSet)

            ' Sub-account details and label texts are loaded into the new dataset before it is
            ' merged into aReport.
            LoadQuerySegmentsData()
            FetchNamingConvention()
            aReport.DsBudgetIncome1.Merge(myDataSet)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = (CStr(dtpStart.DateTime))
            aReport.FinishDate.Value = (CStr(dtpFinish.DateTime))
            ' "MMMM" renders the full month name in the current culture.
            aReport.BudgetStart.Value = Format(dtpStartBudget.DateTime, "MMMM")
            aReport.BudgetFinish.Value = Format(dtpFinishBudget.DateTime, "MMMM")
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.ProfitAfterTax.Value = strProfitAfterTax
            aReport.ProfitBeforeTax.Value = strProfitBeforeTax
            aReport.GrossProfit.Value = strGrossProfit
            aReport.OperatingProfit.Value = strOperatingProfit

            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

        Catch ex As Exception
            Dim dxErrDlg As New DXChildErrorDialog
            dxErrDlg.Show(ex, False)
            dxErrDlg.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Blocks a second OK click while a report is being built; the Finally in OK_Button_Click
    ''' always resets it.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True only after OK has built and handed off a report; Cancel and closing the viewer set it
    ''' to False.
    ''' </summary>
    Public Result As Boolean = False

    ''' <summary>
    ''' In redo mode it only passes the flag to the segment filter. Otherwise it loads labels, the
    ''' latest posting dates and the history years, each with its own fallback, clamps the dates,
    ''' picks a default year option, clears the budget and wires the filter event.
    ''' </summary>
    Private Sub ucRptBudgetIncomeSetup_Loaded(sender As Object, e As RoutedEventArgs) Handles MyBase.Loaded

        Try
            If IsRedo = True Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            If IsNothing(oDal) Then oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            ' Must run before any LoadQuery, which indexes lstAccountClass by class number.
            FetchAccountClassDB()

            Dim dt As DataTable
            Dim dtLY As DataTable
            Dim dtUnAudited As DataTable

            Try
                dt = oDal.ucRptBusinessLogic_Loaded_1
                If dt.Rows.Count > 0 Then
                    ' Every row overwrites the date, so the last row returned wins.
                    For x = 0 To dt.Rows.Count - 1
                        dteMaxJourDate = CDate(dt.Rows(x)(0))
                    Next
                Else
                    ' No rows or a failed query both fall back to the start of the current year.
                    dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                End If
            Catch EX As Exception
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                dtLY = oDal.ucRptBusinessLogic_Loaded_2
                If dtLY.Rows.Count > 0 Then
                    For x = 0 To dtLY.Rows.Count - 1
                        ' Null dates are skipped and the date keeps its earlier value.
                        If Not IsDBNull(dtLY.Rows(x)(0)) Then dteMaxJourDateLY = CDate(dtLY.Rows(x)(0))
                    Next
                Else
                    ' Without last-year rows, or if the query fails, the previous-year option is
                    ' disabled.
                    optPreviousYear.IsEnabled = False
                End If
            Catch EX As Exception
                optPreviousYear.IsEnabled = False
            End Try

            Try
                dtUnAudited = oDal.ucRptBusinessLogicOnLoaded_1
                Try
                    If dtUnAudited.Rows.Count > 0 Then
                        For x = 0 To dtUnAudited.Rows.Count - 1
                            ' Each non-null value in column 2 overwrites dteMaxJourDateHist, so
                            ' the last one wins.
                            If Not IsDBNull(dtUnAudited.Rows(x)(2)) Then
                                dteMaxJourDateHist = CDate(dtUnAudited.Rows(x)(2))
                            End If
                        Next
                    Else
                        optHistoryYear.IsEnabled = False
                    End If

                    ' The history combo is filled only while the option is still enabled; its list
                    ' is rebuilt from scratch each time.
                    If optHistoryYear.IsEnabled Then
                        'load history year combobox
                        cboHistoryYear.ItemsSource = Nothing
                        lstComboboxHistory1IncomeComp = New List(Of clsComboboxHistory1IncomeComp)

                        Dim dtHistoryYear As DataTable = oDal.ucRptBusinessLogicOnLoaded_2()
                        For i = 0 To dtHistoryYear.Rows.Count - 1
                            Dim objComboHistoryYear As New clsComboboxHistory1IncomeComp
                            objComboHistoryYear.intFiscalYr = CInt(dtHistoryYear.Rows(i)(0))
                            lstComboboxHistory1IncomeComp.Add(objComboHistoryYear)
                        Next
                        cboHistoryYear.ItemsSource = lstComboboxHistory1IncomeComp
                    End If
                Catch EX As Exception
                    ' Any failure while reading the history data disables the option and empties
                    ' the combo, so no stale years stay selectable.
                    optHistoryYear.IsEnabled = False
                    cboHistoryYear.ItemsSource = Nothing
                    lstComboboxHistory1IncomeComp = New List(Of clsComboboxHistory1IncomeComp)
                End Try
            Catch ex As Exception
                ' If the history query call itself throws, the current-year date and the history
                ' bounds are restored to their defaults.
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
                dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
            End Try

        Catch EX As Exception
            ' An error anywhere else in setup resets all four bounds to their starting values.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded

            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Keeps the current-year upper bound from falling before the year start; an earlier
        ' last-year bound is replaced by last year's end, not its start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        End If
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        End If

        ' Each flag is True when its option is unchecked, so the current year is chosen by default
        ' only when none of the three is checked.
        Dim bIsCurrentYear, bIsPreviousYear, bIsHistoryYear As Boolean?
        bIsCurrentYear = optCurrentYear.IsChecked = False
        bIsPreviousYear = optPreviousYear.IsChecked = False
        bIsHistoryYear = optHistoryYear.IsChecked = False

        If bIsCurrentYear And bIsPreviousYear And bIsHistoryYear Then optCurrentYear.IsChecked = True

        txtBudget.Text = String.Empty
        txtDescription.Text = String.Empty
        ' OK stays disabled until Budget_OnEditValueChanged sees a budget name in txtBudget.
        OK_Button.IsEnabled = False
        ' The filter control gets this dataset instance and the name of the column to filter on.
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, New EventHandler(AddressOf FilterSelectionChangeEvent)
    End Sub

    ''' <summary>
    ''' LoadQuery replaces myDataSet, so the filter control is handed the new instance after every
    ''' rebuild it triggers.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)
        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet
    End Sub

    ''' <summary>
    ''' Validates the dates and builds the data. It applies the segment filter, can collapse rows to
    ''' main accounts, builds the export report and then a fresh viewer report, and opens the viewer
    ''' unless in redo mode.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        If IsLoading = False Then
            Try
                If dtpStart.EditValue > dtpFinish.EditValue Then
                    System.Windows.Forms.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                IsLoading = True
                ' After a successful LoadQuery the sub-account table is already filled, so the
                ' next call adds nothing; the labels are fetched again.
                LoadQuery() 'load data "GLNumber"
                LoadQuerySegmentsData() 'Load data GLNumber + sub acct data
                FetchNamingConvention()

                ' The filter control receives the table and dataset after they are built; the
                ' emptiness check below runs on the table as it stands after this.
                ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
                ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                Dim odt As DataTable = myDataSet.Tables(0)
                Dim ods As dsBudgetIncome = myDataSet
                ' Main-account mode groups rows by GLNumber. Each group takes its descriptive
                ' fields from its first row, sums Balance and Budget, and joins the GLNumber2
                ' values with commas. Example: two rows with balances 10 and 15 become one row
                ' with 25 and GLNumber2 "a,b".
                If ucSegmentFilterCtrl.chkMainAccountOnly.IsChecked Then
                    ods = New dsBudgetIncome
                    Dim ds = odt.AsEnumerable
                    Dim lstSummary = (From row In ds
                                      Group By GLNumber = row.Field(Of String)("GLNumber")
                                      Into GLNumberGroup = Group
                                      Select GLNumber,
                                              Description = GLNumberGroup(0).Field(Of String)("Description"),
                                              Type = GLNumberGroup(0).Field(Of Integer)("Type"),
                                              GroupCode = GLNumberGroup(0).Field(Of Integer)("GroupCode"),
                                              AccountClass = GLNumberGroup(0).Field(Of String)("AccountClass"),
                                              intAccClass = GLNumberGroup(0).Field(Of Integer)("intAccClass"),
                                              GroupSeq = GLNumberGroup(0).Field(Of Integer)("GroupSeq"),
                                              Balance = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Balance")),
                                              Budget = GLNumberGroup.Sum(Function(r) r.Field(Of Decimal)("Budget")),
                                              GLNumber2 = String.Join(",", GLNumberGroup.[Select](Function(y) y.Field(Of String)("GLNumber2")).ToArray),
                                              Dept = GLNumberGroup(0).Field(Of String)("Dept"),
                                              [Module] = GLNumberGroup(0).Field(Of String)("Module")).ToList()
                    For i = 0 To lstSummary.Count - 1
                        Dim row = ods.tblBudget.Rows.Add
                        row.Item(0) = lstSummary(i).GLNumber
                        row.Item(1) = lstSummary(i).Description
                        row.Item(2) = lstSummary(i).Type
                        row.Item(3) = lstSummary(i).GroupCode
                        row.Item(4) = lstSummary(i).Balance
                        row.Item(5) = lstSummary(i).Budget
                        row.Item(6) = lstSummary(i).AccountClass
                        row.Item(7) = lstSummary(i).intAccClass
                        row.Item(8) = lstSummary(i).GroupSeq
                        row.Item(9) = lstSummary(i).GLNumber2
                        row.Item(10) = lstSummary(i).Dept
                        row.Item(11) = lstSummary(i).[Module]
                    Next
                End If
                ' The export report is built and run from the same dataset the viewer report gets
                ' next.
                LoadReportToExport(ods)

                'Create a new instance of arBudgetIncome so existing can be used for redo
                aReport = New arBudgetIncome
                aReport.DsBudgetIncome1.Merge(ods)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = (CStr(dtpStart.DateTime))
                aReport.FinishDate.Value = (CStr(dtpFinish.DateTime))
                aReport.BudgetStart.Value = dtpStartBudget.DateTime.ToString("MMMM")
                aReport.BudgetFinish.Value = dtpFinishBudget.DateTime.ToString("MMMM")
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.ProfitAfterTax.Value = strProfitAfterTax
                aReport.ProfitBeforeTax.Value = strProfitBeforeTax
                aReport.GrossProfit.Value = strGrossProfit
                aReport.OperatingProfit.Value = strOperatingProfit

                aReport.Footer.Value = mSystemVariables.PL_ReportFooter

                ' In redo mode the viewer already showing this control is reused, so no second
                ' viewer is created.
                If Not IsRedo Then
                    Dim rptviewer As New RptReportViewer(Nothing)
                    rptviewer.objUserControl = Me
                    rptviewer.objParentForm = Me
                    rptviewer.strReportFilterName = strComparativeIncomeStatement
                    rptviewer.btnRedo.Visibility = Visibility.Visible

                    rptviewer.Title = "Comparative Income Statement"
                    rptviewer.vvReport.LoadDocument(aReport)
                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, rptviewer)
                    rptviewer.Show()

                    ' Closing the viewer sets Result to False and closes this control through
                    ' RptReportViewerClosed.
                    AddHandler rptviewer.Closed, New EventHandler(AddressOf RptReportViewerClosed)
                End If

                If IsNothing(Me) Then
                    Exit Sub
                Else
                    Result = True
                    ' Hidden rather than closed, so Result stays readable and the viewer's Redo
                    ' can reuse this instance.
                    Me.Hide()
                    IsLoading = False
                End If

            Catch ex As Exception
                Dim dxErrDlg As New DXChildErrorDialog
                dxErrDlg.Show(ex, False)
                dxErrDlg.ShowDialog()
            Finally
                Try
                    ' Resetting here as well lets an exception in the build still leave the OK
                    ' button usable.
                    IsLoading = False
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs when the viewer this control opened is closed; it ends the setup control's life.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            Result = False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Each option handler first opens the picker bounds to PL_MinDate..PL_MaxDate and only then
    ''' narrows them, so the new range is applied from an open one rather than against the bounds
    ''' left by the previous option.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False

            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate

            dtpStartBudget.MinValue = mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxValue = dteMaxJourDate

            dtpFinishBudget.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxValue = dteMaxJourDate

            ' Budget pickers default to the whole posted span: current-year start to the latest
            ' posting date.
            dtpStartBudget.EditValue = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.EditValue = dteMaxJourDate

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxValue = dteMaxJourDate

            dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxValue = dteMaxJourDate

            ' The actual-period pickers get the same span; dtpStart_EditValueChanged and
            ' dtpFinish_EditValueChanged copy these values into the budget pickers.
            dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
            dtpFinish.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, but bounded by last year's start and
    ''' dteMaxJourDateLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optPreviousYear.IsChecked Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False

            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate

            dtpStartBudget.MinValue = mSysVariables.dteLYStarted
            dtpStartBudget.MaxValue = dteMaxJourDateLY

            dtpFinishBudget.MinValue = mSysVariables.dteLYStarted
            dtpFinishBudget.MaxValue = dteMaxJourDateLY

            dtpStartBudget.EditValue = mSysVariables.dteLYStarted
            dtpFinishBudget.EditValue = dteMaxJourDateLY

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
    ''' Only opens the bounds and selects the first history year;
    ''' cboHistoryYear_SelectedIndexChanged then sets uidYearID and the real bounds.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked Then
            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            cboHistoryYear.SelectedIndex = 0
            cboHistoryYear.IsEnabled = True

        End If
    End Sub

    ''' <summary>
    ''' Index -1 is set by the other options when they clear the combo and means nothing to look up.
    ''' Errors are swallowed, leaving the bounds open.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        If cboHistoryYear.SelectedIndex = -1 Then Exit Sub
        Try

            dtpStartBudget.MinValue = mSystemVariables.PL_MinDate
            dtpStartBudget.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinishBudget.MinValue = mSystemVariables.PL_MinDate
            dtpFinishBudget.MaxValue = mSystemVariables.PL_MaxDate

            dtpStart.MinValue = mSystemVariables.PL_MinDate
            dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            dtpFinish.MinValue = mSystemVariables.PL_MinDate
            dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            If IsNothing(oDal) Then oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            ' Looks up the year by the combo's display text; if several rows come back, the last
            ' one sets the id and bounds.
            Dim dt As DataTable = oDal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)
            For x = 0 To dt.Rows.Count - 1
                ' Columns 1 and 2 give the year's first and last date; all four pickers get those
                ' bounds, with start and finish set to the two ends.
                uidYearID = dt.Rows(x)(0)
                dtpStartBudget.MinValue = CDate(dt.Rows(x)(1))
                dtpStartBudget.MaxValue = CDate(dt.Rows(x)(2))
                dtpStartBudget.EditValue = CDate(dt.Rows(x)(1))

                dtpFinishBudget.MinValue = CDate(dt.Rows(x)(1))
                dtpFinishBudget.MaxValue = CDate(dt.Rows(x)(2))
                dtpFinishBudget.EditValue = CDate(dt.Rows(x)(2))

                dtpStart.MinValue = CDate(dt.Rows(x)(1))
                dtpStart.MaxValue = CDate(dt.Rows(x)(2))
                dtpStart.EditValue = CDate(dt.Rows(x)(1))

                dtpFinish.MinValue = CDate(dt.Rows(x)(1))
                dtpFinish.MaxValue = CDate(dt.Rows(x)(2))
                dtpFinish.EditValue = CDate(dt.Rows(x)(2))
            Next
        Catch ex As Exception
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The actual-period pickers drive the budget pickers, so a new actual start or finish becomes
    ''' the budget month too.
    ''' </summary>
    Private Sub dtpStart_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        dtpStartBudget.EditValue = dtpStart.EditValue
    End Sub

    Private Sub dtpFinish_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        dtpFinishBudget.EditValue = dtpFinish.EditValue
    End Sub

    ''' <summary>
    ''' Snaps the budget start to the first of its month: day 17 moves back 16 days to day 1.
    ''' Setting EditValue raises this event again, but Day is then 1, so it stops.
    ''' </summary>
    Private Sub dtpStartBudget_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If dtpStartBudget.EditValue.Day > 1 Then
            dtpStartBudget.EditValue = DateAdd(DateInterval.Day, -dtpStartBudget.EditValue.Day + 1, dtpStartBudget.EditValue)
        End If
    End Sub

    ''' <summary>
    ''' The finish budget month is also snapped to day 1, so only its month counts when FiscalPeriod
    ''' turns it into a period number.
    ''' </summary>
    Private Sub dtpFinishBudget_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If dtpFinishBudget.EditValue.Day > 1 Then
            dtpFinishBudget.EditValue = DateAdd(DateInterval.Day, -dtpFinishBudget.EditValue.Day + 1, dtpFinishBudget.EditValue)
        End If
    End Sub

    Private Sub ChkShowOIAsGP_OnChecked(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub ChkShowOIAsGP_OnUnchecked(sender As Object, e As RoutedEventArgs)
    End Sub

    ''' <summary>
    ''' Returns the budgets with a "- Select -" entry first; if the DAL call throws, the dialog is
    ''' shown and the function ends without a Return, giving Nothing.
    ''' </summary>
    Private Function FillBudgetData() As List(Of BudgetEntity)
        If IsNothing(oDal) Then oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        Try
            Dim tmpBudget As New List(Of BudgetEntity)
            Dim oDt As DataTable
            oDt = oDal.GetBudgetList()
            For i = 0 To oDt.Rows.Count - 1
                Dim obj As New BudgetEntity
                obj.BudgetName = oDt.Rows(i)(0)
                obj.BudgetDesc = oDt.Rows(i)(1)
                tmpBudget.Add(obj)
            Next

            Dim ObjBudget As New List(Of BudgetEntity)

            Dim staticBudget = New BudgetEntity
            staticBudget.BudgetName = "- Select -"
            staticBudget.BudgetDesc = "- Select -"

            ObjBudget.Add(staticBudget)
            If tmpBudget.Count > 0 Then
                ObjBudget.AddRange(tmpBudget)
            End If

            Return ObjBudget
        Catch EX As Exception
            Dim dxErrDlg As New DXChildErrorDialog
            dxErrDlg.Show(EX, False)
            dxErrDlg.ShowDialog()
        End Try

    End Function

    ''' <summary>
    ''' OK is enabled exactly when txtBudget holds a non-empty budget name.
    ''' </summary>
    Private Sub Budget_OnEditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If Not String.IsNullOrEmpty(txtBudget.Text) Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the budget picker limited to GL-account budgets; a False dialog result leaves the
    ''' current budget name and description unchanged.
    ''' </summary>
    Private Sub cmdBudget_Click(sender As Object, e As RoutedEventArgs) Handles cmdBudget.Click
        Try
            Dim vm As New Global.Palladium.ViewModels.ControlPanel.BudgetsTargetsViewModel
            vm.IsGLAccount = True
            Dim wnd As New Global.Palladium.Views.BudgetPicker(vm)
            Dim dlgResult = wnd.ShowDialog
            If dlgResult = False Then Exit Sub
            txtBudget.Text = vm.SelectedBudgetEntity.BudgetName
            txtDescription.Text = vm.SelectedBudgetEntity.BudgetDesc

        Catch ex As Exception

            ' Errors here go through the shared error dialog with a new Form owner, not the
            ' DXChildErrorDialog used elsewhere in this class.
            mSystemVariables.ErrorDialog.Show(ex, New System.Windows.Forms.Form(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a separate report for export from the given dataset with the same header values as
    ''' the viewer report. It turns on word wrap for every TextBox and Label, then runs it with
    ''' page-header suppression.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Resetting the counter lets RemovePageHeader treat the first page of this run as page 1.
        reportPageCount = 0
        aReportExport = New arBudgetIncome
        aReportExport.DsBudgetIncome1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = CStr(dtpStart.DateTime)
        aReportExport.FinishDate.Value = CStr(dtpFinish.DateTime)
        aReportExport.BudgetStart.Value = dtpStartBudget.DateTime.ToString("MMMM")
        aReportExport.BudgetFinish.Value = dtpFinishBudget.DateTime.ToString("MMMM")
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal

        aReportExport.ProfitAfterTax.Value = strProfitAfterTax
        aReportExport.ProfitBeforeTax.Value = strProfitBeforeTax
        aReportExport.GrossProfit.Value = strGrossProfit
        aReportExport.OperatingProfit.Value = strOperatingProfit

        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        Dim objLabel2 As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim objLabelBorder As New GrapeCity.ActiveReports.SectionReportModel.Label

        For i = 0 To aReportExport.Sections.Count - 1
            For j = 0 To aReportExport.Sections.Item(i).Controls.Count - 1
                ' Matching on the short type name turns on word wrap for every TextBox and every
                ' Label in every section.
                If aReportExport.Sections.Item(i).Controls.Item(j).GetType.Name = "TextBox" Then
                    objLabel2 = CType(aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                    objLabel2.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
                If aReportExport.Sections.Item(i).Controls.Item(j).GetType.Name = "Label" Then
                    objLabelBorder = CType(aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.Label)
                    objLabelBorder.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If

            Next
        Next


        ' The handler must be attached before Run so it fires on every page the run generates.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()

    End Sub
    ''' <summary>
    ''' Hides Section5 and the ReportInfo2 control on every page and Section2 from page 2 on.
    ''' Example: page 1 gives a count of 1 and keeps Section2; page 2 gives 2 and hides it.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arBudgetIncome).Sections("Section2").Visible = False

        End If
        TryCast(sender, arBudgetIncome).Sections("Section5").Visible = False
        TryCast(sender, arBudgetIncome).Sections("Section2").Controls.Item("ReportInfo2").Visible = False

    End Sub

End Class
End Namespace
