' Builds and shows a two-column income comparison report in a viewer form, with each column drawn
' from current, previous-year or history tables over its own date range. Opening the form runs
' RefreshForm, which, with no accepted options, clicks btnRedo to show the setup dialog; an
' accepted dialog then calls RefreshForm again. RefreshForm reads the qualifying accounts into a
' dsIncomeComp table, adds journal sums for each column, prunes zero rows, fills the subtotal
' columns and loads the arIncomeCompVar report into Viewer1. The choices behind the shown report
' are copied into the link fields, which Viewer1_HyperLink uses to open frmRptGLTransactions for a
' clicked account and column.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.PrintEmail
Imports NorreLio.Palladium.BusinessService
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeComp

    ''' <summary>
    ''' Holds the setup form only after a dialog has been accepted; Nothing means no report options
    ''' exist yet, which RefreshForm and btnRedo_Click both test. The same instance is reused, so
    ''' earlier choices reappear when the setup is reopened.
    ''' </summary>
    Dim OptionsForm As frmRptIncomeCompSetup
    Dim aReport As arIncomeComp
    ''' <summary>
    ''' Replaced with a new report on each RefreshForm run and disposed when the form closes.
    ''' </summary>
    Dim aReportVar As arIncomeCompVar
    ' Choices the shown report was built from, used by the drill-down links.
    Dim blnLinkCurr1, blnLinkPrev1, blnLinkHist1, blnLinkCurr2, blnLinkPrev2, blnLinkHist2 As Boolean
    ''' <summary>
    ''' Written only after Viewer1.LoadDocument succeeds, so drill-down links follow the report on
    ''' screen even if the setup form's controls change later without a rebuild.
    ''' </summary>
    Dim uidLinkYear1, uidLinkYear2 As Guid
    Dim dteLinkStart1, dteLinkFinish1, dteLinkStart2, dteLinkFinish2 As Date
    ''' <summary>
    ''' Exchange rate the shown amounts were divided by, passed on unchanged to the transaction
    ''' report.
    ''' </summary>
    Dim decLinkExchange As Decimal

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Brings the main window forward, restoring it first if minimized; this report form stays
        ' open behind it.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click               ' Redo report
        Dim aOptionsForm As frmRptIncomeCompSetup
        ' The first run creates the setup form; later runs reopen the kept instance so the
        ' previous options are shown again.
        If OptionsForm Is Nothing Then
            aOptionsForm = New frmRptIncomeCompSetup
        Else
            aOptionsForm = OptionsForm
        End If

        ' Cancel keeps an existing report, but closes this form when no options were ever accepted
        ' or the viewer has no pages to show.
        If Not aOptionsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' Only an accepted dialog is stored and triggers a rebuild; RefreshForm then reads
            ' every option from this instance.
            OptionsForm = aOptionsForm
            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With OptionsForm still Nothing at load, RefreshForm goes straight to the setup dialog.
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' No options yet: show the setup dialog instead. An accepted dialog calls back into
        ' RefreshForm, so this call just returns.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            'Connection opens if not already open
            If Not (cn.State = ConnectionState.Open) Then
                cn.Open()
            End If
            ' A fresh report on each run, so data merged on a previous run does not carry over.
            aReportVar = New arIncomeCompVar

            Dim aDs As New dsIncomeComp
            Dim strSQL As String = ""
            Dim ilClass As Integer = 0
            Dim aSelectCmd As New SqlCommand
            aSelectCmd.CommandTimeout = PL_ReportTimeout
            aSelectCmd.Connection = cn
            ' ilClass is the GroupSeq given to type-4 accounts outside class 30. A value of 2
            ' keeps them in a group of their own, while 0 (box checked) sorts them into group 0
            ' with the class-30 accounts.
            If OptionsForm.chkShowOIAsGP.Checked = False Then ilClass = 2

            ' prepare range of generic accounts for 1st column
            If OptionsForm.optCurrentYear1.Checked And OptionsForm.optCurrentYear2.Checked Then
                ' Both columns read the same table, so the opening balance is selected twice, once
                ' per column. GroupSeq orders the accounts: class 35 gives 1, 42 gives 4, 43 gives
                ' 5, type 4 with class 30 gives 0, other type 4 gives ilClass, type 5 gives 3, and
                ' anything else NULL. For example, a type-5 account of class 31 gets 3.
                strSQL = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, decOpenBalance, intAccClass, " & _
                    "'GroupSeq' = CASE WHEN intAccClass = " & 35 & " THEN 1 WHEN intAccClass = " & 42 & " THEN 4 " & _
                    "WHEN intAccClass = " & 43 & " THEN 5 WHEN intAccType = " & 4 & " AND intAccClass = " & 30 & _
                    " THEN 0 WHEN intAccType = " & 4 & " THEN " & CStr(ilClass) & "WHEN intAccType = " & 5 & _
                    " THEN 3 ELSE NULL END FROM tblAccounts " & _
                    "WHERE (intAccType >= 4) ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"

            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optPreviousYear2.Checked Then
                ' Same as the current-year query, but both columns read the previous-year account
                ' table.
                strSQL = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, decOpenBalance, intAccClass, " & _
                  "'GroupSeq' = CASE WHEN intAccClass = " & 35 & " THEN 1 WHEN intAccClass = " & 42 & " THEN 4 " & _
                  "WHEN intAccClass = " & 43 & " THEN 5 WHEN intAccType = " & 4 & " AND intAccClass = " & 30 & _
                  " THEN 0 WHEN intAccType = " & 4 & " THEN " & CStr(ilClass) & "WHEN intAccType = " & 5 & _
                  " THEN 3 ELSE NULL END FROM tblAccountsLY " & _
                  "WHERE (intAccType >= 4) ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"

            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optHistoryYear2.Checked Then
                ' Both columns come from history. The year-1 rows drive the list, and a self-join
                ' pulls each account's year-2 opening balance, or 0 when year 2 has no such
                ' account. Class and type fall back to the year-2 row when the year-1 value is
                ' NULL.
                strSQL = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, tblAccountsHist.intAccType, tblAccountsHist.intGroupCode, tblAccountsHist.decOpenBalance, " & _
                "ISNULL(tblAccountsHist2.decOpenBalance,0) AS Expr1, ISNULL(tblAccountsHist.intAccClass, tblAccountsHist2.intAccClass), 'GroupSeq' = CASE WHEN ISNULL(tblAccountsHist.intAccClass, tblAccountsHist2.intAccClass) = " & _
                 35 & " THEN 1 WHEN ISNULL(tblAccountsHist.intAccClass, tblAccountsHist2.intAccClass) = " & 42 & " THEN 4 WHEN " & _
                "ISNULL(tblAccountsHist.intAccClass, tblAccountsHist2.intAccClass) = " & 43 & " THEN 5 WHEN ISNULL(tblAccountsHist.intAccType, tblAccountsHist2.intAccType) = " & _
                 4 & " AND ISNULL(tblAccountsHist.intAccClass, tblAccountsHist2.intAccClass) = " & 30 & " THEN 0 WHEN ISNULL(tblAccountsHist.intAccType, tblAccountsHist2.intAccType) = " & 4 & " THEN " & CStr(ilClass) & _
                "WHEN ISNULL(tblAccountsHist.intAccType, tblAccountsHist2.intAccType) = " & 5 & " THEN 3 ELSE NULL END FROM tblAccountsHist LEFT OUTER JOIN " & _
                "tblAccountsHist AS tblAccountsHist2 ON tblAccountsHist.intGLNumber = tblAccountsHist2.intGLNumber AND tblAccountsHist2.uidYearID = @SQuidYearID2 WHERE (tblAccountsHist.intAccType >= 4) " & _
                "AND (tblAccountsHist.uidYearID = @SQuidYearID1) ORDER BY GroupSeq, intGLNumber"

                ' The year IDs bind the two sides of the self-join; year 1 filters the listed
                ' accounts.
                aSelectCmd.Parameters.AddWithValue("@SQuidYearID1", OptionsForm.uidYearID1)
                aSelectCmd.Parameters.AddWithValue("@SQuidYearID2", OptionsForm.uidYearID2)

            ElseIf OptionsForm.optCurrentYear1.Checked And OptionsForm.optPreviousYear2.Checked Then
                ' Mixed years: the current table drives the list and a left join supplies the
                ' previous-year opening balance, 0 where it is missing. Accounts found only in the
                ' joined table are not listed. The output order matches the single-table queries:
                ' column-1 balance fifth, column-2 balance sixth.
                strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, tblAccounts.decOpenBalance, " & _
                "ISNULL(tblAccountsLY.decOpenBalance,0) AS Expr1, ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass), 'GroupSeq' = CASE WHEN ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) = " & _
                  35 & " THEN 1 WHEN ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) = " & 42 & " THEN 4 WHEN " & _
                "ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) = " & 43 & " THEN 5 WHEN ISNULL(tblAccounts.intAccType, tblAccountsLY.intAccType) = " & _
                  4 & " AND ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) = " & 30 & " THEN 0 WHEN ISNULL(tblAccounts.intAccType, tblAccountsLY.intAccType) = " & 4 & " THEN " & CStr(ilClass) & _
                "WHEN ISNULL(tblAccounts.intAccType, tblAccountsLY.intAccType) = " & 5 & " THEN 3 ELSE NULL END FROM tblAccounts LEFT OUTER JOIN tblAccountsLY ON tblAccounts.intGLNumber = " & _
                "tblAccountsLY.intGLNumber WHERE (tblAccounts.intAccType >= 4) ORDER BY GroupSeq, intGLNumber"

            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optCurrentYear2.Checked Then
                ' Reversed pair: the current table still drives the list, but the previous-year
                ' balance is selected first so it lands in the column-1 position.
                strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, ISNULL(tblAccountsLY.decOpenBalance,0) AS Expr1, tblAccounts.decOpenBalance, " & _
                "ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass), 'GroupSeq' = CASE WHEN ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) = " & 35 & " THEN 1 WHEN ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) = " & _
                    42 & " THEN 4 WHEN ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) = " & 43 & " THEN 5 WHEN ISNULL(tblAccounts.intAccType, tblAccountsLY.intAccType) = " & 4 & " AND " & _
                    "ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) = " & 30 & " THEN 0 WHEN ISNULL(tblAccounts.intAccType, tblAccountsLY.intAccType) = " & 4 & " THEN " & CStr(ilClass) & "WHEN ISNULL(tblAccounts.intAccType, tblAccountsLY.intAccType) = " & _
                    5 & " THEN 3 ELSE NULL END FROM tblAccounts LEFT OUTER JOIN tblAccountsLY ON tblAccounts.intGLNumber = tblAccountsLY.intGLNumber WHERE (tblAccounts.intAccType >= 4) ORDER BY GroupSeq, intGLNumber"

            ElseIf OptionsForm.optCurrentYear1.Checked And OptionsForm.optHistoryYear2.Checked Then
                ' The history join is limited to the year-2 ID, so a history row from any other
                ' year does not match.
                strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, tblAccounts.decOpenBalance, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass), " & _
                    "'GroupSeq' = CASE WHEN ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) = " & 35 & " THEN 1 WHEN ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) = " & _
                    42 & " THEN 4 WHEN ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) = " & 43 & " THEN 5 WHEN ISNULL(tblAccounts.intAccType, tblAccountsHist.intAccType) = " & _
                    4 & " AND ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) = " & 30 & " THEN 0 WHEN ISNULL(tblAccounts.intAccType, tblAccountsHist.intAccType) = " & 4 & " THEN " & CStr(ilClass) & "WHEN ISNULL(tblAccounts.intAccType, tblAccountsHist.intAccType) = " & _
                    5 & " THEN 3 ELSE NULL END FROM tblAccounts LEFT OUTER JOIN tblAccountsHist ON tblAccounts.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID " & _
                    "WHERE (tblAccounts.intAccType >= 4) ORDER BY GroupSeq, intGLNumber"

                aSelectCmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)

            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optCurrentYear2.Checked Then
                ' History feeds column 1 here, so its balance comes first and the join uses the
                ' year-1 ID.
                strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, tblAccounts.decOpenBalance, " & _
                "ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass), 'GroupSeq' = CASE WHEN ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) = " & 35 & " THEN 1 WHEN ISNULL(tblAccounts.intAccClass, " & _
                "tblAccountsHist.intAccClass) = " & 42 & " THEN 4 WHEN ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) = " & 43 & " THEN 5 WHEN ISNULL(tblAccounts.intAccType, " & _
                "tblAccountsHist.intAccType) = " & 4 & " AND ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) = " & 30 & " THEN 0 WHEN ISNULL(tblAccounts.intAccType, tblAccountsHist.intAccType) = " & _
                4 & " THEN " & CStr(ilClass) & "WHEN ISNULL(tblAccounts.intAccType, tblAccountsHist.intAccType) = " & 5 & " THEN 3 ELSE NULL END FROM tblAccounts LEFT OUTER JOIN " & _
                "tblAccountsHist ON tblAccounts.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccounts.intAccType >= 4) ORDER BY GroupSeq, intGLNumber"

                aSelectCmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)

            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optHistoryYear2.Checked Then
                ' Without the current table, the previous-year table drives the list, and both
                ' balances are wrapped in ISNULL.
                strSQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAccountsLY.intGroupCode, ISNULL(tblAccountsLY.decOpenBalance,0), ISNULL(tblAccountsHist.decOpenBalance,0), " & _
                "ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass), 'GroupSeq' = CASE WHEN ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) = " & 35 & " THEN 1 WHEN ISNULL(tblAccountsLY.intAccClass, " & _
                "tblAccountsHist.intAccClass) = " & 42 & " THEN 4 WHEN ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) = " & 43 & " THEN 5 WHEN ISNULL(tblAccountsLY.intAccType, " & _
                "tblAccountsHist.intAccType) = " & 4 & " AND ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) = " & 30 & " THEN 0 WHEN ISNULL(tblAccountsLY.intAccType, tblAccountsHist.intAccType) = " & _
                4 & " THEN " & CStr(ilClass) & "WHEN ISNULL(tblAccountsLY.intAccType, tblAccountsHist.intAccType) = " & 5 & " THEN 3 ELSE NULL END FROM tblAccountsLY " & _
                "LEFT OUTER JOIN tblAccountsHist ON tblAccountsLY.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccountsLY.intAccType >= 4) ORDER BY GroupSeq, intGLNumber"

                aSelectCmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)

            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optPreviousYear2.Checked Then
                ' As above, with the history balance moved into the column-1 position and the join
                ' bound to year 1.
                strSQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAccountsLY.intGroupCode, ISNULL(tblAccountsHist.decOpenBalance,0), ISNULL(tblAccountsLY.decOpenBalance,0), " & _
                "ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass), 'GroupSeq' = CASE WHEN ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) = " & 35 & " THEN 1 WHEN ISNULL(tblAccountsLY.intAccClass, " & _
                "tblAccountsHist.intAccClass) = " & 42 & " THEN 4 WHEN ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) = " & 43 & " THEN 5 WHEN ISNULL(tblAccountsLY.intAccType, " & _
                "tblAccountsHist.intAccType) = " & 4 & " AND ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) = " & 30 & " THEN 0 WHEN ISNULL(tblAccountsLY.intAccType, tblAccountsHist.intAccType) = " & _
                4 & " THEN " & CStr(ilClass) & "WHEN ISNULL(tblAccountsLY.intAccType, tblAccountsHist.intAccType) = " & 5 & " THEN 3 ELSE NULL END FROM tblAccountsLY " & _
                "LEFT OUTER JOIN tblAccountsHist ON tblAccountsLY.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccountsLY.intAccType >= 4) ORDER BY GroupSeq, intGLNumber"

                aSelectCmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)

            End If
            ' If no option pair matched, strSQL is still empty and ExecuteReader fails, which ends
            ' in the Catch below.
            aSelectCmd.CommandText = strSQL


            ' read prepared accounts
            Using aReader As SqlDataReader = aSelectCmd.ExecuteReader
                While aReader.Read
                    ' Column 7 is GroupSeq. A NULL means the account fits none of the CASE
                    ' branches, so it is left out of the report.
                    If Not aReader.IsDBNull(7) Then
                        ' Row layout: 0 GL number, 1 description, 2 type, 3 group code, 4 and 5
                        ' the two column amounts, 6 class text, 7 class number, 8 to 11 subtotal
                        ' flags and sums filled later, 12 GroupSeq.
                        Dim aRow As DataRow = aDs.tblIncome.Rows.Add
                        aRow(0) = CStr(aReader(0))
                        aRow(1) = CStr(aReader(1))
                        aRow(2) = CInt(aReader(2))
                        aRow(3) = CInt(aReader(3))
                        ' An opening balance counts only when the period starts at the picker's
                        ' minimum date. Any later start begins the column at 0 and relies on the
                        ' journal sums alone.
                        If OptionsForm.dtpStart1.Value = OptionsForm.dtpStart1.MinDate Then
                            aRow(4) = CDec(aReader(4))
                        Else : aRow(4) = 0D
                        End If
                        If OptionsForm.dtpStart2.Value = OptionsForm.dtpStart2.MinDate Then
                            aRow(5) = CDec(aReader(5))
                        Else : aRow(5) = 0D
                        End If
                        ' Column 6 holds whatever mSysFunctions.AccountClass returns for the class
                        ' number; column 7 keeps the number itself for the grouping tests below.
                        aRow(6) = mSysFunctions.AccountClass(CInt(aReader(6)))
                        aRow(7) = CInt(aReader(6))
                        ' The subtotal flags and sums start at 0 and are set only by the footing
                        ' pass.
                        aRow(8) = 0
                        aRow(9) = 0D
                        aRow(10) = 0
                        aRow(11) = 0D
                        aRow(12) = CInt(aReader(7))
                    End If
                End While
                aReader.Close()
            End Using

            ' No account qualified, so the report is abandoned; the Catch shows the message and
            ' reopens the setup dialog.
            If aDs.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' Each flag records that a category already has a row to keep: blnCOS, blnOH and blnOE
            ' for classes 35, 42 and 43; iType(1) for class-30 income, or all income when the box
            ' is checked; iType(2) for other income; iType(3) for type 5.
            Dim iType(4) As Boolean
            Dim blnCOS, blnOH, blnOE As Boolean
            blnCOS = False : blnOH = False : blnOE = False
            iType(1) = False : iType(2) = False : iType(3) = False : iType(4) = False

            ' Prepare summation values for first column
            Dim aSelectCmd1 As New SqlCommand
            aSelectCmd1.CommandTimeout = PL_ReportTimeout
            aSelectCmd1.Connection = cn

            ' Column-1 journal totals per GL number over the first date range, read from the table
            ' set that matches the column-1 choice.
            If OptionsForm.optCurrentYear1.Checked Then
                aSelectCmd1.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                    "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                    "WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) " & _
                    "GROUP BY tblJournalEnt.intGLNumber"

            ElseIf OptionsForm.optPreviousYear1.Checked Then
                aSelectCmd1.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                    "FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                    "WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) " & _
                    "GROUP BY tblJournalEntLY.intGLNumber"

            ElseIf OptionsForm.optHistoryYear1.Checked Then
                ' History entries are joined on both journal ID and year ID, then limited to the
                ' year-1 ID, so journals with the same ID in other years are not mixed in.
                aSelectCmd1.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                      "FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                      "WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQFinish) AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                      "GROUP BY tblJournalEntHist.intGLNumber"

                aSelectCmd1.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
            End If

            ' Both dates are inclusive bounds on the journal date.
            aSelectCmd1.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart1.Value)
            aSelectCmd1.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish1.Value)

            ' read summation values and assign to generic accounts of the first column
            Using aReader As SqlDataReader = aSelectCmd1.ExecuteReader
                Dim sGLNo As String
                Dim dCurrValue As Decimal

                While aReader.Read
                    sGLNo = CStr(aReader(0))
                    ' Sums are divided by the exchange rate; for example, a sum of 1000 at a rate
                    ' of 1.25 adds 800. A zero rate would make the Decimal division throw into the
                    ' Catch.
                    dCurrValue = CDec(aReader(1)) / OptionsForm.nudExchange.Value

                    ' A linear scan for the matching GL number. A sum whose account was filtered
                    ' out finds no row and is dropped.
                    For Each aRow As DataRow In aDs.tblIncome.Rows
                        If CStr(aRow(0)) = sGLNo Then
                            aRow(4) = CDec(aRow(4)) + dCurrValue
                            ' Any account that received a journal sum marks its category as
                            ' present, even when the sum is 0, and this decides which zero rows
                            ' the cleanup keeps.
                            Select Case CInt(aRow(7))
                                Case 35
                                    If blnCOS = False Then blnCOS = True
                                Case 42
                                    If blnOH = False Then blnOH = True
                                Case 43
                                    If blnOE = False Then blnOE = True
                                Case Else
                                    If CInt(aRow(2)) = 4 Then
                                        If OptionsForm.chkShowOIAsGP.Checked = False Then
                                            If CInt(aRow(7)) = 30 Then
                                                If iType(1) = False Then iType(1) = True
                                            Else
                                                If iType(2) = False Then iType(2) = True
                                            End If
                                        Else
                                            If iType(1) = False Then iType(1) = True
                                        End If
                                    ElseIf CInt(aRow(2)) = 5 Then
                                        If iType(3) = False Then iType(3) = True
                                    End If
                            End Select
                        End If
                    Next
                End While
                aReader.Close()
            End Using

            ' Prepare summation values for second column
            aSelectCmd1.Parameters.Clear()
            ' The parameters were cleared just above because the command already held @SQStart,
            ' @SQFinish and possibly @SQuidYearID, and adding the same names again would duplicate
            ' them. Column 2 then repeats the column-1 steps with its own choice, date range and
            ' year ID.
            If OptionsForm.optCurrentYear2.Checked Then
                aSelectCmd1.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                    "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                    "WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) " & _
                    "GROUP BY tblJournalEnt.intGLNumber"

            ElseIf OptionsForm.optPreviousYear2.Checked Then
                aSelectCmd1.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                    "FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                    "WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) " & _
                    "GROUP BY tblJournalEntLY.intGLNumber"

            ElseIf OptionsForm.optHistoryYear2.Checked Then
                aSelectCmd1.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                      "FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                      "WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQFinish) AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                      "GROUP BY tblJournalEntHist.intGLNumber"

                aSelectCmd1.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
            End If

            aSelectCmd1.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart2.Value)
            aSelectCmd1.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish2.Value)

            ' read summation values and assign to generic accounts of the second column
            Using aReader As SqlDataReader = aSelectCmd1.ExecuteReader
                Dim sGLNo As String
                Dim dCurrValue As Decimal

                While aReader.Read
                    sGLNo = CStr(aReader(0))
                    ' The same rate as column 1, so both columns are in the chosen currency.
                    dCurrValue = CDec(aReader(1)) / OptionsForm.nudExchange.Value
                    For Each aRow As DataRow In aDs.tblIncome.Rows
                        If CStr(aRow(0)) = sGLNo Then
                            aRow(5) = CDec(aRow(5)) + dCurrValue
                            ' The flags are shared with column 1, so activity in either column
                            ' marks the category.
                            Select Case CInt(aRow(7))
                                Case 35
                                    If blnCOS = False Then blnCOS = True
                                Case 42
                                    If blnOH = False Then blnOH = True
                                Case 43
                                    If blnOE = False Then blnOE = True
                                Case Else
                                    If CInt(aRow(2)) = 4 Then
                                        If OptionsForm.chkShowOIAsGP.Checked = False Then
                                            If CInt(aRow(7)) = 30 Then
                                                If iType(1) = False Then iType(1) = True
                                            Else
                                                If iType(2) = False Then iType(2) = True
                                            End If
                                        Else
                                            If iType(1) = False Then iType(1) = True
                                        End If
                                    ElseIf CInt(aRow(2)) = 5 Then
                                        If iType(3) = False Then iType(3) = True
                                    End If
                            End Select
                        End If
                    Next
                End While
                aReader.Close()
            End Using


            ' Clean empty rows from this datasource to select rows that contain a non-zero value in one of the columns
            For iCnt As Integer = aDs.tblIncome.Rows.Count - 1 To 0 Step -1
                ' Walks backwards so RemoveAt does not shift rows still to be visited. Rows with a
                ' non-zero amount in either column are always kept.
                Dim blnDelRow As Boolean = False
                Dim aRow As DataRow = aDs.tblIncome.Rows(iCnt)
                ' A zero row survives only as the first one seen for a category whose flag is
                ' still False. This keeps one placeholder row so that category's section still
                ' appears; every later zero row of that category is removed. For example, with two
                ' zero class-42 rows and no journals, the later one in table order is kept and the
                ' earlier one removed.
                If CDec(aRow(4)) = 0 And CDec(aRow(5)) = 0 Then                 ' if both current and previous columns are empty
                    Select Case CInt(aRow(7))
                        Case Is = 35
                            If Not blnCOS Then
                                blnCOS = True
                                blnDelRow = False
                            Else : blnDelRow = True
                            End If
                        Case Is = 42
                            If Not blnOH Then
                                blnOH = True
                                blnDelRow = False
                            Else : blnDelRow = True
                            End If
                        Case Is = 43
                            If Not blnOE Then
                                blnOE = True
                                blnDelRow = False
                            Else : blnDelRow = True
                            End If
                        Case Else
                            If CInt(aRow(2)) = 4 Then
                                ' it is an income account
                                If OptionsForm.chkShowOIAsGP.Checked = False Then
                                    ' With the box unchecked, class-30 income and other income are
                                    ' separate categories, each with its own placeholder row.
                                    If CInt(aRow(7)) = 30 Then
                                        If Not iType(1) Then
                                            iType(1) = True
                                            blnDelRow = False
                                        Else : blnDelRow = True
                                        End If
                                    Else
                                        If Not iType(2) Then
                                            iType(2) = True
                                            blnDelRow = False
                                        Else : blnDelRow = True
                                        End If
                                    End If
                                Else
                                    ' include other income into the net revenue
                                    If Not iType(1) Then
                                        iType(1) = True
                                        blnDelRow = False
                                    Else : blnDelRow = True
                                    End If
                                End If
                            ElseIf CInt(aRow(2)) = 5 Then
                                If Not iType(3) Then
                                    iType(3) = True
                                    blnDelRow = False
                                Else : blnDelRow = True
                                End If
                            Else : blnDelRow = True
                            End If
                    End Select
                    If blnDelRow = True Then
                        aDs.tblIncome.Rows.RemoveAt(iCnt)
                    End If
                End If
            Next

            'Need to foot certain columns to enable report subtotalling
            Dim blnDoTtl As Boolean = False
            ' intLastGroup holds the class number of the previous row, so a change of class ends a
            ' running subtotal.
            Dim intLastGroup As Integer = -1
            Dim decSubRow5, decSubRow11 As Decimal
            decSubRow5 = 0 : decSubRow11 = 0

            ' Footing pass: consecutive group-code-2 rows of one class are summed, and the total
            ' is written onto the last row of the run in columns 9 and 11, with flags 8 and 10 set
            ' to 1. For example, rows A (code 2, 100/80) and B (code 2, 50/40) of class 30
            ' followed by C with code 1: at C, B gets 150 and 120.
            For intCnt As Integer = 0 To aDs.tblIncome.Rows.Count - 1
                Dim aRow As DataRow = aDs.tblIncome.Rows(intCnt)
                If intCnt = 0 Then
                    intLastGroup = CInt(aRow(7))
                End If
                ' A run closes when the current row is not code 2 or its class differs; a code-2
                ' row of a new class then starts a fresh run through the If below.
                If blnDoTtl = True And (CInt(aRow(3)) <> 2 Or intLastGroup <> CInt(aRow(7))) Then
                    Dim aZRow As DataRow = aDs.tblIncome.Rows(intCnt - 1)
                    aZRow(8) = 1
                    aZRow(9) = decSubRow5
                    aZRow(10) = 1
                    aZRow(11) = decSubRow11
                    blnDoTtl = False
                    decSubRow5 = 0
                    decSubRow11 = 0
                ElseIf CInt(aRow(3)) = 1 Then
                    Dim aHRow As DataRow = aDs.tblIncome.Rows(IIf(intCnt = 0, 0, intCnt - 1))
                    aHRow(9) = CDec(aRow(4))
                    aHRow(11) = CDec(aRow(5))
                End If
                ' Amounts are accumulated after the close check, so a closing row's own amounts go
                ' into the new totals rather than the old ones.
                If CInt(aRow(3)) = 2 Then
                    blnDoTtl = True
                    decSubRow5 = decSubRow5 + CDec(aRow(4))
                    decSubRow11 = decSubRow11 + CDec(aRow(5))
                End If
                intLastGroup = CInt(aRow(7))
            Next

            ' A run still open after the loop ends on the last row, which receives the totals
            ' unless its flag is already set.
            If blnDoTtl = True Then
                Dim aLRow As DataRow = aDs.tblIncome.Rows(aDs.tblIncome.Rows.Count - 1)
                If CInt(aLRow(8)) = 0 Then
                    aLRow(8) = 1
                    aLRow(9) = decSubRow5
                    aLRow(10) = 1
                    aLRow(11) = decSubRow11
                End If
            End If

            ' Checked again because the cleanup may have removed every row.
            If aDs.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The filled table is merged into the report's own dataset; the remaining values are
            ' set as report parameters.
            aReportVar.DsIncomeComp1.Merge(aDs)
            aReportVar.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportVar.StartDate.Value = OptionsForm.dtpStart1.Value
            aReportVar.FinishDate.Value = OptionsForm.dtpFinish1.Value
            aReportVar.StartDate2.Value = OptionsForm.dtpStart2.Value
            aReportVar.FinishDate2.Value = OptionsForm.dtpFinish2.Value
            aReportVar.DisplayAccCode.Value = OptionsForm.chkAccountCode.Checked
            aReportVar.DecimalPlaces.Value = PL_CurrencyDecimal
            ' The currency label, with the rate, is set only when the chosen code differs from the
            ' home currency; otherwise this code leaves it unset.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                aReportVar.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If

            ' The link fields are copied only after the document loads, so a failed run leaves the
            ' links pointing at the previous report.
            Viewer1.LoadDocument(aReportVar)
            blnLinkCurr1 = OptionsForm.optCurrentYear1.Checked : blnLinkPrev1 = OptionsForm.optPreviousYear1.Checked : blnLinkHist1 = OptionsForm.optHistoryYear1.Checked
            blnLinkCurr2 = OptionsForm.optCurrentYear2.Checked : blnLinkPrev2 = OptionsForm.optPreviousYear2.Checked : blnLinkHist2 = OptionsForm.optHistoryYear2.Checked
            uidLinkYear1 = OptionsForm.uidYearID1 : uidLinkYear2 = OptionsForm.uidYearID2
            dteLinkStart1 = OptionsForm.dtpStart1.Value : dteLinkFinish1 = OptionsForm.dtpFinish1.Value
            dteLinkStart2 = OptionsForm.dtpStart2.Value : dteLinkFinish2 = OptionsForm.dtpFinish2.Value
            decLinkExchange = OptionsForm.nudExchange.Value

        Catch ex As Exception
            ' Any failure, including the blank-report exception, is shown and the setup dialog
            ' reopened. Cancelling it closes the form when no pages are shown, and accepting it
            ' rebuilds the report.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Closes the connection on every path; errors raised while closing are ignored.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers differ from the export handlers only in passing True as the third
        ' argument. All of them use the company name and this form's caption as the title.
        clExportReports.arSectionExportToPDF($"{mSysVariables.PL_CurrentCompanyName} - {Me.Text}",
                                             Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel($"{mSysVariables.PL_CurrentCompanyName} - {Me.Text}",
                                               Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord($"{mSysVariables.PL_CurrentCompanyName} - {Me.Text}",
                                              Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the PDF email handler, but with False as the third argument.
        clExportReports.arSectionExportToPDF($"{mSysVariables.PL_CurrentCompanyName} - {Me.Text}",
                                             Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel($"{mSysVariables.PL_CurrentCompanyName} - {Me.Text}",
                                               Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord($"{mSysVariables.PL_CurrentCompanyName} - {Me.Text}",
                                              Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' Fewer than three parts would make the index lookups below throw.
        Dim sReportAction() As String = e.HyperLink.Split(";"c)
        'Examine new hyperlink key, which contains 3 items, GL Account, Level 1 Description, Field parameter which tell us whether period one or two
        '1. Ascertain what prior year was selected 
        '2. Get start and finish dates according to period

        Dim strPrevYear As String = ""
        ' The saved option flags of the clicked column decide which year set the transaction
        ' report reads. A value other than Per1 or Per2 leaves strPrevYear empty.
        If sReportAction(2) = "Per1" Then
            If blnLinkCurr1 Then
                strPrevYear = "Current"
            ElseIf blnLinkPrev1 Then
                strPrevYear = "Previous"
            ElseIf blnLinkHist1 Then
                strPrevYear = "History"
            End If
        ElseIf sReportAction(2) = "Per2" Then
            If blnLinkCurr2 Then
                strPrevYear = "Current"
            ElseIf blnLinkPrev2 Then
                strPrevYear = "Previous"
            ElseIf blnLinkHist2 Then
                strPrevYear = "History"
            End If
        End If

        ' History needs the saved year ID, so it uses the constructor that takes a Guid; the other
        ' choices use the overload without one.
        If strPrevYear = "History" Then
            If sReportAction(2) = "Per1" Then
                Dim aForm As frmRptGLTransactions = New frmRptGLTransactions(sReportAction(0), sReportAction(1), uidLinkYear1, dteLinkStart1, dteLinkFinish1, strPrevYear, decLinkExchange)
                aForm.Show()
            Else
                Dim aForm As frmRptGLTransactions = New frmRptGLTransactions(sReportAction(0), sReportAction(1), uidLinkYear2, dteLinkStart2, dteLinkFinish2, strPrevYear, decLinkExchange)
                aForm.Show()
            End If
        ElseIf sReportAction(2) = "Per1" Then
            ' Any value other than Per1 reaches the period-2 branch below, including an
            ' unrecognised one, which passes an empty year choice.
            Dim aForm As frmRptGLTransactions = New frmRptGLTransactions(sReportAction(0), sReportAction(1), dteLinkStart1, dteLinkFinish1, strPrevYear, decLinkExchange, False)
            aForm.Show()
        Else
            Dim aForm As frmRptGLTransactions = New frmRptGLTransactions(sReportAction(0), sReportAction(1), dteLinkStart2, dteLinkFinish2, strPrevYear, decLinkExchange, False)
            aForm.Show()
        End If
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Centres the form once its controls are built.
        CenterToScreen()
    End Sub

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Disposes whichever report objects exist, then forces a collection. Failures are
            ' ignored so that an error here does not stop the form closing.
            If aReport IsNot Nothing Then aReport.Dispose()
            If aReportVar IsNot Nothing Then aReportVar.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

End Class
End Namespace
