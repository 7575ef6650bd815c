' Builds an income-statement report from the account tables of the current year, the previous year
' or one history year, and shows it in a viewer. Before anything loads, RefreshForm opens the
' setup dialog through btnRedo. After the user accepts it, RefreshForm reads the accounts and then
' the journal sums for the chosen dates. It drops repeated zero-balance rows, marks subtotal rows
' and merges the result into the report. The options behind the report on screen are copied into
' the Shown* fields, and the hyperlink handler uses them to open a transactions report for one
' account.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncome
    ''' <summary>
    ''' Stays Nothing until the setup dialog is first accepted, and RefreshForm takes Nothing as
    ''' "ask first". After that the same dialog instance is shown again, so earlier choices
    ''' reappear.
    ''' </summary>
    Private OptionsForm As frmRptIncomeSetup
    Private aReport As arIncome
    ''' <summary>
    ''' The Shown* fields are set only at the end of a successful RefreshForm. A drill-down link
    ''' therefore always uses the options of the report on screen, even if a later refresh fails.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownYear As String
    Private ShownYearID As Guid
    Private ShownExchange As Decimal

#Region "Constructors & Designer Recreation"
    Public Sub New()
        ' CenterToScreen must come after InitializeComponent, because the form size is set there.
        MyBase.New()
        InitializeComponent()
        CenterToScreen()
    End Sub

#End Region

#Region "Designer functions"
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main form if it is minimised and raises it, leaving this report window
        ' open.
        Dim Main As Form = CType(mSystemVariables.MainForm, Form)
        If Main.WindowState = FormWindowState.Minimized Then Main.WindowState = FormWindowState.Normal
        Main.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the kept instance when there is one. On OK the dialog is
    ''' kept and the report is rebuilt. On cancel the window closes if no options were ever accepted
    ''' or the viewer has no pages; otherwise the current report stays.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim [OF] As frmRptIncomeSetup
        If OptionsForm Is Nothing Then
            [OF] = New frmRptIncomeSetup
        Else
            [OF] = OptionsForm
        End If

        If [OF].ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            'If closing - no pages in report - something has gone wrong - QUIT!
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' The dialog is kept before RefreshForm runs because RefreshForm reads every option
            ' from OptionsForm.
            OptionsForm = [OF]
            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On first load OptionsForm is Nothing, so this call goes straight to the setup dialog
        ' through btnRedo.
        RefreshForm()
    End Sub
#End Region

    ''' <summary>
    ''' Builds the whole report from OptionsForm in one pass: accounts, then journal sums, then
    ''' zero-row removal, then subtotals, then merge. Each step relies on the row order and columns
    ''' set by the one before it. Any exception shows the error and reopens the setup dialog, and
    ''' the connection is closed in every case.
    ''' </summary>
    Public Sub RefreshForm()
        'If no report options, get some
        If OptionsForm Is Nothing Then
            ' PerformClick shows the dialog, and on OK btnRedo_Click calls RefreshForm again with
            ' options in place. Exit Sub stops this first call from running on with no options.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' Only opens the connection when it is not already open. The Finally block closes it
            ' again, so each refresh opens and closes it.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            aReport = New arIncome
            Dim IncomeSheetDataset As New dsBalSheet

            'Build Report Here........
            Dim GPCode As Integer = 0
            ' GPCode goes into the SQL CASE of all three queries below. When the option is ticked,
            ' every type-4 account sorts in sequence 0; otherwise type-4 accounts other than class
            ' 30 sort in sequence 2. The Select Case that fills column 9 repeats this same rule in
            ' code.
            If OptionsForm.chkShowOIAsGP.Checked = False Then GPCode = 2
            'Determine Report Order based on Marketing Report definition
            Dim Query As String = "SELECT intGLNumber, strDesc, intAccType, " & _
                                  "intGroupCode, decOpenBalance, intAccClass, " & _
                                  "'GroupSeq' = CASE " & _
                                  "WHEN intAccClass = 35 THEN 1 " & _
                                  "WHEN intAccClass = 42 THEN 4 " & _
                                  "WHEN intAccClass = 43 THEN 5 " & _
                                  "WHEN intAccType = 4 " & _
                                  "AND intAccClass = 30 THEN 0 " & _
                                  "WHEN intAccType = 4 THEN " & GPCode & _
                                  "WHEN intAccType = 5 THEN 3 " & _
                                  "ELSE NULL END " & _
                                  "FROM tblAccounts " & _
                                  "WHERE (intAccType >= 4) " & _
                                  "ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"

            'Identical query except tblAccountsLY
            Dim QueryLY As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, " & _
                                    "intAccClass, " & _
                                  "'GroupSeq' = CASE " & _
                                  "WHEN intAccClass = 35 THEN 1 " & _
                                  "WHEN intAccClass = 42 THEN 4 " & _
                                  "WHEN intAccClass = 43 THEN 5 " & _
                                  "WHEN intAccType = 4 " & _
                                  "AND intAccClass = 30 THEN 0 " & _
                                  "WHEN intAccType = 4 THEN " & GPCode & _
                                  "WHEN intAccType = 5 THEN 3 " & _
                                  "ELSE NULL END " & _
                                  "FROM tblAccountsLY " & _
                                  "WHERE (intAccType >= 4) " & _
                                  "ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"

            ' Same columns and ordering as the other two queries, but read from the history table
            ' and limited to one year ID. Only this query takes the @SQuidYearID parameter.
            Dim QueryHistory As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, " & _
                                    "intAccClass, " & _
                                "'GroupSeq' = CASE " & _
                                "WHEN intAccClass = 35 THEN 1 " & _
                                "WHEN intAccClass = 42 THEN 4 " & _
                                "WHEN intAccClass = 43 THEN 5 " & _
                                "WHEN intAccType = 4 " & _
                                "AND intAccClass = 30 THEN 0 " & _
                                "WHEN intAccType = 4 THEN " & GPCode & _
                                "WHEN intAccType = 5 THEN 3 " & _
                                "ELSE NULL END " & _
                                "FROM tblAccountsHist " & _
                                "WHERE (intAccType >= 4) " & _
                                "AND (uidYearID = @SQuidYearID) " & _
                                "ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"
            Dim Cmd As New SqlCommand
            ' Only one of the three queries is used, chosen by the year option. The year-ID
            ' parameter is added only for the history case, because it is the only query that
            ' names it.
            Cmd.CommandTimeout = PL_ReportTimeout
            Cmd.Connection = cn
            If OptionsForm.optCurrentYear.Checked Then
                Cmd.CommandText = Query
            ElseIf OptionsForm.optPreviousYear.Checked Then
                Cmd.CommandText = QueryLY
            ElseIf OptionsForm.optHistoryYear.Checked Then
                Cmd.CommandText = QueryHistory
                Cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            ' Each account row becomes one dataset row, in the order set by the query's ORDER BY.
            ' Every later pass over the rows depends on that order.
            Using Dr As SqlDataReader = Cmd.ExecuteReader
                Dim NewRow As DataRow
                While Dr.Read
                    'Add the base account to the report dataset
                    NewRow = IncomeSheetDataset.tblBalSheet.Rows.Add()
                    ' Column 0 is the GL number stored as text. The journal pass below matches
                    ' accounts by comparing this text.
                    NewRow(0) = CStr(Dr(0))
                    NewRow(1) = CStr(Dr(1))
                    NewRow(2) = CInt(Dr(2))
                    NewRow(3) = CInt(Dr(3))
                    'Only take in the opening balance when the report starts on the first available date
                    If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then
                        ' The opening balance is converted at the chosen exchange rate: an opening
                        ' balance of 1000 at a rate of 2 gives 500. A rate of zero throws here,
                        ' and the Catch block handles it.
                        NewRow(4) = CDec(Dr(4)) / OptionsForm.nudExchange.Value
                    Else
                        NewRow(4) = 0D
                    End If
                    ' Column 5 keeps the display text from AccountClass, and column 6 keeps the
                    ' raw class number. Every later Select Case tests column 6.
                    NewRow(5) = mSysFunctions.AccountClass(CInt(Dr(5)))
                    NewRow(6) = CInt(Dr(5))
                    ' Column 7 (subtotal marker) and column 8 (subtotal amount) start empty and
                    ' are filled only by the subtotal pass.
                    NewRow(7) = 0
                    NewRow(8) = 0D

                    ' Column 9 repeats the SQL GroupSeq in code, for example a type-5 account of
                    ' class 12 gets 3. A row whose type is neither 4 nor 5 and whose class is not
                    ' 35, 42 or 43 gets no value in column 9.
                    Select Case CInt(Dr(5))
                        Case 35
                            NewRow(9) = 1
                        Case 42
                            NewRow(9) = 4
                        Case 43
                            NewRow(9) = 5
                        Case Else
                            If CInt(Dr(2)) = 4 Then
                                If OptionsForm.chkShowOIAsGP.Checked = True Then
                                    NewRow(9) = 0
                                Else
                                    If CInt(Dr(5)) = 30 Then
                                        NewRow(9) = 0
                                    Else
                                        NewRow(9) = 2
                                    End If
                                End If
                            ElseIf CInt(Dr(2)) = 5 Then
                                NewRow(9) = 3
                            End If
                    End Select
                End While
                Dr.Close()
            End Using

            'If no rows were returned, throw exception
            If IncomeSheetDataset.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Get Month Values
            Dim GPPrinted As Boolean = False
            ' Each flag records whether its category received journal amounts, and each Decimal
            ' holds that category's total. The totals only serve to reset the flags below; they do
            ' not go into the report.
            Dim IncomePrinted As Boolean = False
            Dim ExpensePrinted As Boolean = False
            Dim bSalesGroupPrinted As Boolean = False 'Used to add GP rows when discount not in same grouping as sales
            Dim bDiscountGroupPrinted As Boolean = False 'Used to add GP rows when discount not in same grouping as sales
            Dim bCOGSGroupPrinted As Boolean = False ' Used to add GP rows when COGS not in same grouping as sales
            Dim DecimalSales As Decimal = 0
            Dim DecimalDiscount As Decimal = 0
            Dim DecimalCOGS As Decimal = 0
            Dim DecimalGP As Decimal = 0
            Dim DecimalIncome As Decimal = 0
            Dim DecimalExpense As Decimal = 0

            ' Sums journal amounts per GL number for the date range, inclusive at both ends, from
            ' the journal tables that match the chosen year option.
            Dim Cmd2 As New SqlCommand
            Cmd2.CommandTimeout = PL_ReportTimeout
            Cmd2.Connection = cn
            If OptionsForm.optCurrentYear.Checked Then
                Cmd2.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt " & _
                        "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                        "WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) " & _
                        "GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear.Checked Then
                Cmd2.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY " & _
                        "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                        "WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) " & _
                        "GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear.Checked Then
                ' The history join also matches on uidYearID, so journals from other years that
                ' share a journal ID are not counted.
                Cmd2.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) FROM tblJournalEntHist " & _
                       "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                       "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                       "WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQFinish) " & _
                       "AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                       "GROUP BY tblJournalEntHist.intGLNumber"
                Cmd2.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            ' Both date parameters are added for every year option; only the history query also
            ' needs the year ID added above.
            Cmd2.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            Cmd2.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
            Using dr As SqlDataReader = Cmd2.ExecuteReader
                While dr.Read
                    Dim strAccount As String = CStr(dr(0))
                    ' Each sum is converted at the same rate as the opening balance: a total of
                    ' 300 at a rate of 1.5 adds 200.
                    Dim decValue As Decimal = CDec(dr(1)) / OptionsForm.nudExchange.Value
                    ' Scans every report row for each journal total and adds the total to each row
                    ' whose column 0 text matches the account.
                    For Each balrow As DataRow In IncomeSheetDataset.tblBalSheet.Rows
                        If CStr(balrow(0)) = strAccount Then
                            balrow(4) = CDec(balrow(4)) + decValue

                            'Process the sort codes
                            Select Case CInt(balrow(6))
                                ' Sorts each amount into the same categories used for column 9:
                                ' class 35, 42 or 43 first, then by account type, with class 30
                                ' and the option deciding between the GP and income totals.
                                Case 35
                                    DecimalSales += decValue
                                    If bSalesGroupPrinted = False Then bSalesGroupPrinted = True
                                Case 42
                                    DecimalDiscount += decValue
                                    If bDiscountGroupPrinted = False Then bDiscountGroupPrinted = True
                                Case 43
                                    DecimalCOGS += decValue
                                    If bCOGSGroupPrinted = False Then bCOGSGroupPrinted = True
                                Case Else
                                    If CInt(balrow(2)) = 4 Then
                                        If OptionsForm.chkShowOIAsGP.Checked = True Then
                                            DecimalGP += decValue
                                            If GPPrinted = False Then GPPrinted = True
                                        Else
                                            If CInt(balrow(6)) = 30 Then
                                                DecimalGP += decValue
                                                If GPPrinted = False Then GPPrinted = True
                                            Else
                                                DecimalIncome += decValue
                                                If IncomePrinted = False Then IncomePrinted = True
                                            End If
                                        End If
                                    ElseIf CInt(balrow(2)) = 5 Then
                                        DecimalExpense += decValue
                                        If ExpensePrinted = False Then ExpensePrinted = True
                                    End If
                            End Select
                        End If
                    Next
                End While
                dr.Close()
            End Using

            'Account for discounts in the SAME group as sales and COGS and GP
            If DecimalSales = 0 Then bSalesGroupPrinted = False
            ' After this reset, each flag is True only when its category total is non-zero. A
            ' category whose amounts cancel out, for example +50 and -50, counts as unprinted.
            If DecimalDiscount = 0 Then bDiscountGroupPrinted = False
            If DecimalCOGS = 0 Then bCOGSGroupPrinted = False
            If DecimalGP = 0 Then GPPrinted = False
            If DecimalIncome = 0 Then IncomePrinted = False
            If DecimalExpense = 0 Then ExpensePrinted = False


            'Remove all the 0 balance rows - removes here due to possible double entry. EG: Discount within sales account
            For i As Integer = IncomeSheetDataset.tblBalSheet.Rows.Count - 1 To 0 Step -1
                ' Walks backwards so that RemoveAt never shifts a row that has not been visited
                ' yet. Only rows with a zero balance in column 4 can be removed.
                Dim removeit As Boolean = False
                Dim aRow As DataRow = IncomeSheetDataset.tblBalSheet.Rows(i)
                'Remove all rows which are 0 and have been already printed.
                If CDec(aRow(4)) = 0 Then
                    'Sales and Discount are the same sub-total
                    Select Case CInt(aRow(6))
                        ' In a category whose flag is False, the first zero row reached, which is
                        ' the last in report order, is kept and sets the flag. Any later zero rows
                        ' in that category are removed. In a category with a non-zero total, every
                        ' zero row is removed.
                        Case 35
                            'only remove the second sales account listing
                            If bSalesGroupPrinted = False Then
                                bSalesGroupPrinted = True
                                removeit = False
                            Else
                                removeit = True
                            End If
                        Case 42
                            'only remove the second discount account listing
                            If bDiscountGroupPrinted = False Then
                                bDiscountGroupPrinted = True
                                removeit = False
                            Else
                                removeit = True
                            End If

                        Case 43
                            'only remove the second cogs account listing
                            If bCOGSGroupPrinted = False Then
                                bCOGSGroupPrinted = True
                                removeit = False
                            Else
                                removeit = True
                            End If
                        ' The rest of the categories follow the same keep-one rule. A zero row
                        ' whose type is neither 4 nor 5 and whose class is not 35, 42 or 43 is
                        ' always removed.
                        Case Else
                            If CInt(aRow(2)) = 4 Then
                                If OptionsForm.chkShowOIAsGP.Checked = True Then
                                    If GPPrinted = False Then
                                        GPPrinted = True
                                        removeit = False
                                    Else
                                        removeit = True
                                    End If
                                Else
                                    'only remove the second net sales account listing
                                    If CInt(aRow(6)) = 30 Then
                                        If GPPrinted = False Then
                                            GPPrinted = True
                                            removeit = False
                                        Else
                                            removeit = True
                                        End If
                                    Else
                                        'only remove the second net sales account listing
                                        If IncomePrinted = False Then
                                            IncomePrinted = True
                                            removeit = False
                                        Else
                                            removeit = True
                                        End If
                                    End If
                                End If
                            ElseIf CInt(aRow(2)) = 5 Then
                                'only remove the second expense account listing
                                If ExpensePrinted = False Then
                                    ExpensePrinted = True
                                    removeit = False
                                Else
                                    removeit = True
                                End If
                            Else
                                removeit = True
                            End If
                    End Select
                End If
                ' Rows with a non-zero balance always reach here with removeit False and stay.
                If removeit = True Then IncomeSheetDataset.tblBalSheet.Rows.RemoveAt(i)
            Next
            ' Marks the last row of each run of group-code-2 rows with a 1 in column 7 and puts
            ' the run's total in column 8. Example: two code-2 rows of class 30 with 100 and 50,
            ' followed by a code-1 row, leave the second code-2 row with 1 and 150.
            Dim FirstHeader As Boolean = False
            Dim SubTotal As Integer = -1
            Dim runningSubTotal As Decimal = 0
            For i As Integer = 0 To IncomeSheetDataset.tblBalSheet.Rows.Count - 1
                Dim aCrystalRow As DataRow = IncomeSheetDataset.tblBalSheet.Rows(i)
                ' Starting with the first row's class means the first row cannot close a run just
                ' because of a class change.
                If i = 0 Then SubTotal = CInt(aCrystalRow(6))

                'Get next header
                If FirstHeader And ((CInt(aCrystalRow(3)) <> 2) Or (SubTotal <> CInt(aCrystalRow(6)))) Then
                    'If the row is a Header then sub-total it
                    'Populate the header row with new info
                    Dim aTotalCrystalRow As DataRow = IncomeSheetDataset.tblBalSheet.Rows(i - 1)
                    ' The subtotal goes on the row before the current one, i.e. the last row of
                    ' the run that just ended. Then the running total starts again.
                    aTotalCrystalRow(7) = 1
                    aTotalCrystalRow(8) = runningSubTotal

                    FirstHeader = False
                    runningSubTotal = 0
                Else
                    If CInt(aCrystalRow(3)) = 1 Then
                        ' Outside a run-closing step, a row with group code 1 copies its own
                        ' balance into column 8 of the row before it, or of itself when it is the
                        ' first row.
                        IncomeSheetDataset.tblBalSheet.Rows(CInt(IIf(i = 0, 0, i - 1)))(8) = CDec(aCrystalRow(4))
                    End If
                End If
                ' Any code-2 row starts or continues a run, including the row that just closed the
                ' previous run, so a new run can follow straight after another.
                If CInt(aCrystalRow(3)) = 2 Then
                    FirstHeader = True
                    runningSubTotal += CDec(aCrystalRow(4))
                End If
                ' Keeps this row's class, so the next row can tell when a run of code-2 rows
                ' changes class.
                SubTotal = CInt(aCrystalRow(6))
            Next
            'Handle Last Row
            If FirstHeader = True Then
                ' A run that reaches the end of the table has no following row to close it, so the
                ' last row gets the subtotal here unless column 7 already marks it.
                Dim LastRow As DataRow = IncomeSheetDataset.tblBalSheet.Rows(IncomeSheetDataset.tblBalSheet.Rows.Count - 1)
                If CInt(LastRow(7)) = 0 Then
                    LastRow(7) = 1
                    LastRow(8) = runningSubTotal
                End If
            End If

            ' Checked again because the removal pass may have emptied the table.
            If IncomeSheetDataset.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The report takes the built dataset and the option values as text, including whether
            ' to show account codes and the number of decimal places.
            aReport.DsBalSheet1.Merge(IncomeSheetDataset)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReport.DisplayAccCode.Value = CStr(OptionsForm.chkAccountCode.Checked)
            aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReport.Footer.Value = PL_ReportFooter

            ' The currency label, showing the currency and its rate, is set only when the chosen
            ' currency code differs from the home currency; otherwise the report keeps its
            ' default.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            ' The options are copied to the Shown* fields only after the document has loaded, so a
            ' failure above leaves the previous values in place.
            Viewer1.LoadDocument(aReport)
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID
            ShownExchange = OptionsForm.nudExchange.Value
        Catch ex As Exception
            ' After the error is shown, the setup dialog reopens; if it is cancelled and the
            ' viewer has no pages, the window closes.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' The nested Try lets a failure while closing pass silently, so it cannot hide the
                ' result or the error dialog above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'do nothing
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Each email handler sends the current viewer document with the company name and window title
    ''' as its name. It differs from the matching export handler only by passing True as the third
    ''' argument.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        Call clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Call clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' The export handlers make the same calls as the email handlers but pass False as the
        ' third argument.
        Call clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Call clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Call clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        'Code for sub-report & Hyperlinks
        ' The link text must have at least two ';'-separated parts. The first two are passed to
        ' the transactions report.
        Dim str As String() = e.HyperLink.Split(";"c)
        Dim newReport As frmRptGLTransactions
        ' Only a history-year report passes the year ID, using the overload that takes it. The
        ' other years use the overload without it, with False as the last argument. The dates,
        ' year name and exchange rate come from the report on screen, not from the setup dialog.
        If ShownYear = "History" Then
            newReport = New frmRptGLTransactions(str(0), str(1), ShownYearID, ShownStart, ShownFinish, ShownYear, ShownExchange)
        Else
            newReport = New frmRptGLTransactions(str(0), str(1), ShownStart, ShownFinish, ShownYear, ShownExchange, False)
        End If
        newReport.Show()
    End Sub

End Class
End Namespace
