' Shows a report that compares budgeted and actual revenue and expense for the organisational
' levels picked in a setup dialog, with export, email and drill-down actions. Loading the form
' calls RefreshForm, which opens the setup dialog through btnRedo until one has been accepted;
' btnRedo then stores the dialog and calls RefreshForm again. RefreshForm runs two queries for
' each selected level item, one for the summed budget periods and one for the grouped account
' actuals, and fills a typed dataset that is merged into the report. The dates and year of the
' last successful run are kept so the hyperlink handler can open a transaction report for the same
' range.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports.Viewer.Win
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCentersCompare
    ''' <summary>
    ''' Nothing until the setup dialog has been accepted once; after that the same dialog instance
    ''' is reused, so earlier choices remain on screen when setup is reopened.
    ''' </summary>
    Dim OptionsForm As frmRptCentersCompareSetup
    ''' <summary>
    ''' A new report instance is created on every refresh, so a run never carries over data from an
    ''' earlier one.
    ''' </summary>
    Dim aReport As arCentersCompare
    ''' <summary>
    ''' ShownStart, ShownFinish and ShownYear are set only after a report loads successfully, so a
    ''' drill-down always uses the range that is on screen rather than unapplied dialog values.
    ''' </summary>
    Dim ShownStart As Date
    Dim ShownFinish As Date
    Dim ShownYear As String

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main form if it is minimised before bringing it forward; BringToFront alone
        ' would leave it minimised.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim frmOpts As frmRptCentersCompareSetup
        ' Reuses the stored dialog if there is one; a fresh dialog is adopted only once the user
        ' presses OK.
        If OptionsForm Is Nothing Then
            frmOpts = New frmRptCentersCompareSetup
        Else
            frmOpts = OptionsForm
        End If
        Dim DODialogResult As DialogResult = frmOpts.ShowDialog(Me)
        If DODialogResult <> DialogResult.OK Then
            ' On cancel, this form closes when no options were ever accepted or when the viewer
            ' has no pages, so it is never left open with nothing to show.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            OptionsForm = frmOpts
            ' RefreshForm runs inside this click handler, so when RefreshForm opens setup through
            ' PerformClick, the next report is built within that nested call.
            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' OptionsForm is still Nothing here, so this first refresh only opens the setup dialog.
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' Without options nothing can be queried; btnRedo shows the dialog and, on OK, calls
        ' RefreshForm again.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub

        'Setup the start and finish dates
        Dim StartDate, FinishDate As Integer
        ' The two budget dates become integer periods that index the twelve period columns below;
        ' if neither year option is checked, both stay 0.
        If OptionsForm.optCurrentYear.Checked Then
            StartDate = FiscalPeriod(OptionsForm.dtpStartBudget.Value)
            FinishDate = FiscalPeriod(OptionsForm.dtpFinishBudget.Value)

        ElseIf OptionsForm.optPreviousYear.Checked Then
            StartDate = FiscalPeriodLY(OptionsForm.dtpStartBudget.Value)
            FinishDate = FiscalPeriodLY(OptionsForm.dtpFinishBudget.Value)
        End If

        ' Only the finish period is checked against the twelve period columns in tblCenters; the
        ' start period is not checked here.
        If FinishDate > 12 Then
            MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            ' The shared connection is opened only if needed and is closed in the Finally block.
            If (cn.State <> ConnectionState.Open) Then cn.Open()

            aReport = New arCentersCompare
            Dim ds As dsCentersCompare
            ds = New dsCentersCompare

            Dim arrLvlNames() As String
            ' The location text is a backslash-separated path of parent levels. For example,
            ' "North\East" gives two parts, so each selected item is looked up as the third level
            ' beneath them.
            arrLvlNames = Split(OptionsForm.txtLoc.Text, "\")

            ' Each selected list item is handled on its own: its budget totals are reset to 0 and
            ' its rows are added to the dataset under its text.
            For Each lvlItem As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                Dim cm As New SqlCommand
                Dim CommandString As String
                Dim BudgetRevT, BudgetExpE As Decimal
                BudgetRevT = 0 : BudgetExpE = 0
                cm.CommandTimeout = PL_ReportTimeout
                cm.Connection = cn

                With OptionsForm
                    'Get the BudRev and the BudExp whereby the level maps the budget selected
                    If OptionsForm.optCurrentYear.Checked Then
                        ' The SELECT order sets the reader ordinals: 0 to 11 are revenue periods 1
                        ' to 12, 12 to 23 are expense periods 1 to 12, 24 is bitBudgetR and 25 is
                        ' bitBudgetE.
                        CommandString = "SELECT decPeriod1R, decPeriod2R, decPeriod3R, decPeriod4R, decPeriod5R, decPeriod6R, decPeriod7R, decPeriod8R, decPeriod9R, decPeriod10R, decPeriod11R, decPeriod12R, decPeriod1E, decPeriod2E, decPeriod3E, decPeriod4E, decPeriod5E, decPeriod6E, decPeriod7E, decPeriod8E, decPeriod9E, decPeriod10E, decPeriod11E, decPeriod12E, bitBudgetR, bitBudgetE FROM tblCenters "
                    Else
                        CommandString = "SELECT decPeriod1R, decPeriod2R, decPeriod3R, decPeriod4R, decPeriod5R, decPeriod6R, decPeriod7R, decPeriod8R, decPeriod9R, decPeriod10R, decPeriod11R, decPeriod12R, decPeriod1E, decPeriod2E, decPeriod3E, decPeriod4E, decPeriod5E, decPeriod6E, decPeriod7E, decPeriod8E, decPeriod9E, decPeriod10E, decPeriod11E, decPeriod12E, bitBudgetR, bitBudgetE FROM tblCentersLY "
                    End If

                    ' An empty location has its own branch before the array length is tested; the
                    ' selected item is then the top level. Setting every deeper level to IS NULL
                    ' matches only the row at exactly that depth, not rows for its children.
                    If Len(OptionsForm.txtLoc.Text) = 0 Then
                        CommandString = CommandString & "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NULL) AND (strLvl3 IS NULL) AND (strLvl4 IS NULL) AND (strLvl5 IS NULL)"
                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQLevel1", lvlItem.Text)
                    ElseIf arrLvlNames.Length = 1 Then
                        CommandString = CommandString & "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NULL) AND (strLvl4 IS NULL) AND (strLvl5 IS NULL)"
                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQLevel1", arrLvlNames(0))
                        cm.Parameters.AddWithValue("@SQLevel2", lvlItem.Text)
                    ElseIf arrLvlNames.Length = 2 Then
                        CommandString = CommandString & "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NULL) AND (strLvl5 IS NULL)"
                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQLevel1", arrLvlNames(0))
                        cm.Parameters.AddWithValue("@SQLevel2", arrLvlNames(1))
                        cm.Parameters.AddWithValue("@SQLevel3", lvlItem.Text)
                    ElseIf arrLvlNames.Length = 3 Then
                        CommandString = CommandString & "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NULL)"
                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQLevel1", arrLvlNames(0))
                        cm.Parameters.AddWithValue("@SQLevel2", arrLvlNames(1))
                        cm.Parameters.AddWithValue("@SQLevel3", arrLvlNames(2))
                        cm.Parameters.AddWithValue("@SQLevel4", lvlItem.Text)
                    Else
                        CommandString = CommandString & "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 = @SQLevel5)"
                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQLevel1", arrLvlNames(0))
                        cm.Parameters.AddWithValue("@SQLevel2", arrLvlNames(1))
                        cm.Parameters.AddWithValue("@SQLevel3", arrLvlNames(2))
                        cm.Parameters.AddWithValue("@SQLevel4", arrLvlNames(3))
                        cm.Parameters.AddWithValue("@SQLevel5", lvlItem.Text)
                    End If

                    Using drCenters As SqlDataReader = cm.ExecuteReader
                        ' Budget amounts are added over every row returned, and a row adds to a
                        ' total only when its revenue or expense flag is set.
                        While drCenters.Read
                            If CBool(drCenters(24)) Then
                                ' Maps periods to revenue ordinals. For example, periods 3 to 5
                                ' read ordinals 2, 3 and 4, which are decPeriod3R to decPeriod5R.
                                For I As Integer = StartDate - 1 To FinishDate - 1
                                    BudgetRevT += CDec(drCenters(I))
                                Next I
                            End If

                            If CBool(drCenters(25)) Then
                                ' Expense columns sit 12 ordinals after revenue, so periods 3 to 5
                                ' read ordinals 14 to 16, which are decPeriod3E to decPeriod5E.
                                For I As Integer = StartDate + 11 To FinishDate + 11
                                    BudgetExpE += CDec(drCenters(I))
                                Next I
                            End If
                        End While
                        drCenters.Close()
                    End Using
                    ' The same command object is reused for the actuals query, so the budget
                    ' parameters must be removed first or the level names would be added twice.
                    cm.Parameters.Clear()

                    ' Begin ActualRev and ActualExp
                    If .optCurrentYear.Checked Then
                        ' Actuals are summed per account over journal dates from dtpStart to
                        ' dtpFinish, which are separate from the budget month range. The
                        ' current-year and previous-year tables share the same column layout.
                        CommandString = "SELECT tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc, SUM(tblCenterEnt.decAmount) AS Expr1 FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                    Else
                        CommandString = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc, SUM(tblCenterEntLY.decAmount) AS Expr1 FROM tblAccountsLY INNER JOIN tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                    End If

                    ' Unlike the budget query, deeper levels are not tested for NULL here, so
                    ' actuals include entries posted to the item's descendant levels as well as to
                    ' the item itself.
                    If Len(.txtLoc.Text) = 0 Then

                        If .optCurrentYear.Checked Then
                            CommandString = CommandString & " AND (tblCenters.strLvl1 = @SQLevel1)"
                            CommandString = CommandString & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            CommandString = CommandString & " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                            CommandString = CommandString & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If

                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cm.Parameters.AddWithValue("@SQLevel1", lvlItem.Text)
                    ElseIf arrLvlNames.Length = 1 Then
                        If .optCurrentYear.Checked Then
                            CommandString = CommandString & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                            CommandString = CommandString & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            CommandString = CommandString & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                            CommandString = CommandString & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If

                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cm.Parameters.AddWithValue("@SQLevel1", arrLvlNames(0))
                        cm.Parameters.AddWithValue("@SQLevel2", lvlItem.Text)
                    ElseIf arrLvlNames.Length = 2 Then
                        If .optCurrentYear.Checked Then
                            CommandString = CommandString & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                            CommandString = CommandString & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            CommandString = CommandString & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                            CommandString = CommandString & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If

                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cm.Parameters.AddWithValue("@SQLevel1", arrLvlNames(0))
                        cm.Parameters.AddWithValue("@SQLevel2", arrLvlNames(1))
                        cm.Parameters.AddWithValue("@SQLevel3", lvlItem.Text)
                    ElseIf arrLvlNames.Length = 3 Then
                        If .optCurrentYear.Checked Then
                            CommandString = CommandString & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                            CommandString = CommandString & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            CommandString = CommandString & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                            CommandString = CommandString & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If

                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cm.Parameters.AddWithValue("@SQLevel1", arrLvlNames(0))
                        cm.Parameters.AddWithValue("@SQLevel2", arrLvlNames(1))
                        cm.Parameters.AddWithValue("@SQLevel3", arrLvlNames(2))
                        cm.Parameters.AddWithValue("@SQLevel4", lvlItem.Text)
                    Else
                        If .optCurrentYear.Checked Then
                            CommandString = CommandString & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                            CommandString = CommandString & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            CommandString = CommandString & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                            CommandString = CommandString & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If

                        cm.CommandText = CommandString
                        cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cm.Parameters.AddWithValue("@SQLevel1", arrLvlNames(0))
                        cm.Parameters.AddWithValue("@SQLevel2", arrLvlNames(1))
                        cm.Parameters.AddWithValue("@SQLevel3", arrLvlNames(2))
                        cm.Parameters.AddWithValue("@SQLevel4", arrLvlNames(3))
                        cm.Parameters.AddWithValue("@SQLevel5", lvlItem.Text)
                    End If
                End With
                ' These flags make sure each budget total is written to one row only, so a report
                ' that sums the budget column does not count it once per account.
                Dim aRevTClosed, aExpEClosed As Boolean
                aRevTClosed = False : aExpEClosed = False
                Using drCenterBalance As SqlDataReader = cm.ExecuteReader
                    While drCenterBalance.Read
                        ' Only account types 4 and 5 can carry budget figures; other types of 4 or
                        ' above are added with a budget of 0, and types below 4 are skipped.
                        If CInt(drCenterBalance(1)) >= 4 Then
                            ' Columns are the level item text, the account type, the GL number as
                            ' text, the description, the summed actual amount and the budget.
                            Dim dr As DataRow = ds.tblCenterAlloc.Rows.Add
                            dr(0) = lvlItem.Text
                            dr(1) = CInt(drCenterBalance(1))
                            dr(2) = CStr(drCenterBalance(0))
                            dr(3) = CStr(drCenterBalance(2))
                            dr(4) = CDec(drCenterBalance(3))
                            ' The revenue budget goes on the first type 4 account row and the
                            ' expense budget on the first type 5 row; later rows of the same type
                            ' get 0.
                            If CInt(drCenterBalance(1)) = 4 And Not aRevTClosed Then
                                aRevTClosed = True
                                dr(5) = BudgetRevT
                            ElseIf CInt(drCenterBalance(1)) = 5 And Not aExpEClosed Then
                                aExpEClosed = True
                                dr(5) = BudgetExpE
                            Else
                                dr(5) = 0D
                            End If
                        End If
                    End While
                    drCenterBalance.Close()
                End Using
                ' When no revenue account had actuals but a revenue budget exists, a placeholder
                ' row with GL number 0 and no actual amount keeps the budget on the report.
                If Not aRevTClosed And BudgetRevT <> 0 Then
                    Dim dr As DataRow = ds.tblCenterAlloc.Rows.Add
                    dr(0) = lvlItem.Text
                    dr(1) = 4
                    dr(2) = 0
                    dr(3) = "Budget Amount"
                    dr(4) = 0D
                    dr(5) = BudgetRevT
                End If
                ' The same placeholder rule applies to the expense budget with account type 5.
                If Not aExpEClosed And BudgetExpE <> 0 Then
                    Dim dr As DataRow = ds.tblCenterAlloc.Rows.Add
                    dr(0) = lvlItem.Text
                    dr(1) = 5
                    dr(2) = 0
                    dr(3) = "Budget Amount"
                    dr(4) = 0D
                    dr(5) = BudgetExpE
                End If
            Next lvlItem

            ' An empty dataset is reported through the Catch block, which shows the message and
            ' reopens setup, instead of loading a blank report.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            ' The built dataset is merged into the report's own dataset instance, and the report
            ' fields are set before LoadDocument renders it.
            aReport.DsCentersCompare1.Merge(ds)
            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            ' Budget start and finish are shown as full month names, while the actual range is
            ' passed as full date values.
            aReport.BudgetStart.Value = Format(OptionsForm.dtpStartBudget.Value, "MMMM")
            aReport.BudgetFinish.Value = Format(OptionsForm.dtpFinishBudget.Value, "MMMM")
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = PL_ReportFooter
            Viewer1.LoadDocument(aReport)
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ' An empty year string is stored when neither year option is checked.
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", ""))
        Catch ex As Exception
            ' Any failure, including a missing-data case, is shown and setup reopens; if the user
            ' then cancels and no pages are loaded, the form closes.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state counts as true here; errors
                ' while closing are ignored so they cannot replace an earlier exception.
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email and export handlers for each format differ only in the third argument, True
        ' for email and False for export. All of them use the company name and this form's caption
        ' as the title.
        arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The hyperlink text is expected to hold at least two values separated by semicolons; the
        ' first two, together with the last shown dates and year, open the transaction report.
        Dim dr() As String = e.HyperLink.Split(";"c)
        Dim newReport As New frmRptGLTransactions(dr(0), dr(1), ShownStart, ShownFinish, ShownYear, 1D, False)
        newReport.Show()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

End Class
End Namespace
