' Builds and displays a departmental budget income report for either the current or the previous
' year. RefreshForm reads the choices from an options dialog, loads the account rows, adds journal
' totals for the chosen date range, sums the budget columns for the chosen fiscal periods, prunes
' empty rows, and passes the dataset to the report shown in Viewer1. The options dialog is kept in
' a field only after the user accepts it. btnRedo_Click and RefreshForm call each other, so a
' cancel, an invalid range or a failure sends the user back to the dialog. The shared connection
' in mSystemVariables is opened for the build and closed again in a Finally block. The dates and
' year of the displayed report are kept for hyperlink drill-down, and the toolbar items export or
' email the viewer's document.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetIncomeDept

    'used when the user first opens the form and when the user presses the redo toolbar button
    Private OptionsForm As frmRptBudgetIncomeDeptSet

    'the report that this form will display
    Private aReport As arBudgetIncomeDept
    ''' <summary>
    ''' These are set only after a report loads, so drill-down uses the options of the report on
    ''' screen, even if the dialog was later changed and the rebuild failed.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownYear As String

    ''' <summary>
    ''' Restores the main form if it is minimized, then brings it in front of this report.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then _
           mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' The local variable shadows the field, so a new dialog is not stored until the user
        ' presses OK. After that, the same instance is reused so its earlier choices reappear.
        Dim OptionsForm As frmRptBudgetIncomeDeptSet
        If Me.OptionsForm Is Nothing = True Then
            OptionsForm = New frmRptBudgetIncomeDeptSet
        Else
            OptionsForm = Me.OptionsForm
        End If

        If OptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes if no options were ever accepted or the viewer holds no
            ' pages; otherwise the current report stays on screen.
            If Me.OptionsForm Is Nothing = True Or Me.Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            Me.OptionsForm = OptionsForm

            ' RefreshForm can click this button again when validation or loading fails, so the
            ' dialog keeps reappearing until a report loads or the user cancels.
            Me.RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' No options exist yet on first load, so this call goes straight to the dialog through
        ' btnRedo.
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole report from the stored options. Without an accepted dialog it only opens
    ''' the dialog, which calls back here on OK.
    ''' </summary>
    Public Sub RefreshForm()

        If OptionsForm Is Nothing = True Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Dim StartIndex As Integer
        Dim FinishIndex As Integer

        ' The budget period range comes from the budget month pickers. The journal date range uses
        ' dtpStart and dtpFinish separately. The LY helper is used when the current year option is
        ' not checked.
        If OptionsForm.optCurrentYear.Checked = True Then
            StartIndex = mSysFunctions.FiscalPeriod(OptionsForm.dtpStartBudget.Value)
            FinishIndex = mSysFunctions.FiscalPeriod(OptionsForm.dtpFinishBudget.Value)
        Else
            StartIndex = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpStartBudget.Value)
            FinishIndex = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpFinishBudget.Value)
        End If

        ' Only FinishIndex is tested. A finish index of 13, for example, shows the warning and
        ' reopens the dialog without building anything.
        If FinishIndex > 12 Then
            MessageBox.Show("Budget Reports only allow 12 periods.", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The connection is shared application state; it is opened only if needed here and
            ' closed in the Finally block whatever happens.
            If mSystemVariables.cn.State <> ConnectionState.Open Then _
                mSystemVariables.cn.Open()

            Me.aReport = New arBudgetIncomeDept
            Dim ds As New dsBudgetIncome

#Region " Sections seperated "

            'fill first table with GL's and opening balance
            Dim ShowOIAsGP As Integer = 0
            ' ShowOIAsGP feeds the GroupSeq CASE below. Unchecked gives 2 and checked gives 0, so
            ' type 4 accounts outside class 30 either sort with the class 30 group or form their
            ' own group.
            If OptionsForm.chkShowOIAsGP.Checked = False Then ShowOIAsGP = 2

            ' GroupSeq is used only for ORDER BY, and the row order it produces is the order the
            ' report lists accounts. Classes 35, 42 and 43 take the fixed groups 1, 4 and 5 before
            ' the type tests apply. Accounts matching no case get NULL. A missing department
            ' opening balance reads as 0.
            Dim Cmd1CY As String = _
                "SELECT intGLNumber, strDesc, intAccType, intGroupCode, " & _
                "ISNULL((SELECT decOpenBalance FROM tblAccountsDept WHERE " & _
                "intGLNumber = tblAccounts.intGLNumber AND intDept = @SQDept),0), intAccClass, " & _
                "'GroupSeq' = CASE " & _
                "WHEN intAccClass = " & 35 & " THEN 1 " & _
                "WHEN intAccClass = " & 42 & " THEN 4 " & _
                "WHEN intAccClass = " & 43 & " THEN 5 " & _
                "WHEN intAccType = " & 4 & " AND intAccClass = " & 30 & " THEN 0 " & _
                "WHEN intAccType = " & 4 & " THEN " & ShowOIAsGP & _
                "WHEN intAccType = " & 5 & " THEN 3 ELSE NULL END " & _
                "FROM tblAccounts " & _
                "WHERE (intAccType >= 4) " & _
                "ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"

            'fill first table with GL's and opening balance
            Dim Cmd1LY As String = _
                "SELECT intGLNumber, strDesc, intAccType, intGroupCode, " & _
                "ISNULL((SELECT decOpenBalance FROM tblAccountsDeptLY WHERE " & _
                "intGLNumber = tblAccountsLY.intGLNumber AND intDept = @SQDept),0), intAccClass, " & _
                "'GroupSeq' = CASE " & _
                "WHEN intAccClass = " & 35 & " THEN 1 " & _
                "WHEN intAccClass = " & 42 & " THEN 4 " & _
                "WHEN intAccClass = " & 43 & " THEN 5 " & _
                "WHEN intAccType = " & 4 & " AND intAccClass = " & 30 & " THEN 0 " & _
                "WHEN intAccType = " & 4 & " THEN " & ShowOIAsGP & _
                "WHEN intAccType = " & 5 & " THEN 3 ELSE NULL END " & _
                "FROM tblAccountsLY " & _
                "WHERE (intAccType >= 4) " & _
                "ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"

            ' Cmd1 runs against either the current-year or the LY account tables, following the
            ' year option.
            Dim Cmd1 As New SqlCommand
            With Cmd1
                .CommandTimeout = mSystemVariables.PL_ReportTimeout
                .Connection = mSystemVariables.cn

                If OptionsForm.optCurrentYear.Checked = True Then
                    .CommandText = Cmd1CY
                Else
                    .CommandText = Cmd1LY
                End If

                ' The department number is the first selected list item's text. No selection or
                ' non-numeric text raises an exception, which the Catch turns into an error dialog
                ' and a return to the options.
                .Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
            End With

            Using per As SqlDataReader = Cmd1.ExecuteReader
                While per.Read
                    With ds.tblBudget.Rows.Add
                        .Item(0) = CStr(per.Item(0))
                        .Item(1) = CStr(per.Item(1))
                        .Item(2) = CInt(per.Item(2))
                        .Item(3) = CInt(per.Item(3))

                        ' The opening balance is kept only when the journal range starts at the
                        ' picker's minimum date. Any later start stores 0, so the journal sums
                        ' below alone make up column 4.
                        If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then _
                            .Item(4) = CDec(per.Item(4)) Else .Item(4) = CDec(0)

                        ' Column 5 holds the budget and is filled in the budget pass below.
                        .Item(5) = CDec(0)
                        .Item(6) = mSysFunctions.AccountClass(CInt(per.Item(5)))
                        .Item(7) = CInt(per.Item(5))

                        ' Rebuilds GroupSeq in column 8 using the same rules as the SQL. A type 4
                        ' account of any class other than 30, 35, 42 or 43 gets 0 when the
                        ' checkbox is ticked and 2 when it is not. Type 5 gets 3, and other types
                        ' leave column 8 unset.
                        Select Case CInt(per.Item(5))
                            Case 35
                                .Item(8) = 1
                            Case 42
                                .Item(8) = 4
                            Case 43
                                .Item(8) = 5
                            Case Else
                                If CInt(per.Item(2)) = 4 Then
                                    If OptionsForm.chkShowOIAsGP.Checked = True Then
                                        .Item(8) = 0
                                    ElseIf CInt(per.Item(5)) = 30 Then
                                        .Item(8) = 0
                                    Else
                                        .Item(8) = 2
                                    End If
                                ElseIf CInt(per.Item(2)) = 5 Then
                                    .Item(8) = 3
                                End If
                        End Select
                    End With
                End While
                per.Close()
            End Using

            ' No accounts of type 4 or above means there is nothing to report; the Catch shows
            ' this message and reopens the dialog.
            If ds.Tables(0).Rows.Count = 0 Then _
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'used to determine if need to exclude the seperate sections which are blank
            Dim GP As Boolean = False
            Dim Sell As Boolean = False
            Dim Admin As Boolean = False
            Dim OI As Boolean = False
            Dim OE As Boolean = False
            Dim T As Boolean = False

            'record the sums so it can be determined if the totals need to be displayed
            Dim tGP As Decimal = 0
            Dim tSell As Decimal = 0
            Dim tAdmin As Decimal = 0
            Dim tOI As Decimal = 0
            Dim tOE As Decimal = 0
            Dim tT As Decimal = 0

            'get income and expense transactions for the year and allocate to
            'appropriate totals and subtotals
            Dim Cmd2 As New SqlCommand
            ' Sums journal amounts per GL number for the department, with dates from dtpStart to
            ' dtpFinish inclusive at both ends.
            With Cmd2
                .CommandTimeout = mSystemVariables.PL_ReportTimeout
                .Connection = mSystemVariables.cn

                If OptionsForm.optCurrentYear.Checked = True Then
                    .CommandText = _
                        "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                        "FROM tblJournalEnt INNER JOIN tblJournal ON " & _
                        "tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                        "WHERE (tblJournal.dteJournalDate >= @SQStart) " & _
                        "AND (tblJournal.dteJournalDate <= @SQFinish) " & _
                        "AND (tblJournalEnt.intDept = @SQDept) " & _
                        "GROUP BY tblJournalEnt.intGLNumber"
                Else
                    .CommandText = _
                        "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                        "FROM tblJournalEntLY INNER JOIN tblJournalLY ON " & _
                        "tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                        "WHERE (tblJournalLY.dteJournalDate >= @SQStart) " & _
                        "AND (tblJournalLY.dteJournalDate <= @SQFinish) " & _
                        "AND (tblJournalEntLY.intDept = @SQDept) " & _
                        "GROUP BY tblJournalEntLY.intGLNumber"
                End If

                .Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                .Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                .Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
            End With

            Using per As SqlDataReader = Cmd2.ExecuteReader
                While per.Read
                    Dim intGLNumber As String = CStr(per.Item(0))
                    Dim decAmount As Decimal = CDec(per.Item(1))

                    ' Each summed GL number is compared as text against every account row, and the
                    ' amount is added to column 4. The same class and type rules as column 8 pick
                    ' the section total, so an amount for a class 30, type 4 account always goes
                    ' to tGP.
                    For Each row As DataRow In ds.tblBudget.Rows
                        If CStr(row.Item(0)) = intGLNumber Then
                            row.Item(4) = CDec(row.Item(4)) + decAmount

                            Select Case CInt(row.Item(7))
                                Case 35
                                    tOI += decAmount
                                    If OI = False Then OI = True
                                Case 42
                                    tOE += decAmount
                                    If OE = False Then OE = True
                                Case 43
                                    tT += decAmount
                                    If T = False Then T = True
                                Case Else
                                    ' Non-class-30 type 4 amounts go to tAdmin only when the
                                    ' checkbox is unticked. Type 5 amounts go to tSell.
                                    If CInt(row.Item(2)) = 4 Then
                                        If OptionsForm.chkShowOIAsGP.Checked = True Then
                                            tGP += decAmount
                                            If GP = False Then GP = True
                                        ElseIf CInt(row.Item(7)) = 30 Then
                                            tGP += decAmount
                                            If GP = False Then GP = True
                                        Else
                                            tAdmin += decAmount
                                            If Admin = False Then Admin = True
                                        End If
                                    ElseIf CInt(row.Item(2)) = 5 Then
                                        tSell += decAmount
                                        If Sell = False Then Sell = True
                                    End If
                            End Select
                        End If
                    Next
                End While
                per.Close()
            End Using

            ' A section whose amounts net to zero counts as empty. For example, +500 and -500 in
            ' tAdmin leave Admin false even though rows were hit.
            If tOI = 0 Then OI = False
            If tOE = 0 Then OE = False
            If tT = 0 Then T = False
            If tGP = 0 Then GP = False
            If tAdmin = 0 Then Admin = False
            If tSell = 0 Then Sell = False

            'in order to mantain the sort order it is easiest to repeat the above routine with a slight modification

            Dim bOI As Boolean = False
            Dim bOE As Boolean = False
            Dim bT As Boolean = False
            Dim bGP As Boolean = False
            Dim bSell As Boolean = False
            Dim bAdmin As Boolean = False

            Dim bsOI As Decimal = 0
            Dim bsOE As Decimal = 0
            Dim bsT As Decimal = 0
            Dim bsGP As Decimal = 0
            Dim bsSell As Decimal = 0
            Dim bsAdmin As Decimal = 0


            ' Cmd3 is built once and reused for every account row; only its parameters change per
            ' row.
            Dim Cmd3 As New SqlCommand
            With Cmd3
                .CommandTimeout = mSystemVariables.PL_ReportTimeout
                .Connection = mSystemVariables.cn

                If OptionsForm.optCurrentYear.Checked = True Then
                    .CommandText = _
                        "SELECT * FROM tblAccountsDeptB WHERE intGLNumber = @SQGLNumber AND intDept = @SQDept"
                Else
                    .CommandText = _
                        "SELECT * FROM tblAccountsDeptBLY WHERE intGLNumber = @SQGLNumber AND intDept = @SQDept"
                End If
            End With

            ' This second pass runs in dataset order, so the rows stay in GroupSeq order while
            ' each one receives its budget total in column 5.
            For Each row1 As DataRow In ds.tblBudget.Rows
                Dim tAmount As Decimal = 0

                With Cmd3
                    ' Parameters are cleared on each pass because AddWithValue would otherwise
                    ' append duplicate names to the reused command.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@SQGLNumber", CStr(row1.Item(0)))
                    .Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
                End With

                Using per As SqlDataReader = Cmd3.ExecuteReader
                    While per.Read
                        ' Budget columns are read by position from SELECT *, offset by one from
                        ' the period index. StartIndex 1 and FinishIndex 3 add columns 2, 3 and 4.
                        ' Every returned row is added in.
                        For i As Integer = (StartIndex + 1) To (FinishIndex + 1)
                            tAmount += CDec(per.Item(i))
                        Next
                    End While
                    per.Close()
                End Using

                row1.Item(5) = tAmount

                ' A zero budget leaves all b flags and bs sums untouched, so only nonzero budgets
                ' can mark a section.
                If tAmount <> 0 Then
                    Select Case CInt(row1.Item(7))
                        Case 35
                            bsOI += tAmount
                            If bOI = False Then bOI = True
                        Case 42
                            bsOE += tAmount
                            If bOE = False Then bOE = True
                        Case 43
                            bsT += tAmount
                            If bT = False Then bT = True
                        Case Else
                            If CInt(row1.Item(2)) = 4 Then
                                If OptionsForm.chkShowOIAsGP.Checked = True Then
                                    bsGP += tAmount
                                    If bGP = False Then bGP = True
                                ElseIf CInt(row1.Item(7)) = 30 Then
                                    bsGP += tAmount
                                    If bGP = False Then bGP = True
                                Else
                                    bsAdmin += tAmount
                                    If bAdmin = False Then bAdmin = True
                                End If
                            ElseIf CInt(row1.Item(2)) = 5 Then
                                bsSell += tAmount
                                If bSell = False Then bSell = True
                            End If
                    End Select
                End If
            Next

            'if totals havent been previously set set them in case there is
            'values which are non cumulative for the range of monthly values
            If OI = False Then If bsOI <> 0 Then OI = bOI
            ' A section that is empty in actuals becomes shown when its budget sum is nonzero. The
            ' b flag is always true whenever its bs sum is nonzero, so the assignment sets the
            ' flag to true.
            If OE = False Then If bsOE <> 0 Then OE = bOE
            If T = False Then If bsT <> 0 Then T = bT
            If GP = False Then If bsGP <> 0 Then GP = bGP
            If Admin = False Then If bsAdmin <> 0 Then Admin = bAdmin
            If Sell = False Then If bsSell <> 0 Then Sell = bSell

            'this section only deals with taking out lines which are not required.
            'remove all accounts which do not have values unless the heater has values
            Dim z As Integer
            ' Walks backward so that RemoveAt does not shift rows still to be visited. A row with
            ' zero actual and zero budget is dropped unless its section flag is still false. In
            ' that case the row is kept and the flag set, so a section with no values keeps one
            ' row, the last in sort order.
            For z = (ds.tblBudget.Rows.Count - 1) To 0 Step -1
                Dim Remove As Boolean = False
                Dim row As DataRow
                row = ds.tblBudget.Rows(z)

                If CDec(row.Item(4)) = 0 And CDec(row.Item(5)) = 0 Then
                    Select Case CInt(row.Item(7))
                        Case 35
                            If OI = False Then
                                OI = True
                                Remove = False
                            Else
                                Remove = True
                            End If
                        Case 42
                            If OE = False Then
                                OE = True
                                Remove = False
                            Else
                                Remove = True
                            End If
                        Case 43
                            If T = False Then
                                T = True
                                Remove = False
                            Else
                                Remove = True
                            End If
                        Case Else
                            If CInt(row.Item(2)) = 4 Then
                                If OptionsForm.chkShowOIAsGP.Checked = True Then
                                    If GP = False Then
                                        GP = True
                                        Remove = False
                                    Else
                                        Remove = True
                                    End If
                                ElseIf CInt(row.Item(7)) = 30 Then
                                    If GP = False Then
                                        GP = True
                                        Remove = False
                                    Else
                                        Remove = True
                                    End If
                                Else
                                    If Admin = False Then
                                        Admin = True
                                        Remove = False
                                    Else
                                        Remove = True
                                    End If
                                End If
                            ElseIf CInt(row.Item(2)) = 5 Then
                                If Sell = False Then
                                    Sell = True
                                    Remove = False
                                Else
                                    Remove = True
                                End If
                            Else
                                ' An empty row whose type is neither 4 nor 5, and whose class is
                                ' not 35, 42 or 43, is always removed.
                                Remove = True
                            End If
                    End Select
                    If Remove = True Then ds.tblBudget.Rows.RemoveAt(z)
                End If
            Next

            ' Pruning can leave the table without rows, so the blank check is repeated before
            ' anything reaches the report.
            If ds.Tables(0).Rows.Count = 0 Then _
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

#End Region

            ' The report binds to its own dataset instance, so the local data is merged into it
            ' rather than assigned.
            Me.aReport.DsBudgetIncome1.Merge(ds)

            Me.aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' Start and finish are passed as full date strings, while the budget bounds below pass
            ' only the month name produced by the "MMMM" format.
            Me.aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            Me.aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            Me.aReport.BudgetStart.Value = Format(OptionsForm.dtpStartBudget.Value, "MMMM")
            Me.aReport.BudgetFinish.Value = Format(OptionsForm.dtpFinishBudget.Value, "MMMM")
            ' The department label joins the selected item's text and its second column, separated
            ' by " - ".
            Me.aReport.Department.Value = OptionsForm.lvwDepartment.SelectedItems(0).Text & " - " & _
                OptionsForm.lvwDepartment.SelectedItems(0).SubItems(1).Text
            Me.aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            Me.aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' The displayed dates and year are recorded only after the document loads, which keeps
            ' drill-down tied to this report.
            Me.Viewer1.LoadDocument(Me.aReport)
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ' ShownYear is "Current", "Previous", or an empty string when neither option is
            ' checked.
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", ""))

        Catch ex As Exception
            ' After the error dialog the options reopen. Because OptionsForm is already set, a
            ' cancel there closes the form only if the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closing is wrapped in its own Try, so any failure while closing the shared
                ' connection is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then _
                   mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       tsmEmail_PDF.Click
        ' The email and export handlers share the title format "company name - form caption". The
        ' email variants differ from the export variants only by passing True as the third
        ' argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the matching email item, but with False as the third argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The hyperlink text is split on ';' and the first three fields are used. From the third,
        ' only the part before the first space is passed, so "a;b;c d" passes "a", "b" and "c".
        Dim fields() As String = e.HyperLink.Split(";"c)
        ' The drill-down form gets the dates and year of the displayed report, not the dialog's
        ' current values, plus a fixed 1D argument.
        Dim gp As New frmRptGeneralDpt(fields(0), fields(1), ShownStart, ShownFinish, ShownYear, 1D, fields(2).Split(" "c)(0))
        ' Shown with this form as owner and without blocking, so several drill-down windows can be
        ' open at once.
        gp.Show(Me)
    End Sub

    ''' <summary>
    ''' The form is centered on screen only after InitializeComponent has created and sized its
    ''' controls.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub
End Class
End Namespace
