' Shows a center allocation report in a viewer, built from journal amounts posted to centers and
' filtered by a center path chosen in a setup dialog. When the form loads it calls RefreshForm.
' While no options exist yet, RefreshForm opens the setup dialog through btnRedo, and an OK there
' stores the dialog in OptionsForm and calls RefreshForm again to run the queries. RefreshForm
' either sums amounts per account (summary) or lists a balance-forward row plus each entry per
' account (detail), running one query set per selected list item, then fills a typed dataset and
' loads it into the matching report. The dates and year of the report on screen are kept so a
' hyperlink click can open a transaction report for the same range, and the menu handlers pass the
' viewer's document to the export routines.
Imports GrapeCity.ActiveReports.Viewer.Win
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCenterAlloc
    ''' <summary>
    ''' Setup dialog from the last accepted run, Nothing until the first OK. It is reused on each
    ''' redo, so the user's earlier choices stay in its controls, and RefreshForm reads every
    ''' criterion straight from those controls rather than from copies.
    ''' </summary>
    Dim OptionsForm As frmRptCenterAllocSetup
    ''' <summary>
    ''' Report used for the detail layout, replaced by a new instance on each detail run.
    ''' </summary>
    Dim aReportDT As arCenterAllocDT
    ''' <summary>
    ''' Report used for the summary layout, replaced by a new instance on each summary run.
    ''' </summary>
    Dim aReport As arCenterAllocSum
    ''' <summary>
    ''' Start, finish and year of the report currently loaded, set only after a run succeeds. They
    ''' can differ from OptionsForm's controls once the reused dialog has been edited and then
    ''' cancelled. The hyperlink handler reads these so that a drill-down matches what is on screen,
    ''' not what is in the dialog.
    ''' </summary>
    Dim ShownStart As Date
    Dim ShownFinish As Date
    Dim ShownYear As String

    ''' <summary>
    ''' Brings the main window forward, restoring it first when it is minimised so that it actually
    ''' becomes visible.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Opens the setup dialog modally over this form. The first time a new dialog is created; after
    ''' that the stored one is shown again with its previous values. Only an OK commits the dialog
    ''' to OptionsForm and reruns the report.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim tForm As frmRptCenterAllocSetup
        If OptionsForm Is Nothing Then
            tForm = New frmRptCenterAllocSetup
        Else
            tForm = OptionsForm
        End If
        If tForm.ShowDialog(Me) <> DialogResult.OK Then
            ' On cancel, the form closes when no run has been accepted yet or the viewer holds no
            ' pages, so it never stays open with nothing to show. Otherwise the report already
            ' displayed stays as it was.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
            'cannot run the report as criteria requested returned no data
        Else
            ' Stored before RefreshForm runs, because RefreshForm reads all criteria from
            ' OptionsForm and would open the dialog again if it were still Nothing.
            OptionsForm = tForm
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' On the first call OptionsForm is still Nothing, so the form starts by asking for criteria
    ''' through the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(sender As Object, e As EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Runs the report from OptionsForm's current criteria, or asks for criteria first when there
    ''' are none. Any error, including the blank-report exception thrown below, is shown and the
    ''' setup dialog reopens so the criteria can be changed. The connection is closed in Finally in
    ''' every case. RefreshForm and btnRedo call each other, so a chain of cancelled or failed
    ''' attempts nests these calls rather than looping.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
        Else
            ' This is the version where only the selected option shows the balance forward

            Try
                ' Opens the connection only when it is not already open. Finally closes it again,
                ' so each run leaves it closed.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                ' optSummary selects the summary layout; any other choice takes the detail path in
                ' the Else branch.
                If OptionsForm.optSummary.Checked Then
                    aReport = New arCenterAllocSum
                    ' Collects rows from every selected item, so the report receives them in a
                    ' single merge after the loop.
                    Dim tblAcc As New dsCenterAllocSum

                    Dim tSplit() As String
                    ' txtLoc holds the parent center path with levels separated by backslashes.
                    ' Split on an empty string returns one empty element, so an empty path also
                    ' has Length 1; that is why the Len test comes before the Length tests below.
                    ' For example, 'A\B' gives two parts: A and B fix strLvl1 and strLvl2, and
                    ' each selected item fills strLvl3.
                    tSplit = Split(OptionsForm.txtLoc.Text, "\")

                    ' One query runs per selected list item, and the item's text is the value for
                    ' the level just below txtLoc's path. With nothing selected no query runs, and
                    ' the empty-table check after the loop cancels the report.
                    For Each li As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                        Dim cm As New SqlClient.SqlCommand
                        ' The timeout applies to each query separately, not to the whole run.
                        cm.CommandTimeout = PL_ReportTimeout
                        cm.Connection = cn
                        With OptionsForm
                            Dim txtComm As String
                            ' optCurrentYear selects the current tables; otherwise the LY tables,
                            ' which have the same shape, are queried. Both forms of every clause
                            ' below must therefore be kept in step.
                            If .optCurrentYear.Checked Then
                                ' Sums center amounts per account for journals dated within the
                                ' range, with both ends included. The WHERE clause is left open so
                                ' the level conditions can be appended with AND, followed by the
                                ' GROUP BY.
                                txtComm = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, SUM(tblCenterEnt.decAmount) AS Expr1 " & _
                                                        "FROM tblAccounts INNER JOIN " & _
                                                        "tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN " & _
                                                        "tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND " & _
                                                        "tblJournalEnt.intLineNum = tblCenterEnt.intLineNum INNER JOIN " & _
                                                        "tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID INNER JOIN " & _
                                                        "tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                            Else
                                txtComm = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, SUM(tblCenterEntLY.decAmount) AS Expr1 " & _
                                                                               "FROM tblAccountsLY INNER JOIN " & _
                                                                               "tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN " & _
                                                                               "tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND " & _
                                                                               "tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum INNER JOIN " & _
                                                                               "tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID INNER JOIN " & _
                                                                               "tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                            End If
                            ' With an empty path, the selected item is a top-level value and is
                            ' compared with strLvl1.
                            If Len(.txtLoc.Text) = 0 Then 'now add in the level ID conditionals
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1)"
                                    ' Unless chkIncLower is set, only centers with no deeper level
                                    ' count toward the sums. For example, with item X, only
                                    ' centers where strLvl1 = X and strLvl2 is NULL are included.
                                    ' When it is set, every center under X is included.
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCenters.strLvl2 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCentersLY.strLvl2 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                                End If
                                ' Each branch adds only the parameters whose placeholders it
                                ' appended. The parameter set must match the text of that branch
                                ' exactly.
                                cm.CommandText = txtComm

                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", li.Text)
                            ElseIf tSplit.Length = 1 Then
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCenters.strLvl3 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCentersLY.strLvl3 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                                End If
                                cm.CommandText = txtComm

                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cm.Parameters.AddWithValue("@SQLevel2", li.Text)
                            ElseIf tSplit.Length = 2 Then
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCenters.strLvl4 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCentersLY.strLvl4 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                                End If
                                cm.CommandText = txtComm

                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cm.Parameters.AddWithValue("@SQLevel2", tSplit(1))
                                cm.Parameters.AddWithValue("@SQLevel3", li.Text)
                            ElseIf tSplit.Length = 3 Then
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCenters.strLvl5 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCentersLY.strLvl5 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                                End If
                                cm.CommandText = txtComm

                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cm.Parameters.AddWithValue("@SQLevel2", tSplit(1))
                                cm.Parameters.AddWithValue("@SQLevel3", tSplit(2))
                                cm.Parameters.AddWithValue("@SQLevel4", li.Text)
                            Else
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                                    txtComm = txtComm & " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                                    txtComm = txtComm & " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                                End If

                                cm.CommandText = txtComm

                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cm.Parameters.AddWithValue("@SQLevel2", tSplit(1))
                                cm.Parameters.AddWithValue("@SQLevel3", tSplit(2))
                                cm.Parameters.AddWithValue("@SQLevel4", tSplit(3))
                                cm.Parameters.AddWithValue("@SQLevel5", li.Text)
                            End If
                        End With

                        ' Each result row becomes one row of item text, GL number as text,
                        ' description and summed amount, in the column order of tblCenterAlloc.
                        ' The Using block ends the reader before the next item's command runs on
                        ' the same connection.
                        Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                            While dr.Read = True
                                Dim newdr As DataRow = tblAcc.tblCenterAlloc.Rows.Add()
                                ' Column 0 carries the item text, so amounts from different
                                ' selected items stay separate even for the same account.
                                newdr.Item(0) = li.Text
                                newdr.Item(1) = CStr(dr.Item(0))
                                newdr.Item(2) = CStr(dr.Item(1))
                                newdr.Item(3) = CDec(dr.Item(2))
                            End While
                            dr.Close()
                        End Using


                    Next li
                    ' No rows across all items cancels the run by throwing. The Catch below turns
                    ' this into an error message and reopens the setup dialog.
                    If tblAcc.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    ' Rows are merged into the report's own dataset. The values that follow supply
                    ' the company heading, the date range, the currency decimal places and the
                    ' footer.
                    aReport.DsCenterAllocSum1.Merge(tblAcc)
                    aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReport.StartDate.Value = OptionsForm.dtpStart.Value
                    aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
                    aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReport.Footer.Value = PL_ReportFooter
                    ' Loading replaces whatever document the viewer held before.
                    Me.Viewer1.LoadDocument(aReport)
                Else 'show detail trans splitting out balance forward
                    ' Detail layout: for each item, a balance-forward query and an entry query
                    ' both append rows to the same table.
                    aReportDT = New arCenterAllocDT
                    Dim tblAcc As New dsCenterAlloc

                    Dim tSplit() As String
                    tSplit = Split(OptionsForm.txtLoc.Text, "\")

                    For Each li As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                        Dim cm As New SqlClient.SqlCommand
                        cm.CommandTimeout = PL_ReportTimeout
                        cm.Connection = cn
                        With OptionsForm
                            Dim txtComm As String
                            If .optCurrentYear.Checked Then
                                ' Totals each account's center amounts dated strictly before the
                                ' start date. The sum is selected first, so reader column 0 is the
                                ' amount here, unlike in the summary query.
                                txtComm = "SELECT ISNULL(SUM(tblCenterEnt.decAmount), 0) AS Expr1," & _
                                    "tblJournalEnt.intGLNumber, tblAccounts.strDesc " & _
                                    "FROM tblCenterEnt INNER JOIN tblJournalEnt ON " & _
                                    "tblCenterEnt.lngJourID = tblJournalEnt.lngJourID AND " & _
                                    "tblCenterEnt.intLineNum = tblJournalEnt.intLineNum " & _
                                    "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                "INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " & _
                                    "INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " & _
                                    "WHERE (tblJournal.dteJournalDate < @SQStartDate)"
                            Else
                                txtComm = "SELECT ISNULL(SUM(tblCenterEntLY.decAmount), 0) AS Expr1," & _
                                    "tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc " & _
                                    "FROM tblCenterEntLY INNER JOIN tblJournalEntLY ON " & _
                                    "tblCenterEntLY.lngJourID = tblJournalEntLY.lngJourID AND " & _
                                    "tblCenterEntLY.intLineNum = tblJournalEntLY.intLineNum " & _
                                    "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                    "INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " & _
                                    "INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " & _
                                    "WHERE (tblJournalLY.dteJournalDate < @SQStartDate)"

                            End If
                            If Len(.txtLoc.Text) = 0 Then 'now add in the level ID conditionals
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCenters.strLvl2 IS NULL)"
                                    ' Grouping by account gives at most one balance-forward row
                                    ' per account. An account with no entries before the start
                                    ' date gets no such row at all, rather than a zero row. The
                                    ' ORDER BY must follow the GROUP BY, so it is appended last.
                                    txtComm = txtComm & " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc ORDER BY tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCentersLY.strLvl2 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc ORDER BY tblAccountsLY.strDesc"
                                End If
                                cm.CommandText = txtComm

                                ' Only the start date is bound here, because this text has no
                                ' @SQFinishDate placeholder.
                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", li.Text)
                            ElseIf tSplit.Length = 1 Then
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCenters.strLvl3 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc ORDER BY tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCentersLY.strLvl3 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc ORDER BY tblAccountsLY.strDesc"
                                End If
                                cm.CommandText = txtComm

                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cm.Parameters.AddWithValue("@SQLevel2", li.Text)
                            ElseIf tSplit.Length = 2 Then
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCenters.strLvl4 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc ORDER BY tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCentersLY.strLvl4 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc ORDER BY tblAccountsLY.strDesc"
                                End If
                                cm.CommandText = txtComm

                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cm.Parameters.AddWithValue("@SQLevel2", tSplit(1))
                                cm.Parameters.AddWithValue("@SQLevel3", li.Text)
                            ElseIf tSplit.Length = 3 Then
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCenters.strLvl5 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc ORDER BY tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                    If .chkIncLower.Checked = False Then txtComm = txtComm & " AND (tblCentersLY.strLvl5 IS NULL)"
                                    txtComm = txtComm & " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc ORDER BY tblAccountsLY.strDesc"
                                End If
                                cm.CommandText = txtComm

                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cm.Parameters.AddWithValue("@SQLevel2", tSplit(1))
                                cm.Parameters.AddWithValue("@SQLevel3", tSplit(2))
                                cm.Parameters.AddWithValue("@SQLevel4", li.Text)
                            Else
                                If .optCurrentYear.Checked Then
                                    txtComm = txtComm & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                                    txtComm = txtComm & " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc ORDER BY tblAccounts.strDesc"
                                Else
                                    txtComm = txtComm & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                                    txtComm = txtComm & " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc ORDER BY tblAccountsLY.strDesc"
                                End If

                                cm.CommandText = txtComm

                                cm.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cm.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cm.Parameters.AddWithValue("@SQLevel2", tSplit(1))
                                cm.Parameters.AddWithValue("@SQLevel3", tSplit(2))
                                cm.Parameters.AddWithValue("@SQLevel4", tSplit(3))
                                cm.Parameters.AddWithValue("@SQLevel5", li.Text)
                            End If
                        End With

                        Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                            While dr.Read = True
                                ' Balance-forward row: dated at the start date, with 'Balance
                                ' Forward' as source, a single space as comment, 0 as journal ID,
                                ' and the prior total as amount. GL number and description come
                                ' from reader columns 1 and 2 because the sum sits at 0.
                                Dim newdr As DataRow = tblAcc.tblCenterAlloc.Rows.Add()
                                newdr.Item(0) = li.Text
                                newdr.Item(1) = CStr(dr.Item(1))
                                newdr.Item(2) = CStr(dr.Item(2))
                                newdr.Item(3) = OptionsForm.dtpStart.Value
                                newdr.Item(4) = "Balance Forward"
                                newdr.Item(5) = " "
                                newdr.Item(6) = 0
                                newdr.Item(7) = CDec(dr.Item(0))
                            End While
                            dr.Close()
                        End Using

                        ' Second command for the same item returns each center entry in the range,
                        ' one row per entry with no grouping. It uses the same level conditions
                        ' and parameters as the balance-forward command.
                        Dim cmc As New SqlClient.SqlCommand
                        cmc.CommandTimeout = PL_ReportTimeout
                        cmc.Connection = cn
                        With OptionsForm
                            Dim txtCommc As String
                            If .optCurrentYear.Checked Then
                                ' Selects the entry-level columns for the range, with both dates
                                ' included. The level conditions and then the ORDER BY are
                                ' appended below, because ORDER BY must end the statement.
                                txtCommc = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblJournal.dteJournalDate, " & _
                                    "tblJournal.strSource, tblJournal.strComment, tblJournal.lngJourID, tblCenterEnt.decAmount " & _
                                    "FROM tblAccounts INNER JOIN tblJournalEnt ON " & _
                                    "tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN tblCenterEnt ON " & _
                                    "tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum " & _
                                    "INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " & _
                                    "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                            Else
                                txtCommc = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblJournalLY.dteJournalDate, " & _
                                    "tblJournalLY.strSource, tblJournalLY.strComment, tblJournalLY.lngJourID, tblCenterEntLY.decAmount " & _
                                    "FROM tblAccountsLY INNER JOIN tblJournalEntLY ON " & _
                                   "tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN tblCenterEntLY ON " & _
                                   "tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum " & _
                                   "INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " & _
                                   "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                            End If
                            If Len(.txtLoc.Text) = 0 Then 'now add in the level ID conditionals
                                If .optCurrentYear.Checked Then
                                    txtCommc = txtCommc & " AND (tblCenters.strLvl1 = @SQLevel1)"
                                    If .chkIncLower.Checked = False Then txtCommc = txtCommc & " AND (tblCenters.strLvl2 IS NULL)"
                                    txtCommc = txtCommc & " ORDER BY tblAccounts.strDesc"
                                Else
                                    txtCommc = txtCommc & " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                    If .chkIncLower.Checked = False Then txtCommc = txtCommc & " AND (tblCentersLY.strLvl2 IS NULL)"
                                    txtCommc = txtCommc & " ORDER BY tblAccountsLY.strDesc"
                                End If
                                cmc.CommandText = txtCommc

                                cmc.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cmc.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cmc.Parameters.AddWithValue("@SQLevel1", li.Text)
                            ElseIf tSplit.Length = 1 Then
                                If .optCurrentYear.Checked Then
                                    txtCommc = txtCommc & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                    If .chkIncLower.Checked = False Then txtCommc = txtCommc & " AND (tblCenters.strLvl3 IS NULL)"
                                    txtCommc = txtCommc & " ORDER BY tblAccounts.strDesc"
                                Else
                                    txtCommc = txtCommc & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                    If .chkIncLower.Checked = False Then txtCommc = txtCommc & " AND (tblCentersLY.strLvl3 IS NULL)"
                                    txtCommc = txtCommc & " ORDER BY tblAccountsLY.strDesc"
                                End If
                                cmc.CommandText = txtCommc

                                cmc.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cmc.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cmc.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cmc.Parameters.AddWithValue("@SQLevel2", li.Text)
                            ElseIf tSplit.Length = 2 Then
                                If .optCurrentYear.Checked Then
                                    txtCommc = txtCommc & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                    If .chkIncLower.Checked = False Then txtCommc = txtCommc & " AND (tblCenters.strLvl4 IS NULL)"
                                    txtCommc = txtCommc & " ORDER BY tblAccounts.strDesc"
                                Else
                                    txtCommc = txtCommc & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                    If .chkIncLower.Checked = False Then txtCommc = txtCommc & " AND (tblCentersLY.strLvl4 IS NULL)"
                                    txtCommc = txtCommc & " ORDER BY tblAccountsLY.strDesc"
                                End If
                                cmc.CommandText = txtCommc

                                cmc.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cmc.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cmc.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cmc.Parameters.AddWithValue("@SQLevel2", tSplit(1))
                                cmc.Parameters.AddWithValue("@SQLevel3", li.Text)
                            ElseIf tSplit.Length = 3 Then
                                If .optCurrentYear.Checked Then
                                    txtCommc = txtCommc & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                    If .chkIncLower.Checked = False Then txtCommc = txtCommc & " AND (tblCenters.strLvl5 IS NULL)"
                                    txtCommc = txtCommc & " ORDER BY tblAccounts.strDesc"
                                Else
                                    txtCommc = txtCommc & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                    If .chkIncLower.Checked = False Then txtCommc = txtCommc & " AND (tblCentersLY.strLvl5 IS NULL)"
                                    txtCommc = txtCommc & " ORDER BY tblAccountsLY.strDesc"
                                End If
                                cmc.CommandText = txtCommc

                                cmc.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cmc.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cmc.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cmc.Parameters.AddWithValue("@SQLevel2", tSplit(1))
                                cmc.Parameters.AddWithValue("@SQLevel3", tSplit(2))
                                cmc.Parameters.AddWithValue("@SQLevel4", li.Text)
                            Else
                                If .optCurrentYear.Checked Then
                                    ' At this depth the ORDER BY is appended on the same line as
                                    ' the level conditions, and no IS NULL clause is added.
                                    txtCommc = txtCommc & " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5) ORDER BY tblAccounts.strDesc"
                                Else
                                    txtCommc = txtCommc & " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5) ORDER BY tblAccountsLY.strDesc"
                                End If

                                cmc.CommandText = txtCommc

                                cmc.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                                cmc.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                                cmc.Parameters.AddWithValue("@SQLevel1", tSplit(0))
                                cmc.Parameters.AddWithValue("@SQLevel2", tSplit(1))
                                cmc.Parameters.AddWithValue("@SQLevel3", tSplit(2))
                                cmc.Parameters.AddWithValue("@SQLevel4", tSplit(3))
                                cmc.Parameters.AddWithValue("@SQLevel5", li.Text)
                            End If
                        End With

                        ' Entry rows use the same eight columns as the balance-forward rows: item,
                        ' GL number, description, date, source, comment, journal ID and amount.
                        ' CStr, CDate and CLng on a database NULL throw, and that exception goes
                        ' to the Catch like any other failure.
                        Using drc As SqlClient.SqlDataReader = cmc.ExecuteReader
                            While drc.Read = True
                                Dim newdr As DataRow = tblAcc.tblCenterAlloc.Rows.Add()
                                newdr.Item(0) = li.Text
                                newdr.Item(1) = CStr(drc.Item(0))
                                newdr.Item(2) = CStr(drc.Item(1))
                                newdr.Item(3) = CDate(drc.Item(2))
                                newdr.Item(4) = CStr(drc.Item(3))
                                newdr.Item(5) = CStr(drc.Item(4))
                                newdr.Item(6) = CLng(drc.Item(5))
                                newdr.Item(7) = CDec(drc.Item(6))
                            End While
                            drc.Close()
                        End Using

                    Next li

                    ' The check counts balance-forward and entry rows together, so a range with no
                    ' entries can still show balances brought forward.
                    If tblAcc.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    ' Merges into the detail report's dataset and sets the same report values as
                    ' the summary path.
                    aReportDT.DsCenterAlloc1.Merge(tblAcc)
                    aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDT.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDT.FinishDate.Value = OptionsForm.dtpFinish.Value
                    aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDT.Footer.Value = PL_ReportFooter
                    Me.Viewer1.LoadDocument(aReportDT)
                End If
                ' Reached only after the viewer has loaded. Any failure jumps to the Catch first,
                ' which leaves these values describing the report still on screen.
                ShownStart = OptionsForm.dtpStart.Value
                ShownFinish = OptionsForm.dtpFinish.Value
                ' The text form is what frmRptGLTransactions receives when a link is clicked.
                ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", ""))
            Catch ex As Exception
                ' Shows the error and then reopens the setup dialog. The nested dialog, and any
                ' rerun it starts, finishes before this call's Finally runs.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Me.btnRedo.PerformClick()
            Finally
                Try
                    ' State converts to a number, and Closed is zero, so any other state leads to
                    ' Close. Errors while closing are discarded so they cannot replace the outcome
                    ' of the run.
                    If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
                Catch ex As Exception

                End Try

            End Try
        End If
    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' The email variants pass True as the third argument and the export variants pass False;
        ' otherwise each pair makes the same call. The title joins the company name and this
        ' form's caption.
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        ' Excel variant of the email call, with one more argument than the PDF and Word calls.
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        ' Word variant of the email call.
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the PDF email handler, but with False as the third argument.
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        ' Same call as the Excel email handler, but with False as the third argument.
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        ' Same call as the Word email handler, but with False as the third argument.
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(sender As Object, e As HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' ShownYear stays empty if neither year option was checked. The report queries themselves
        ' only look at optCurrentYear.
        ' The hyperlink text is split on ';' and must hold at least two parts. The first two are
        ' passed to frmRptGLTransactions together with the date range of the report on screen.
        Dim tLink() As String = e.HyperLink.Split(";"c)
        ' Uses the stored Shown values rather than the dialog's controls, so the drill-down covers
        ' exactly the range of the displayed report. The constant 1D and False are passed as they
        ' stand.
        Dim tfrm As New frmRptGLTransactions(tLink(0), tLink(1), ShownStart, ShownFinish, ShownYear, 1D, False)
        ' Shown modeless with this form as owner, so several drill-down windows can be open at
        ' once while the report stays usable.
        tfrm.Show(Me)
    End Sub

End Class
End Namespace
