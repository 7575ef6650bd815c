' Produces account statements for the customers picked on OptionsForm and delivers each one to a
' preview tab, the printer, a PDF file or an email. RefreshForm first builds the account list,
' either from the selected names or from a balance query over the selected departments or
' categories, and then handles one account at a time. Each pass fills a fresh typed dataset, from
' brought-forward SQL with per-line ageing done in code or from the GetCustomerStatements
' procedure, binds it to a newly loaded Crystal report, sets the report parameters and delivers
' the result. Every query shares the connection opened at the start, and the Finally closes it.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustStatements
    Inherits Form

#Region "RefreshForm"

    ''' <summary>
    ''' Builds one statement per selected customer from the choices on OptionsForm and delivers it
    ''' by preview, print, PDF or email. It first collects the customers, then for each one fills a
    ''' dataset, loads the Crystal report and delivers it inside the loop. An error part way through
    ''' leaves earlier customers already delivered.
    ''' </summary>
    Public Sub RefreshForm()

        ' Without an options form there are no settings to run with, so Redo is triggered instead.
        If OptionsForm Is Nothing Then
            ' PerformClick raises btnRedo's Click event as if the user had pressed the button. The
            ' return that follows leaves this run before anything is read or shown.
            btnRedo.PerformClick()
            ' This return sits before the Try, so no Finally runs. Nothing needs releasing yet,
            ' since neither the connection nor the progress dialog has been touched.
            Exit Sub
        End If

        ' Reset at the start of every run, ahead of each early return below, so no run starts with
        ' a count left over from a previous one.
        intCounter = 0

        ' Declared here rather than inside the loop because both PDF file names, the first choice
        ' and its fallback, are built from it for every account in the run.
        Dim strFolder As String
        ' This default is read only by the PDF path, and there the chosen folder always replaces
        ' it.
        strFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Palladium\"
        ' Cancelling the folder dialog, or an empty path, stops the run before any query.
        If OptionsForm.optPDF.Checked Then
            ' The prompt uses PL_NameCustomer, the configurable name for a customer that also
            ' appears in the confirmation and error messages later in this method.
            fbdFolders.Description = "Please select a location to store the PDF documents. Each " & mSystemVariables.PL_NameCustomer & " will have a separate PDF document created in this folder."
            ' ShowDialog(Me) makes the folder picker modal to this form. Only an OK result goes on
            ' to read the chosen path; every other result ends the run.
            If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                strFolder = fbdFolders.SelectedPath
                ' These returns also sit before the Try, so the Finally that would close the form
                ' after a PDF run never executes, and the form stays open for another attempt.
                If Len(strFolder) = 0 Then Exit Sub
            Else
                ' Cancel ends the run the same way: the form stays open and no query has been
                ' sent.
                Exit Sub
            End If
        End If

        ' nudDays counts back from the as-at date: 30 gives the date 30 days before dtpAsAt. The
        ' result is used only as @SQPaidIn for the stored procedure.
        Dim iNumDays As Integer = Convert.ToInt32((OptionsForm.nudDays.Value * -1))
        ' DateAdd moves only the date and keeps the time of day held by dtpAsAt. With nudDays at
        ' 0, AsAt equals the as-at value itself.
        Dim AsAt As Date = DateAdd(DateInterval.Day, iNumDays, OptionsForm.dtpAsAt.Value)
        ' Created now but shown only after the account list is built, once the bar's maximum is
        ' known.
        Dim progdiaStatus As New frmProgressDialog

        ' Window caption only. The status label inside the dialog is set separately once the Try
        ' begins.
        progdiaStatus.Text = "Generating Statements..."

        ' Counts loop passes, skipped accounts included, so the bar and the "n of m" text move on
        ' even for accounts that produce no statement.
        Dim intStatementNo As Integer = 0
        ' Aging boundaries in days. The bucket tests in SQL and in the per-line ageing split
        ' cleanly only when P1 < P2 < P3.
        Dim intNumber1 As Integer = Convert.ToInt32(OptionsForm.nudPeriod1.Value)
        ' Second day boundary. With 30, 60 and 90, an amount 60 days past due starts the fourth
        ' bucket in both the SQL buckets and the per-line split.
        Dim intNumber2 As Integer = Convert.ToInt32(OptionsForm.nudPeriod2.Value)
        ' Third day boundary. With 90 here, anything 90 days or more past due falls into the last
        ' bucket.
        Dim intNumber3 As Integer = Convert.ToInt32(OptionsForm.nudPeriod3.Value)
        ' The four labels start empty, and exactly one of the three naming schemes below fills all
        ' of them before any report parameter is set.
        Dim strPeriod2Name As String = ""
        Dim strPeriod3Name As String = ""
        Dim strPeriod4Name As String = ""
        Dim strPeriod5Name As String = ""
        ' From here on every step shares one Catch and one Finally. An exception not handled
        ' locally ends the run for all remaining accounts, while the Finally closes the connection
        ' and the progress dialog whatever happened.
        Try
            ' Every command below is bound to this one shared connection, so it is opened once
            ' here and reused by each query of every pass through the loop.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' One mail helper instance serves every account in the loop.
            Dim _clsEmail As New clEmail
            Dim sReportST As String
            ' Read below for the report file path, for the printer name given to PrintOptions and
            ' for the text passed as the third SendMail argument.
            Dim _clsFormsSets As New clFormsSets
            ' The brought-forward option selects the report file here, and in the loop it also
            ' selects the whole data-building path.
            If OptionsForm.optBBF.Checked Then
                ' Brought-forward report file. It is loaded fresh for each account and bound to a
                ' dsCustStatBBF dataset.
                sReportST = _clsFormsSets.STBBF
            Else
                ' Outstanding report file. It is loaded fresh for each account and bound to a
                ' dsCustStatements dataset.
                sReportST = _clsFormsSets.ST
            End If

            ' Set before the dialog is first shown, so its first paint already carries this text.
            progdiaStatus.lblStatus.Text = "Generating Statements, Please Wait..."

            ' Lets the progress dialog repaint. Other UI events are processed as well while the
            ' run is going.
            Application.DoEvents()

            intNumber1 = Convert.ToInt32(OptionsForm.nudPeriod1.Value)
            intNumber2 = Convert.ToInt32(OptionsForm.nudPeriod2.Value)
            intNumber3 = Convert.ToInt32(OptionsForm.nudPeriod3.Value)

            ' Calendar mode names the buckets after months, so the three day boundaries play no
            ' part in these labels or in the calendar queries and calendar per-line ageing.
            If OptionsForm.chkUseCalAge.Checked Then ' Use calendar Age instead of current age
                ' With an as-at date in May, the labels read April, March and February, matching
                ' the month buckets of the calendar queries.
                strPeriod2Name = Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM")
                ' DateAdd by whole months clamps to the last valid day of the target month, so an
                ' as-at date of 31 March still gives February for one month back.
                strPeriod3Name = Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM")
                strPeriod4Name = Format(DateAdd(DateInterval.Month, -3, OptionsForm.dtpAsAt.Value), "MMMM")
                ' Everything four or more months back shares this single label, matching the
                ' open-ended last calendar bucket.
                strPeriod5Name = "Older"
            Else
                ' optShowDoc only picks the label style for day-based ageing here. In the
                ' outstanding branch it also reaches the procedure as @SQShowDoc.
                If OptionsForm.optShowDoc.Checked Then ' Show Doctype grouping
                    ' These labels show the day boundaries themselves, e.g. "30 Days", "60 Days",
                    ' "90 Days".
                    strPeriod2Name = intNumber1 & " Days"
                    strPeriod3Name = intNumber2 & " Days"
                    strPeriod4Name = intNumber3 & " Days"
                    ' With 30, 60 and 90 this gives "120 Days +".
                    strPeriod5Name = intNumber3 + (intNumber3 - intNumber2) & " Days +" ' same increment as Current to Period4
                Else
                    ' Labels as day ranges past due. With 30, 60 and 90: "1 - 30 Over", "31 - 60
                    ' Over", "61 - 90 Over", "91+ Over".
                    strPeriod2Name = "1 - " & intNumber1 & " Over"
                    strPeriod3Name = intNumber1 + 1 & " - " & intNumber2 & " Over"
                    strPeriod4Name = intNumber2 + 1 & " - " & intNumber3 & " Over"
                    strPeriod5Name = intNumber3 + 1 & "+ Over"
                End If
            End If

            ' These twelve values come from one tblCompany row and are passed unchanged as report
            ' parameters to every statement produced in the run.
            Dim strCoName As String
            Dim strCoAddress1 As String
            Dim strCoAddress2 As String
            Dim strCoCity As String
            Dim strCoProvince As String
            Dim strCoPostal As String
            Dim strCoPhone1 As String
            Dim strCoPhone2 As String
            Dim strCoFax As String
            Dim strCoEmail As String
            Dim strCoCK As String
            Dim strCoVAT As String

            ' Company details are read by column position from SELECT *, so the tblCompany column
            ' order matters and column 6 is skipped. An empty table, or NULL in any column read,
            ' throws and ends the run before any statement is built.
            Dim cmdSQL As New SqlClient.SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
            ' Every command in this method is given PL_ReportTimeout, so that one setting governs
            ' the timeout of all report queries.
            cmdSQL.CommandTimeout = mSystemVariables.PL_ReportTimeout

            Using rdr As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
                ' Only the first row is read; any further tblCompany rows are ignored here.
                rdr.Read()
                strCoName = rdr(0)
                strCoAddress1 = rdr(1)
                strCoAddress2 = rdr(2)
                strCoCity = rdr(3)
                strCoProvince = rdr(4)
                strCoPostal = rdr(5)
                strCoPhone1 = rdr(7)
                strCoPhone2 = rdr(8)
                strCoFax = rdr(9)
                strCoEmail = rdr(10)
                strCoCK = rdr(11)
                strCoVAT = rdr(12)

                ' A connection without multiple active result sets allows only one open reader at
                ' a time, so this reader has to be finished before the next command runs on the
                ' same connection.
                rdr.Close()
            End Using

            ' Every selection path fills this list with items whose Text is the account name and
            ' whose SubItems(1) is the description. The loop and the PDF file name rely on both.
            Dim lsvItems As New List(Of ListViewItem)
            ' Picking customers by name takes the selected rows as they are. No balance, terms,
            ' inactive or category filter applies.
            If OptionsForm.optFilterByCustomer.Checked Then
                ' The options form's own ListViewItems are added by reference, so their Text and
                ' SubItems are exactly what the name list shows.
                For Each iItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    lsvItems.Add(iItem)
                Next
            ElseIf OptionsForm.optFilterByDept.Checked Then
                ' The department and category blocks differ only in the column matched against the
                ' selected values: intDept with NULL read as 0, or strCustCategory with NULL read
                ' as ''.
                Dim strSQL As String = String.Empty
                ' Parameters are added to this command next to the clause that needs them, so a
                ' clause and its parameter are always appended together.
                Dim SQLCommand1 As New SqlClient.SqlCommand
                ' For an account that is not consolidated, the inner CUST2 lookup returns NULL,
                ' strParentCust never equals NULL, and the balance covers only the account's own
                ' entries. For a consolidated parent, the entries of every account naming it as
                ' parent are added in.
                If OptionsForm.optOmitZero.Checked Then
                    ' Balance per account: the sum of non-reversed amounts up to the as-at date,
                    ' using the foreign amount for foreign lines. A consolidated account also
                    ' includes its children's amounts. Omit-zero keeps only accounts whose balance
                    ' is not zero.
                    strSQL = "SELECT " &
                                "strCustName, " &
                                "strCustDesc, " &
                                "strCurrency, " &
                                "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                                "WHEN 0 THEN tblCustTransDT.decAmount " &
                                "ELSE tblCustTransDT.decAmountF " &
                                "END" &
                                ",0)) AS decAmount FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT " &
                                "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                                "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                                "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                                "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                                "AND (tblCustTransDT.bitReversed = 0) " &
                                "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                                "),0) " &
                            "FROM tblCustomers " &
                            "WHERE ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                            "WHEN 0 THEN tblCustTransDT.decAmount " &
                            "ELSE tblCustTransDT.decAmountF " &
                            "END" &
                            ",0)) AS decAmount FROM tblCustTrans " &
                            "INNER JOIN tblCustTransDT " &
                            "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                            "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                            "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                            "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                            "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                            "AND (tblCustTransDT.bitReversed = 0) " &
                            "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                            "),0) <> 0 " &
                            "AND (ISNULL(tblCustomers.intDept, 0) IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                ElseIf OptionsForm.optOmitLesser.Checked Then
                    ' Omit-lesser keeps balances strictly above nudOmitLess: with 100, a balance
                    ' of exactly 100 is left out.
                    strSQL = "SELECT " &
                                "strCustName, " &
                                "strCustDesc, " &
                                "strCurrency, " &
                                "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                                "WHEN 0 THEN tblCustTransDT.decAmount " &
                                "ELSE tblCustTransDT.decAmountF " &
                                "END" &
                                ",0)) AS decAmount FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT " &
                                "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                                "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                                "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                                "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                                "AND (tblCustTransDT.bitReversed = 0) " &
                                "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                                "),0) " &
                                "FROM tblCustomers " &
                                "WHERE ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                                "WHEN 0 THEN tblCustTransDT.decAmount " &
                                "ELSE tblCustTransDT.decAmountF " &
                                "END" &
                                ",0)) AS decAmount FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT " &
                                "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                                "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                                "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                                "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                                "AND (tblCustTransDT.bitReversed = 0) " &
                                "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                                "),0) > @SQBalance " &
                                "AND (ISNULL(tblCustomers.intDept, 0) IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                    ' Only the omit-lesser text refers to @SQBalance, so this is the one variant
                    ' that binds it. The value is the numeric box's Decimal, compared directly
                    ' with the summed balance.
                    SQLCommand1.Parameters.AddWithValue("@SQBalance", OptionsForm.nudOmitLess.Value)
                Else
                    ' No balance filter here, but the balance column is still returned for the
                    ' list.
                    strSQL = "SELECT " &
                                "strCustName, " &
                                "strCustDesc, " &
                                "strCurrency, " &
                                "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                                "WHEN 0 THEN tblCustTransDT.decAmount " &
                                "ELSE tblCustTransDT.decAmountF " &
                                "END" &
                                ",0)) AS decAmount FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT " &
                                "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                                "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                                "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                                "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                                "AND (tblCustTransDT.bitReversed = 0) " &
                                "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                                "),0) " &
                            "FROM tblCustomers " &
                            "WHERE (ISNULL(tblCustomers.intDept, 0) IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                End If

                ' Index 0 applies no terms filter.
                If OptionsForm.cboTerms.SelectedIndex > 0 Then
                    ' Appended after the base WHERE, so the term test combines with the department
                    ' test and any balance test by AND.
                    strSQL &= " AND (tblCustomers.strTerm = @SQstrTerm)"
                    ' The combo box's displayed text, not its index, is what strTerm is compared
                    ' with.
                    SQLCommand1.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                End If

                ' Inactive accounts are left out unless chkInactive is ticked.
                If OptionsForm.chkInactive.Checked = False Then strSQL &= " AND bitInactive = 0"

                ' Category access: a category with no tblCustomerCatSec rows is open to every
                ' user, and one with rows is open only to the users listed there. BP tools mode
                ' skips this check.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' A customer whose strCustCategory is NULL fails this IN test, so such
                    ' customers are left out of the list whenever the category check applies.
                    strSQL &=
                        " AND strCustCategory IN (" &
                        "SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat" &
                        " LEFT JOIN tblCustomerCatSec" &
                        " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" &
                        " WHERE" &
                        " ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" &
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" &
                        " OR" &
                        " (" &
                        "ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" &
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" &
                        " AND tblCustomerCatSec.strUserName = @SQUserName" &
                        ")" &
                        ")"
                    ' The current user's name is matched against strUserName in tblCustomerCatSec
                    ' for categories that have access rows.
                    SQLCommand1.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' Children of consolidated accounts are not listed separately. Their transactions
                ' appear on the parent's statement, since every statement query pulls in accounts
                ' whose strParentCust is the consolidated parent.
                strSQL &= " AND strParentCust NOT IN (SELECT strCustName FROM tblCustomers WHERE intNAPrintMethod = @SQConsolidated)"

                ' Sorting by account name fixes the order of the statements, of the preview tabs
                ' and of the progress count.
                strSQL &= " ORDER BY strCustName"
                ' In this mode the selected list rows are departments, not customers, and only
                ' their Text values are sent to the server.
                Dim strAccounts As New List(Of String)

                For Each iItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    strAccounts.Add(iItem.Text)
                Next

                ' The selected values are passed as one comma-separated string, which
                ' fnSplitStringAsTable splits on the server.
                SQLCommand1.Parameters.AddWithValue("@SQCriteria", String.Join(",", strAccounts.ToArray))
                ' Balances and the omit filters are measured at the as-at date, not at the start
                ' date, so entries after the as-at date never affect which accounts are listed.
                SQLCommand1.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)
                ' The Consolidated enum value is compared with intNAPrintMethod both inside the
                ' balance sum and in the child exclusion appended above.
                SQLCommand1.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Consolidated)

                ' The text is attached only after every clause, the ORDER BY included, has been
                ' appended.
                SQLCommand1.CommandText = strSQL
                SQLCommand1.CommandTimeout = mSystemVariables.PL_ReportTimeout

                ' Bound to the shared connection opened at the top of the Try.
                SQLCommand1.Connection = mSystemVariables.cn

                ' Each returned row becomes one account to deliver, and its ListViewItem is built
                ' here rather than taken from the options form.
                Using rdr1 As SqlClient.SqlDataReader = SQLCommand1.ExecuteReader
                    Dim lsv As ListViewItem
                    ' One row per account that passed every filter, already in account-name order.
                    While rdr1.Read
                        ' Same item shape as the name list: account, description, formatted
                        ' balance, raw balance.
                        lsv = New ListViewItem(CStr(rdr1(0)))
                        ' The description becomes SubItems(1), the first choice for the PDF file
                        ' name.
                        lsv.SubItems.Add(rdr1(1))
                        ' The formatted balance uses the account's own strCurrency, read from
                        ' column 2, with the raw balance from column 3.
                        lsv.SubItems.Add(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(rdr1(3), rdr1(2)))
                        lsv.SubItems.Add(Convert.ToDecimal(rdr1(3)))
                        lsvItems.Add(lsv)
                    End While

                    rdr1.Close()
                End Using

                ' With exactly one value selected, an empty result shows the error and resets the
                ' form. With several, the run carries on and ends in the no-data error after the
                ' loop. Throw and Catch sit together so that the exception reaches ErrorDialog.
                If lsvItems.Count = 0 Then
                    Try
                        If OptionsForm.lvwNames.SelectedItems.Count = 1 Then
                            Throw New NoDataFoundException("No Statement data matching the criteria")
                        End If
                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, Me)
                        btnRedo.PerformClick()
                        Exit Sub
                    End Try
                End If

            ElseIf OptionsForm.optFilterByCategory.Checked Then
                ' Category block. Its query text and parameters follow the department block clause
                ' by clause, so a change in one block normally has a twin in the other.
                Dim strSQL As String = String.Empty
                Dim SQLCommand1 As New SqlClient.SqlCommand
                ' Omit-zero keeps every account whose as-at balance is not exactly zero, so
                ' balances of 0.01 and -0.01 both still get statements.
                If OptionsForm.optOmitZero.Checked Then
                    strSQL = "SELECT " &
                                "strCustName, " &
                                "strCustDesc, " &
                                "strCurrency, " &
                                "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                                "WHEN 0 THEN tblCustTransDT.decAmount " &
                                "ELSE tblCustTransDT.decAmountF " &
                                "END" &
                                ",0)) AS decAmount FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT " &
                                "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                                "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                                "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                                "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                                "AND (tblCustTransDT.bitReversed = 0) " &
                                "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                                "),0) " &
                            "FROM tblCustomers " &
                            "WHERE ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                            "WHEN 0 THEN tblCustTransDT.decAmount " &
                            "ELSE tblCustTransDT.decAmountF " &
                            "END" &
                            ",0)) AS decAmount FROM tblCustTrans " &
                            "INNER JOIN tblCustTransDT " &
                            "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                            "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                            "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                            "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                            "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                            "AND (tblCustTransDT.bitReversed = 0) " &
                            "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                            "),0) <> 0 " &
                            "AND (ISNULL(tblCustomers.strCustCategory, '') IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                ElseIf OptionsForm.optOmitLesser.Checked Then
                    ' With nudOmitLess at 0, this variant keeps only positive balances, so
                    ' accounts in credit are left out.
                    strSQL = "SELECT " &
                                "strCustName, " &
                                "strCustDesc, " &
                                "strCurrency, " &
                                "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                                "WHEN 0 THEN tblCustTransDT.decAmount " &
                                "ELSE tblCustTransDT.decAmountF " &
                                "END" &
                                ",0)) AS decAmount FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT " &
                                "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                                "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                                "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                                "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                                "AND (tblCustTransDT.bitReversed = 0) " &
                                "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                                "),0) " &
                            "FROM tblCustomers " &
                            "WHERE ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                            "WHEN 0 THEN tblCustTransDT.decAmount " &
                            "ELSE tblCustTransDT.decAmountF " &
                            "END" &
                            ",0)) AS decAmount FROM tblCustTrans " &
                            "INNER JOIN tblCustTransDT " &
                            "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                            "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                            "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                            "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                            "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                            "AND (tblCustTransDT.bitReversed = 0) " &
                            "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                            "),0) > @SQBalance " &
                            "AND (ISNULL(tblCustomers.strCustCategory, '') IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                    ' Bound only for omit-lesser, as in the department block.
                    SQLCommand1.Parameters.AddWithValue("@SQBalance", OptionsForm.nudOmitLess.Value)
                Else
                    ' No balance test here: every account in the selected categories is listed,
                    ' zero and credit balances included.
                    strSQL = "SELECT " &
                                "strCustName, " &
                                "strCustDesc, " &
                                "strCurrency, " &
                                "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign " &
                                "WHEN 0 THEN tblCustTransDT.decAmount " &
                                "ELSE tblCustTransDT.decAmountF " &
                                "END" &
                                ",0)) AS decAmount FROM tblCustTrans " &
                                "INNER JOIN tblCustTransDT " &
                                "ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                                "WHERE (tblCustTrans.strCustName = tblCustomers.strCustName " &
                                "OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 " &
                                "WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 " &
                                "WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) " &
                                "AND (tblCustTransDT.bitReversed = 0) " &
                                "AND (tblCustTransDT.dteJournalDate <= @SQFinish)" &
                                "),0) " &
                            "FROM tblCustomers " &
                            "WHERE (ISNULL(tblCustomers.strCustCategory, '') IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                End If

                ' Term, inactive, category-rights and consolidated-child filters are appended
                ' exactly as in the department block, each with its own parameter where one is
                ' needed.
                If OptionsForm.cboTerms.SelectedIndex > 0 Then
                    strSQL &= " AND (tblCustomers.strTerm = @SQstrTerm)"
                    SQLCommand1.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                End If

                If OptionsForm.chkInactive.Checked = False Then strSQL &= " AND bitInactive = 0"

                ' Category rights still apply when the user picked the categories directly, so a
                ' restricted category that the user may not see yields no accounts at all.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    strSQL &=
                        " AND strCustCategory IN (" &
                        "SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat" &
                        " LEFT JOIN tblCustomerCatSec" &
                        " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" &
                        " WHERE" &
                        " ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" &
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" &
                        " OR" &
                        " (" &
                        "ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" &
                        " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" &
                        " AND tblCustomerCatSec.strUserName = @SQUserName" &
                        ")" &
                        ")"
                    SQLCommand1.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                strSQL &= " AND strParentCust NOT IN (SELECT strCustName FROM tblCustomers WHERE intNAPrintMethod = @SQConsolidated)"

                strSQL &= " ORDER BY strCustName"
                Dim strAccounts As New List(Of String)

                For Each iItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    strAccounts.Add(iItem.Text)
                Next

                ' The category names are joined with commas into one string, which
                ' fnSplitStringAsTable turns back into one row per name on the server.
                SQLCommand1.Parameters.AddWithValue("@SQCriteria", String.Join(",", strAccounts.ToArray))
                SQLCommand1.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)
                SQLCommand1.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Consolidated)

                SQLCommand1.CommandText = strSQL
                SQLCommand1.CommandTimeout = mSystemVariables.PL_ReportTimeout

                SQLCommand1.Connection = mSystemVariables.cn

                ' Executed on the shared connection. Each row becomes one account item with the
                ' same four columns as in the department block.
                Using rdr1 As SqlClient.SqlDataReader = SQLCommand1.ExecuteReader
                    Dim lsv As ListViewItem
                    While rdr1.Read
                        lsv = New ListViewItem(CStr(rdr1(0)))
                        lsv.SubItems.Add(rdr1(1))
                        lsv.SubItems.Add(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(rdr1(3), rdr1(2)))
                        lsv.SubItems.Add(Convert.ToDecimal(rdr1(3)))
                        lsvItems.Add(lsv)
                    End While

                    rdr1.Close()
                End Using

                ' Same empty-result handling as in the department block.
                If lsvItems.Count = 0 Then
                    Try
                        If OptionsForm.lvwNames.SelectedItems.Count = 1 Then
                            Throw New NoDataFoundException("No Statement data matching the criteria")
                        End If
                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, Me)
                        btnRedo.PerformClick()
                        Exit Sub
                    End Try
                End If

            End If

            ' Preview opens one tab and one viewer per customer. More than 75 customers is refused
            ' before anything is built, and the user is asked to pick another delivery method.
            If lsvItems.Count > 75 AndAlso OptionsForm.optPreview.Checked Then
                ' The message shows the actual count, so the user can see by how much the limit of
                ' 75 is exceeded before choosing another delivery method.
                MessageBox.Show(String.Format("The Maximum Default Number Allowed (75) for Previewing Reports will be Exceeded ({0}). Please Select another Delivery Method and Continue.", lsvItems.Count.ToString), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Exit Sub inside the Try still runs the Finally, which closes the connection.
                ' With preview chosen, the Finally leaves the form open for another choice.
                btnRedo.PerformClick()
                Exit Sub
            End If

            ' Shown before the confirmation. Finally closes it even when the user answers No.
            progdiaStatus.proStatusBar.Maximum = lsvItems.Count
            ' Show is modeless, so this method keeps running while the dialog stays on screen.
            progdiaStatus.Show()

            ' Confirmation is asked only for more than one statement. The loop has no cancel once
            ' started.
            If lsvItems.Count > 1 Then
                ' A No ends the run before any report is loaded or any account is read, so nothing
                ' is delivered.
                If MessageBox.Show(lsvItems.Count & " " & mSystemVariables.PL_NameCustomer & " Statements Will Be Generated." & vbNewLine & vbNewLine & "Function Cannot Be Terminated." & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    ' The Finally that follows also closes the form when print, PDF or email is
                    ' selected.
                    Exit Sub
                End If
            End If

            ' Declared outside the loop and set only under the customer delivery method. The
            ' blank-address fallback later compares it with 2 again.
            Dim intDelMethod As Integer
            ' Counts delivered statements and also numbers the preview viewers.
            Dim intSuccessPreview As Integer = 0
            ' Counts accounts that produced data. Left at zero after the loop, it raises the
            ' no-data error.
            Dim intSuccessfulStatements As Integer = 0

            ' Each customer gets a fresh dataset and report document. Only the company details,
            ' period labels, report path and email object are shared between iterations.
            For Each lstItem In lsvItems
                ' Incremented before any data work, so a skipped account still moves the count on.
                intStatementNo += 1

                ' The value stays within the maximum set from lsvItems.Count before the loop.
                progdiaStatus.proStatusBar.Value = intStatementNo
                progdiaStatus.lblStatus.Text = "Generating Statement " & intStatementNo & " of " & lsvItems.Count & ". Please Wait..."
                ' Processes pending window messages once per account, so the label and bar repaint
                ' between statements.
                Application.DoEvents()

                ' optBBF splits the loop body into two complete paths, each with its own dataset
                ' type, queries, no-data check and delivery code.
                If OptionsForm.optBBF.Checked Then
                    ' A new typed dataset per account keeps one account's lines and totals out of
                    ' the next statement.
                    Dim dsCust As New dsCustStatBBF
                    Dim rptProd As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                    ' The report is loaded before any query, so every exit from this iteration
                    ' must close and dispose it. The no-data path does so before skipping.
                    rptProd.Load(sReportST, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)

                    ' Every column of the account row is loaded. The delivery code later reads
                    ' intDelMethod and strEmailStat from this table's first row.
                    Dim cmdCust As New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", mSystemVariables.cn)
                    cmdCust.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    ' AddWithValue returns the parameter, so its type is set on the same line.
                    cmdCust.Parameters.AddWithValue("@SQCustName", lstItem.Text).SqlDbType = SqlDbType.NVarChar
                    Dim da As New SqlClient.SqlDataAdapter(cmdCust)
                    ' This row is read later for intDelMethod and strEmailStat.
                    da.Fill(dsCust, "tblCustomers")

                    ' Unlike the company details read earlier from the first row only, this loads
                    ' every tblCompany row into the dataset, together with the logo display flag.
                    Dim strSQLCommand As New SqlClient.SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", mSystemVariables.cn)
                    strSQLCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    ' The display flag is returned as a column next to the image.
                    strSQLCommand.Parameters.AddWithValue("@SQbitDisplayLogo", mSysVariables.PL_LogoARCustomerStatements)
                    Dim tem As New SqlClient.SqlDataAdapter(strSQLCommand)
                    ' The filled tblCompany table travels to the report with the rest of dsCust
                    ' when the data source is set.
                    tem.Fill(dsCust, "tblCompany")

                    Try
                        For Each p As DataRow In dsCust.tblCompany
                            ' The logo is converted through ImageHelper. If conversion fails, the
                            ' stored bytes stay and the statement still builds.
                            If Not IsDBNull(p("imgLogo")) Then
                                ' The stored bytes go through a Bitmap first. Bytes that are not
                                ' an image make the constructor throw, and the empty Catch below
                                ' takes that throw.
                                Using msLogo As New System.IO.MemoryStream(CType(p("imgLogo"), Byte()))
                                    Using bmpLogo As New System.Drawing.Bitmap(msLogo)
                                        Dim img As Object = bmpLogo
                                        p("imgLogo") = ImageHelper.ConvertImage(img, 120, 120, 100, "")
                                    End Using
                                End Using
                            End If
                        Next
                    Catch
                    End Try

                    ' A separate scalar lookup on the same account row already loaded above.
                    Dim CR_CommandTxt As New SqlClient.SqlCommand("SELECT strCurrency FROM tblCustomers WHERE strCustName = @SQCustName", mSystemVariables.cn)
                    CR_CommandTxt.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    CR_CommandTxt.Parameters.AddWithValue("@SQCustName", lstItem.Text).SqlDbType = SqlDbType.NVarChar
                    ' The customer's currency, used only to format the summary amounts.
                    Dim strCurrSymbol As String = CR_CommandTxt.ExecuteScalar()

                    ' One of six aging texts is chosen below, depending on the open sales order,
                    ' affect-balance and calendar flags; connection and timeout are set once for
                    ' all of them.
                    Dim CR_Command As New SqlClient.SqlCommand
                    CR_Command.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    CR_Command.Connection = mSystemVariables.cn

                    ' Bucket totals for the aging band, zeroed for each account and added to once
                    ' per row the aging query returns.
                    Dim tdecTotalBalance As Decimal = 0
                    Dim tdecCurrent As Decimal = 0
                    Dim tdecPeriod2 As Decimal = 0
                    Dim tdecPeriod3 As Decimal = 0
                    Dim tdecPeriod4 As Decimal = 0
                    Dim tdecPeriod5 As Decimal = 0
                    ' Total due. It takes the amounts brought forward from the aging rows and then
                    ' gains each counted detail line.
                    Dim tdecTotalBalanceSumAll As Decimal = 0

                    ' The query is chosen by two flags: whether open sales orders are shown, and
                    ' whether ageing is by days or by calendar months.
                    If Not OptionsForm.chkOpenSalesOrder.Checked Then
                        If Not OptionsForm.chkUseCalAge.Checked Then
                            ' Five buckets by days past due at the as-at date: not yet due, 0 to
                            ' P1-1, P1 to P2-1, P2 to P3-1, and P3 or more. With 30, 60 and 90, an
                            ' item due on the as-at date lands in period 2, 45 days late in period
                            ' 3, 89 days late in period 4 and 90 days late in period 5.
                            ' decTotalBalance takes only entries dated before the start date,
                            ' which makes it the balance brought forward.
                            CR_Command.CommandText = "SELECT SUM(decTotalBalance) AS decTotalBalance, SUM(decCurrent) AS decCurrent, SUM(decPeriod2) AS decPeriod2, SUM(decPeriod3) AS decPeriod3, SUM(decPeriod4) AS decPeriod4, SUM(decPeriod5) AS decPeriod5, strCustName, strCustDesc " &
                                "FROM (SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decTotalBalance " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decCurrent " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= 0 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod1 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod2 " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod1 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod2 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod3 " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod2 	AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod4 " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod5 " &
                                ",T1.strCustName,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = ( 	SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated )))	AND T2.bitReversed = 0 AND T2.dteJournalDate <= @SQFinish " &
                                "AND (T1.strOrdDocID IS NULL OR (T1.strInvDocID IS NOT NULL AND T1.strOrdDocID IS NOT NULL)) GROUP BY T1.strCustName ,tblCustomers.strCustDesc " &
                                "UNION ALL SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decTotalBalance " &
                                ",ISNULL(SUM(CASE 	WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < 0 THEN CASE T2.bitIsForeign	WHEN 0 THEN T2.decAmount ELSE T2.decAmountF	END	ELSE 0	END), 0) AS decCurrent" &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= 0	AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod1 THEN CASE T2.bitIsForeign	WHEN 0 THEN T2.decAmount ELSE T2.decAmountF	END	ELSE 0 END), 0) AS decPeriod2" &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod1 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod2 THEN CASE T2.bitIsForeign WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod3" &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod2 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod4" &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod5 " &
                                ",T1.strCustName ,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated 	)))	AND T2.bitReversed = 0 AND T2.dteJournalDate <= @SQFinish " &
                                "AND (T1.strOrdDocID IS NOT NULL) AND (T1.strInvDocID IS NULL) AND (T2.lngCustPayID IS NOT NULL) GROUP BY T1.strCustName ,tblCustomers.strCustDesc ) AS A GROUP BY strCustName , strCustDesc"

                            ' Only the day-based variants refer to the period parameters.
                            CR_Command.Parameters.AddWithValue("@SQPeriod1", intNumber1)
                            CR_Command.Parameters.AddWithValue("@SQPeriod2", intNumber2)
                            CR_Command.Parameters.AddWithValue("@SQPeriod3", intNumber3)

                        Else

                            ' Calendar ageing counts the months between the as-at date and the
                            ' header's journal date; the due date is not used. Same month or later
                            ' is current, one month back is period 2, two back period 3, three
                            ' back period 4, and four or more period 5. With an as-at date in May,
                            ' an April entry lands in period 2, whose label reads April. This text
                            ' uses no period parameters.
                            CR_Command.CommandText = "SELECT SUM(decTotalBalance) AS decTotalBalance, SUM(decCurrent) AS decCurrent, SUM(decPeriod2) AS decPeriod2, SUM(decPeriod3) AS decPeriod3, SUM(decPeriod4) AS decPeriod4, SUM(decPeriod5) AS decPeriod5, strCustName, strCustDesc " &
                                "FROM (SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decTotalBalance " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) >= 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decCurrent " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 1 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod2 " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 2 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod3 " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 3 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod4 " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) <= - 4	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod5" &
                                ",T1.strCustName,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = ( SELECT strCustName	FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated) )) AND T2.bitReversed = 0	AND T2.dteJournalDate <= @SQFinish	" &
                                "AND (T1.strOrdDocID IS NULL OR (T1.strInvDocID IS NOT NULL AND T1.strOrdDocID IS NOT NULL)) GROUP BY T1.strCustName ,tblCustomers.strCustDesc " &
                                "UNION ALL SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decTotalBalance " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) >= 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decCurrent " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 1 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod2 " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 2 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod3 " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 3 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod4 " &
                                ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) <= - 4 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod5 " &
                                ",T1.strCustName,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = ( SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated )))	AND T2.bitReversed = 0 AND T2.dteJournalDate <= @SQFinish " &
                                "AND (T1.strOrdDocID IS NOT NULL) AND (T1.strInvDocID IS NULL) AND (T2.lngCustPayID IS NOT NULL) GROUP BY T1.strCustName ,tblCustomers.strCustDesc ) AS A GROUP BY strCustName, strCustDesc"

                        End If
                    Else
                        ' With open sales orders on, this box chooses between three-part aging
                        ' texts that include uncleared order documents and two-part texts that
                        ' leave them out.
                        If OptionsForm.chkAffectBalanceWithSOCR.Checked Then
                            If Not OptionsForm.chkUseCalAge.Checked Then
                                ' Open sales orders count toward the balance here. A third part
                                ' adds uncleared type 1 and 3 order documents, aged by dteRequired
                                ' instead of a due date. Their share of the amount brought forward
                                ' comes from decTotal dated before the start date.
                                CR_Command.CommandText = "SELECT SUM(decTotalBalance) AS decTotalBalance,SUM(decCurrent) AS decCurrent,SUM(decPeriod2) AS decPeriod2,SUM(decPeriod3) AS decPeriod3,SUM(decPeriod4) AS decPeriod4,SUM(decPeriod5) AS decPeriod5,strCustName,strCustDesc FROM ( "

                                ' First part: detail entries on headers that carry no order
                                ' number, or carry both an order number and an invoice number.
                                CR_Command.CommandText &= "SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign	WHEN 0 THEN T2.decAmount ELSE T2.decAmountF	END	ELSE 0 END), 0) AS decTotalBalance " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF	END	ELSE 0	END), 0) AS decCurrent" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= 0 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod1 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod2 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod1 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod2	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod3 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod2 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod3 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod4 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0 	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod5" &
                                    ",T1.strCustName,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (	SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated	)))	AND T2.bitReversed = 0 AND T2.dteJournalDate <= @SQFinish " &
                                    "AND (T1.strOrdDocID IS NULL OR (T1.strInvDocID IS NOT NULL AND T1.strOrdDocID IS NOT NULL )) GROUP BY T1.strCustName ,tblCustomers.strCustDesc "

                                ' UNION ALL keeps each part's row even when two parts return the
                                ' same figures. The outer query then sums them per account.
                                CR_Command.CommandText &= " UNION ALL  "

                                ' Second part: detail entries carrying a payment ID on headers
                                ' that have an order number but no invoice number.
                                CR_Command.CommandText &= " SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decTotalBalance " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END	ELSE 0	END), 0) AS decCurrent" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= 0 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod1 THEN CASE T2.bitIsForeign	WHEN 0 THEN T2.decAmount ELSE T2.decAmountF	END	ELSE 0 END), 0) AS decPeriod2 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod1 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod2	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod3 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod2 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod4" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod5 " &
                                    ",T1.strCustName,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = ( SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated ))) AND T2.bitReversed = 0	AND T2.dteJournalDate <= @SQFinish	" &
                                    "AND (T1.strOrdDocID IS NOT NULL) AND (T1.strInvDocID IS NULL) AND (T2.lngCustPayID IS NOT NULL) GROUP BY T1.strCustName ,tblCustomers.strCustDesc   "

                                ' UNION ALL, so an order-document row is kept even when its
                                ' figures equal those of a transaction row.
                                CR_Command.CommandText &= " UNION ALL"

                                ' Third part reads whole tblOrderDoc totals, local or foreign by
                                ' bitIsForeign. It has no reversal test, since it does not join
                                ' tblCustTransDT.
                                CR_Command.CommandText &= " SELECT ISNULL(SUM(CASE  WHEN DATEDIFF(DAY, T1.dteJournalDate, @SQStart) > 0 THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal ELSE T1.decTotalF END ELSE 0 END), 0) AS decTotalBalance " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteRequired, @SQFinish) < 0 THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal ELSE T1.decTotalF END ELSE 0 END), 0) AS decCurrent " &
                                    ",ISNULL(SUM(CASE  WHEN DATEDIFF(DAY, T1.dteRequired, @SQFinish) >= 0 AND DATEDIFF(DAY, T1.dteRequired, @SQFinish) < @SQPeriod1 THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal ELSE T1.decTotalF	END	ELSE 0	END), 0) AS decPeriod2" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteRequired, @SQFinish) >= @SQPeriod1 AND DATEDIFF(DAY, T1.dteRequired, @SQFinish) < @SQPeriod2 THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal ELSE T1.decTotalF END ELSE 0	END), 0) AS decPeriod3" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteRequired, @SQFinish) >= @SQPeriod2 AND DATEDIFF(DAY, T1.dteRequired, @SQFinish) < @SQPeriod3 THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal	ELSE T1.decTotalF	END	ELSE 0	END), 0) AS decPeriod4" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteRequired, @SQFinish) >= @SQPeriod3 THEN CASE T1.bitIsForeign	WHEN 0	THEN T1.decTotal ELSE T1.decTotalF	END	ELSE 0	END), 0) AS decPeriod5" &
                                    ",T1.strCustName ,tblCustomers.strCustDesc FROM tblOrderDoc T1 INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (intDocType = 1	OR intDocType =3) AND bitCleared = 0 AND (T1.strCustName = @SQCustName	OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated ))) " &
                                    "AND T1.dteJournalDate <= @SQFinish GROUP BY T1.strCustName ,tblCustomers.strCustDesc "

                                ' The outer query adds the three parts together per account name
                                ' and description.
                                CR_Command.CommandText &= " ) AS A GROUP BY strCustName,strCustDesc "

                                ' Each day-based text refers to all three boundaries, the
                                ' order-document part included.
                                CR_Command.Parameters.AddWithValue("@SQPeriod1", intNumber1)
                                CR_Command.Parameters.AddWithValue("@SQPeriod2", intNumber2)
                                CR_Command.Parameters.AddWithValue("@SQPeriod3", intNumber3)

                            Else 'using reporting age instead of current age

                                ' Calendar version of the same three parts. Order documents are
                                ' aged by their own journal date.
                                CR_Command.CommandText = "SELECT SUM(decTotalBalance) AS decTotalBalance,SUM(decCurrent) AS decCurrent,SUM(decPeriod2) AS decPeriod2,SUM(decPeriod3) AS decPeriod3,SUM(decPeriod4) AS decPeriod4,SUM(decPeriod5) AS decPeriod5,strCustName,strCustDesc FROM ( "

                                ' Calendar first part. An entry dated 20 April with an as-at date
                                ' of 15 May gives a month difference of -1 and lands in
                                ' decPeriod2.
                                CR_Command.CommandText &= "SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign	WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decTotalBalance" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) >= 0	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decCurrent" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 1 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod2" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 2	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount	ELSE T2.decAmountF	END	ELSE 0	END), 0) AS decPeriod3" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 3	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod4" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) <= - 4 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod5" &
                                    ",T1.strCustName,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (SELECT strCustName FROM tblCustomers	WHERE strParentCust = (SELECT strCustName FROM tblCustomers	WHERE strCustName = @SQCustName	AND intNAPrintMethod = @SQConsolidated))) AND T2.bitReversed = 0 AND T2.dteJournalDate <= @SQFinish	" &
                                    "AND (T1.strOrdDocID IS NULL	OR (T1.strInvDocID IS NOT NULL	AND T1.strOrdDocID IS NOT NULL	)) GROUP BY T1.strCustName,tblCustomers.strCustDesc "

                                CR_Command.CommandText &= "	UNION ALL "

                                ' Calendar second part: the same month test, applied to payment
                                ' entries against orders not yet invoiced.
                                CR_Command.CommandText &= " SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decTotalBalance" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) >= 0 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decCurrent" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 1	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount	ELSE T2.decAmountF	END	ELSE 0	END), 0) AS decPeriod2" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 2	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod3" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 3 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod4" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) <= - 4 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount	ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod5" &
                                    ",T1.strCustName	,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (T1.strCustName = @SQCustName	OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers	WHERE strCustName = @SQCustName	AND intNAPrintMethod = @SQConsolidated	)))	AND T2.bitReversed = 0 AND T2.dteJournalDate <= @SQFinish " &
                                    "AND (T1.strOrdDocID IS NOT NULL) AND (T1.strInvDocID IS NULL)	AND (T2.lngCustPayID IS NOT NULL) GROUP BY T1.strCustName,tblCustomers.strCustDesc "

                                CR_Command.CommandText &= " UNION ALL "

                                ' Calendar order-document part. A document journaled on 3 February
                                ' with an as-at date in May is three months back and lands in
                                ' decPeriod4.
                                CR_Command.CommandText &= " SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteJournalDate, @SQStart) > 0	THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal ELSE T1.decTotalF END ELSE 0 END), 0) AS decTotalBalance" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) >= 0	THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal ELSE T1.decTotalF	END	ELSE 0 END), 0) AS decCurrent" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 1 THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal ELSE T1.decTotalF END ELSE 0 END), 0) AS decPeriod2 " &
                                    ",ISNULL(SUM(CASE  WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 2	THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal ELSE T1.decTotalF	END	ELSE 0	END), 0) AS decPeriod3" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 3	THEN CASE T1.bitIsForeign WHEN 0 THEN T1.decTotal ELSE T1.decTotalF	END	ELSE 0	END), 0) AS decPeriod4" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) <= - 4 THEN CASE T1.bitIsForeign	WHEN 0 THEN T1.decTotal	ELSE T1.decTotalF END ELSE 0 END), 0) AS decPeriod5" &
                                    ",T1.strCustName,tblCustomers.strCustDesc FROM tblOrderDoc T1 INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (intDocType = 1	OR intDocType =3) AND bitCleared = 0 AND (T1.strCustName = @SQCustName OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName	FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated)))	" &
                                    "AND T1.dteJournalDate <= @SQFinish GROUP BY T1.strCustName,tblCustomers.strCustDesc "

                                ' No period parameters are added for this text, since it only
                                ' compares months.
                                CR_Command.CommandText &= " ) AS A GROUP BY strCustName,strCustDesc "
                            End If
                        Else

                            ' Orders shown but not counted: only the two transaction parts run.
                            ' Order documents therefore stay out of the aging buckets and the
                            ' amount brought forward, although the detail query below still prints
                            ' them as lines.
                            If Not OptionsForm.chkUseCalAge.Checked Then
                                ' Day-based two-part text. Its two parts are the first two parts
                                ' of the three-part day-based text.
                                CR_Command.CommandText = "SELECT SUM(decTotalBalance) AS decTotalBalance,SUM(decCurrent) AS decCurrent,SUM(decPeriod2) AS decPeriod2,SUM(decPeriod3) AS decPeriod3,SUM(decPeriod4) AS decPeriod4,SUM(decPeriod5) AS decPeriod5,strCustName,strCustDesc FROM ( "

                                CR_Command.CommandText &= "SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign	WHEN 0 THEN T2.decAmount ELSE T2.decAmountF	END	ELSE 0 END), 0) AS decTotalBalance " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF	END	ELSE 0	END), 0) AS decCurrent" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= 0	AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod1 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod2 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod1 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod2	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod3 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod2 	AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod3 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod4 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0 	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod5" &
                                    ",T1.strCustName,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (	SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated	)))	AND T2.bitReversed = 0 AND T2.dteJournalDate <= @SQFinish " &
                                    "AND (T1.strOrdDocID IS NULL OR (T1.strInvDocID IS NOT NULL AND T1.strOrdDocID IS NOT NULL )) GROUP BY T1.strCustName ,tblCustomers.strCustDesc "

                                CR_Command.CommandText &= " UNION ALL  "

                                CR_Command.CommandText &= " SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decTotalBalance " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END	ELSE 0	END), 0) AS decCurrent" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= 0	AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod1 THEN CASE T2.bitIsForeign	WHEN 0 THEN T2.decAmount ELSE T2.decAmountF	END	ELSE 0 END), 0) AS decPeriod2 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod1 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod2	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod3 " &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod2 AND DATEDIFF(DAY, T1.dteDueDate, @SQFinish) < @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod4" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T1.dteDueDate, @SQFinish) >= @SQPeriod3 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod5 " &
                                    ",T1.strCustName,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = ( SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustName AND intNAPrintMethod = @SQConsolidated ))) AND T2.bitReversed = 0	AND T2.dteJournalDate <= @SQFinish	" &
                                    "AND (T1.strOrdDocID IS NOT NULL) AND (T1.strInvDocID IS NULL) AND (T2.lngCustPayID IS NOT NULL) GROUP BY T1.strCustName ,tblCustomers.strCustDesc   "

                                ' The closing parenthesis and outer grouping match those of the
                                ' three-part texts.
                                CR_Command.CommandText &= " ) AS A GROUP BY strCustName,strCustDesc "

                                CR_Command.Parameters.AddWithValue("@SQPeriod1", intNumber1)
                                CR_Command.Parameters.AddWithValue("@SQPeriod2", intNumber2)
                                CR_Command.Parameters.AddWithValue("@SQPeriod3", intNumber3)
                            Else

                                'using reporting age instead of current age (PCS-2209)

                                CR_Command.CommandText = "SELECT SUM(decTotalBalance) AS decTotalBalance,SUM(decCurrent) AS decCurrent,SUM(decPeriod2) AS decPeriod2,SUM(decPeriod3) AS decPeriod3,SUM(decPeriod4) AS decPeriod4,SUM(decPeriod5) AS decPeriod5,strCustName,strCustDesc FROM ( "

                                ' Calendar two-part text, whose first part matches the first part
                                ' of the calendar three-part text.
                                CR_Command.CommandText &= "SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign	WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decTotalBalance" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) >= 0	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decCurrent" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 1 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod2" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 2	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount	ELSE T2.decAmountF	END	ELSE 0	END), 0) AS decPeriod3" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 3	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod4" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) <= - 4 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod5" &
                                    ",T1.strCustName,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (T1.strCustName = @SQCustName OR T1.strCustName IN (SELECT strCustName FROM tblCustomers	WHERE strParentCust = (SELECT strCustName FROM tblCustomers	WHERE strCustName = @SQCustName	AND intNAPrintMethod = @SQConsolidated))) AND T2.bitReversed = 0 AND T2.dteJournalDate <= @SQFinish	" &
                                    "AND (T1.strOrdDocID IS NULL	OR (T1.strInvDocID IS NOT NULL	AND T1.strOrdDocID IS NOT NULL	)) GROUP BY T1.strCustName,tblCustomers.strCustDesc "

                                CR_Command.CommandText &= "	UNION ALL "

                                CR_Command.CommandText &= " SELECT ISNULL(SUM(CASE WHEN DATEDIFF(DAY, T2.dteJournalDate, @SQStart) > 0 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decTotalBalance" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) >= 0 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decCurrent" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 1	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount	ELSE T2.decAmountF	END	ELSE 0	END), 0) AS decPeriod2" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 2	THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod3" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) = - 3 THEN CASE T2.bitIsForeign	WHEN 0	THEN T2.decAmount ELSE T2.decAmountF END ELSE 0	END), 0) AS decPeriod4" &
                                    ",ISNULL(SUM(CASE WHEN DATEDIFF(MONTH, @SQFinish, T1.dteJournalDate) <= - 4 THEN CASE T2.bitIsForeign WHEN 0 THEN T2.decAmount	ELSE T2.decAmountF END ELSE 0 END), 0) AS decPeriod5" &
                                    ",T1.strCustName	,tblCustomers.strCustDesc FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID INNER JOIN tblCustomers ON T1.strCustName = tblCustomers.strCustName " &
                                    "WHERE (T1.strCustName = @SQCustName	OR T1.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers	WHERE strCustName = @SQCustName	AND intNAPrintMethod = @SQConsolidated	)))	AND T2.bitReversed = 0 AND T2.dteJournalDate <= @SQFinish " &
                                    "AND (T1.strOrdDocID IS NOT NULL) AND (T1.strInvDocID IS NULL)	AND (T2.lngCustPayID IS NOT NULL) GROUP BY T1.strCustName,tblCustomers.strCustDesc "

                                ' Closes the two-part calendar text; again no period parameters
                                ' are needed.
                                CR_Command.CommandText &= " ) AS A GROUP BY strCustName,strCustDesc "

                            End If

                        End If

                    End If

                    ' These parameters are shared by every variant above. The period parameters
                    ' were added only for the day-based variants.
                    CR_Command.Parameters.AddWithValue("@SQCustName", lstItem.Text).SqlDbType = SqlDbType.NVarChar
                    ' Named @SQCustName in this command; the detail queries below pass the same
                    ' account under @SQCustID.
                    CR_Command.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    ' The buckets age every entry up to this date, while the brought-forward
                    ' column stops before @SQStart. With a start of 1 March, an entry of 28
                    ' February is brought forward and one of 1 March is not.
                    CR_Command.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)
                    CR_Command.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Consolidated)

                    ' An account with no entries up to the as-at date returns no rows here, so it
                    ' gets no opening line and its buckets stay zero.
                    Using rdr2 As SqlClient.SqlDataReader = CR_Command.ExecuteReader()
                        While rdr2.Read
                            ' For a consolidated parent the outer query groups by strCustName, so
                            ' it returns one row per account: the parent and each child. Every row
                            ' adds to the bucket totals and gets its own opening line.
                            tdecTotalBalance += CType(rdr2(0), Decimal)
                            ' Seeds the total due with the amount brought forward, before any
                            ' detail line is added.
                            tdecTotalBalanceSumAll += CType(rdr2(0), Decimal)
                            tdecCurrent += CType(rdr2(1), Decimal)
                            tdecPeriod2 += CType(rdr2(2), Decimal)
                            tdecPeriod3 += CType(rdr2(3), Decimal)
                            tdecPeriod4 += CType(rdr2(4), Decimal)
                            tdecPeriod5 += CType(rdr2(5), Decimal)

                            ' Opening line for this account. It has a blank reference, "Balance"
                            ' in the document column, the start date, zero in columns 5 to 7, and
                            ' the amount brought forward in columns 8 and 17. Column 15 holds the
                            ' selected customer, so a child's lines still belong to the parent's
                            ' statement.
                            Dim row As DataRow = dsCust.tblCustomerStat.Rows.Add
                            ' Columns 6 and 7 of the aging row are the account name and
                            ' description, so a child's opening line shows the child's own name.
                            row(0) = CType(rdr2(6), String)
                            row(1) = CType(rdr2(7), String)
                            row(2) = ""
                            ' Opening lines have no document number; the word in this column is
                            ' the only marker that sets them apart from detail lines in the
                            ' dataset.
                            row(3) = "Balance"
                            ' The opening line is dated at the start date, the first day from
                            ' which detail lines are listed.
                            row(4) = OptionsForm.dtpStart.Value
                            ' Type, detail type and ID are zero on the opening line; detail lines
                            ' put real values in these columns.
                            row(5) = 0
                            row(6) = 0
                            row(7) = 0
                            row(8) = CType(rdr2(0), Decimal)
                            row(15) = lstItem.Text
                            row(17) = CType(rdr2(0), Decimal)
                        End While

                        rdr2.Close()
                    End Using

                    'Get actual Invoice Disc Entries
                    Dim TRSQLCommand As New SqlClient.SqlCommand
                    Dim StrCommandText As String = String.Empty
                    ' Document numbers of type 1 lines picked for attachment, in read order. One
                    ' number can appear more than once when several lines share it.
                    Dim lstGroupItems As New List(Of String)
                    ' Document numbers for delivery-proof files, filled only while chkAttachedPODs
                    ' is ticked.
                    Dim InvGroupItems As New List(Of String)
                    ' Without open sales orders, one of the two transaction-only detail queries
                    ' runs and then jumps to skip.
                    If Not OptionsForm.chkOpenSalesOrder.Checked Then
                        ' chkDisplayDisc picks the wider layout that keeps detail types apart.
                        If OptionsForm.chkDisplayDisc.Checked Then
                            ' Discount layout with 13 columns. The detail type is grouped on
                            ' separately, so entries of different detail types on one document
                            ' come out as separate lines. Payment lines take their reference,
                            ' document number and dates from tblCustPay. The reader below uses
                            ' column positions: due date 3, type 4, detail type 5, amount 7,
                            ' header date 8, account name 11, description 12.
                            StrCommandText = " SELECT strInvDepNumber,strInvDocID,dteJournalDateDTL,dteDueDate,TransType,intTransType,CustTrID,SUM(decAmount) AS decAmount,dteJournalDateHDR,strSalesName,lngJourID,strCustName,strCustDesc FROM " &
                                "(SELECT Z.strInvDepNumber,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,SUM(Z.decAmount) AS decAmount,Z.dteJournalDateHDR,Z.strSalesName,Z.lngJourID,Z.strCustName,Z.strCustDesc " &
                                "FROM (SELECT CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0	THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment, '')	END AS strInvDepNumber" &
                                ",CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0	THEN CASE WHEN ISNULL(MASTERTABLE.strInvDocID, '') = ''	THEN ISNULL(tblCustPay.strSource, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END	ELSE tblCustPay.strSource END AS strInvDocID" &
                                ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS  dteJournalDateDTL	" &
                                ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteDueDate ELSE tblCustPay.dteJournalDate END AS dteDueDate " &
                                ",MASTERTABLE.intTransType AS TransType ,tblCustTransDT.intTransType ,1 AS CustTrID" &
                                ",CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END AS decAmount" &
                                ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS dteJournalDateHDR" &
                                ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN ISNULL(( SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID ), '') ELSE '' END AS strSalesName" &
                                ",ISNULL(tblCustPay.lngJourID, 0) AS lngJourID,MASTERTABLE.strCustName,tblCustomers.strCustDesc " &
                                "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName	LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                                "WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName	FROM tblCustomers WHERE strCustName = @SQCustID	AND intNAPrintMethod = @SQConsolidated	)))	" &
                                "AND (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND (tblCustTransDT.dteJournalDate BETWEEN @SQStart	AND @SQFinish)) Z " &
                                "GROUP BY Z.strInvDepNumber,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,Z.dteJournalDateHDR,Z.strSalesName,Z.lngJourID,Z.strCustName,Z.strCustDesc " &
                                "UNION SELECT Z.strInvDepNumber,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,SUM(Z.decAmount) AS decAmount,Z.dteJournalDateHDR,Z.strSalesName,Z.lngJourID,Z.strCustName,Z.strCustDesc " &
                                "FROM (SELECT CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0	THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment, '')	END AS strInvDepNumber " &
                                ",CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0 THEN CASE 	WHEN ISNULL(MASTERTABLE.strInvDocID, '') = '' THEN ISNULL(tblCustPay.strSource, '')	ELSE ISNULL(MASTERTABLE.strInvDocID, '') END ELSE tblCustPay.strSource	END AS strInvDocID" &
                                ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS dteJournalDateDTL" &
                                ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteDueDate ELSE tblCustPay.dteJournalDate END AS dteDueDate	" &
                                ",MASTERTABLE.intTransType AS TransType	,tblCustTransDT.intTransType,1 AS CustTrID" &
                                ",CASE tblCustTransDT.bitIsForeign	WHEN 0	THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END AS decAmount" &
                                ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS dteJournalDateHDR" &
                                ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN ISNULL(( SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID ), '') ELSE '' END AS strSalesName" &
                                ",ISNULL(tblCustPay.lngJourID, 0) AS lngJourID,MASTERTABLE.strCustName,tblCustomers.strCustDesc " &
                                "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                                "WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN ( SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustID	AND intNAPrintMethod = @SQConsolidated)))	" &
                                "AND (tblCustTransDT.bitReversed = 0)	AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL)	AND (tblCustTransDT.lngCustPayID IS NOT NULL)	AND (tblCustTransDT.dteJournalDate BETWEEN @SQStart	AND @SQFinish)) Z " &
                                "GROUP BY Z.strInvDepNumber,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,Z.dteJournalDateHDR,Z.strSalesName,Z.lngJourID,Z.strCustName,Z.strCustDesc) AS A " &
                                "GROUP BY strInvDepNumber,strInvDocID,dteJournalDateDTL,dteDueDate,TransType,intTransType,CustTrID,dteJournalDateHDR,strSalesName,lngJourID,strCustName,strCustDesc ORDER BY strCustName,dteJournalDateDTL,intTransType,strInvDocID "

                            ' The thirteen-column discount query runs on the shared connection
                            ' with the same timeout as every other report query.
                            TRSQLCommand.Connection = mSystemVariables.cn
                            TRSQLCommand.CommandText = StrCommandText
                            TRSQLCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                            TRSQLCommand.Parameters.AddWithValue("@SQCustID", lstItem.Text).SqlDbType = SqlDbType.NVarChar
                            TRSQLCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                            TRSQLCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)
                            TRSQLCommand.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Consolidated)
                            ' Rows arrive ordered by account, date, detail type and document, so
                            ' each account's lines are added to the dataset together.
                            Using TRReader As SqlClient.SqlDataReader = TRSQLCommand.ExecuteReader

                                While TRReader.Read
                                    ' A NULL due date fails this cast, and the exception ends the
                                    ' run through the outer Catch.
                                    Dim _datDueDate As Date = CType(TRReader(3), Date)
                                    ' Header date, read only by calendar ageing below.
                                    Dim _datDateHDR As Date = CType(TRReader(8), Date)

                                    ' A type 2 line that nets to zero is left off the statement.
                                    ' Zero lines of any other type still print.
                                    If (CType(TRReader(4), Integer) = 2 And CType(TRReader(7), Decimal) = 0) Then
                                        'don't display
                                    Else
                                        ' Rows.Add with no values appends an empty row to the
                                        ' typed table, which is then filled column by column.
                                        Dim row As DataRow = dsCust.tblCustomerStat.Rows.Add
                                        row(0) = CType(TRReader(11), String)
                                        row(1) = CType(TRReader(12), String)
                                        ' Reference comes from the header's strInvDepNumber, or
                                        ' from the payment's comment on payment lines.
                                        row(2) = CType(TRReader(0), String)
                                        ' Document number: the header's invoice number, falling
                                        ' back to the payment source when the header has none.
                                        row(3) = CType(TRReader(1), String)
                                        ' Here a non-payment line is dated by its header's journal
                                        ' date; the ten-column layout below uses the detail's own
                                        ' journal date instead.
                                        row(4) = CType(TRReader(2), Date)
                                        ' In this layout column 5 takes the header transaction
                                        ' type and column 6 the detail type.
                                        row(5) = CType(TRReader(4), Integer)
                                        row(6) = CType(TRReader(5), Integer)
                                        ' CustTrID is a constant 1 in the query, so every line
                                        ' here carries ID 1.
                                        row(7) = CType(TRReader(6), Long)
                                        row(8) = CType(TRReader(7), Decimal) 'TotalDue
                                        ' The total due is the sum of each account's amount
                                        ' brought forward plus every printed line. Example: 500
                                        ' brought forward, an invoice of 200 and a payment of -150
                                        ' give 550.
                                        tdecTotalBalanceSumAll += CType(TRReader(7), Decimal)
                                        row(17) = CType(TRReader(7), Decimal)
                                        ' Sales name from the invoice document; payment lines have
                                        ' an empty name.
                                        row(14) = CType(TRReader(9), String)
                                        row(15) = lstItem.Text

                                        ' Day-based ageing per line. Anything due after the as-at
                                        ' date goes to column 9 only.
                                        If Not OptionsForm.chkUseCalAge.Checked Then
                                            If _datDueDate > OptionsForm.dtpAsAt.Value Then
                                                ' Index 1 attaches every type 1 line, including
                                                ' lines not yet due. Index 2 attaches only lines
                                                ' that reach the branch below, and index 0 attaches
                                                ' nothing. The delivery-proof list follows the
                                                ' attachment list whenever chkAttachedPODs is
                                                ' ticked.
                                                If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then 'Apply to All AR Invoices Only, Customer Transaction Type
                                                    lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    If OptionsForm.chkAttachedPODs.Checked Then
                                                        InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    End If

                                                End If

                                                ' Not-yet-due lines fill only column 9, the
                                                ' counterpart of decCurrent in the aging query.
                                                row(9) = CType(TRReader(7), Decimal) 'Future
                                                row(10) = 0D 'Current
                                                row(11) = 0D 'Pending Current, Period 1
                                                row(12) = 0D 'Overdue - Period 2
                                                row(13) = 0D 'Overdue - Period 3

                                            Else
                                                ' Index 1 or 2 attaches a type 1 line once it is
                                                ' due, including a line due exactly on the as-at
                                                ' date.
                                                If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                                    lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    If OptionsForm.chkAttachedPODs.Checked Then
                                                        InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    End If

                                                End If

                                                ' Days from the due date to the as-at date. This is
                                                ' zero on the due date and not negative here, since
                                                ' later due dates were handled above. With 30, 60
                                                ' and 90: 10 days goes to column 10, 45 to column
                                                ' 11, 75 to column 12 and 100 to column 13.
                                                Dim delayDays As Long = DateDiff(DateInterval.Day, _datDueDate, OptionsForm.dtpAsAt.Value)

                                                ' Column 10 pairs with decPeriod2 of the aging
                                                ' query, 11 with decPeriod3, 12 with decPeriod4 and
                                                ' 13 with decPeriod5.
                                                If delayDays < intNumber1 Then
                                                    row(9) = 0D
                                                    row(10) = CType(TRReader(7), Decimal) 'current
                                                    row(11) = 0D
                                                    row(12) = 0D
                                                    row(13) = 0D
                                                ElseIf delayDays < intNumber2 Then
                                                    row(9) = 0D
                                                    row(10) = 0D
                                                    row(11) = CType(TRReader(7), Decimal)
                                                    row(12) = 0D
                                                    row(13) = 0D

                                                ElseIf delayDays < intNumber3 Then
                                                    row(9) = 0D
                                                    row(10) = 0D
                                                    row(11) = 0D
                                                    row(12) = CType(TRReader(7), Decimal) 'over
                                                    row(13) = 0D
                                                Else
                                                    row(9) = 0D
                                                    row(10) = 0D
                                                    row(11) = 0D
                                                    row(12) = 0D
                                                    row(13) = CType(TRReader(7), Decimal) 'older
                                                End If

                                            End If

                                        Else

                                            'using reporting age instead of current age (PCS-2209)

                                            Dim _intRptMonthAge As Integer = CType(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, _datDateHDR), Integer)
                                            ' Calendar ageing per line uses the header date in
                                            ' column 8, one column per month back. The as-at month
                                            ' or later goes to column 9, one month back to 10, two
                                            ' to 11, three to 12, and four or more to 13. With an
                                            ' as-at date in May, a March line lands in column 11.
                                            If _intRptMonthAge >= 0 Then
                                                ' Lines from the as-at month or later are attached
                                                ' only under index 1.
                                                If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then 'Apply to All AR Invoices Only, Customer Transaction Type
                                                    lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    If OptionsForm.chkAttachedPODs.Checked Then
                                                        InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    End If

                                                End If
                                                ' Lines dated in the as-at month or later fill
                                                ' column 9, the same column that future lines use in
                                                ' day mode.
                                                row(9) = CType(TRReader(7), Decimal)
                                                row(10) = 0D
                                                row(11) = 0D
                                                row(12) = 0D
                                                row(13) = 0D
                                            ElseIf _intRptMonthAge = -1 Then
                                                ' Lines from earlier months count as due, so index 1
                                                ' or 2 attaches them.
                                                If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                                    lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    If OptionsForm.chkAttachedPODs.Checked Then
                                                        InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    End If
                                                End If
                                                ' One month back fills column 10, the slot that
                                                ' decPeriod2 covers in the calendar aging query.
                                                row(9) = 0D
                                                row(10) = CType(TRReader(7), Decimal)
                                                row(11) = 0D
                                                row(12) = 0D
                                                row(13) = 0D
                                            ElseIf _intRptMonthAge = -2 Then
                                                If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                                    lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    If OptionsForm.chkAttachedPODs.Checked Then
                                                        InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    End If
                                                End If
                                                row(9) = 0D
                                                row(10) = 0D
                                                row(11) = CType(TRReader(7), Decimal)
                                                row(12) = 0D
                                                row(13) = 0D
                                            ElseIf _intRptMonthAge = -3 Then
                                                If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                                    lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    If OptionsForm.chkAttachedPODs.Checked Then
                                                        InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    End If
                                                End If
                                                ' Three months back fills column 12; with an as-at
                                                ' date in May that is February.
                                                row(9) = 0D
                                                row(10) = 0D
                                                row(11) = 0D
                                                row(12) = CType(TRReader(7), Decimal)
                                                row(13) = 0D
                                            Else
                                                If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                                    lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    If OptionsForm.chkAttachedPODs.Checked Then
                                                        InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                    End If
                                                End If
                                                ' Four or more months back fill column 13; with an
                                                ' as-at date in May, January and anything older land
                                                ' here.
                                                row(9) = 0D
                                                row(10) = 0D
                                                row(11) = 0D
                                                row(12) = 0D
                                                row(13) = CType(TRReader(7), Decimal)
                                            End If
                                        End If

                                    End If
                                End While
                                TRReader.Close()
                                ' Leaving the Using by GoTo still disposes the reader. The jump
                                ' passes over the sales order queries below, so exactly one detail
                                ' query runs for each customer.
                                GoTo skip
                            End Using
                        End If
                        ' Layout without discount lines, 10 columns. Payment lines get
                        ' @SQTransType as their type, and headers of the @SQintTransType type show
                        ' strJEDocID as their document number. The reader uses: document 1, due
                        ' date 3, type 4, amount 5, header date 6, sales name 7, account 8,
                        ' description 9.
                        StrCommandText = " SELECT Reference, strInvDocID, dteJournalDateDTL, dteDueDate, TransType, SUM(decAmount) AS decAmount, dteJournalDateHDR, strSalesName, strCustName, strCustDesc FROM ( " &
                            "SELECT Z.Reference ,Z.strInvDocID ,Z.dteJournalDateDTL ,Z.dteDueDate ,Z.TransType ,SUM(Z.decAmount) AS decAmount ,Z.dteJournalDateHDR ,Z.strSalesName ,Z.strCustName ,Z.strCustDesc " &
                            "FROM (SELECT CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment, '') END AS Reference" &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0	THEN CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '')	END	ELSE ISNULL(tblCustPay.strSource, '') END AS strInvDocID" &
                            ",tblCustTransDT.dteJournalDate AS dteJournalDateDTL " &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteDueDate ELSE tblCustPay.dteJournalDate END AS dteDueDate " &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.intTransType ELSE @SQTransType END AS TransType " &
                            ",CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END AS decAmount " &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS dteJournalDateHDR " &
                            ",CASE  WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN ISNULL(( SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID ), '') ELSE '' END AS strSalesName " &
                            ",ISNULL(tblCustPay.lngJourID, 0) AS lngJourID ,MASTERTABLE.strCustName ,tblCustomers.strCustDesc " &
                            "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                            "WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN ( SELECT strCustName FROM tblCustomers  WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustID AND intNAPrintMethod = @SQConsolidated ) )) " &
                            "AND (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL)) AND (tblCustTransDT.dteJournalDate BETWEEN @SQStart AND @SQFinish )) Z " &
                            "GROUP BY Z.Reference ,Z.strInvDocID ,Z.dteJournalDateDTL ,Z.dteDueDate ,Z.TransType ,Z.dteJournalDateHDR ,Z.strSalesName ,Z.strCustName ,Z.strCustDesc " &
                            "UNION SELECT Z.Reference ,Z.strInvDocID ,Z.dteJournalDateDTL ,Z.dteDueDate ,Z.TransType ,SUM(Z.decAmount) AS decAmount ,Z.dteJournalDateHDR ,Z.strSalesName ,Z.strCustName ,Z.strCustDesc " &
                            "FROM (SELECT CASE  WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment, '') END AS Reference " &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN CASE  WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END ELSE ISNULL(tblCustPay.strSource, '') END AS strInvDocID" &
                            ",tblCustTransDT.dteJournalDate AS dteJournalDateDTL " &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteDueDate ELSE tblCustPay.dteJournalDate	END AS dteDueDate" &
                            ",CASE 	WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.intTransType ELSE @SQTransType	END AS TransType" &
                            ",CASE tblCustTransDT.bitIsForeign	WHEN 0	THEN tblCustTransDT.decAmount	ELSE tblCustTransDT.decAmountF	END AS decAmount" &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS dteJournalDateHDR" &
                            ",CASE 	WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0	THEN ISNULL((SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID ), '') ELSE '' END AS strSalesName" &
                            ",ISNULL(tblCustPay.lngJourID, 0) AS lngJourID	,MASTERTABLE.strCustName,tblCustomers.strCustDesc " &
                            "FROM tblCustTrans AS MASTERTABLE	INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID	INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID	" &
                            "WHERE (	MASTERTABLE.strCustName = @SQCustID	OR MASTERTABLE.strCustName IN (SELECT strCustName FROM tblCustomers	WHERE strParentCust = (SELECT strCustName FROM tblCustomers	WHERE strCustName = @SQCustID AND intNAPrintMethod = @SQConsolidated) ) ) " &
                            "AND (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL)	AND (tblCustTransDT.lngCustPayID IS NOT NULL) AND (tblCustTransDT.dteJournalDate BETWEEN @SQStart AND @SQFinish )) Z " &
                            "GROUP BY Z.Reference ,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.dteJournalDateHDR,Z.strSalesName,Z.strCustName,Z.strCustDesc) AS A " &
                            "GROUP BY Reference,strInvDocID ,dteJournalDateDTL ,dteDueDate ,TransType ,dteJournalDateHDR ,strSalesName ,strCustName ,strCustDesc ORDER BY strCustName	,dteJournalDateDTL 	,TransType	,strInvDocID "

                        ' Ten-column no-discount query. Only one detail query runs per account,
                        ' because each earlier path jumps to skip, so these parameters are never
                        ' added twice to this command.
                        TRSQLCommand.Connection = mSystemVariables.cn
                        TRSQLCommand.CommandText = StrCommandText
                        TRSQLCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                        TRSQLCommand.Parameters.AddWithValue("@SQCustID", lstItem.Text).SqlDbType = SqlDbType.NVarChar
                        TRSQLCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                        TRSQLCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)
                        ' @SQTransType sets the type shown on payment lines. @SQintTransType
                        ' selects which headers show their journal document number.
                        TRSQLCommand.Parameters.AddWithValue("@SQTransType", mEnums.PL_CustTransType.Payment)
                        TRSQLCommand.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Consolidated)
                        TRSQLCommand.Parameters.AddWithValue("@SQintTransType", mEnums.PL_CustTransType.Reversing)
                        ' Rows again come ordered by account, detail date, type and document
                        ' number.
                        Using TRReader As SqlClient.SqlDataReader = TRSQLCommand.ExecuteReader

                            While TRReader.Read
                                Dim _datDueDate As Date = CType(TRReader(3), Date)
                                ' The header date is column 6 here, against 8 in the discount
                                ' layout.
                                Dim _datDateHDR As Date = CType(TRReader(6), Date)

                                ' The amount is column 5 in this layout, not 7 as in the discount
                                ' layout. Changing either select list means changing these
                                ' positions too.
                                If (CType(TRReader(4), Integer) = 2 And CType(TRReader(5), Decimal) = 0) Then
                                    'don't display
                                Else
                                    ' Same empty-row approach as the discount loop; only the
                                    ' column positions differ.
                                    Dim row As DataRow = dsCust.tblCustomerStat.Rows.Add
                                    ' Account and description are the last two columns, 8 and 9,
                                    ' in this layout.
                                    row(0) = CType(TRReader(8), String)
                                    row(1) = CType(TRReader(9), String)
                                    ' Reference is the header's strInvDepNumber, or the payment
                                    ' comment when a payment is joined.
                                    row(2) = CType(TRReader(0), String)
                                    ' Reversing headers show strJEDocID here; other headers show
                                    ' their invoice number, and payments their source.
                                    row(3) = CType(TRReader(1), String)
                                    ' Dated by the detail entry's own journal date.
                                    row(4) = CType(TRReader(2), Date)
                                    ' For payment lines, column 4 already holds the Payment type
                                    ' set in the query.
                                    row(5) = CType(TRReader(4), Integer)
                                    ' This layout has no detail type or transaction ID, so both
                                    ' columns are fixed at 1.
                                    row(6) = 1
                                    row(7) = 1
                                    row(8) = CType(TRReader(5), Decimal) 'TotalDue
                                    ' Every printed line in this layout counts in full toward the
                                    ' total due.
                                    tdecTotalBalanceSumAll += CType(TRReader(5), Decimal)
                                    row(17) = CType(TRReader(5), Decimal)
                                    ' Sales name is column 7 in this layout.
                                    row(14) = CType(TRReader(7), String)
                                    row(15) = lstItem.Text

                                    If Not OptionsForm.chkUseCalAge.Checked Then
                                        If _datDueDate > OptionsForm.dtpAsAt.Value Then
                                            If CType(TRReader(4), Integer) = 1 And OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then 'Apply to All AR Invoices Only, Customer Transaction Type
                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If

                                            End If

                                            ' Future amounts again fill column 9 alone, read from
                                            ' column 5 this time.
                                            row(9) = CType(TRReader(5), Decimal) 'Future
                                            row(10) = 0D 'Current
                                            row(11) = 0D 'Pending Current, Period 1
                                            row(12) = 0D 'Overdue - Period 2
                                            row(13) = 0D 'Overdue - Period 3

                                        Else
                                            If CType(TRReader(4), Integer) = 1 And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If
                                            End If

                                            ' Same day-based split as the discount layout, applied
                                            ' to the amount in column 5.
                                            Dim delayDays As Long = DateDiff(DateInterval.Day, _datDueDate, OptionsForm.dtpAsAt.Value)

                                            If delayDays < intNumber1 Then
                                                row(9) = 0D
                                                row(10) = CType(TRReader(5), Decimal) 'current
                                                row(11) = 0D
                                                row(12) = 0D
                                                row(13) = 0D
                                            ElseIf delayDays < intNumber2 Then
                                                row(9) = 0D
                                                row(10) = 0D
                                                row(11) = CType(TRReader(5), Decimal)
                                                row(12) = 0D
                                                row(13) = 0D

                                            ElseIf delayDays < intNumber3 Then
                                                row(9) = 0D
                                                row(10) = 0D
                                                row(11) = 0D
                                                row(12) = CType(TRReader(5), Decimal) 'over
                                                row(13) = 0D
                                            Else
                                                row(9) = 0D
                                                row(10) = 0D
                                                row(11) = 0D
                                                row(12) = 0D
                                                row(13) = CType(TRReader(5), Decimal) 'older
                                            End If

                                        End If

                                    Else

                                        'using reporting age instead of current age (PCS-2209)

                                        Dim _intRptMonthAge As Integer = CType(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, _datDateHDR), Integer)
                                        If _intRptMonthAge >= 0 Then
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then 'Apply to All AR Invoices Only, Customer Transaction Type
                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If
                                            End If
                                            ' Calendar mode fills column 9 for the as-at month or
                                            ' later, as in the discount loop.
                                            row(9) = CType(TRReader(5), Decimal)
                                            row(10) = 0D
                                            row(11) = 0D
                                            row(12) = 0D
                                            row(13) = 0D
                                        ElseIf _intRptMonthAge = -1 Then
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then ' Not Apply to All AR Invoices Only, Customer Transaction Type
                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If

                                            End If
                                            row(9) = 0D
                                            row(10) = CType(TRReader(5), Decimal)
                                            row(11) = 0D
                                            row(12) = 0D
                                            row(13) = 0D
                                        ElseIf _intRptMonthAge = -2 Then
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then ' Not Apply to All AR Invoices Only, Customer Transaction Type
                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If

                                            End If
                                            row(9) = 0D
                                            row(10) = 0D
                                            row(11) = CType(TRReader(5), Decimal)
                                            row(12) = 0D
                                            row(13) = 0D
                                        ElseIf _intRptMonthAge = -3 Then
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then ' Not Apply to All AR Invoices Only, Customer Transaction Type
                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If

                                            End If
                                            row(9) = 0D
                                            row(10) = 0D
                                            row(11) = 0D
                                            row(12) = CType(TRReader(5), Decimal)
                                            row(13) = 0D
                                        Else
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then ' Not Apply to All AR Invoices Only, Customer Transaction Type
                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If

                                            End If
                                            row(9) = 0D
                                            row(10) = 0D
                                            row(11) = 0D
                                            row(12) = 0D
                                            row(13) = CType(TRReader(5), Decimal)
                                        End If
                                    End If
                                End If
                            End While

                            TRReader.Close()
                            ' Same jump as above. Without open sales orders, nothing below this
                            ' point reads transactions.
                            GoTo skip
                        End Using

                    End If

                    ' This block runs only when open sales orders are included. With them off,
                    ' both detail queries above end in GoTo skip. Here a third UNION part adds
                    ' uncleared order documents of type 1 or 3 journaled between the start date
                    ' and the as-at date.
                    If OptionsForm.chkDisplayDisc.Checked Then
                        ' Open sales orders with discount lines. This text keeps the
                        ' thirteen-column layout, so the reader below uses the same positions as
                        ' the first discount loop.
                        StrCommandText = " SELECT strInvDepNumber,strInvDocID,dteJournalDateDTL,dteDueDate,TransType,intTransType,CustTrID,SUM(decAmount) AS decAmount,dteJournalDateHDR,strSalesName,lngJourID,strCustName,strCustDesc FROM "
                        StrCommandText += " ( "
                        ' First part: ordinary entries. Unlike the discount query without orders,
                        ' its header date is always the header's journal date, even on payment
                        ' lines.
                        StrCommandText += " SELECT Z.strInvDepNumber,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,SUM(Z.decAmount) AS decAmount,Z.dteJournalDateHDR,Z.strSalesName,Z.lngJourID,Z.strCustName,Z.strCustDesc " &
                            "FROM (SELECT CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0	THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment, '')	END AS strInvDepNumber" &
                            ",CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0	THEN CASE WHEN ISNULL(MASTERTABLE.strInvDocID, '') = '' THEN ISNULL(tblCustPay.strSource, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END ELSE tblCustPay.strSource END AS strInvDocID" &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS  dteJournalDateDTL" &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteDueDate ELSE tblCustPay.dteJournalDate END AS dteDueDate" &
                            ",MASTERTABLE.intTransType AS TransType,tblCustTransDT.intTransType,1 AS CustTrID" &
                            ",CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END AS decAmount" &
                            ",MASTERTABLE.dteJournalDate AS dteJournalDateHDR" &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN ISNULL(( SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID ), '') ELSE '' END AS strSalesName" &
                            ",ISNULL(tblCustPay.lngJourID, 0) AS lngJourID,MASTERTABLE.strCustName,tblCustomers.strCustDesc " &
                            "FROM tblCustTrans AS MASTERTABLE	INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName	LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                            "WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName	FROM tblCustomers	WHERE strParentCust = (SELECT strCustName FROM tblCustomers	WHERE strCustName = @SQCustID AND intNAPrintMethod = @SQConsolidated)))	" &
                            "AND (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))	AND (tblCustTransDT.dteJournalDate BETWEEN @SQStart	AND @SQFinish)) Z " &
                            "GROUP BY Z.strInvDepNumber,Z.strInvDocID	,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,Z.dteJournalDateHDR,Z.strSalesName,Z.lngJourID,Z.strCustName,Z.strCustDesc "
                        ' UNION drops rows repeated exactly between parts before the outer GROUP
                        ' BY sums what remains.
                        StrCommandText += " UNION "
                        ' Second part: payment entries against orders that have no invoice yet.
                        StrCommandText += " SELECT Z.strInvDepNumber,Z.strInvDocID	,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,SUM(Z.decAmount) AS decAmount,Z.dteJournalDateHDR,Z.strSalesName,Z.lngJourID,Z.strCustName,Z.strCustDesc " &
                            "FROM (SELECT CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0 THEN MASTERTABLE.strInvDepNumber	ELSE ISNULL(tblCustPay.strComment, '') END AS strInvDepNumber" &
                            ",CASE WHEN ISNULL(tblCustTransDT.lngCustPayID, 0) = 0 THEN CASE WHEN ISNULL(MASTERTABLE.strInvDocID, '') = ''	THEN ISNULL(tblCustPay.strSource, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END ELSE tblCustPay.strSource END AS strInvDocID	" &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS dteJournalDateDTL" &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteDueDate ELSE tblCustPay.dteJournalDate END AS dteDueDate" &
                            ",MASTERTABLE.intTransType AS TransType,tblCustTransDT.intTransType,1 AS CustTrID" &
                            ",CASE tblCustTransDT.bitIsForeign	WHEN 0	THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END AS decAmount " &
                            ",MASTERTABLE.dteJournalDate AS dteJournalDateHDR	" &
                            ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN ISNULL(( SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID ), '') ELSE '' END AS strSalesName	" &
                            ",ISNULL(tblCustPay.lngJourID, 0) AS lngJourID,MASTERTABLE.strCustName,tblCustomers.strCustDesc " &
                            "FROM tblCustTrans AS MASTERTABLE	INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName	LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                            "WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName	FROM tblCustomers WHERE strParentCust = (SELECT strCustName	FROM tblCustomers WHERE strCustName = @SQCustID	AND intNAPrintMethod = @SQConsolidated	)))	" &
                            "AND (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL) AND (MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.lngCustPayID IS NOT NULL) AND (tblCustTransDT.dteJournalDate BETWEEN @SQStart	AND @SQFinish	)) Z " &
                            "GROUP BY Z.strInvDepNumber,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,Z.dteJournalDateHDR,Z.strSalesName	,Z.lngJourID,Z.strCustName,Z.strCustDesc "
                        StrCommandText += " UNION "
                        ' Order documents appear as type 1 lines with detail type 1 and ID 1. They
                        ' are numbered by strOrdDocID, referenced by strReference and due on
                        ' dteRequired. Only those journaled inside the statement range are listed.
                        StrCommandText += " SELECT Z.strInvDepNumber,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,SUM(Z.decAmount) AS decAmount,Z.dteJournalDateHDR,Z.strSalesName,Z.lngJourID,Z.strCustName,Z.strCustDesc " &
                            "FROM (SELECT MASTERTABLE.strReference AS strInvDepNumber,MASTERTABLE.strOrdDocID AS strInvDocID,MASTERTABLE.dteJournalDate AS dteJournalDateDTL,MASTERTABLE.dteRequired AS dteDueDate,1 AS TransType,1 AS intTransType,1 AS CustTrID" &
                            ",CASE MASTERTABLE.bitIsForeign WHEN 0	THEN MASTERTABLE.decTotal ELSE MASTERTABLE.decTotalF END AS decAmount" &
                            ",MASTERTABLE.dteJournalDate AS dteJournalDateHDR" &
                            ",ISNULL((SELECT tblOrderDoc.strSalesName FROM tblOrderDoc	WHERE tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID	), '') AS strSalesName" &
                            ",0 AS lngJourID,MASTERTABLE.strCustName,tblCustomers.strCustDesc	" &
                            "FROM tblOrderDoc AS MASTERTABLE	INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                            "WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName	FROM tblCustomers WHERE strParentCust = (SELECT strCustName	FROM tblCustomers WHERE strCustName = @SQCustID AND intNAPrintMethod = @SQConsolidated	)))	" &
                            "AND (intDocType = 1	OR intDocType =3)	AND bitCleared = 0	AND (MASTERTABLE.dteJournalDate BETWEEN @SQStart AND @SQFinish	)) Z " &
                            "GROUP BY Z.strInvDepNumber	,Z.strInvDocID	,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.intTransType,Z.CustTrID,Z.dteJournalDateHDR,Z.strSalesName,Z.lngJourID,Z.strCustName,Z.strCustDesc "
                        ' The outer query groups on every column except the amount, which it sums.
                        StrCommandText += " ) AS A GROUP BY strInvDepNumber,strInvDocID,dteJournalDateDTL,dteDueDate,TransType,intTransType,CustTrID,dteJournalDateHDR,strSalesName,lngJourID,strCustName,strCustDesc ORDER BY strCustName,dteJournalDateDTL,intTransType,strInvDocID "
                        TRSQLCommand.Connection = mSystemVariables.cn
                        TRSQLCommand.CommandText = StrCommandText
                        TRSQLCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                        TRSQLCommand.Parameters.AddWithValue("@SQCustID", lstItem.Text).SqlDbType = SqlDbType.NVarChar
                        TRSQLCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                        TRSQLCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)
                        ' Only four parameters are bound: this text refers to neither @SQTransType
                        ' nor @SQintTransType.
                        TRSQLCommand.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Consolidated)
                        Using TRReader As SqlClient.SqlDataReader = TRSQLCommand.ExecuteReader

                            While TRReader.Read
                                Dim _datDueDate As Date = CType(TRReader(3), Date)
                                ' Header date is column 8, as in the other discount query; in this
                                ' text it never comes from the payment.
                                Dim _datDateHDR As Date = CType(TRReader(8), Date)

                                ' Order documents enter as type 1, so this zero test never removes
                                ' them.
                                If (CType(TRReader(4), Integer) = 2 And CType(TRReader(7), Decimal) = 0) Then
                                    'don't display
                                Else
                                    Dim row As DataRow = dsCust.tblCustomerStat.Rows.Add
                                    row(0) = CType(TRReader(11), String)
                                    row(1) = CType(TRReader(12), String)
                                    row(2) = CType(TRReader(0), String)
                                    row(3) = CType(TRReader(1), String)
                                    row(4) = CType(TRReader(2), Date)
                                    ' The type goes to column 5 unchanged. The SO, LB and CR rule
                                    ' below relies on column 5 of the reader, which is the detail
                                    ' type.
                                    row(5) = CType(TRReader(4), Integer)
                                    ' Detail type 1 on order document lines comes from the
                                    ' constant in the third query part, which is what lets the SO,
                                    ' LB and CR rule below reach them.
                                    row(6) = CType(TRReader(5), Integer)
                                    ' Order document lines also carry ID 1, from the constant
                                    ' CustTrID.
                                    row(7) = CType(TRReader(6), Long)
                                    row(8) = CType(TRReader(7), Decimal) 'TotalDue
                                    ' With chkAffectBalanceWithSOCR ticked, every printed line
                                    ' adds to the total due, order documents included. This
                                    ' matches the aging query, which adds its tblOrderDoc part
                                    ' only when this box is ticked.
                                    If OptionsForm.chkAffectBalanceWithSOCR.Checked Then
                                        tdecTotalBalanceSumAll += CType(TRReader(7), Decimal)
                                        row(17) = CType(TRReader(7), Decimal)
                                    Else
                                        ' Without that box, a line whose document number starts
                                        ' with SO, LB or CR and whose detail type is 1 still
                                        ' prints with its amount in column 8. It counts as zero in
                                        ' column 17 and in the total due. Example: an invoice line
                                        ' of 200 and an SO line of 50 give a total due of 200, not
                                        ' 250.
                                        If (CStr(TRReader(1)).StartsWith("SO") Or CStr(TRReader(1)).StartsWith("LB") Or CStr(TRReader(1)).StartsWith("CR")) And CType(TRReader(5), Integer) = 1 Then
                                            tdecTotalBalanceSumAll += 0
                                            row(17) = 0
                                        Else
                                            tdecTotalBalanceSumAll += CType(TRReader(7), Decimal)
                                            ' Lines without those prefixes, or whose detail type
                                            ' is not 1, count in full.
                                            row(17) = CType(TRReader(7), Decimal)
                                        End If

                                    End If

                                    ' Order document lines take their sales name from tblOrderDoc;
                                    ' other lines take it from the invoice document.
                                    row(14) = CType(TRReader(9), String)
                                    row(15) = lstItem.Text

                                    If Not OptionsForm.chkUseCalAge.Checked Then
                                        ' An order document's due date is its dteRequired, so a
                                        ' required date after the as-at date makes it a future
                                        ' line.
                                        If _datDueDate > OptionsForm.dtpAsAt.Value Then
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then 'Apply to All AR Invoices Only, Customer Transaction Type

                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If

                                            End If

                                            row(9) = CType(TRReader(7), Decimal) 'Future
                                            row(10) = 0D 'Current
                                            row(11) = 0D 'Pending Current, Period 1
                                            row(12) = 0D 'Overdue - Period 2
                                            row(13) = 0D 'Overdue - Period 3

                                        Else
                                            ' A due order document of type 1 is attached under
                                            ' index 1 or 2 just like an invoice, by its order
                                            ' number.
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If
                                            End If

                                            ' For an order document the delay counts from its
                                            ' required date.
                                            Dim delayDays As Long = DateDiff(DateInterval.Day, _datDueDate, OptionsForm.dtpAsAt.Value)

                                            If delayDays < intNumber1 Then
                                                row(9) = 0D
                                                row(10) = CType(TRReader(7), Decimal) 'current
                                                row(11) = 0D
                                                row(12) = 0D
                                                row(13) = 0D
                                            ElseIf delayDays < intNumber2 Then
                                                row(9) = 0D
                                                row(10) = 0D
                                                row(11) = CType(TRReader(7), Decimal)
                                                row(12) = 0D
                                                row(13) = 0D

                                            ElseIf delayDays < intNumber3 Then
                                                row(9) = 0D
                                                row(10) = 0D
                                                row(11) = 0D
                                                row(12) = CType(TRReader(7), Decimal) 'over
                                                row(13) = 0D
                                            Else
                                                row(9) = 0D
                                                row(10) = 0D
                                                row(11) = 0D
                                                row(12) = 0D
                                                row(13) = CType(TRReader(7), Decimal) 'older
                                            End If

                                        End If
                                    Else

                                        'using reporting age instead of current age (PCS-2209)

                                        Dim _intRptMonthAge As Integer = CType(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, _datDateHDR), Integer)
                                        If _intRptMonthAge >= 0 Then
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then 'Apply to All AR Invoices Only, Customer Transaction Type

                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If

                                            End If
                                            row(9) = CType(TRReader(7), Decimal)
                                            row(10) = 0D
                                            row(11) = 0D
                                            row(12) = 0D
                                            row(13) = 0D
                                        ElseIf _intRptMonthAge = -1 Then
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then ' Not Apply to All AR Invoices Only, Customer Transaction Type

                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If
                                            End If
                                            row(9) = 0D
                                            row(10) = CType(TRReader(7), Decimal)
                                            row(11) = 0D
                                            row(12) = 0D
                                            row(13) = 0D
                                        ElseIf _intRptMonthAge = -2 Then
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then ' Not Apply to All AR Invoices Only, Customer Transaction Type

                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If
                                            End If
                                            row(9) = 0D
                                            row(10) = 0D
                                            row(11) = CType(TRReader(7), Decimal)
                                            row(12) = 0D
                                            row(13) = 0D
                                        ElseIf _intRptMonthAge = -3 Then
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then ' Not Apply to All AR Invoices Only, Customer Transaction Type

                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If
                                            End If
                                            row(9) = 0D
                                            row(10) = 0D
                                            row(11) = 0D
                                            row(12) = CType(TRReader(7), Decimal)
                                            row(13) = 0D
                                        Else
                                            If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then ' Not Apply to All AR Invoices Only, Customer Transaction Type

                                                lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                                If OptionsForm.chkAttachedPODs.Checked Then
                                                    InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                                End If
                                            End If
                                            row(9) = 0D
                                            row(10) = 0D
                                            row(11) = 0D
                                            row(12) = 0D
                                            row(13) = CType(TRReader(7), Decimal)
                                        End If
                                    End If

                                End If
                            End While
                            TRReader.Close()
                            ' Same jump. The query below covers the last case: sales orders shown
                            ' and no discount lines.
                            GoTo skip
                        End Using

                    End If

                    ' Reached only with open sales orders on and discount lines off. It has the
                    ' same three parts as the block above, but uses the ten-column layout of the
                    ' non-discount query, so the amount is column 5 and the header date is column
                    ' 6.
                    StrCommandText = " SELECT Reference,strInvDocID,dteJournalDateDTL,dteDueDate,TransType,SUM(decAmount) AS decAmount,dteJournalDateHDR,strSalesName,strCustName,strCustDesc FROM (" &
                        "SELECT Z.Reference	,Z.strInvDocID	,Z.dteJournalDateDTL	,Z.dteDueDate	,Z.TransType	,SUM(Z.decAmount) AS decAmount	,Z.dteJournalDateHDR ,Z.strSalesName ,Z.strCustName	,Z.strCustDesc " &
                        "FROM (SELECT CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment, '') END AS Reference" &
                        ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END ELSE ISNULL(tblCustPay.strSource, '')	END AS strInvDocID" &
                        ",tblCustTransDT.dteJournalDate AS dteJournalDateDTL " &
                        ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0	THEN MASTERTABLE.dteDueDate	ELSE tblCustPay.dteJournalDate	END AS dteDueDate" &
                        ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0	THEN MASTERTABLE.intTransType ELSE @SQTransType	END AS TransType" &
                        ",CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount	ELSE tblCustTransDT.decAmountF	END AS decAmount" &
                        ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS dteJournalDateHDR" &
                        ",CASE 	WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0	THEN ISNULL((SELECT tblInvoiceDoc.strSalesName	FROM tblInvoiceDoc	WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID), '')	ELSE '' END AS strSalesName	" &
                        ",ISNULL(tblCustPay.lngJourID, 0) AS lngJourID,MASTERTABLE.strCustName,tblCustomers.strCustDesc " &
                        "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName	LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                        "WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName	FROM tblCustomers	WHERE strParentCust = (	SELECT strCustName	FROM tblCustomers WHERE strCustName = @SQCustID	AND intNAPrintMethod = @SQConsolidated	)))	" &
                        "AND (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NULL OR (MASTERTABLE.strInvDocID IS NOT NULL AND MASTERTABLE.strOrdDocID IS NOT NULL))	AND (tblCustTransDT.dteJournalDate BETWEEN @SQStart	AND @SQFinish)) Z " &
                        "GROUP BY Z.Reference,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.dteJournalDateHDR,Z.strSalesName,Z.strCustName,Z.strCustDesc " &
                        "UNION SELECT Z.Reference,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,SUM(Z.decAmount) AS decAmount,Z.dteJournalDateHDR,Z.strSalesName,Z.strCustName,Z.strCustDesc " &
                        "FROM (SELECT CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment, '') END AS Reference " &
                        ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0	THEN CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '')	END	ELSE ISNULL(tblCustPay.strSource, '') END AS strInvDocID" &
                        ",tblCustTransDT.dteJournalDate AS dteJournalDateDTL" &
                        ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteDueDate ELSE tblCustPay.dteJournalDate	END AS dteDueDate" &
                        ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.intTransType ELSE @SQTransType	END AS TransType" &
                        ",CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount	ELSE tblCustTransDT.decAmountF	END AS decAmount" &
                        ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN MASTERTABLE.dteJournalDate ELSE tblCustPay.dteJournalDate END AS dteJournalDateHDR" &
                        ",CASE WHEN ISNULL(tblCustPay.lngCustPayID, 0) = 0 THEN ISNULL((SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID), '') ELSE '' END AS strSalesName" &
                        ",ISNULL(tblCustPay.lngJourID, 0) AS lngJourID,MASTERTABLE.strCustName,tblCustomers.strCustDesc " &
                        "FROM tblCustTrans AS MASTERTABLE	INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " &
                        "WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName	FROM tblCustomers WHERE strCustName = @SQCustID AND intNAPrintMethod = @SQConsolidated	)))	" &
                        "AND (tblCustTransDT.bitReversed = 0) AND (MASTERTABLE.strOrdDocID IS NOT NULL)	AND (MASTERTABLE.strInvDocID IS NULL) AND (tblCustTransDT.lngCustPayID IS NOT NULL)	AND (tblCustTransDT.dteJournalDate BETWEEN @SQStart	AND @SQFinish)) Z " &
                        "GROUP BY Z.Reference,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.dteJournalDateHDR,Z.strSalesName,Z.strCustName,Z.strCustDesc " &
                        "UNION SELECT Z.Reference,Z.strInvDocID,Z.dteJournalDateDTL	,Z.dteDueDate,Z.TransType,SUM(Z.decAmount) AS decAmount,Z.dteJournalDateHDR	,Z.strSalesName	,Z.strCustName	,Z.strCustDesc " &
                        "FROM (SELECT MASTERTABLE.strReference AS Reference,MASTERTABLE.strOrdDocID AS strInvDocID,MASTERTABLE.dteJournalDate AS dteJournalDateDTL,MASTERTABLE.dteRequired AS dteDueDate,1 AS TransType" &
                        ",CASE MASTERTABLE.bitIsForeign	WHEN 0 THEN MASTERTABLE.decTotal ELSE MASTERTABLE.decTotalF	END AS decAmount" &
                        ",MASTERTABLE.dteJournalDate AS dteJournalDateHDR" &
                        ",ISNULL((SELECT tblOrderDoc.strSalesName FROM tblOrderDoc WHERE tblOrderDoc.strOrdDocID = MASTERTABLE.strOrdDocID), '') AS strSalesName" &
                        ",0  AS lngJourID,MASTERTABLE.strCustName,tblCustomers.strCustDesc " &
                        "FROM tblOrderDoc AS MASTERTABLE INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName	" &
                        "WHERE (	MASTERTABLE.strCustName = @SQCustID	OR MASTERTABLE.strCustName IN (	SELECT strCustName	FROM tblCustomers	WHERE strParentCust = (	SELECT strCustName	FROM tblCustomers WHERE strCustName = @SQCustID	AND intNAPrintMethod = @SQConsolidated))) " &
                        "AND (intDocType = 1	OR intDocType =3) AND bitCleared = 0	AND (MASTERTABLE.dteJournalDate BETWEEN @SQStart AND @SQFinish)) Z " &
                        "GROUP BY Z.Reference,Z.strInvDocID,Z.dteJournalDateDTL,Z.dteDueDate,Z.TransType,Z.dteJournalDateHDR,Z.strSalesName,Z.strCustName,Z.strCustDesc) AS A " &
                        "GROUP BY Reference,strInvDocID,dteJournalDateDTL,dteDueDate,TransType,dteJournalDateHDR,strSalesName,strCustName,strCustDesc ORDER BY strCustName,dteJournalDateDTL,TransType,strInvDocID"
                    ' Connection, text and timeout go on the same command object the other detail
                    ' paths would have used.
                    TRSQLCommand.Connection = mSystemVariables.cn
                    TRSQLCommand.CommandText = StrCommandText
                    TRSQLCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    TRSQLCommand.Parameters.AddWithValue("@SQCustID", lstItem.Text).SqlDbType = SqlDbType.NVarChar
                    TRSQLCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    TRSQLCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)
                    ' Payment lines show the Payment type, and reversing headers show their
                    ' journal document number, as in the first ten-column query.
                    TRSQLCommand.Parameters.AddWithValue("@SQTransType", mEnums.PL_CustTransType.Payment)
                    TRSQLCommand.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Consolidated)
                    TRSQLCommand.Parameters.AddWithValue("@SQintTransType", mEnums.PL_CustTransType.Reversing)
                    Using TRReader As SqlClient.SqlDataReader = TRSQLCommand.ExecuteReader
                        While TRReader.Read
                            Dim _datDueDate As Date = CType(TRReader(3), Date)
                            ' Header date is column 6; in this text payment lines take the
                            ' payment's own date.
                            Dim _datDateHDR As Date = CType(TRReader(6), Date)

                            ' Order documents enter as type 1 and are never removed by this zero
                            ' test.
                            If (CType(TRReader(4), Integer) = 2 And CType(TRReader(5), Decimal) = 0) Then
                                'don't display
                            Else
                                Dim row As DataRow = dsCust.tblCustomerStat.Rows.Add
                                row(0) = CType(TRReader(8), String)
                                row(1) = CType(TRReader(9), String)
                                row(2) = CType(TRReader(0), String)
                                row(3) = CType(TRReader(1), String)
                                row(4) = CType(TRReader(2), Date)
                                row(5) = CType(TRReader(4), Integer)
                                ' Fixed at 1 as in the other ten-column loop, order documents
                                ' included.
                                row(6) = 1
                                row(7) = 1
                                row(8) = CType(TRReader(5), Decimal) 'TotalDue

                                If OptionsForm.chkAffectBalanceWithSOCR.Checked Then
                                    tdecTotalBalanceSumAll += CType(TRReader(5), Decimal)
                                    row(17) = CType(TRReader(5), Decimal)
                                Else
                                    ' Same rule, but this layout has no detail type column. Every
                                    ' line with one of these prefixes therefore counts as zero,
                                    ' whatever its type.
                                    If CStr(TRReader(1)).StartsWith("SO") Or CStr(TRReader(1)).StartsWith("LB") Or CStr(TRReader(1)).StartsWith("CR") Then
                                        tdecTotalBalanceSumAll += 0
                                        row(17) = 0
                                    Else
                                        ' Lines with any other document prefix count in full.
                                        tdecTotalBalanceSumAll += CType(TRReader(5), Decimal)
                                        row(17) = CType(TRReader(5), Decimal)
                                    End If
                                End If


                                row(14) = CType(TRReader(7), String)
                                row(15) = lstItem.Text

                                If Not OptionsForm.chkUseCalAge.Checked Then

                                    ' Order documents are due on dteRequired here as well.
                                    If _datDueDate > OptionsForm.dtpAsAt.Value Then
                                        ' Future order documents of type 1 are attached only under
                                        ' index 1.
                                        If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then 'Apply to All AR Invoices Only, Customer Transaction Type
                                            lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                            If OptionsForm.chkAttachedPODs.Checked Then
                                                InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                            End If

                                        End If

                                        row(9) = CType(TRReader(5), Decimal) 'Future
                                        row(10) = 0D 'Current
                                        row(11) = 0D 'Pending Current, Period 1
                                        row(12) = 0D 'Overdue - Period 2
                                        row(13) = 0D 'Overdue - Period 3

                                    Else
                                        If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                            lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                            If OptionsForm.chkAttachedPODs.Checked Then
                                                InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                            End If
                                        End If

                                        Dim delayDays As Long = DateDiff(DateInterval.Day, _datDueDate, OptionsForm.dtpAsAt.Value)

                                        If delayDays < intNumber1 Then
                                            row(9) = 0D
                                            row(10) = CType(TRReader(5), Decimal) 'current
                                            row(11) = 0D
                                            row(12) = 0D
                                            row(13) = 0D
                                        ElseIf delayDays < intNumber2 Then
                                            row(9) = 0D
                                            row(10) = 0D
                                            row(11) = CType(TRReader(5), Decimal)
                                            row(12) = 0D
                                            row(13) = 0D

                                        ElseIf delayDays < intNumber3 Then
                                            row(9) = 0D
                                            row(10) = 0D
                                            row(11) = 0D
                                            row(12) = CType(TRReader(5), Decimal) 'over
                                            row(13) = 0D
                                        Else
                                            row(9) = 0D
                                            row(10) = 0D
                                            row(11) = 0D
                                            row(12) = 0D
                                            row(13) = CType(TRReader(5), Decimal) 'older
                                        End If

                                    End If

                                Else

                                    'using reporting age instead of current age (PCS-2209)
                                    Dim _intRptMonthAge As Integer = CType(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, _datDateHDR), Integer)
                                    If _intRptMonthAge >= 0 Then
                                        If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then 'Apply to All AR Invoices Only, Customer Transaction Type
                                            lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                            If OptionsForm.chkAttachedPODs.Checked Then
                                                InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                            End If
                                        End If
                                        row(9) = CType(TRReader(5), Decimal)
                                        row(10) = 0D
                                        row(11) = 0D
                                        row(12) = 0D
                                        row(13) = 0D
                                    ElseIf _intRptMonthAge = -1 Then
                                        If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                            lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                            If OptionsForm.chkAttachedPODs.Checked Then
                                                InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                            End If
                                        End If
                                        row(9) = 0D
                                        row(10) = CType(TRReader(5), Decimal)
                                        row(11) = 0D
                                        row(12) = 0D
                                        row(13) = 0D
                                    ElseIf _intRptMonthAge = -2 Then
                                        If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                            lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                            If OptionsForm.chkAttachedPODs.Checked Then
                                                InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                            End If

                                        End If
                                        row(9) = 0D
                                        row(10) = 0D
                                        row(11) = CType(TRReader(5), Decimal)
                                        row(12) = 0D
                                        row(13) = 0D
                                    ElseIf _intRptMonthAge = -3 Then
                                        If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                            lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                            If OptionsForm.chkAttachedPODs.Checked Then
                                                InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                            End If
                                        End If
                                        row(9) = 0D
                                        row(10) = 0D
                                        row(11) = 0D
                                        row(12) = CType(TRReader(5), Decimal)
                                        row(13) = 0D
                                    Else
                                        If (CType(TRReader(4), Integer) = 1) And OptionsForm.cboAttachInvoices.SelectedIndex > 0 Then 'Not Apply to All AR Invoices Only, Customer Transaction Type
                                            lstGroupItems.Add(Convert.ToString(TRReader(1)))
                                            If OptionsForm.chkAttachedPODs.Checked Then
                                                InvGroupItems.Add(Convert.ToString(TRReader(1)))
                                            End If
                                        End If
                                        row(9) = 0D
                                        row(10) = 0D
                                        row(11) = 0D
                                        row(12) = 0D
                                        row(13) = CType(TRReader(5), Decimal)
                                    End If
                                End If

                            End If
                        End While
                        TRReader.Close()
                    End Using
skip:
                    ' Every path above arrives here. No rows at all means neither the aging query
                    ' nor the detail query returned anything for this account or its consolidated
                    ' children. The report is released and the customer skipped; only a single
                    ' customer picked by name raises the error dialog.
                    If dsCust.tblCustomerStat.Rows.Count = 0 Then
                        ' Closing and disposing first releases the report whether the code below
                        ' throws or moves on.
                        Try
                            rptProd.Close()
                            rptProd.Dispose()
                            ' The Throw is caught right below so that it reaches ErrorDialog. In
                            ' both cases the loop then moves on to the next customer.
                            If OptionsForm.lvwNames.SelectedItems.Count = 1 And OptionsForm.optFilterByCustomer.Checked Then
                                Throw New NoDataFoundException("No Statement data matching criteria found for " & mSystemVariables.PL_NameCustomer & ": " & lstItem.Text & ".")
                            Else
                                ' Skipped customers never reach intSuccessfulStatements, so a run
                                ' where every customer is skipped ends in the no-data error after
                                ' the loop.
                                Continue For
                            End If
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Continue For
                        End Try
                    End If

                    ' Counted before delivery. A statement whose email later fails still counts as
                    ' produced.
                    intSuccessfulStatements += 1

                    ' This single row feeds the report's aging band. Column 5 is the total due
                    ' built from the lines above, not the sum of the five buckets.
                    Dim row1 As DataRow = dsCust.tblPeriodAmt.Rows.Add
                    ' Column 0 holds the not-yet-due total, which also goes out below as
                    ' Period1Amt.
                    row1(0) = tdecCurrent
                    row1(1) = tdecPeriod2
                    row1(2) = tdecPeriod3
                    row1(3) = tdecPeriod4
                    row1(4) = tdecPeriod5
                    row1(5) = tdecTotalBalanceSumAll

                    ' The data source is set before the parameters. Each name below must match a
                    ' parameter defined in the loaded report file.
                    rptProd.SetDataSource(dsCust)

                    ' Each ParameterValues holds one value; assigning it to CurrentValues gives
                    ' the named report parameter that value for this statement.
                    Dim crParametercoName As New CrystalDecisions.Shared.ParameterValues
                    crParametercoName.AddValue(strCoName)
                    rptProd.ParameterFields("CoName").CurrentValues = crParametercoName

                    Dim crParameterAdd1 As New CrystalDecisions.Shared.ParameterValues
                    crParameterAdd1.AddValue(strCoAddress1)
                    rptProd.ParameterFields("CoAddress1").CurrentValues = crParameterAdd1

                    Dim crParameterAdd2 As New CrystalDecisions.Shared.ParameterValues
                    crParameterAdd2.AddValue(strCoAddress2)
                    rptProd.ParameterFields("CoAddress2").CurrentValues = crParameterAdd2

                    Dim crParameterCity As New CrystalDecisions.Shared.ParameterValues
                    crParameterCity.AddValue(strCoCity)
                    rptProd.ParameterFields("CoCity").CurrentValues = crParameterCity

                    Dim crParameterProv As New CrystalDecisions.Shared.ParameterValues
                    crParameterProv.AddValue(strCoProvince)
                    rptProd.ParameterFields("CoProvince").CurrentValues = crParameterProv

                    Dim crParameterPostal As New CrystalDecisions.Shared.ParameterValues
                    crParameterPostal.AddValue(strCoPostal)
                    rptProd.ParameterFields("CoPostal").CurrentValues = crParameterPostal

                    Dim crParameterPhone1 As New CrystalDecisions.Shared.ParameterValues
                    crParameterPhone1.AddValue(strCoPhone1)
                    rptProd.ParameterFields("CoPhone1").CurrentValues = crParameterPhone1

                    Dim crParameterPhone2 As New CrystalDecisions.Shared.ParameterValues
                    crParameterPhone2.AddValue(strCoPhone2)
                    rptProd.ParameterFields("CoPhone2").CurrentValues = crParameterPhone2

                    Dim crParameterFax As New CrystalDecisions.Shared.ParameterValues
                    crParameterFax.AddValue(strCoFax)
                    rptProd.ParameterFields("CoFax").CurrentValues = crParameterFax

                    Dim crParameterEmail As New CrystalDecisions.Shared.ParameterValues
                    crParameterEmail.AddValue(strCoEmail)
                    rptProd.ParameterFields("CoEmail").CurrentValues = crParameterEmail

                    Dim crParameterCK As New CrystalDecisions.Shared.ParameterValues
                    crParameterCK.AddValue(strCoCK)
                    rptProd.ParameterFields("CoCK").CurrentValues = crParameterCK

                    Dim crParameterVAT As New CrystalDecisions.Shared.ParameterValues
                    crParameterVAT.AddValue(strCoVAT)
                    rptProd.ParameterFields("CoVAT").CurrentValues = crParameterVAT

                    Dim crParameterasAt As New CrystalDecisions.Shared.ParameterValues
                    ' The as-at parameter receives the DateTime from the picker, time of day
                    ' included.
                    crParameterasAt.AddValue(OptionsForm.dtpAsAt.Value)
                    rptProd.ParameterFields("AsAt").CurrentValues = crParameterasAt

                    Dim crParameterP2 As New CrystalDecisions.Shared.ParameterValues
                    ' The period labels were built before the loop and are the same for every
                    ' account in the run.
                    crParameterP2.AddValue(strPeriod2Name)
                    rptProd.ParameterFields("Period2Name").CurrentValues = crParameterP2

                    Dim crParameterP3 As New CrystalDecisions.Shared.ParameterValues
                    crParameterP3.AddValue(strPeriod3Name)
                    rptProd.ParameterFields("Period3Name").CurrentValues = crParameterP3

                    Dim crParameterP4 As New CrystalDecisions.Shared.ParameterValues
                    crParameterP4.AddValue(strPeriod4Name)
                    rptProd.ParameterFields("Period4Name").CurrentValues = crParameterP4

                    Dim crParameterP5 As New CrystalDecisions.Shared.ParameterValues
                    crParameterP5.AddValue(strPeriod5Name)
                    rptProd.ParameterFields("Period5Name").CurrentValues = crParameterP5

                    Dim crParameter1Amt As New CrystalDecisions.Shared.ParameterValues
                    ' Period1Amt carries the not-yet-due bucket, and Period2Amt to Period5Amt
                    ' follow the labels built at the top. Amounts are formatted with the
                    ' customer's strCurrency.
                    crParameter1Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecCurrent, strCurrSymbol))
                    rptProd.ParameterFields("Period1Amt").CurrentValues = crParameter1Amt

                    Dim crParameter2Amt As New CrystalDecisions.Shared.ParameterValues
                    crParameter2Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecPeriod2, strCurrSymbol))
                    rptProd.ParameterFields("Period2Amt").CurrentValues = crParameter2Amt

                    Dim crParameter3Amt As New CrystalDecisions.Shared.ParameterValues
                    crParameter3Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecPeriod3, strCurrSymbol))
                    rptProd.ParameterFields("Period3Amt").CurrentValues = crParameter3Amt

                    Dim crParameter4Amt As New CrystalDecisions.Shared.ParameterValues
                    crParameter4Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecPeriod4, strCurrSymbol))
                    rptProd.ParameterFields("Period4Amt").CurrentValues = crParameter4Amt

                    Dim crParameter5Amt As New CrystalDecisions.Shared.ParameterValues
                    crParameter5Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecPeriod5, strCurrSymbol))
                    rptProd.ParameterFields("Period5Amt").CurrentValues = crParameter5Amt

                    Dim crParameterTotalDue As New CrystalDecisions.Shared.ParameterValues
                    ' The total due goes to the report as formatted text in the account's
                    ' currency, not as a number.
                    crParameterTotalDue.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecTotalBalanceSumAll, strCurrSymbol))
                    rptProd.ParameterFields("TotalDue").CurrentValues = crParameterTotalDue

                    ' An empty PrinterST leaves the printer stored in the report.
                    If Len(_clsFormsSets.PrinterST) > 0 Then
                        Try
                            rptProd.PrintOptions.PrinterName = _clsFormsSets.PrinterST
                        Catch e As Exception
                            ' Any failure while setting the printer becomes
                            ' InvalidPrinterException. The outer Catch then ends the whole run,
                            ' not just this customer.
                            rptProd.Close()
                            rptProd.Dispose()
                            Throw New InvalidPrinterException(_clsFormsSets.PrinterST)
                        End Try
                    End If

                    If OptionsForm.optPreview.Checked Then
                        ' Preview keeps the report open, because the tab's Tag holds it and the
                        ' viewer renders from it. It is not closed here.
                        Dim tbpReport As New TabPage
                        ' The tab caption is the account name.
                        tbpReport.Text = lstItem.Text
                        tbpReport.Tag = rptProd
                        ' Tabs are appended in account order, one for each delivered statement.
                        tcCrystal.TabPages.Add(tbpReport)

                        Dim crvReportViewer As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                        ' intSuccessPreview rises only after a statement is finished, so each
                        ' viewer gets a distinct name.
                        crvReportViewer.Name = "cViewer" & intSuccessPreview.ToString
                        ' Docking makes the viewer fill its whole tab.
                        crvReportViewer.Dock = DockStyle.Fill
                        ' The viewer's group tree, parameter, refresh and drill-down controls are
                        ' switched off, leaving only display of the data already bound.
                        crvReportViewer.ShowGroupTreeButton = False
                        crvReportViewer.ShowParameterPanelButton = False
                        crvReportViewer.ShowRefreshButton = False
                        crvReportViewer.EnableDrillDown = False
                        crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
                        crvReportViewer.ShowLogo = False

                        ' Tints the viewer's tool strips to match the form.
                        For Each c As Control In crvReportViewer.Controls
                            If TypeOf c Is ToolStrip Then
                                c.BackColor = Color.FromArgb(207, 219, 224)
                            End If
                        Next
                        ' The same report object is both the tab's Tag and the viewer's source.
                        crvReportViewer.ReportSource = rptProd
                        tbpReport.Controls.Add(crvReportViewer)

                    ElseIf OptionsForm.optPrint.Checked Then
                        ' Prints one collated copy of all pages, then releases the report before
                        ' the overdue invoices print.
                        rptProd.PrintToPrinter(1, True, 0, 0)
                        rptProd.Close()
                        rptProd.Dispose()

                        ' Overdue invoice documents gathered while the lines were read are printed
                        ' after the statement.
                        PrintOverdueInvoices(lstGroupItems, lstItem.Text)
                    ElseIf OptionsForm.optPDF.Checked Then
                        Try
                            ' The file is named from the second list column plus the company name
                            ' with unwanted characters removed. If that export fails, the Catch
                            ' retries under the account name. A failure there propagates and ends
                            ' the run.
                            Dim saveFileName As String = strFolder & "\" & lstItem.SubItems(1).Text & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                            ' An export error on this first name falls through to the Catch, which
                            ' tries the second name.
                            rptProd.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, saveFileName)

                            ' Encryption works on the file already written, passing the account
                            ' name and the Customer password type.
                            If mSystemVariables.PL_IsCustAttchEmailPassword Then
                                clExportReports.EncryptPDF(saveFileName, lstItem.Text, clExportReports.EnumPasswordType.Customer)
                            End If

                            ' Released only after the export and the optional encryption have both
                            ' succeeded.
                            rptProd.Close()
                            rptProd.Dispose()
                        Catch ex As Exception
                            ' The fallback name uses the account name, which every list item
                            ' carries as its Text.
                            Dim saveFileName As String = strFolder & "\" & lstItem.Text & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                            rptProd.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, saveFileName)

                            If mSystemVariables.PL_IsCustAttchEmailPassword Then
                                clExportReports.EncryptPDF(saveFileName, lstItem.Text, clExportReports.EnumPasswordType.Customer)
                            End If

                            rptProd.Close()
                            rptProd.Dispose()
                        End Try
                    Else
                        If OptionsForm.optCustDelMethod.Checked Then
                            ' The customer's own delivery method decides. 0 prints only, 1 emails
                            ' only, and 2 prints and then continues to the email code. Any other
                            ' value throws and ends the run. Rows(0) assumes the tblCustomers
                            ' lookup found the account.
                            intDelMethod = CType(dsCust.tblCustomers.Rows(0).Item("intDelMethod"), Integer)
                            Select Case intDelMethod
                                ' Falls through to the email code below.
                                Case 1

                                Case 0
                                    ' Case 0 behaves like the plain print option: statement,
                                    ' release, then overdue invoices.
                                    rptProd.PrintToPrinter(1, True, 0, 0)
                                    rptProd.Close()
                                    rptProd.Dispose()

                                    PrintOverdueInvoices(lstGroupItems, lstItem.Text)
                                    ' Skips the email code and goes straight to the success count.
                                    GoTo bbfDone
                                Case 2
                                    ' Prints the statement, then continues to the email code
                                    ' below, which sends it as well.
                                    rptProd.PrintToPrinter(1, True, 0, 0)
                                Case Else
                                    rptProd.Close()
                                    rptProd.Dispose()
                                    Throw New ArgumentException("Delivery Method " & intDelMethod & " is invalid.")
                            End Select
                        ElseIf Not OptionsForm.optEmail.Checked Then
                            ' Any other delivery option sends nothing further for this customer.
                            GoTo bbfDone
                        End If

                        '*************************************************************************************************
                        '************* EMAIL To BE ***********************************************************************
                        '*************************************************************************************************
30303:
                        ' strEmailStat is the statement address. A blank or whitespace address
                        ' falls back to printing the statement and its overdue invoices.
                        Dim stlEmail As String = dsCust.tblCustomers.Rows(0).Item("strEmailStat").ToString
                        If Len(stlEmail.Trim) = 0 Then
                            ' With delivery method 2 the statement was already printed above, so
                            ' here only the release and the overdue invoices follow.
                            If Not (OptionsForm.optCustDelMethod.Checked AndAlso intDelMethod = 2) Then rptProd.PrintToPrinter(1, True, 0, 0)
                            rptProd.Close()
                            rptProd.Dispose()
                            ' Overdue invoices print after the statement here too.
                            PrintOverdueInvoices(lstGroupItems, lstItem.Text)
                        Else
                            ' Temporary PDF in the internet cache folder. The time stamp runs to
                            ' hundredths of a second, so files from one run get distinct names.
                            Dim strFileName As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache) & "\Statement " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & " " & Format(Now, "yyyyMMddhhmmssff") & ".pdf"
                            ' Exported before encryption; the file is named by company and time,
                            ' not by account.
                            rptProd.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strFileName)

                            If mSystemVariables.PL_IsCustAttchEmailPassword Then
                                clExportReports.EncryptPDF(strFileName, lstItem.Text, clExportReports.EnumPasswordType.Customer)
                            End If

                            ' Attachment order is overdue invoices, then delivery proofs, then the
                            ' statement last.
                            Dim oAttachments As List(Of String) = EmailOverdueInvoices(lstGroupItems, lstItem.Text)

                            ' Delivery-proof files come from InvGroupItems, which gained the same
                            ' numbers as lstGroupItems while chkAttachedPODs was ticked.
                            Dim oAttachmentsPODFiles As List(Of String) = PODOverdueInvoices(InvGroupItems)
                            ' Delivery-proof paths are appended after the overdue-invoice
                            ' attachments.
                            For Each item In oAttachmentsPODFiles
                                oAttachments.Add(item)
                            Next

                            oAttachments.Add(strFileName)
                            Try
                                ' A failed send only shows a message. The report is still released
                                ' and the loop goes on with the next customer.
                                _clsEmail.SendMail(stlEmail, "Statement from: " & mSysVariables.PL_CurrentCompanyName, _clsFormsSets.ReceivablesEmailST, "", oAttachments, OptionsForm.optNoPreview.Checked.ToString, False)
                            Catch
                                ' The message names the account and the address that failed. It is
                                ' modal, so the next account starts only after the user dismisses
                                ' it.
                                MessageBox.Show("An Email Issue was encountered whilst sending the following " & mSystemVariables.PL_NameCustomer & " Statement." & vbNewLine & mSystemVariables.PL_NameCustomer & " - " & lstItem.Text.ToString & vbNewLine & "Email - " & stlEmail, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                            ' Released only after SendMail has returned or its failure has been
                            ' reported.
                            rptProd.Close()
                            rptProd.Dispose()
                        End If
                        '*************************************************************************************************
                        '************* EMAIL or below ********************************************************************
                        '*************************************************************************************************
                    End If

bbfDone:
                    ' Reached by every delivered statement, whatever the delivery method.
                    intSuccessPreview += 1

                Else 'Outstanding up to date

                    ' Outstanding branch: a single stored procedure returns the lines with their
                    ' aging already split into columns.
                    Dim dsCust As New dsCustStatements
                    Dim rptProd As New CrystalDecisions.CrystalReports.Engine.ReportDocument

                    rptProd.Load(sReportST, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)

                    Dim cmdCust As New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", mSystemVariables.cn)
                    cmdCust.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cmdCust.Parameters.AddWithValue("@SQCustName", lstItem.Text).SqlDbType = SqlDbType.NVarChar

                    Dim da As New SqlClient.SqlDataAdapter(cmdCust)
                    ' This row supplies intDelMethod and strEmailStat to the delivery code, as in
                    ' the other branch.
                    da.Fill(dsCust, "tblCustomers")

                    ' The logo row is loaded and converted exactly as in the brought-forward
                    ' branch.
                    Dim strSQLCommand As New SqlClient.SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", mSystemVariables.cn)
                    strSQLCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    strSQLCommand.Parameters.AddWithValue("@SQbitDisplayLogo", mSysVariables.PL_LogoARCustomerStatements)
                    Dim tem As New SqlClient.SqlDataAdapter(strSQLCommand)
                    tem.Fill(dsCust, "tblCompany")

                    Try
                        For Each p As DataRow In dsCust.tblCompany
                            If Not IsDBNull(p("imgLogo")) Then
                                Using msLogo As New System.IO.MemoryStream(CType(p("imgLogo"), Byte()))
                                    Using bmpLogo As New System.Drawing.Bitmap(msLogo)
                                        Dim img As Object = bmpLogo
                                        p("imgLogo") = ImageHelper.ConvertImage(img, 120, 120, 100, "")
                                    End Using
                                End Using
                            End If
                        Next
                    Catch
                    End Try

                    ' Currency lookup used only to format the band amounts.
                    Dim CR_CommandTxt As New SqlClient.SqlCommand("SELECT strCurrency FROM tblCustomers WHERE strCustName = @SQCustName", mSystemVariables.cn)
                    CR_CommandTxt.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    CR_CommandTxt.Parameters.AddWithValue("@SQCustName", lstItem.Text).SqlDbType = SqlDbType.NVarChar
                    Dim strCurrSymbol As String = CR_CommandTxt.ExecuteScalar()

                    Dim CR_Command As New SqlClient.SqlCommand
                    CR_Command.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    CR_Command.Connection = mSystemVariables.cn
                    ' There is no separate opening-balance total in this branch; the bucket totals
                    ' and the total due come only from procedure rows.
                    Dim tdecCurrent As Decimal = 0
                    Dim tdecPeriod2 As Decimal = 0
                    Dim tdecPeriod3 As Decimal = 0
                    Dim tdecPeriod4 As Decimal = 0
                    Dim tdecPeriod5 As Decimal = 0
                    Dim tdecTotalBalanceSumAll As Decimal = 0
                    Dim strSQLCMD As String = String.Empty

                    ' The parameter set follows the same flags as the query choice in the
                    ' brought-forward branch. Day-based parameters are added only when ages are
                    ' counted in days.
                    strSQLCMD = "GetCustomerStatements"
                    ' The three option flags are always passed; the date and period parameters
                    ' below depend on them.
                    CR_Command.Parameters.AddWithValue("@SQOpenSalesOrder", OptionsForm.chkOpenSalesOrder.Checked)
                    CR_Command.Parameters.AddWithValue("@SQUseCalAge", OptionsForm.chkUseCalAge.Checked)
                    ' Passed as a Boolean, like the two flags above.
                    CR_Command.Parameters.AddWithValue("@SQShowDoc", OptionsForm.optShowDoc.Checked)

                    If Not OptionsForm.chkOpenSalesOrder.Checked Then
                        If Not OptionsForm.chkUseCalAge.Checked Then
                            If OptionsForm.optShowDoc.Checked Then
                                ' The as-at date moved back by P1 days: with 30, it is the date 30
                                ' days earlier. It is passed for document-style ageing and
                                ' whenever open sales orders are included, but never in calendar
                                ' mode.
                                CR_Command.Parameters.AddWithValue("@SQAsAtCriteria", DateAdd(DateInterval.Day, (intNumber1 * -1), OptionsForm.dtpAsAt.Value))
                            End If
                            ' Boundaries go in whenever ages are counted in days, with or without
                            ' document-style labels.
                            CR_Command.Parameters.AddWithValue("@SQPeriod1", intNumber1)
                            CR_Command.Parameters.AddWithValue("@SQPeriod2", intNumber2)
                            CR_Command.Parameters.AddWithValue("@SQPeriod3", intNumber3)
                        End If
                    Else
                        If Not OptionsForm.chkUseCalAge.Checked Then
                            CR_Command.Parameters.AddWithValue("@SQAsAtCriteria", DateAdd(DateInterval.Day, (intNumber1 * -1), OptionsForm.dtpAsAt.Value))
                            CR_Command.Parameters.AddWithValue("@SQPeriod1", intNumber1)
                            CR_Command.Parameters.AddWithValue("@SQPeriod2", intNumber2)
                            CR_Command.Parameters.AddWithValue("@SQPeriod3", intNumber3)
                        End If
                    End If

                    ' The command text is the procedure name alone.
                    CR_Command.CommandText = strSQLCMD
                    ' StoredProcedure makes the text a procedure name, with the parameters bound
                    ' by name.
                    CR_Command.CommandType = CommandType.StoredProcedure
                    ' The account whose lines and consolidated children the procedure returns.
                    CR_Command.Parameters.AddWithValue("@SQCustID", lstItem.Text)
                    ' As-at date passed unchanged; @SQPaidIn below is derived from it.
                    CR_Command.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    ' @SQPaidIn is the as-at date moved back by nudDays, computed at the top. With
                    ' 7, it is one week before the as-at date.
                    CR_Command.Parameters.AddWithValue("@SQPaidIn", AsAt)
                    CR_Command.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Consolidated)
                    ' The same Reversing type that the ten-column queries pass under this name.
                    CR_Command.Parameters.AddWithValue("@SQintTransType", mEnums.PL_CustTransType.Reversing)

                    ' Attachment lists for this branch, filled from procedure rows rather than
                    ' from ageing done in code.
                    Dim strAttachmentRemainder As New List(Of String)
                    ' Delivery-proof numbers, filled alongside the attachment list when
                    ' chkAttachedPODs is ticked.
                    Dim strAttachmentPODRemainder As New List(Of String)
                    ' Columns read: 0 reference, 1 document, 2 date, 4 type, 5 compared with
                    ' status values, 6 ID, 7 amount, 9 sales name, 10 to 14 aging buckets, 15 used
                    ' only in the type test, 16 account and 17 description.
                    Using rdr2 As SqlClient.SqlDataReader = CR_Command.ExecuteReader

                        While rdr2.Read
                            ' One dataset row per procedure row, in the order the procedure
                            ' returns them.
                            Dim row As DataRow = dsCust.tblCustomerStat.Rows.Add
                            ' Account and description sit at columns 16 and 17 of the procedure
                            ' output.
                            row(0) = CType(rdr2(16), String)
                            row(1) = CType(rdr2(17), String)
                            ' Column 1 is the document number, which also feeds the prefix and
                            ' attachment rules below.
                            row(2) = CType(rdr2(0), String)
                            row(3) = CType(rdr2(1), String)
                            ' A NULL date in column 2 fails the cast and ends the run through the
                            ' outer Catch.
                            row(4) = CType(rdr2(2), Date)
                            ' A cleared type 1 line whose column 15 is zero gets 9999 as its type;
                            ' every other line keeps column 4. IIf evaluates all its arguments and
                            ' And does not short-circuit, so every cast here runs for every row.
                            row(5) = IIf(CType(rdr2(15), Integer) = 0 And CType(rdr2(4), Integer) = 1 And CType(rdr2(5), Integer) = mEnums.PL_CustStatusType.Cleared, 9999, CType(rdr2(4), Integer))
                            row(6) = CType(rdr2(5), Integer)
                            ' The ID column is cast to Long, so it has to hold a whole number.
                            row(7) = CType(rdr2(6), Long)
                            row(8) = CType(rdr2(7), Decimal) 'TotalDue
                            ' The procedure's per-line buckets in columns 10 to 14 are copied in
                            ' order to row columns 9 to 13.
                            row(9) = CType(rdr2(10), Decimal)
                            row(10) = CType(rdr2(11), Decimal)
                            row(11) = CType(rdr2(12), Decimal)
                            row(12) = CType(rdr2(13), Decimal)
                            row(13) = CType(rdr2(14), Decimal)
                            row(14) = CType(rdr2(9), String)
                            row(15) = lstItem.Text

                            ' In this branch the bucket totals are summed from the procedure's own
                            ' per-line columns 10 to 14. The brought-forward branch uses a
                            ' separate aging query instead. Here the totals can only include lines
                            ' the procedure returned.
                            If OptionsForm.chkAffectBalanceWithSOCR.Checked Then
                                tdecCurrent += CType(rdr2(10), Decimal)
                                tdecPeriod2 += CType(rdr2(11), Decimal)
                                tdecPeriod3 += CType(rdr2(12), Decimal)
                                tdecPeriod4 += CType(rdr2(13), Decimal)
                                tdecPeriod5 += CType(rdr2(14), Decimal)
                                ' The total due adds the line amount from column 7, not the bucket
                                ' values.
                                tdecTotalBalanceSumAll += CType(rdr2(7), Decimal)
                            Else
                                ' Same prefix rule for the procedure rows, tested on column 5. A
                                ' matching row prints, but adds nothing to any aging bucket or to
                                ' the total due.
                                If (CStr(rdr2(1)).StartsWith("SO") Or CStr(rdr2(1)).StartsWith("LB") Or CStr(rdr2(1)).StartsWith("CR")) And CType(rdr2(5), Integer) = 1 Then
                                    tdecCurrent += 0
                                    tdecPeriod2 += 0
                                    tdecPeriod3 += 0
                                    tdecPeriod4 += 0
                                    tdecPeriod5 += 0
                                    tdecTotalBalanceSumAll += 0
                                Else
                                    tdecCurrent += CType(rdr2(10), Decimal)
                                    tdecPeriod2 += CType(rdr2(11), Decimal)
                                    tdecPeriod3 += CType(rdr2(12), Decimal)
                                    tdecPeriod4 += CType(rdr2(13), Decimal)
                                    tdecPeriod5 += CType(rdr2(14), Decimal)
                                    tdecTotalBalanceSumAll += CType(rdr2(7), Decimal)
                                End If

                            End If

                            ' Attachment rule for this branch. Index 1 attaches every type 1 line
                            ' whose column 5 is 1. Index 2 attaches such a line only when the
                            ' overdue buckets 11 to 14 sum above zero, so an amount that sits only
                            ' in column 10 does not qualify.
                            If CType(rdr2(4), Integer) = 1 And CType(rdr2(5), Integer) = 1 Then
                                If OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then
                                    ' Index 1 attaches every such line, whatever its buckets hold.
                                    strAttachmentRemainder.Add(Convert.ToString(rdr2(1)))
                                    If OptionsForm.chkAttachedPODs.Checked Then
                                        strAttachmentPODRemainder.Add(Convert.ToString(rdr2(1)))
                                    End If
                                ElseIf (CType(rdr2(11), Decimal) + CType(rdr2(12), Decimal) + CType(rdr2(13), Decimal) + CType(rdr2(14), Decimal)) > 0 Then
                                    If OptionsForm.cboAttachInvoices.SelectedIndex = 2 Then
                                        strAttachmentRemainder.Add(Convert.ToString(rdr2(1)))
                                        If OptionsForm.chkAttachedPODs.Checked Then
                                            strAttachmentPODRemainder.Add(Convert.ToString(rdr2(1)))
                                        End If
                                    End If
                                End If
                            End If
                        End While
                        rdr2.Close()
                    End Using

                    ' As in the brought-forward branch: with no rows, the report is released and
                    ' the customer skipped. The error shows only for a single customer picked by
                    ' name.
                    If dsCust.tblCustomerStat.Rows.Count = 0 Then
                        Try
                            rptProd.Close()
                            rptProd.Dispose()
                            If OptionsForm.lvwNames.SelectedItems.Count = 1 And OptionsForm.optFilterByCustomer.Checked Then
                                Throw New NoDataFoundException("No Statement data matching criteria found for " & mSystemVariables.PL_NameCustomer & ": " & lstItem.Text & ".")
                            Else
                                Continue For
                            End If
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Continue For
                        End Try
                    End If

                    intSuccessfulStatements += 1

                    ' Column 5 here is the total of the procedure's amount column over the counted
                    ' rows.
                    Dim row1 As DataRow = dsCust.tblPeriodAmt.Rows.Add
                    row1(0) = tdecCurrent
                    row1(1) = tdecPeriod2
                    row1(2) = tdecPeriod3
                    row1(3) = tdecPeriod4
                    row1(4) = tdecPeriod5
                    row1(5) = tdecTotalBalanceSumAll

                    ' Same parameter names and values as in the brought-forward branch. The bucket
                    ' totals here come from the procedure rows.
                    rptProd.SetDataSource(dsCust)

                    Dim crParametercoName As New CrystalDecisions.Shared.ParameterValues
                    crParametercoName.AddValue(strCoName)
                    rptProd.ParameterFields("CoName").CurrentValues = crParametercoName

                    Dim crParameterAdd1 As New CrystalDecisions.Shared.ParameterValues
                    crParameterAdd1.AddValue(strCoAddress1)
                    rptProd.ParameterFields("CoAddress1").CurrentValues = crParameterAdd1

                    Dim crParameterAdd2 As New CrystalDecisions.Shared.ParameterValues
                    crParameterAdd2.AddValue(strCoAddress2)
                    rptProd.ParameterFields("CoAddress2").CurrentValues = crParameterAdd2

                    Dim crParameterCity As New CrystalDecisions.Shared.ParameterValues
                    crParameterCity.AddValue(strCoCity)
                    rptProd.ParameterFields("CoCity").CurrentValues = crParameterCity

                    Dim crParameterProv As New CrystalDecisions.Shared.ParameterValues
                    crParameterProv.AddValue(strCoProvince)
                    rptProd.ParameterFields("CoProvince").CurrentValues = crParameterProv

                    Dim crParameterPostal As New CrystalDecisions.Shared.ParameterValues
                    crParameterPostal.AddValue(strCoPostal)
                    rptProd.ParameterFields("CoPostal").CurrentValues = crParameterPostal

                    Dim crParameterPhone1 As New CrystalDecisions.Shared.ParameterValues
                    crParameterPhone1.AddValue(strCoPhone1)
                    rptProd.ParameterFields("CoPhone1").CurrentValues = crParameterPhone1

                    Dim crParameterPhone2 As New CrystalDecisions.Shared.ParameterValues
                    crParameterPhone2.AddValue(strCoPhone2)
                    rptProd.ParameterFields("CoPhone2").CurrentValues = crParameterPhone2

                    Dim crParameterFax As New CrystalDecisions.Shared.ParameterValues
                    crParameterFax.AddValue(strCoFax)
                    rptProd.ParameterFields("CoFax").CurrentValues = crParameterFax

                    Dim crParameterEmail As New CrystalDecisions.Shared.ParameterValues
                    crParameterEmail.AddValue(strCoEmail)
                    rptProd.ParameterFields("CoEmail").CurrentValues = crParameterEmail

                    Dim crParameterCK As New CrystalDecisions.Shared.ParameterValues
                    crParameterCK.AddValue(strCoCK)
                    rptProd.ParameterFields("CoCK").CurrentValues = crParameterCK

                    Dim crParameterVAT As New CrystalDecisions.Shared.ParameterValues
                    crParameterVAT.AddValue(strCoVAT)
                    rptProd.ParameterFields("CoVAT").CurrentValues = crParameterVAT

                    Dim crParameterasAt As New CrystalDecisions.Shared.ParameterValues
                    crParameterasAt.AddValue(OptionsForm.dtpAsAt.Value)
                    rptProd.ParameterFields("AsAt").CurrentValues = crParameterasAt

                    Dim crParameterP2 As New CrystalDecisions.Shared.ParameterValues
                    crParameterP2.AddValue(strPeriod2Name)
                    rptProd.ParameterFields("Period2Name").CurrentValues = crParameterP2

                    Dim crParameterP3 As New CrystalDecisions.Shared.ParameterValues
                    crParameterP3.AddValue(strPeriod3Name)
                    rptProd.ParameterFields("Period3Name").CurrentValues = crParameterP3

                    Dim crParameterP4 As New CrystalDecisions.Shared.ParameterValues
                    crParameterP4.AddValue(strPeriod4Name)
                    rptProd.ParameterFields("Period4Name").CurrentValues = crParameterP4

                    Dim crParameterP5 As New CrystalDecisions.Shared.ParameterValues
                    crParameterP5.AddValue(strPeriod5Name)
                    rptProd.ParameterFields("Period5Name").CurrentValues = crParameterP5

                    Dim crParameter1Amt As New CrystalDecisions.Shared.ParameterValues
                    crParameter1Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecCurrent, strCurrSymbol))
                    rptProd.ParameterFields("Period1Amt").CurrentValues = crParameter1Amt

                    Dim crParameter2Amt As New CrystalDecisions.Shared.ParameterValues
                    crParameter2Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecPeriod2, strCurrSymbol))
                    rptProd.ParameterFields("Period2Amt").CurrentValues = crParameter2Amt

                    Dim crParameter3Amt As New CrystalDecisions.Shared.ParameterValues
                    crParameter3Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecPeriod3, strCurrSymbol))
                    rptProd.ParameterFields("Period3Amt").CurrentValues = crParameter3Amt

                    Dim crParameter4Amt As New CrystalDecisions.Shared.ParameterValues
                    crParameter4Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecPeriod4, strCurrSymbol))
                    rptProd.ParameterFields("Period4Amt").CurrentValues = crParameter4Amt

                    Dim crParameter5Amt As New CrystalDecisions.Shared.ParameterValues
                    crParameter5Amt.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecPeriod5, strCurrSymbol))
                    rptProd.ParameterFields("Period5Amt").CurrentValues = crParameter5Amt

                    Dim crParameterTotalDue As New CrystalDecisions.Shared.ParameterValues
                    crParameterTotalDue.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(tdecTotalBalanceSumAll, strCurrSymbol))
                    rptProd.ParameterFields("TotalDue").CurrentValues = crParameterTotalDue

                    If Len(_clsFormsSets.PrinterST) > 0 Then
                        Try
                            rptProd.PrintOptions.PrinterName = _clsFormsSets.PrinterST
                        Catch e As Exception
                            rptProd.Close()
                            rptProd.Dispose()
                            Throw New InvalidPrinterException(_clsFormsSets.PrinterST)
                        End Try
                    End If

                    ' Preview keeps the report alive in the tab's Tag, as above.
                    If OptionsForm.optPreview.Checked Then
                        Dim tbpReport As New TabPage
                        tbpReport.Text = lstItem.Text
                        ' The tab keeps a reference to the report for as long as the tab exists.
                        tbpReport.Tag = rptProd
                        tcCrystal.TabPages.Add(tbpReport)

                        Dim crvReportViewer As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                        ' Viewer names follow intSuccessPreview, which both branches share.
                        crvReportViewer.Name = "cViewer" & intSuccessPreview.ToString
                        crvReportViewer.Dock = DockStyle.Fill
                        crvReportViewer.ShowGroupTreeButton = False
                        crvReportViewer.ShowParameterPanelButton = False
                        crvReportViewer.ShowRefreshButton = False
                        crvReportViewer.EnableDrillDown = False
                        crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
                        crvReportViewer.ShowLogo = False

                        For Each c As Control In crvReportViewer.Controls
                            If TypeOf c Is ToolStrip Then
                                c.BackColor = Color.FromArgb(207, 219, 224)
                            End If
                        Next
                        crvReportViewer.ReportSource = rptProd
                        tbpReport.Controls.Add(crvReportViewer)

                    ElseIf OptionsForm.optPrint.Checked Then
                        rptProd.PrintToPrinter(1, True, 0, 0)
                        rptProd.Close()
                        rptProd.Dispose()

                        ' Printed from this branch's own attachment list.
                        PrintOverdueInvoices(strAttachmentRemainder, lstItem.Text)

                    ElseIf OptionsForm.optPDF.Checked Then
                        Try
                            ' Same file naming and fallback as the brought-forward branch.
                            Dim saveFileName As String = strFolder & "\" & lstItem.SubItems(1).Text & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                            rptProd.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, saveFileName)

                            If mSystemVariables.PL_IsCustAttchEmailPassword Then
                                clExportReports.EncryptPDF(saveFileName, lstItem.Text, clExportReports.EnumPasswordType.Customer)
                            End If

                            rptProd.Close()
                            rptProd.Dispose()
                        Catch ex As Exception
                            Dim saveFileName As String = strFolder & "\" & lstItem.Text & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                            rptProd.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, saveFileName)

                            If mSystemVariables.PL_IsCustAttchEmailPassword Then
                                clExportReports.EncryptPDF(saveFileName, lstItem.Text, clExportReports.EnumPasswordType.Customer)
                            End If

                            rptProd.Close()
                            rptProd.Dispose()
                        End Try
                    Else
                        If OptionsForm.optCustDelMethod.Checked Then
                            ' Same delivery method mapping: 0 prints only, 1 emails, 2 prints and
                            ' emails, and anything else ends the run.
                            intDelMethod = CType(dsCust.tblCustomers.Rows(0).Item("intDelMethod"), Integer)
                            Select Case intDelMethod
                                Case 1

                                Case 0
                                    rptProd.PrintToPrinter(1, True, 0, 0)
                                    rptProd.Close()
                                    rptProd.Dispose()

                                    PrintOverdueInvoices(strAttachmentRemainder, lstItem.Text)
                                    GoTo statementDone
                                ' Case 2 here prints the statement and its overdue invoices, then
                                ' continues to the email code.
                                Case 2
                                    ' The statement is printed now, and its overdue invoices
                                    ' follow straight away, before any email.
                                    rptProd.PrintToPrinter(1, True, 0, 0)
                                    PrintOverdueInvoices(strAttachmentRemainder, lstItem.Text)
                                Case Else
                                    rptProd.Close()
                                    rptProd.Dispose()
                                    Throw New ArgumentException("Delivery Method " & intDelMethod & " is invalid.")
                            End Select
                        ElseIf Not OptionsForm.optEmail.Checked Then
                            GoTo statementDone
                        End If

                        '*************************************************************************************************
                        '************* EMAIL To BE ***********************************************************************
                        '*************************************************************************************************
20202:
                        ' A blank statement address falls back to printing, as in the
                        ' brought-forward branch.
                        Dim stlEmail As String = dsCust.tblCustomers.Rows(0).Item("strEmailStat").ToString
                        If Len(stlEmail.Trim) = 0 AndAlso OptionsForm.optCustDelMethod.Checked AndAlso intDelMethod = 2 Then
                            ' Already printed with its overdue invoices by the print-and-email delivery above.
                            rptProd.Close()
                            rptProd.Dispose()
                        ElseIf Len(stlEmail.Trim) = 0 Then
                            ' A blank address under any other route prints the statement and its
                            ' overdue invoices here.
                            rptProd.PrintToPrinter(1, True, 0, 0)
                            rptProd.Close()
                            rptProd.Dispose()
                            PrintOverdueInvoices(strAttachmentRemainder, lstItem.Text)
                        Else
                            Dim strFileName As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache) & "\Statement " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & " " & Format(Now, "yyyyMMddhhmmssff") & ".pdf"
                            rptProd.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strFileName)

                            If mSystemVariables.PL_IsCustAttchEmailPassword Then
                                clExportReports.EncryptPDF(strFileName, lstItem.Text, clExportReports.EnumPasswordType.Customer)
                            End If

                            ' Attachments come from this branch's own lists, built by the rule in
                            ' the read loop above.
                            Dim oAttachments As List(Of String) = EmailOverdueInvoices(strAttachmentRemainder, lstItem.Text)

                            ' Delivery-proof files from this branch's own list.
                            Dim oAttachmentsPODFiles As List(Of String) = PODOverdueInvoices(strAttachmentPODRemainder)
                            For Each item In oAttachmentsPODFiles
                                oAttachments.Add(item)
                            Next

                            ' The statement PDF is attached last.
                            oAttachments.Add(strFileName)
                            Try
                                ' A failed send only shows a message, and the loop continues.
                                _clsEmail.SendMail(stlEmail, "Statement from: " & mSysVariables.PL_CurrentCompanyName, _clsFormsSets.ReceivablesEmailST, "", oAttachments, OptionsForm.optNoPreview.Checked.ToString, False)
                            Catch
                                MessageBox.Show("An Email Issue was encountered whilst sending the following " & mSystemVariables.PL_NameCustomer & " Statement." & vbNewLine & mSystemVariables.PL_NameCustomer & " - " & lstItem.Text.ToString & vbNewLine & "Email - " & stlEmail, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                            rptProd.Close()
                            rptProd.Dispose()
                        End If
                        '*************************************************************************************************
                        '************* EMAIL or below ********************************************************************
                        '*************************************************************************************************
                    End If

statementDone:
                    ' Reached by every delivered statement in this branch.
                    intSuccessPreview += 1

                End If

            Next

            ' The loop finished without producing a statement. The throw goes to the outer Catch,
            ' which closes the form.
            If intSuccessfulStatements = 0 Then
                Throw New NoDataFoundException("No Statement data matching criteria found.")
            End If

        Catch ex As Exception
            ' Any error that reaches this Catch ends the run for all remaining customers and
            ' closes the form. Statements already printed, saved or emailed stay delivered.
            progdiaStatus.Hide()
            ' The form closes right after this dialog, so the tabs of a partly built preview run
            ' close with it.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.Close()
        Finally
            ' Errors while closing the connection are swallowed, so the progress dialog below
            ' still closes.
            Try
                ' The connection state converts to a Boolean, and Closed is 0, so any other state
                ' reads as True and the connection is closed.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try

            ' Also runs after a No at the confirmation and after early errors, so the progress
            ' dialog never stays open.
            progdiaStatus.Close()

            ' Print, PDF and email leave nothing to show, so the form closes. Preview keeps its
            ' tabs, and the customer delivery method path leaves the form open too.
            If OptionsForm.optPrint.Checked Or OptionsForm.optPDF.Checked Or OptionsForm.optEmail.Checked Then Me.Close()
        End Try

    End Sub

#End Region

End Class
End Namespace
