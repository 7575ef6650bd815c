' Builds a cost-center income report and shows it in an ActiveReports viewer, either as totals per
' account or as a per-account ledger that opens with a balance brought forward. Load calls
' RefreshForm, which opens the setup dialog through btnRedo when no options are stored yet; on OK
' the dialog is kept in OptionsForm and RefreshForm runs again, while Cancel closes this window.
' RefreshForm runs one or two SQL queries for each center selected in the dialog, against the
' current-year tables or their LY twins, fills a typed dataset, merges it into a new report and
' hands it to Viewer1. Any failure, an empty result included, shows an error dialog and reopens
' the setup dialog. The export, email and hyperlink handlers all work on whatever report the
' viewer holds at that moment.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCenterIncome
    ''' <summary>
    ''' Setup dialog kept after its first OK, so each reopening through btnRedo shows the last
    ''' choices. It stays Nothing until then, and both btnRedo_Click and RefreshForm test that to
    ''' tell a first run from a rebuild.
    ''' </summary>
    Private OptionsForm As frmRptCenterIncomeSetup
    ''' <summary>
    ''' Totals report, replaced by a new instance on every summary build so no rows carry over from
    ''' an earlier run.
    ''' </summary>
    Private aReport As arCenterIncomeSum
    ''' <summary>
    ''' Ledger report for the detail option, likewise replaced on every detail build.
    ''' </summary>
    Private aReportDT As arCenterIncomeDT
    ''' <summary>
    ''' Start, finish and year of the last report that loaded without error. They are written only
    ''' at the end of a successful RefreshForm, so a later failed rebuild leaves them matching the
    ''' report still on screen.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownYear As String

    ''' <summary>
    ''' Leaves this report open and brings the main window forward, restoring it first when it is
    ''' minimized so it actually becomes visible.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored dialog when there is one, so its controls still hold the last selection;
    ''' only the first call creates a fresh dialog.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim MyFrm As frmRptCenterIncomeSetup

        If OptionsForm Is Nothing Then
            MyFrm = New frmRptCenterIncomeSetup
        Else
            MyFrm = OptionsForm
        End If

        ' Cancel leads to the branch below; OK stores the dialog and rebuilds.
        If MyFrm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' The window closes when no setup was ever accepted or the viewer holds no pages, so
            ' cancelling the first dialog, or cancelling after a failed first build, leaves no
            ' empty report window. With a report on screen, Cancel keeps it. Or evaluates both
            ' operands, so Viewer1.Document is read even when OptionsForm is Nothing.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            Else
                'Continue
            End If
        Else
            ' The dialog becomes the stored options only on OK, so a cancelled first dialog never
            ' counts as a setup.
            OptionsForm = MyFrm
            ' RefreshForm reads every choice from OptionsForm, so it must be assigned before this
            ' call.
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Building starts as soon as the window loads. On that first call OptionsForm is Nothing, so
    ''' RefreshForm opens the setup dialog rather than querying.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the whole report from the choices in OptionsForm: it picks summary or detail, runs
    ''' one or two queries per selected center, and collects the rows in a dataset before the report
    ''' and viewer see any of it. When nothing is stored yet, it goes through btnRedo, which calls
    ''' back into this method on OK.
    ''' </summary>
    Sub RefreshForm()
        ' SQL text, rebuilt from its base SELECT for every query of every selected center.
        Dim strSort1 As String
        ' Parts of the center path typed in the dialog; their count decides how many strLvl
        ' columns are matched before the selected item supplies the next level.
        Dim SubAccount() As String

        ' Re-entry point: btnRedo_Click calls RefreshForm again on OK, so this outer call exits
        ' once the inner build has finished or the window has closed.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened only when needed; the Finally block below closes it
            ' again whatever happens here.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Summary gives one total per account and center; the other option gives a ledger with
            ' a balance-forward line plus every posting in the date range.
            If OptionsForm.optSummary.Checked = True Then
                ' Rows are collected here first, so an empty result can be caught before anything
                ' reaches the report.
                Dim dsShowReport As dsCenterIncomeSum
                aReport = New arCenterIncomeSum

                dsShowReport = New dsCenterIncomeSum
                Dim col As System.Windows.Forms.ListViewItem
                'Load Report
                SubAccount = Split(OptionsForm.txtLoc.Text, "\")
                ' Each selected item is queried on its own, and its rows are tagged with its text,
                ' so the same account can appear once for every selected center.
                For Each col In OptionsForm.lvwAccounts.SelectedItems
                    ' A fresh command per item starts with an empty parameter collection, so the
                    ' parameter names can be added again without clashing with the previous
                    ' item's.
                    Dim cmdCenterRecs As New SqlClient.SqlCommand
                    ' Report queries use the configured report timeout instead of the command
                    ' default.
                    cmdCenterRecs.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cmdCenterRecs.Connection = mSystemVariables.cn
                    With OptionsForm
                        ' Current year reads the tbl tables and any other choice reads the LY
                        ' tables. Columns come back as GL number, account type, description and
                        ' summed amount, and the reader below depends on that order.
                        If .optCurrentYear.Checked Then
                            strSort1 = "SELECT tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc, SUM(tblCenterEnt.decAmount) AS Expr1 " &
                                    "FROM tblAccounts INNER JOIN " &
                                    "tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN " &
                                    "tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum INNER JOIN " &
                                    "tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " &
                                    "WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                        Else
                            ' Same query against the LY tables, with the same column order.
                            strSort1 = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc, SUM(tblCenterEntLY.decAmount) AS Expr1 " &
                                    "FROM tblAccountsLY INNER JOIN " &
                                    "tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN " &
                                    "tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum INNER JOIN " &
                                    "tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                                    "WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                        End If

                        ' An empty path means the selected items are top-level centers, so only
                        ' strLvl1 is matched.
                        If Len(.txtLoc.Text) = 0 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1)"
                                ' Unless lower levels are wanted, the next level must be NULL,
                                ' which keeps only centers that sit exactly at the selected depth.
                                ' When it is checked, amounts of all sub-centers fold into the
                                ' selected center's totals, since the grouping is by account
                                ' alone.
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCenters.strLvl2 IS NULL)"
                                End If
                                ' Grouping by account gives one summed row per account for this
                                ' center, and the ORDER BY lists accounts by GL number.
                                strSort1 = strSort1 & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCentersLY.strLvl2 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber"
                            End If

                            ' Dates and level names go in as parameters, never spliced into the
                            ' SQL text; only the fixed clauses above are concatenated.
                            cmdCenterRecs.CommandText = strSort1
                            ' Both bounds are inclusive: the WHERE uses >= for the start and <=
                            ' for the finish.
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            ' With an empty path the selected item itself is the level-1 name.
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", col.Text)
                        ElseIf SubAccount.Length = 1 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCenters.strLvl3 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCentersLY.strLvl3 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber"
                            End If

                            cmdCenterRecs.CommandText = strSort1
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            ' The path supplies the upper levels and the selected item fills the
                            ' first level the path leaves open.
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel2", col.Text)
                        ElseIf SubAccount.Length = 2 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCenters.strLvl4 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCentersLY.strLvl4 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber"
                            End If

                            cmdCenterRecs.CommandText = strSort1
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel2", SubAccount(1))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel3", col.Text)
                        ElseIf SubAccount.Length = 3 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCenters.strLvl5 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCentersLY.strLvl5 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber"
                            End If

                            cmdCenterRecs.CommandText = strSort1
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel2", SubAccount(1))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel3", SubAccount(2))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel4", col.Text)
                        Else
                            ' Any path of four or more parts lands here: the selected item becomes
                            ' level 5, with no lower-level filter at this depth. Only the first
                            ' four parts are used, so any extra parts have no effect.
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"

                                strSort1 = strSort1 & " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"

                                strSort1 = strSort1 & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber"
                            End If

                            cmdCenterRecs.CommandText = strSort1
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel2", SubAccount(1))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel3", SubAccount(2))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel4", SubAccount(3))
                            ' The selected item fills level 5, the deepest level these queries
                            ' match.
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel5", col.Text)
                        End If
                    End With

                    ' Using disposes the reader even if a conversion below throws, so the shared
                    ' connection is free for the next item's command.
                    Using rdrItems As SqlClient.SqlDataReader = cmdCenterRecs.ExecuteReader
                        Do While rdrItems.Read = True
                            ' Only accounts whose type is 4 or higher reach the report; lower
                            ' types are read and dropped.
                            If CInt(rdrItems.Item(1)) >= 4 Then
                                Dim myNewbyRows As DataRow
                                ' Rows.Add with no values appends a new row to the table, and its
                                ' fields are then filled one by one below.
                                myNewbyRows = dsShowReport.tblCenterAlloc.Rows.Add()
                                ' Column 0 holds the center as shown in the dialog's list.
                                myNewbyRows(0) = col.Text
                                myNewbyRows(1) = CInt(rdrItems.Item(1))
                                ' The GL number is stored as text, taken from reader column 0,
                                ' while the type from column 1 goes into row column 1.
                                myNewbyRows(2) = CStr(rdrItems.Item(0))
                                myNewbyRows(3) = CStr(rdrItems.Item(2))
                                ' The summed amount from column 3 is the value the report prints.
                                myNewbyRows(4) = CDec(rdrItems.Item(3))
                            End If
                        Loop
                        rdrItems.Close()
                    End Using
                Next

                ' Checked once after all centers are read, so an empty result for one center is
                ' fine as long as another produces rows. The exception is caught below, shown, and
                ' the dialog reopens.
                If dsShowReport.Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The rows are merged into the dataset the report binds to only after the empty
                ' check, so a blank report is never loaded.
                aReport.DsCenterIncomeSum1.Merge(dsShowReport)

                ' Header and footer values are set as text: company name, the two dialog dates,
                ' decimal places and the configured footer.
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter

                ' Replaces whatever document the viewer held before.
                Viewer1.LoadDocument(aReport)
            Else
                ' Detail build: for each center a balance-forward row is added first, then one row
                ' per posting in the range, all in one table.
                Dim dsShowReport As dsCenterIncome
                aReportDT = New arCenterIncomeDT

                ' This dataset's rows have nine columns: the five summary-style ones plus date,
                ' source, comment and journal ID.
                dsShowReport = New dsCenterIncome
                Dim col As System.Windows.Forms.ListViewItem
                'Load Report
                SubAccount = Split(OptionsForm.txtLoc.Text, "\")
                For Each col In OptionsForm.lvwAccounts.SelectedItems
                    Dim cmdCenterRecs As New SqlClient.SqlCommand
                    cmdCenterRecs.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cmdCenterRecs.Connection = mSystemVariables.cn
                    With OptionsForm
                        If .optCurrentYear.Checked Then
                            ' Balance forward is the sum of all postings dated strictly before the
                            ' start date. Its column order differs from the other queries (amount,
                            ' GL number, type, description), so its reader uses other indices.
                            ' ISNULL turns a NULL sum into 0.
                            strSort1 = "SELECT ISNULL(SUM(tblCenterEnt.decAmount), 0) AS Expr1,tblJournalEnt.intGLNumber,tblAccounts.intAccType, tblAccounts.strDesc " &
                                "FROM tblCenterEnt " &
                                "INNER JOIN tblJournalEnt ON tblCenterEnt.lngJourID = tblJournalEnt.lngJourID AND tblCenterEnt.intLineNum = tblJournalEnt.intLineNum " &
                                "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " &
                                "INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " &
                                "INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " &
                                "WHERE (tblJournal.dteJournalDate < @SQStartDate)"
                        Else
                            ' Same opening-balance query against the LY tables.
                            strSort1 = "SELECT ISNULL(SUM(tblCenterEntLY.decAmount), 0) AS Expr1,tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType, tblAccountsLY.strDesc " &
                                "FROM tblCenterEntLY " &
                                "INNER JOIN tblJournalEntLY ON tblCenterEntLY.lngJourID = tblJournalEntLY.lngJourID AND tblCenterEntLY.intLineNum = tblJournalEntLY.intLineNum " &
                                "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                                "INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " &
                                "INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " &
                                "WHERE (tblJournalLY.dteJournalDate < @SQStartDate)"
                        End If

                        ' Level filters match the summary queries, so the balance and the postings
                        ' cover the same centers.
                        If Len(.txtLoc.Text) = 0 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCenters.strLvl2 IS NULL)"
                                End If
                                ' No ORDER BY here, since each center gets at most one row per
                                ' account from this query.
                                strSort1 = strSort1 & " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCentersLY.strLvl2 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            ' Only the start date is bound, because this query has no upper bound.
                            cmdCenterRecs.CommandText = strSort1
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            ' The selected item is the level-1 name when the path is empty.
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", col.Text)
                        ElseIf SubAccount.Length = 1 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCenters.strLvl3 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCentersLY.strLvl3 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            cmdCenterRecs.CommandText = strSort1
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel2", col.Text)
                        ElseIf SubAccount.Length = 2 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCenters.strLvl4 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCentersLY.strLvl4 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            cmdCenterRecs.CommandText = strSort1
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel2", SubAccount(1))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel3", col.Text)
                        ElseIf SubAccount.Length = 3 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCenters.strLvl5 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & "AND (tblCentersLY.strLvl5 IS NULL)"
                                End If
                                strSort1 = strSort1 & " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            cmdCenterRecs.CommandText = strSort1
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel2", SubAccount(1))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel3", SubAccount(2))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel4", col.Text)
                        Else
                            ' Four or more path parts: the item is level 5 and no lower-level
                            ' filter applies.
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                                strSort1 = strSort1 & " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                                strSort1 = strSort1 & " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            cmdCenterRecs.CommandText = strSort1
                            cmdCenterRecs.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel2", SubAccount(1))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel3", SubAccount(2))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel4", SubAccount(3))
                            cmdCenterRecs.Parameters.AddWithValue("@SQLevel5", col.Text)
                        End If
                    End With

                    'I have to only get records BEFORE the start date as the B/F.
                    Using rdrItems As SqlClient.SqlDataReader = cmdCenterRecs.ExecuteReader
                        ' Reads the opening balances before the postings query runs, so for each
                        ' center these rows are added ahead of its postings in the table.
                        Do While rdrItems.Read = True
                            ' Account type is column 2 in this query, unlike the other two
                            ' queries, where it is column 1.
                            If CInt(rdrItems.Item(2)) >= 4 Then
                                Dim myNewbyRows As DataRow
                                myNewbyRows = dsShowReport.tblCenterAlloc.Rows.Add()
                                myNewbyRows(0) = col.Text
                                myNewbyRows(1) = CInt(rdrItems.Item(2))
                                ' GL number from column 1 and description from column 3 go into
                                ' the same row columns the postings use.
                                myNewbyRows(2) = CStr(rdrItems.Item(1))
                                myNewbyRows(3) = CStr(rdrItems.Item(3))

                                ' The balance row is dated at the start date so it sits with the
                                ' range it opens.
                                myNewbyRows(4) = OptionsForm.dtpStart.Value
                                ' A fixed source text marks this as the opening line.
                                myNewbyRows(5) = "Balance Forward"
                                ' A single space, not an empty value, as the comment of the
                                ' balance row.
                                myNewbyRows(6) = " " 'Line comment
                                ' Journal ID 0 marks the row as built here rather than read from a
                                ' journal.
                                myNewbyRows(7) = 0 'JourID
                                ' Opening amount from column 0, or 0 when ISNULL replaced a NULL
                                ' sum.
                                myNewbyRows(8) = CDec(rdrItems.Item(0))
                            End If
                        Loop
                        rdrItems.Close()
                    End Using

                    'Print selection
                    Dim cmd As New SqlClient.SqlCommand
                    ' A second command for the postings query, so it carries its own parameter set
                    ' beside the balance query's.
                    cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cmd.Connection = mSystemVariables.cn
                    With OptionsForm
                        If .optCurrentYear.Checked Then
                            ' Lists every posting of the selected center in the inclusive date
                            ' range, with columns GL number, type, description, date, source,
                            ' comment, journal ID and amount.
                            strSort1 = "SELECT tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc, tblJournal.dteJournalDate, tblJournal.strSource, tblJournal.strComment, tblJournal.lngJourID, tblCenterEnt.decAmount " &
                                "FROM tblAccounts INNER JOIN " &
                                "tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN " &
                                "tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum INNER JOIN " &
                                "tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " &
                                "WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                        Else
                            ' Same postings query against the LY tables.
                            strSort1 = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc, tblJournalLY.dteJournalDate, tblJournalLY.strSource, tblJournalLY.strComment, tblJournalLY.lngJourID, tblCenterEntLY.decAmount " &
                                "FROM tblAccountsLY INNER JOIN " &
                                "tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN " &
                                "tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum INNER JOIN " &
                                "tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                                "WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                        End If

                        If Len(.txtLoc.Text) = 0 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    ' A leading space is kept here because the clause follows the
                                    ' closing bracket of the level match.
                                    strSort1 = strSort1 & " AND (tblCenters.strLvl2 IS NULL)"
                                End If

                                ' Sorted by account, then date, then source, so each account's
                                ' postings come out in date order.
                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber, tblJournal.dteJournalDate, tblJournal.strSource"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & " AND (tblCentersLY.strLvl2 IS NULL)"
                                End If

                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber, tblJournalLY.dteJournalDate, tblJournalLY.strSource"
                            End If

                            ' Start and finish bind the inclusive range; the level parameters
                            ' follow the same path rules as before.
                            cmd.CommandText = strSort1
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", col.Text)
                        ElseIf SubAccount.Length = 1 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & " AND (tblCenters.strLvl3 IS NULL)"
                                End If

                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber, tblJournal.dteJournalDate, tblJournal.strSource"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & " AND (tblCentersLY.strLvl3 IS NULL)"
                                End If

                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber, tblJournalLY.dteJournalDate, tblJournalLY.strSource"
                            End If

                            cmd.CommandText = strSort1
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", col.Text)
                        ElseIf SubAccount.Length = 2 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & " AND (tblCenters.strLvl4 IS NULL)"
                                End If

                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber, tblJournal.dteJournalDate, tblJournal.strSource"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & " AND (tblCentersLY.strLvl4 IS NULL)"
                                End If

                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber, tblJournalLY.dteJournalDate, tblJournalLY.strSource"
                            End If

                            cmd.CommandText = strSort1
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", SubAccount(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", col.Text)
                        ElseIf SubAccount.Length = 3 Then
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & " AND (tblCenters.strLvl5 IS NULL)"
                                End If

                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber, tblJournal.dteJournalDate, tblJournal.strSource"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    strSort1 = strSort1 & " AND (tblCentersLY.strLvl5 IS NULL)"
                                End If

                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber, tblJournalLY.dteJournalDate, tblJournalLY.strSource"
                            End If

                            cmd.CommandText = strSort1
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", SubAccount(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", SubAccount(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", col.Text)
                        Else
                            ' Four or more path parts: the item is level 5, and parts beyond the
                            ' fourth are ignored.
                            If .optCurrentYear.Checked Then
                                strSort1 = strSort1 & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"

                                strSort1 = strSort1 & " ORDER BY tblAccounts.intGLNumber, tblJournal.dteJournalDate, tblJournal.strSource"
                            Else
                                strSort1 = strSort1 & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"

                                strSort1 = strSort1 & " ORDER BY tblAccountsLY.intGLNumber, tblJournalLY.dteJournalDate, tblJournalLY.strSource"
                            End If

                            cmd.CommandText = strSort1
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", SubAccount(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", SubAccount(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", SubAccount(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", SubAccount(3))
                            cmd.Parameters.AddWithValue("@SQLevel5", col.Text)
                        End If
                    End With

                    ' Postings for this center are appended after its balance row, still filtered
                    ' to types 4 and up.
                    Using rdrItems As SqlClient.SqlDataReader = cmd.ExecuteReader
                        Do While rdrItems.Read = True
                            ' Type is column 1 again in this query, as in the summary query.
                            If CInt(rdrItems.Item(1)) >= 4 Then
                                Dim myNewbyRows As DataRow
                                myNewbyRows = dsShowReport.tblCenterAlloc.Rows.Add()
                                myNewbyRows(0) = col.Text
                                myNewbyRows(1) = CInt(rdrItems.Item(1))
                                myNewbyRows(2) = CStr(rdrItems.Item(0))
                                myNewbyRows(3) = CStr(rdrItems.Item(2))

                                ' Date, source, comment and journal ID come from reader columns 3
                                ' to 6 and fill row columns 4 to 7.
                                myNewbyRows(4) = CDate(rdrItems.Item(3))
                                myNewbyRows(5) = CStr(rdrItems.Item(4))
                                myNewbyRows(6) = CStr(rdrItems.Item(5))
                                ' The journal ID is read as Long.
                                myNewbyRows(7) = CLng(rdrItems.Item(6))
                                ' The posting amount from column 7 fills the same column the
                                ' balance row uses.
                                myNewbyRows(8) = CDec(rdrItems.Item(7))
                            End If
                        Loop

                        rdrItems.Close()
                    End Using
                Next

                ' Same blank check as the summary branch, after every center has been read.
                If dsShowReport.Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' Rows reach the report's own dataset only after the empty check has passed.
                aReportDT.DsCenterIncome1.Merge(dsShowReport)

                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReportDT.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReportDT.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                aReportDT.Footer.Value = mSystemVariables.PL_ReportFooter

                ' Loads the ledger into the viewer, replacing the previous document.
                Viewer1.LoadDocument(aReportDT)
            End If
            ' Stored only after a successful load, so the hyperlink handler opens the range of the
            ' report now on screen.
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ' Holds Current or Previous when either option is checked, and is empty otherwise.
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", ""))

        Catch ex As Exception
            ' Any failure here, including the no-data exception, ends up in the shared error
            ' dialog.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Reopens the dialog so the choices can be changed. OptionsForm is set by now, so
            ' Cancel closes the window only when the viewer has no pages.
            btnRedo.PerformClick()
        Finally
            ' Closing sits in its own Try so an error while closing cannot hide the outcome of the
            ' build.
            Try
                ' Closes the shared connection whatever happened above, including when the build
                ' failed.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If

            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The title is the company name, a dash and this window's caption, for example Company -
    ''' Centre Income. The email and export handlers differ only in the third argument, True for
    ''' email and False for export.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel takes an extra Boolean and a string compared with the PDF and Word calls; this email
    ''' variant passes True as its third argument.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Word email: same title and document as the PDF call, third argument True.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Plain PDF export of the current document, third argument False.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Plain Excel export, third argument False, other arguments as in the email variant.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Plain Word export, third argument False.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Opens the ledger transactions behind a clicked line. The year flag is "Current" or
    ''' "Previous" and stays empty if neither option was checked.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The link text must hold at least two parts separated by semicolons; the first two are
        ' passed on, and any further parts are ignored.
        Dim JourNum = e.HyperLink.Split(";"c)
        ' The dates are those this report was built from, so the ledger window covers the same
        ' range as this report.
        Dim frmMyGLTrans As New frmRptGLTransactions(JourNum(0), JourNum(1), ShownStart, ShownFinish, ShownYear, 1D, True)
        ' Shown non-modal and owned by this window, so several ledger windows can stay open beside
        ' the report.
        frmMyGLTrans.Show(Me)
    End Sub

    ''' <summary>
    ''' Builds the form's controls and centres the window; the report itself is built later, in
    ''' Load.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Placed after InitializeComponent so the window size set by the designer is used for
        ' centring.
        CenterToScreen()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
End Namespace
