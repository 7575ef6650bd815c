' Builds one statement per customer for customers with a live payment plan, then previews, prints,
' exports or emails each one as a Crystal Reports document. The options form supplies the as-at
' date, the aging mode, the period lengths, the customer filter and the delivery choice. Customers
' come either from the selected list items or from a department query. For each customer the
' shared connection `cn` feeds a typed dataset, the plan helpers supply the period amounts, and
' the report template is filled through its named parameters. `GetPaymentPlan` must run before
' `paymentPlan` is read, and the `Finally` block closes the connection and the progress dialog on
' every exit.
Imports Palladium.Entities.DTOs
Imports NorreLio.Palladium.Common
Imports MimeKit
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustStatements
    Inherits Form

#Region "Methods"

#Region "HPCS Statements"

    ''' <summary>
    ''' Works in two phases. It first collects the customer list and the run-wide values (period
    ''' names and end dates, company details). It then loops over the customers, building and
    ''' delivering one report for each. Any exception not handled inside the loop reaches the outer
    ''' `Catch`, which ends the whole run and closes the form.
    ''' </summary>
    Public Sub RefreshFormHP()
        ' Without the options form there are no settings to read, so the method hands off to the
        ' redo button's handler and stops before touching the database.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        ' Resets the form-level counter at the start of each run; this method does not read it
        ' again.
        intCounter = 0
        ' Default folder under the user's roaming application data. Only the PDF branch uses
        ' `strPath`, and there it is replaced by the folder the user picks.
        Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Palladium\"
        ' PDF delivery needs a target folder before any work starts. Cancelling the dialog, or
        ' getting back an empty path, ends the method before a connection is opened.
        If OptionsForm.optPDF.Checked = True Then
            fbdFolders.Description = "Please select a location to store the PDF documents. Each " & PL_NameCustomer & " will have a separate PDF document created in this folder."
            If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                strPath = fbdFolders.SelectedPath
                If Len(strPath) = 0 Then Exit Sub
            Else
                Exit Sub
            End If
        End If
        ' Created outside the `Try` so the `Finally` block can always close it, even when the run
        ' fails early.
        Dim frmNew As New frmProgressDialog
        frmNew.Text = "Generating Statements..."
        Dim intprogCounter As Integer = 0
        ' Period lengths in days, such as 30, 60 and 90. They are used as day thresholds in the
        ' aging SQL and to derive the period labels and end dates below.
        Dim pPeriod1 As Integer = CInt(OptionsForm.nudPeriod1.Value)
        Dim pPeriod2 As Integer = CInt(OptionsForm.nudPeriod2.Value)
        Dim pPeriod3 As Integer = CInt(OptionsForm.nudPeriod3.Value)
        ' The labels stay empty only if an exception occurs before the branch below assigns them.
        ' Every branch sets all four.
        Dim strPeriod2Name As String = ""
        Dim strPeriod3Name As String = ""
        Dim strPeriod4Name As String = ""
        Dim strPeriod5Name As String = ""
        Try
            ' Opens the shared connection only when it is not already open. The `Finally` block
            ' closes it again, however the method exits.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The mailer is created once per run and used only on the email path.
            Dim objMailer As New clEmail
            Dim clTemp As New clFormsSets
            ' Path of the statement template. A fresh copy of it is loaded for each customer
            ' further down.
            Dim fPath As String = clTemp.HPCS

            frmNew.lblStatus.Text = "Generating Statements, Please Wait..."
            ' Lets the progress label repaint before the long-running queries block the UI thread.
            Application.DoEvents()

            ' Re-reads the same spinner values. The decimal `Value` is narrowed to `Integer` by
            ' implicit conversion.
            pPeriod1 = OptionsForm.nudPeriod1.Value
            pPeriod2 = OptionsForm.nudPeriod2.Value
            pPeriod3 = OptionsForm.nudPeriod3.Value

            ' Cut-off dates passed to `HPGetAmountDue` to get the plan amount due at each older
            ' boundary. Each date lies further back than the one before it.
            Dim firstPeriodEndDate As DateTime
            Dim secondPeriodEndDate As DateTime
            Dim thirdPeriodEndDate As DateTime
            Dim fourthPeriodEndDate As DateTime

            ' Calendar aging labels the columns with the names of the three previous months and
            ' sets each end date one month further back. Example: as-at 15 March gives "February",
            ' "January", "December" and "Older", with end dates 15 Feb, 15 Jan, 15 Dec and 15 Nov.
            ' `DateAdd` by month clamps to the month's last day, so 31 March minus one month gives
            ' the end of February.
            If OptionsForm.chkUseCalAge.Checked = True Then
                strPeriod2Name = Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM")
                firstPeriodEndDate = DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value)
                strPeriod3Name = Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM")
                secondPeriodEndDate = DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value)
                strPeriod4Name = Format(DateAdd(DateInterval.Month, -3, OptionsForm.dtpAsAt.Value), "MMMM")
                thirdPeriodEndDate = DateAdd(DateInterval.Month, -3, OptionsForm.dtpAsAt.Value)
                strPeriod5Name = "Older"
                fourthPeriodEndDate = DateAdd(DateInterval.Month, -4, OptionsForm.dtpAsAt.Value)
            ElseIf OptionsForm.optShowDoc.Checked = True Then
                strPeriod2Name = pPeriod1 & " Days"
                firstPeriodEndDate = DateAdd(DateInterval.Day, (pPeriod1 * -1), OptionsForm.dtpAsAt.Value)
                strPeriod3Name = pPeriod2 & " Days"
                secondPeriodEndDate = DateAdd(DateInterval.Day, (pPeriod2 * -1), OptionsForm.dtpAsAt.Value)
                strPeriod4Name = pPeriod3 & " Days"
                thirdPeriodEndDate = DateAdd(DateInterval.Day, (pPeriod3 * -1), OptionsForm.dtpAsAt.Value)
                strPeriod5Name = pPeriod3 + (pPeriod3 - pPeriod2) & " Days +"
                fourthPeriodEndDate = DateAdd(DateInterval.Day, ((pPeriod3 + (pPeriod3 - pPeriod2)) * -1), OptionsForm.dtpAsAt.Value)
            Else
                ' Due-date mode labels ranges of days overdue. With 30, 60 and 90 these are "1 -
                ' 30 Over", "31 - 60 Over", "61 - 90 Over" and "91+ Over". Because `+` binds
                ' tighter than `&`, `pPeriod1 + 1` is added as a number before it is joined to the
                ' text.
                strPeriod2Name = "1 - " & pPeriod1 & " Over"
                firstPeriodEndDate = DateAdd(DateInterval.Day, (pPeriod1 * -1), OptionsForm.dtpAsAt.Value)
                strPeriod3Name = pPeriod1 + 1 & " - " & pPeriod2 & " Over"
                secondPeriodEndDate = DateAdd(DateInterval.Day, (pPeriod2 * -1), OptionsForm.dtpAsAt.Value)
                strPeriod4Name = pPeriod2 + 1 & " - " & pPeriod3 & " Over"
                thirdPeriodEndDate = DateAdd(DateInterval.Day, (pPeriod3 * -1), OptionsForm.dtpAsAt.Value)
                strPeriod5Name = pPeriod3 + 1 & "+ Over"
                ' In due-date mode the fourth end date counts back from the as-at date. With
                ' periods 30, 60 and 90 it is 90 + (90 - 60) = 120 days before the as-at date.
                fourthPeriodEndDate = DateAdd(DateInterval.Day, ((pPeriod3 + (pPeriod3 - pPeriod2)) * -1), OptionsForm.dtpAsAt.Value)
            End If


            ' Company details read once per run and passed to every customer's report as
            ' parameters.
            Dim strCoName As String
            Dim strCoAdd1 As String
            Dim strCoAdd2 As String
            Dim strCoCity As String
            Dim strCoProv As String
            Dim strCoPost As String
            Dim strCoPhone1 As String
            Dim strCoPhone2 As String
            Dim strCoFax As String
            Dim strCoEmail As String
            Dim strCoCK As String
            Dim strCoVAT As String

            ' `SELECT *` is read by column position, so these indexes depend on the table's column
            ' order; column 6 is skipped. Only the first row is read. On an empty table `Read`
            ' returns False and the first indexed read throws, which ends the run through the
            ' outer `Catch`. A NULL in any of these columns also throws when it is cast to
            ' `String`.
            Dim SQCommandCo As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
            SQCommandCo.CommandTimeout = PL_ReportTimeout
            Using SQRead As SqlClient.SqlDataReader = SQCommandCo.ExecuteReader
                SQRead.Read()
                strCoName = SQRead(0)
                strCoAdd1 = SQRead(1)
                strCoAdd2 = SQRead(2)
                strCoCity = SQRead(3)
                strCoProv = SQRead(4)
                strCoPost = SQRead(5)
                strCoPhone1 = SQRead(7)
                strCoPhone2 = SQRead(8)
                strCoFax = SQRead(9)
                strCoEmail = SQRead(10)
                strCoCK = SQRead(11)
                strCoVAT = SQRead(12)
                SQRead.Close()
            End Using

            ' The customers to process, held as list-view items. `Text` is the customer name, used
            ' as the key in every later query. `SubItems(1)` is the description, used in PDF file
            ' names.
            Dim colCust As New List(Of Windows.Forms.ListViewItem)
            If OptionsForm.optFilterByCustomer.Checked = True Then
                ' When filtering by customer, the selected items are used as they are, with no
                ' balance or status check.
                For Each lvwItem As Windows.Forms.ListViewItem In OptionsForm.lvwNames.SelectedItems
                    colCust.Add(lvwItem)
                Next
            ElseIf OptionsForm.optFilterByDept.Checked = True Then
                Dim strSQL As String = String.Empty
                Dim SQCommand2 As New SqlClient.SqlCommand
                ' The department query text is built only when `optHP` is checked. The clauses
                ' after this block are appended to `strSQL` either way.
                If OptionsForm.optHP.Checked = True Then
                    If OptionsForm.optOmitZero.Checked = True Then
                        ' The balance expression sums non-reversed detail amounts dated up to the
                        ' as-at date. It takes the foreign amount when `bitIsForeign` is set. A
                        ' consolidated parent's balance also includes its child customers'
                        ' transactions. This variant keeps only customers whose balance is not
                        ' zero.
                        strSQL = "SELECT strCustName, strCustDesc, strCurrency, " & _
                            "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END,0)) AS decAmount FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE (tblCustTrans.strCustName = tblCustomers.strCustName OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) AND (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQFinish)),0) " & _
                            "FROM tblCustomers WHERE " & _
                            "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END,0)) AS decAmount FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE (tblCustTrans.strCustName = tblCustomers.strCustName OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) AND (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQFinish)),0) <> 0 AND (ISNULL(tblCustomers.intDept, 0) IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                    ElseIf OptionsForm.optOmitLesser.Checked = True Then
                        ' Same balance expression; this variant keeps only customers whose balance
                        ' is strictly greater than the threshold. With a threshold of 100, a
                        ' balance of exactly 100 is left out.
                        strSQL = "SELECT strCustName, strCustDesc, strCurrency, " & _
                            "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END,0)) AS decAmount FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE (tblCustTrans.strCustName = tblCustomers.strCustName OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) AND (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQFinish)),0) " & _
                            "FROM tblCustomers " & _
                            "WHERE ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END,0)) AS decAmount FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE (tblCustTrans.strCustName = tblCustomers.strCustName OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) AND (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQFinish)),0) > @SQBalance AND (ISNULL(tblCustomers.intDept, 0) IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                        ' The threshold comes from the omit-less spinner and is bound only for
                        ' this variant.
                        SQCommand2.Parameters.AddWithValue("@SQBalance", OptionsForm.nudOmitLess.Value)
                    Else
                        ' No balance filter here, but the balance is still returned as column 3
                        ' for the list item built below.
                        strSQL = "SELECT strCustName, strCustDesc, strCurrency, " & _
                            "ISNULL((SELECT SUM(ISNULL(CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END,0)) AS decAmount FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE (tblCustTrans.strCustName = tblCustomers.strCustName OR tblCustTrans.strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 WHERE CUST2.strCustName = tblCustomers.strCustName AND CUST2.intNAPrintMethod = @SQConsolidated))) AND (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQFinish)),0) " & _
                            "FROM tblCustomers " & _
                            "WHERE (ISNULL(tblCustomers.intDept, 0) IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                    End If
                End If
                ' Any term other than the first list entry restricts the query to customers whose
                ' `strTerm` equals the combo's text.
                If OptionsForm.cboTerms.SelectedIndex > 0 Then
                    strSQL &= " AND (tblCustomers.strTerm = @SQstrTerm)"
                    SQCommand2.Parameters.AddWithValue("@SQstrTerm", OptionsForm.cboTerms.Text)
                End If
                ' Inactive customers are left out unless the user asks to include them.
                If OptionsForm.chkInactive.Checked = False Then
                    strSQL &= " AND bitInactive = 0"
                End If
                ' Outside `blnBPToolsMode`, category security applies. A category with no rows in
                ' `tblCustomerCatSec` is open to everyone. A category that has rows is available
                ' only when one of them names the current user.
                If MainForm.blnBPToolsMode = False Then
                    strSQL += " AND strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                    SQCommand2.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                ' Children of a consolidated parent are excluded, because the parent's balance and
                ' transaction subqueries already include them. Without this, their transactions
                ' would appear on two statements.
                strSQL &= " AND strParentCust NOT IN (SELECT strCustName FROM tblCustomers WHERE intNAPrintMethod = @SQConsolidated) ORDER BY strCustName"
                Dim colSQLValue As New List(Of String)
                For Each item As Windows.Forms.ListViewItem In OptionsForm.lvwNames.SelectedItems
                    colSQLValue.Add(item.Text)
                Next
                ' Example: departments 1, 4 and 7 selected give the single parameter value
                ' "1,4,7".
                SQCommand2.Parameters.AddWithValue("@SQCriteria", String.Join(",", colSQLValue.ToArray))

                SQCommand2.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpAsAt.Value)
                ' The consolidated print-method value is compared in both the balance subquery and
                ' the child-exclusion clause.
                SQCommand2.Parameters.AddWithValue("@SQConsolidated", Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_NationalAccounts.Consolidated)
                SQCommand2.CommandText = strSQL
                SQCommand2.Connection = cn
                Using SQReader2 As SqlClient.SqlDataReader = SQCommand2.ExecuteReader()
                    While SQReader2.Read()
                        ' Builds an item shaped like the selection list. Text is the name, then
                        ' the description, then the balance formatted in the customer's currency
                        ' (column 2), then the raw balance.
                        Dim item As New Windows.Forms.ListViewItem(CStr(SQReader2(0)))
                        item.SubItems.Add(CStr(SQReader2(1)))
                        item.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(SQReader2(3)), CStr(SQReader2(2))))
                        item.SubItems.Add(CStr(CDec(SQReader2(3))))
                        colCust.Add(item)
                    End While
                    SQReader2.Close()
                End Using
                ' An empty result is reported only when exactly one department was selected. The
                ' exception is thrown and caught on the spot so the message is shown, the redo
                ' handler runs and the method returns. With several departments and no match, the
                ' loop runs zero times and the check after it throws instead.
                If CBool(colCust.Count = 0) Then
                    Try
                        If OptionsForm.lvwNames.SelectedItems.Count = 1 Then
                            Throw New Settings.NoDataFoundException("No Statement data matching the criteria")
                        End If
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        Me.btnRedo.PerformClick()
                        Exit Sub
                    End Try
                End If
            End If

            ' Preview creates a tab and a viewer for every customer, so a preview run is capped at
            ' 75 customers. Above that the user is sent back to pick another delivery method.
            If colCust.Count > 75 Then
                If OptionsForm.optPreview.Checked = True Then
                    Dim msgBoxBody As String = "The Maximum Default Number Allowed (75) for Previewing Reports will be Exceeded ({0}). Please Select another Delivery Method and Continue."
                    Dim txtMsgBoxNo As Integer = colCust.Count
                    MessageBox.Show(String.Format(msgBoxBody, txtMsgBoxNo.ToString), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.btnRedo.PerformClick()
                    Exit Sub
                End If
            End If

            ' One progress step per customer, including customers later skipped for having no plan
            ' or no rows.
            frmNew.proStatusBar.Maximum = colCust.Count
            frmNew.Show()

            ' A run over more than one customer asks for confirmation first. Answering No exits
            ' through `Finally`, which also closes the form for print, PDF and email delivery.
            If colCust.Count > 1 Then
                If MessageBox.Show(colCust.Count & " " & PL_NameCustomer & " Statements Will Be Generated." & vbCrLf & vbCrLf & _
                               "Function Cannot Be Terminated." & vbCrLf & vbCrLf & _
                               "" & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            ' `viewerCounter` gives each preview viewer a distinct name. `statementCount` counts
            ' customers that produced at least one statement row and decides whether the run
            ' reports "no data" at the end.
            Dim viewerCounter As Integer = 0
            Dim statementCount As Integer = 0
            ' One full statement cycle per customer: find the plan, load the data, compute the
            ' period amounts, set the parameters, deliver.
            For Each lvwSelected As System.Windows.Forms.ListViewItem In colCust
                intprogCounter += 1
                frmNew.proStatusBar.Value = intprogCounter
                frmNew.lblStatus.Text = "Generating Statement " & intprogCounter & " of " & colCust.Count & ". Please Wait..."
                Application.DoEvents()
                ' Looks up the document that carries a live payment plan, matching the customer
                ' through either an invoice or an order. `ExecuteScalar` returns only the first
                ' row's value, so a customer with several live plans gets just one of them.
                Dim SQCommand2 As New SqlClient.SqlCommand("SELECT tblPaymentPlan.strInvDocId " & _
                        " FROM tblPaymentPlan " & _
                        "Left JOIN tblInvoiceDoc  ON tblPaymentPlan.strInvDocId = tblInvoiceDoc.strInvDocID " & _
                        " Left JOIN tblOrderDoc ON tblPaymentPlan.strInvDocId=tblOrderDoc.strOrdDocID " & _
                        "WHERE bitPmntContractAlive = 1 AND( tblInvoiceDoc.strCustName = @SQstrCustName or tblOrderDoc.strCustName = @SQstrCustName)", cn)
                SQCommand2.Parameters.AddWithValue("@SQstrCustName", lvwSelected.Text)
                Dim getDocId = SQCommand2.ExecuteScalar
                Dim outOfdatedPlanAmountDue As Decimal = 0.00
                ' All statement work sits inside this check. A customer with no live plan produces
                ' no report, does not add to `statementCount` and does not advance
                ' `viewerCounter`.
                If Not String.IsNullOrEmpty(getDocId) Then
                    ' Loads the plan into the shared `paymentPlan` field. Its
                    ' `firstInstallmentDate` is read two lines down, so this call must come first.
                    GetPaymentPlan(getDocId)
                    ' The plan amount due at the as-at date. It feeds the current-period amount,
                    ' the `TotalAmountDueHP` parameter and the balance override on the plan
                    ' document's row.
                    outOfdatedPlanAmountDue = HPGetAmountDue(getDocId, lvwSelected.Text, OptionsForm.dtpAsAt.Value)
                    ' The due date shown is the first installment date moved forward by the number
                    ' of months `nAccountingPeriod` returns, minus one day. For example, a first
                    ' installment on 10 Jan and a result of 3 give 10 Apr, then 9 Apr.
                    Dim dueDateNumberOfTheMonth As Integer = nAccountingPeriod(paymentPlan.firstInstallmentDate, OptionsForm.dtpAsAt.Value)
                    Dim planDueDate As DateTime = DateAdd(DateInterval.Month, dueDateNumberOfTheMonth, paymentPlan.firstInstallmentDate)
                    planDueDate = DateAdd(DateInterval.Day, -1, planDueDate)
                    ' A fresh dataset and report object for each customer keep rows and parameters
                    ' from leaking into the next customer's statement.
                    Dim crReport As New dsCustStatements
                    Dim crCompRpt As New ReportDocument
                    ' `OpenReportByTempCopy` makes the report engine work on a temporary copy of
                    ' the template file rather than the file itself.
                    crCompRpt.Load(fPath, OpenReportMethod.OpenReportByTempCopy)
                    Dim SQCommandCust As New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", cn)
                    SQCommandCust.CommandTimeout = PL_ReportTimeout
                    ' Binding the customer name as `NVarChar` keeps comparisons on this column in
                    ' Unicode.
                    SQCommandCust.Parameters.AddWithValue("@SQCustName", lvwSelected.Text).SqlDbType = SqlDbType.NVarChar
                    Dim daCust As New SqlClient.SqlDataAdapter(SQCommandCust)
                    ' The customer row loaded here is read later by position 0 for the delivery
                    ' method and the statement email address.
                    daCust.Fill(crReport, "tblCustomers")
                    ' Returns the stored logo together with the display-logo setting as a column,
                    ' so the template can decide whether to show it.
                    Dim SQCommandImg As New SqlClient.SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)
                    SQCommandImg.CommandTimeout = PL_ReportTimeout
                    SQCommandImg.Parameters.AddWithValue("@SQbitDisplayLogo", Settings.mSysVariables.PL_LogoARCustomerStatements)
                    Dim daImg As New SqlClient.SqlDataAdapter(SQCommandImg)
                    daImg.Fill(crReport, "tblCompany")
                    ' Each logo is redrawn at 120 by 120 through `ImageHelper`. Any failure while
                    ' decoding or converting is swallowed, leaving the row as filled, and the
                    ' statement carries on.
                    Try
                        For Each row As DataRow In crReport.tblCompany
                            If Not IsDBNull(row("imgLogo")) Then
                                Using memoryStream As System.IO.MemoryStream = New System.IO.MemoryStream(CType(row("imgLogo"), Byte()))
                                    Using bmpLogo As New Bitmap(memoryStream)
                                        Dim treeViewImg As Object = bmpLogo
                                        row("imgLogo") = ImageHelper.ConvertImage(treeViewImg, 120, 120, 100, "")
                                    End Using
                                End Using
                            End If
                        Next
                    Catch
                    End Try
                    ' The customer's currency code, used to format every period amount and the
                    ' total on the report.
                    Dim SQCommandCustCurr As New SqlClient.SqlCommand("SELECT strCurrency FROM tblCustomers WHERE strCustName = @SQCustName", cn) With {.CommandTimeout = PL_ReportTimeout}
                    SQCommandCustCurr.Parameters.AddWithValue("@SQCustName", lvwSelected.Text).SqlDbType = SqlDbType.NVarChar
                    Dim strCustCurr As String = SQCommandCustCurr.ExecuteScalar
                    Dim SQCommand As New SqlClient.SqlCommand
                    SQCommand.CommandTimeout = PL_ReportTimeout
                    SQCommand.Connection = cn
                    Dim decTotalBalance As Decimal = 0.0
                    Dim strSQL As String = String.Empty

                    ' Four query variants: calendar aging or day aging, each by due date or by
                    ' document date. All return the same column order except that columns 2 and 3
                    ' swap between the due-date and document-date forms.
                    If OptionsForm.chkUseCalAge.Checked = False Then
                        If OptionsForm.optShowDoc.Checked = False Then
                            ' Due-date day aging buckets each amount by days since the due date as
                            ' of the as-at date. Below 0 is current, [0, P1) period 2, [P1, P2)
                            ' period 3, [P2, P3) period 4, and P3 or more period 5. With 30, 60
                            ' and 90, a due date 45 days before the as-at date lands in period 3.
                            ' Column 2 is the due date here.
                            strSQL = "SELECT CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber, " & _
                                "CASE WHEN ISNULL(MASTERTABLE.strInvDocID, '') = '' " & _
                                "THEN ISNULL(tblCustPay.strSource, '') " & _
                                "ELSE CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END " & _
                                "END, " & _
                                "MASTERTABLE.dteDueDate, " & _
                                "tblCustTransDT.dteJournalDate, " & _
                                "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END, " & _
                                "MASTERTABLE.dteJournalDate," & vbTab & _
                                "ISNULL((SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID),'') AS Expr2, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteDueDate, @SQAsAt) < 0 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decCurrent, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteDueDate, @SQAsAt) >= 0 AND DATEDIFF(DAY, MASTERTABLE.dteDueDate, @SQAsAt) < @SQPeriod1 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod2, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteDueDate, @SQAsAt) >= @SQPeriod1 AND DATEDIFF(DAY, MASTERTABLE.dteDueDate, @SQAsAt) < @SQPeriod2 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod3, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteDueDate, @SQAsAt) >= @SQPeriod2 AND DATEDIFF(DAY, MASTERTABLE.dteDueDate, @SQAsAt) < @SQPeriod3 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod4, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteDueDate, @SQAsAt) >= @SQPeriod3 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod5, " & _
                                "ISNULL(tblCustPay.lngJourID, 0), " & _
                                "MASTERTABLE.strCustName, " & _
                                "tblCustomers.strCustDesc " & _
                                "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID "

                            ' Includes the customer's own transactions and, when it is a
                            ' consolidated parent, those of its child customers.
                            strSQL &= " WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustID AND intNAPrintMethod = @SQConsolidated)))"
                            ' Drops transactions whose non-reversed details net to zero in both
                            ' home and foreign amounts, so fully settled items do not appear. Rows
                            ' come sorted by detail type, then journal date.
                            strSQL &= " AND (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0)) " & _
                                "ORDER BY tblCustTransDT.intTransType, tblCustTransDT.dteJournalDate"
                        Else
                            ' Document-date day aging measures days from the master journal date
                            ' to `@SQAsAtCriteria`, not to the as-at date. Column 2 is the journal
                            ' date here, so the report's date column shows it. Example: as-at 31
                            ' Mar with P1 = 30 gives a criteria date of 1 Mar. An item dated 15
                            ' Feb is then 14 days old and lands in period 2.
                            strSQL = "SELECT CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber, " & _
                                "CASE WHEN ISNULL(MASTERTABLE.strInvDocID, '') = '' " & _
                                "THEN ISNULL(tblCustPay.strSource, '') " & _
                                "ELSE CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END " & _
                                "END, tblCustTransDT.dteJournalDate, MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END, " & _
                                "MASTERTABLE.dteJournalDate," & vbTab & _
                                "ISNULL((SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID),'') AS Expr2, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteJournalDate, @SQAsAtCriteria) < 0 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decCurrent, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteJournalDate, @SQAsAtCriteria) >= 0 AND DATEDIFF(DAY, MASTERTABLE.dteJournalDate, @SQAsAtCriteria) < @SQPeriod1 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod2, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteJournalDate, @SQAsAtCriteria) >= @SQPeriod1 AND DATEDIFF(DAY, MASTERTABLE.dteJournalDate, @SQAsAtCriteria) < @SQPeriod2 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod3, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteJournalDate, @SQAsAtCriteria) >= @SQPeriod2 AND DATEDIFF(DAY, MASTERTABLE.dteJournalDate, @SQAsAtCriteria) < @SQPeriod3 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod4, " & _
                                "ISNULL(CASE WHEN DATEDIFF(DAY, MASTERTABLE.dteJournalDate, @SQAsAtCriteria) >= @SQPeriod3 THEN CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod5, " & _
                                "ISNULL(tblCustPay.lngJourID, 0), " & _
                                "tblCustomers.strCustName, " & _
                                "tblCustomers.strCustDesc " & _
                                "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID "

                            strSQL &= " WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustID AND intNAPrintMethod = @SQConsolidated)))"
                            strSQL &= " AND (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0)) " & _
                                "ORDER BY tblCustTransDT.intTransType, tblCustTransDT.dteJournalDate"
                            ' The criteria date is the as-at date minus the first period length
                            ' and is bound only for this variant.
                            SQCommand.Parameters.AddWithValue("@SQAsAtCriteria", DateAdd(DateInterval.Day, (pPeriod1 * -1), OptionsForm.dtpAsAt.Value))
                        End If

                        ' Only the two day-aging variants use the period thresholds; the calendar
                        ' variants never reference them.
                        SQCommand.Parameters.AddWithValue("@SQPeriod1", pPeriod1)
                        SQCommand.Parameters.AddWithValue("@SQPeriod2", pPeriod2)
                        SQCommand.Parameters.AddWithValue("@SQPeriod3", pPeriod3)
                    Else
                        If OptionsForm.optShowDoc.Checked = False Then
                            ' Calendar due-date aging counts month boundaries from the as-at date
                            ' to the due date. Zero or more is current, -1 is period 2, -2 period
                            ' 3, -3 period 4, and -4 or less period 5. Example: as-at 15 Mar and
                            ' due 28 Feb gives -1, so period 2. The bucket columns pick home or
                            ' foreign amounts by the master row's `bitIsForeign` flag.
                            strSQL = "SELECT CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber, " & _
                                "CASE WHEN ISNULL(MASTERTABLE.strInvDocID, '') = '' " & _
                                "THEN ISNULL(tblCustPay.strSource, '') " & _
                                "ELSE CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END " & _
                                "END, " & _
                                "MASTERTABLE.dteDueDate, " & _
                                "tblCustTransDT.dteJournalDate, " & _
                                "MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END, " & _
                                "MASTERTABLE.dteJournalDate," & vbTab & _
                                "ISNULL((SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID),'') AS Expr2, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteDueDate) >= 0 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decCurrent, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteDueDate) = -1 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod2, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteDueDate) = -2 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod3, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteDueDate) = -3 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod4, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteDueDate) <= -4 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod5, " & _
                                "ISNULL(tblCustPay.lngJourID, 0), " & _
                                "MASTERTABLE.strCustName, " & _
                                "tblCustomers.strCustDesc " & _
                                "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID "

                            strSQL &= " WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustID AND intNAPrintMethod = @SQConsolidated)))"
                            strSQL &= " AND (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0)) " & _
                                "ORDER BY tblCustTransDT.intTransType, tblCustTransDT.dteJournalDate"
                        Else
                            ' Calendar document-date aging uses the same month-boundary rules
                            ' against the master journal date. Column 2 is the detail journal
                            ' date.
                            strSQL = "SELECT CASE WHEN ISNULL(tblCustTransDT.lngCustPayID,0) = 0 THEN MASTERTABLE.strInvDepNumber ELSE ISNULL(tblCustPay.strComment,'') END AS strInvDepNumber, " & _
                                "CASE WHEN ISNULL(MASTERTABLE.strInvDocID, '') = '' " & _
                                "THEN ISNULL(tblCustPay.strSource, '') " & _
                                "ELSE CASE WHEN MASTERTABLE.intTransType = @SQintTransType THEN ISNULL(MASTERTABLE.strJEDocID, '') ELSE ISNULL(MASTERTABLE.strInvDocID, '') END " & _
                                "END, tblCustTransDT.dteJournalDate, MASTERTABLE.dteDueDate, MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, CASE tblCustTransDT.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END, " & _
                                "MASTERTABLE.dteJournalDate," & vbTab & _
                                "ISNULL((SELECT tblInvoiceDoc.strSalesName FROM tblInvoiceDoc WHERE tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID),'') AS Expr2, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteJournalDate) >= 0 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decCurrent, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteJournalDate) = -1 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod2, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteJournalDate) = -2 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod3, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteJournalDate) = -3 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod4, " & _
                                "ISNULL(CASE WHEN DATEDIFF(MONTH, @SQAsAt, MASTERTABLE.dteJournalDate) <= -4 THEN CASE MASTERTABLE.bitIsForeign WHEN 0 THEN tblCustTransDT.decAmount ELSE tblCustTransDT.decAmountF END ELSE 0 END,0) AS decPeriod5, " & _
                                "ISNULL(tblCustPay.lngJourID, 0), " & _
                                "MASTERTABLE.strCustName, " & _
                                "tblCustomers.strCustDesc " & _
                                "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName LEFT JOIN " & _
                                "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID "

                            strSQL &= " WHERE (MASTERTABLE.strCustName = @SQCustID OR MASTERTABLE.strCustName IN (SELECT strCustName FROM tblCustomers WHERE strParentCust = (SELECT strCustName FROM tblCustomers WHERE strCustName = @SQCustID AND intNAPrintMethod = @SQConsolidated)))"
                            strSQL &= " AND (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0)) " & _
                                "ORDER BY tblCustTransDT.intTransType, tblCustTransDT.dteJournalDate"
                        End If
                    End If
                    SQCommand.CommandText = strSQL
                    ' Parameters common to all four variants are bound after the text is chosen.
                    ' `AddWithValue` matches them by name, so binding order does not matter.
                    SQCommand.Parameters.AddWithValue("@SQCustID", lvwSelected.Text).SqlDbType = SqlDbType.NVarChar
                    SQCommand.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    SQCommand.Parameters.AddWithValue("@SQConsolidated", Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_NationalAccounts.Consolidated)
                    ' For customer invoices the document column shows `strJEDocID`; for other
                    ' types it shows `strInvDocID`. When there is no invoice document at all, the
                    ' payment source is shown instead.
                    SQCommand.Parameters.AddWithValue("@SQintTransType", Global.NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.CustInvoice)
                    ' Distinct document IDs of invoice rows, collected only when the
                    ' attach-invoices combo is on its second entry. They are later printed or
                    ' emailed alongside the statement.
                    Dim attachedFiles As New List(Of String)
                    Using SQRead As SqlClient.SqlDataReader = SQCommand.ExecuteReader()
                        While SQRead.Read
                            ' Copies each row into `tblCustomerStat` by position. 0–1 hold the
                            ' transaction's customer name and description. 2–3 hold the reference
                            ' and document. 4 holds the date from column 2. 5–7 hold the types and
                            ' transaction ID, 8 the amount, 9–13 the five SQL buckets and 14 the
                            ' salesperson. 15 holds the selected customer, so child rows stay tied
                            ' to the parent statement.
                            Dim tblRow As DataRow = crReport.tblCustomerStat.Rows.Add()
                            tblRow(0) = CStr(SQRead(16))
                            tblRow(1) = CStr(SQRead(17))
                            tblRow(2) = CStr(SQRead(0))
                            tblRow(3) = CStr(SQRead(1))
                            tblRow(4) = CDate(SQRead(2))
                            ' A master type-1 row whose detail type is 2 and which has no payment
                            ' journal (`lngJourID` of 0) is stored with type 9999 instead of 1.
                            ' This sets it apart from other type-1 rows in the report data.
                            tblRow(5) = IIf(CInt(SQRead(15)) = 0 And CInt(SQRead(4)) = 1 And CInt(SQRead(5)) = 2, 9999, CInt(SQRead(4)))
                            tblRow(6) = CInt(SQRead(5))
                            tblRow(7) = CLng(SQRead(6))
                            tblRow(8) = CDec(SQRead(7))
                            tblRow(9) = CDec(SQRead(10))
                            tblRow(10) = CDec(SQRead(11))
                            tblRow(11) = CDec(SQRead(12))
                            tblRow(12) = CDec(SQRead(13))
                            tblRow(13) = CDec(SQRead(14))
                            tblRow(14) = CStr(SQRead(9))
                            tblRow(15) = lvwSelected.Text 'Customer ID
                            ' Only master type-1 rows add their document ID, and `Contains` stops
                            ' an invoice with several detail lines from being attached twice.
                            If CInt(SQRead(4)) = 1 And OptionsForm.cboAttachInvoices.SelectedIndex = 1 Then
                                If Not attachedFiles.Contains(Convert.ToString(SQRead(1))) Then attachedFiles.Add(Convert.ToString(SQRead(1)))
                            End If
                            ' The total balance is the plain sum of every returned amount,
                            ' independent of which bucket each falls into.
                            decTotalBalance += CDec(SQRead(7))
                            ' On the plan document's own type-1/type-1 row with a non-negative
                            ' amount, column 16 gets the plan amount due, so the report shows that
                            ' figure as the balance.
                            If CInt(SQRead(4)) = 1 And CInt(SQRead(5)) = 1 And CDec(SQRead(7)) >= 0 And tblRow(3) = getDocId Then
                                tblRow(16) = outOfdatedPlanAmountDue 'in case there is a plan, then this should be the amount displayed in Balance int he statement
                            End If
                        End While
                        SQRead.Close()
                    End Using
                    ' A customer with no rows closes its report and moves on. A message appears
                    ' only for a single customer chosen directly. With several customers, empty
                    ' ones are skipped silently and do not count toward `statementCount`.
                    If crReport.tblCustomerStat.Rows.Count = 0 Then
                        Try
                            crCompRpt.Close()
                            crCompRpt.Dispose()
                            If OptionsForm.lvwNames.SelectedItems.Count = 1 And OptionsForm.optFilterByCustomer.Checked = True Then
                                Throw New Settings.NoDataFoundException("No Statement data matching criteria found for " & Global.NorreLio.PalladiumEnterprise.mSystemVariables.PL_NameCustomer & ": " & lvwSelected.Text & ".")
                            End If
                            Continue For
                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                            Continue For
                        End Try
                    Else
                        statementCount += 1
                    End If
                    ' The summary row comes from plan amounts, not from the SQL buckets. Columns 0
                    ' and 1 both get the as-at amount due, and columns 2 to 5 get the amount due
                    ' at each older end date.
                    Dim tblRow1 As DataRow = crReport.tblPeriodAmt.Rows.Add()
                    Dim outPeriod0 As Decimal = 0.00
                    Dim outPeriod1 As Decimal = 0.00
                    Dim outPeriod2 As Decimal = 0.00
                    Dim outPeriod3 As Decimal = 0.00
                    Dim outPeriod4 As Decimal = 0.00
                    ' `getDocId` is already known to be non-empty at this point, so the four plan
                    ' lookups run for every customer that reaches here.
                    If Not String.IsNullOrEmpty(getDocId) Then
                        outPeriod4 = HPGetAmountDue(getDocId, lvwSelected.Text, fourthPeriodEndDate)
                        outPeriod3 = HPGetAmountDue(getDocId, lvwSelected.Text, thirdPeriodEndDate)
                        outPeriod2 = HPGetAmountDue(getDocId, lvwSelected.Text, secondPeriodEndDate)
                        outPeriod1 = HPGetAmountDue(getDocId, lvwSelected.Text, firstPeriodEndDate)
                        outPeriod0 = outOfdatedPlanAmountDue
                    End If
                    tblRow1(0) = outPeriod0
                    tblRow1(1) = outPeriod0
                    tblRow1(2) = outPeriod1
                    tblRow1(3) = outPeriod2
                    tblRow1(4) = outPeriod3
                    tblRow1(5) = outPeriod4
                    ' The data source is set before the parameters so the report is bound to this
                    ' customer's dataset when the values are applied.
                    crCompRpt.SetDataSource(crReport)
                    'enter report parameter information here

                    Dim SQCompParam As New ParameterValues
                    ' Each name passed to `ParameterFields` must match a parameter defined in the
                    ' template; a name the template lacks makes the lookup fail and ends the run.
                    SQCompParam.AddValue((strCoName))
                    crCompRpt.ParameterFields("CoName").CurrentValues = SQCompParam
                    Dim SQCompParam1 As New ParameterValues
                    SQCompParam1.AddValue((strCoAdd1))
                    crCompRpt.ParameterFields("CoAddress1").CurrentValues = SQCompParam1
                    Dim SQCompParam2 As New ParameterValues
                    SQCompParam2.AddValue((strCoAdd2))
                    crCompRpt.ParameterFields("CoAddress2").CurrentValues = SQCompParam2
                    Dim SQCompParam3 As New ParameterValues
                    SQCompParam3.AddValue((strCoCity))
                    crCompRpt.ParameterFields("CoCity").CurrentValues = SQCompParam3
                    Dim SQCompParam4 As New ParameterValues
                    SQCompParam4.AddValue((strCoProv))
                    crCompRpt.ParameterFields("CoProvince").CurrentValues = SQCompParam4
                    Dim SQCompParam5 As New ParameterValues
                    SQCompParam5.AddValue((strCoPost))
                    crCompRpt.ParameterFields("CoPostal").CurrentValues = SQCompParam5
                    Dim SQCompParam6 As New ParameterValues
                    SQCompParam6.AddValue((strCoPhone1))
                    crCompRpt.ParameterFields("CoPhone1").CurrentValues = SQCompParam6
                    Dim SQCompParam7 As New ParameterValues
                    SQCompParam7.AddValue((strCoPhone2))
                    crCompRpt.ParameterFields("CoPhone2").CurrentValues = SQCompParam7
                    Dim SQCompParam8 As New ParameterValues
                    SQCompParam8.AddValue((strCoFax))
                    crCompRpt.ParameterFields("CoFax").CurrentValues = SQCompParam8
                    Dim SQCompParam9 As New ParameterValues
                    SQCompParam9.AddValue((strCoEmail))
                    crCompRpt.ParameterFields("CoEmail").CurrentValues = SQCompParam9
                    Dim SQCompParam10 As New ParameterValues
                    SQCompParam10.AddValue((strCoCK))
                    crCompRpt.ParameterFields("CoCK").CurrentValues = SQCompParam10
                    Dim SQCompParam11 As New ParameterValues
                    SQCompParam11.AddValue((strCoVAT))
                    crCompRpt.ParameterFields("CoVAT").CurrentValues = SQCompParam11
                    Dim SQCompParam12 As New ParameterValues
                    ' The as-at date is passed as a date value, not as text, so the template
                    ' controls how it is formatted.
                    SQCompParam12.AddValue(OptionsForm.dtpAsAt.Value)
                    crCompRpt.ParameterFields("AsAt").CurrentValues = SQCompParam12
                    Dim SQCompParam13 As New ParameterValues
                    ' The period labels computed before the loop are the same for every customer
                    ' in the run.
                    SQCompParam13.AddValue(strPeriod2Name)
                    crCompRpt.ParameterFields("Period2Name").CurrentValues = SQCompParam13
                    Dim SQCompParam14 As New ParameterValues
                    SQCompParam14.AddValue(strPeriod3Name)
                    crCompRpt.ParameterFields("Period3Name").CurrentValues = SQCompParam14
                    Dim SQCompParam15 As New ParameterValues
                    SQCompParam15.AddValue(strPeriod4Name)
                    crCompRpt.ParameterFields("Period4Name").CurrentValues = SQCompParam15
                    Dim SQCompParam16 As New ParameterValues
                    SQCompParam16.AddValue(strPeriod5Name)
                    crCompRpt.ParameterFields("Period5Name").CurrentValues = SQCompParam16
                    Dim SQCompParam17 As New ParameterValues
                    ' The amount parameters are shifted one place. `Period1Amt` shows the as-at
                    ' amount, `Period2Amt` the amount at the first end date, and so on to
                    ' `Period5Amt` at the fourth. Each is formatted in the customer's currency.
                    SQCompParam17.AddValue(oCurrencyFormat.FormatNumberToCurrency(outPeriod0, strCustCurr))
                    crCompRpt.ParameterFields("Period1Amt").CurrentValues = SQCompParam17
                    Dim SQCompParam18 As New ParameterValues
                    SQCompParam18.AddValue(oCurrencyFormat.FormatNumberToCurrency(outPeriod1, strCustCurr))
                    crCompRpt.ParameterFields("Period2Amt").CurrentValues = SQCompParam18
                    Dim SQCompParam19 As New ParameterValues
                    SQCompParam19.AddValue(oCurrencyFormat.FormatNumberToCurrency(outPeriod2, strCustCurr))
                    crCompRpt.ParameterFields("Period3Amt").CurrentValues = SQCompParam19
                    Dim SQCompParam20 As New ParameterValues
                    SQCompParam20.AddValue(oCurrencyFormat.FormatNumberToCurrency(outPeriod3, strCustCurr))
                    crCompRpt.ParameterFields("Period4Amt").CurrentValues = SQCompParam20
                    Dim SQCompParam21 As New ParameterValues
                    SQCompParam21.AddValue(oCurrencyFormat.FormatNumberToCurrency(outPeriod4, strCustCurr))
                    crCompRpt.ParameterFields("Period5Amt").CurrentValues = SQCompParam21
                    Dim SQCompParam22 As New ParameterValues
                    ' `TotalBalance` is the sum of the transactions, while `TotalAmountDueHP` is
                    ' the plan figure at the as-at date. The two can differ.
                    SQCompParam22.AddValue(oCurrencyFormat.FormatNumberToCurrency(decTotalBalance, strCustCurr))
                    crCompRpt.ParameterFields("TotalBalance").CurrentValues = SQCompParam22
                    Dim SQCompParam23 As New ParameterValues
                    SQCompParam23.AddValue(oCurrencyFormat.FormatNumberToCurrency(outOfdatedPlanAmountDue, strCustCurr))
                    crCompRpt.ParameterFields("TotalAmountDueHP").CurrentValues = SQCompParam23
                    Dim SQCompParam24 As New ParameterValues
                    ' The plan due date derived from the first installment date near the start of
                    ' this customer's cycle.
                    SQCompParam24.AddValue(planDueDate)
                    crCompRpt.ParameterFields("DueDate").CurrentValues = SQCompParam24
                    ' A configured printer is applied to the report. If the report engine rejects
                    ' the name, it is rethrown as `InvalidPrinterException`, which ends the whole
                    ' run.
                    If Len(clTemp.PrinterHPCS) > 0 Then
                        Try
                            crCompRpt.PrintOptions.PrinterName = clTemp.PrinterHPCS
                        Catch ex As Exception
                            Throw New Settings.InvalidPrinterException(clTemp.PrinterHPCS)
                        End Try
                    End If
                    Dim strCustEmail As String
                    Dim intDelMethod As Integer
                    ' Delivery branches: preview, print, PDF, or the combined email and
                    ' customer-method path. Each branch except preview closes and disposes the
                    ' report itself.
                    If OptionsForm.optPreview.Checked = True Then
                        ' In preview the report stays open because the tab's `Tag` and the viewer
                        ' both hold it.
                        Dim myTabPage As New System.Windows.Forms.TabPage
                        myTabPage.Text = lvwSelected.Text
                        myTabPage.Tag = crCompRpt
                        tcCrystal.TabPages.Add(myTabPage)
                        Dim myReportViewer As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                        myReportViewer.Name = "cViewer" & viewerCounter.ToString
                        myReportViewer.Dock = DockStyle.Fill
                        myReportViewer.ShowGroupTreeButton = False
                        myReportViewer.ShowParameterPanelButton = False
                        myReportViewer.ShowRefreshButton = False
                        myReportViewer.EnableDrillDown = False
                        myReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
                        myReportViewer.ShowLogo = False
                        ' Recolours the viewer's own toolstrips to match the form's look.
                        For Each item As Windows.Forms.Control In myReportViewer.Controls
                            If TypeOf item Is ToolStrip Then
                                item.BackColor = Color.FromArgb(207, 219, 224)
                            End If
                        Next
                        myReportViewer.ReportSource = crCompRpt
                        myTabPage.Controls.Add((myReportViewer))
                    ElseIf OptionsForm.optPrint.Checked = True Then
                        ' Prints one collated copy; a start and end page of 0 prints every page.
                        ' Any collected invoices are printed after the statement.
                        crCompRpt.PrintToPrinter(1, True, 0, 0)
                        crCompRpt.Close()
                        crCompRpt.Dispose()
                        PrintOverdueInvoices(attachedFiles, lvwSelected.Text)
                    ElseIf OptionsForm.optPDF.Checked = True Then
                        Try
                            ' The PDF is named after the customer description and the cleaned
                            ' company name inside the chosen folder, and is password-protected
                            ' with the customer's key when that setting is on.
                            Dim strPDFFile As String = strPath & "\" & lvwSelected.SubItems(1).Text & " " & clExportReports.ReplaceUnwantedCharaters(Settings.mSysVariables.PL_CurrentCompanyName) & ".pdf"
                            crCompRpt.ExportToDisk(ExportFormatType.PortableDocFormat, strPDFFile)
                            If PL_IsCustAttchEmailPassword Then
                                clExportReports.EncryptPDF(strPDFFile, lvwSelected.Text, clExportReports.EnumPasswordType.Customer)
                            End If
                            crCompRpt.Close()
                            crCompRpt.Dispose()
                        Catch ex As Exception
                            ' If the first export fails for any reason, it is retried with the
                            ' customer name instead of the description. A failure here propagates
                            ' and ends the run.
                            Dim strPDFFile As String = strPath & "\" & lvwSelected.Text & " " & clExportReports.ReplaceUnwantedCharaters(Settings.mSysVariables.PL_CurrentCompanyName) & ".pdf"
                            crCompRpt.ExportToDisk(ExportFormatType.PortableDocFormat, strPDFFile)
                            If PL_IsCustAttchEmailPassword Then
                                clExportReports.EncryptPDF(strPDFFile, lvwSelected.Text, clExportReports.EnumPasswordType.Customer)
                            End If
                            crCompRpt.Close()
                            crCompRpt.Dispose()
                        End Try
                    Else
                        ' Uses the customer's own delivery method: 0 prints and skips email, 1
                        ' only emails, 2 prints and then emails. Any other value throws and ends
                        ' the whole run.
                        If OptionsForm.optCustDelMethod.Checked = True Then
                            intDelMethod = CInt(crReport.tblCustomers.Rows(0)("intDelMethod"))
                            Select Case intDelMethod
                                Case 0 'print
                                    crCompRpt.PrintToPrinter(1, True, 0, 0)
                                    crCompRpt.Close()
                                    crCompRpt.Dispose()
                                    PrintOverdueInvoices(attachedFiles, lvwSelected.Text)
                                    ' Jumps past the email section to the loop's bookkeeping,
                                    ' since printing was the only delivery wanted.
                                    GoTo Continue_For
                                Case 1 'email
                                Case 2 'print and email
                                    crCompRpt.PrintToPrinter(1, True, 0, 0)
                                Case Else
                                    Throw New ArgumentException("Delivery Method " & CStr(intDelMethod) & " is invalid.")
                            End Select
                        ElseIf OptionsForm.optEmail.Checked = False Then
                            GoTo Continue_For
                        End If

20202:
                        ' The statement address comes from the customer row loaded earlier. Only
                        ' whitespace counts as no address.
                        strCustEmail = crReport.tblCustomers.Rows(0)("strEmailStat").ToString
                        If Len(strCustEmail.Trim) = 0 Then
                            ' With no address the statement is printed instead, unless method 2
                            ' already printed it, which avoids a second copy. The attached
                            ' invoices are printed too.
                            If Not (OptionsForm.optCustDelMethod.Checked AndAlso intDelMethod = 2) Then crCompRpt.PrintToPrinter(1, True, 0, 0)
                            crCompRpt.Close()
                            crCompRpt.Dispose()
                            PrintOverdueInvoices(attachedFiles, lvwSelected.Text)
                        Else
                            ' The emailed PDF goes to the internet cache folder, with a timestamp
                            ' to keep names apart. Its pattern uses `hh`, a 12-hour clock, so
                            ' times an exact 12 hours apart give the same name.
                            Dim strAttachFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\Statement " & clExportReports.ReplaceUnwantedCharaters(Settings.mSysVariables.PL_CurrentCompanyName) & " " & Format(Now, "yyyyMMddhhmmssff") & ".pdf"
                            crCompRpt.ExportToDisk(ExportFormatType.PortableDocFormat, strAttachFiles)
                            If PL_IsCustAttchEmailPassword Then
                                clExportReports.EncryptPDF(strAttachFiles, lvwSelected.Text, clExportReports.EnumPasswordType.Customer)
                            End If
                            ' The helper returns the list of invoice attachments, and the
                            ' statement PDF is appended to it so one message carries them all.
                            Dim attachmentCollection = EmailOverdueInvoices(attachedFiles, lvwSelected.Text)
                            attachmentCollection.Add(strAttachFiles)
                            Try
                                ' A send failure only shows a message naming the customer and
                                ' address, and the loop moves on to the next customer.
                                objMailer.SendMail(strCustEmail, "Statement from: " & Settings.mSysVariables.PL_CurrentCompanyName, clTemp.ReceivablesEmailST, "", attachmentCollection, OptionsForm.optNoPreview.Checked.ToString, False)
                            Catch
                                MessageBox.Show("An Email Issue was encountered whilst sending the following " & PL_NameCustomer & " Statement." & vbCrLf & _
                                  PL_NameCustomer & " - " & lvwSelected.Text.ToString & vbCrLf & _
                                  "Email - " & strCustEmail, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                            crCompRpt.Close()
                            crCompRpt.Dispose()
                        End If
                    End If
Continue_For:
                    ' Loop target for the `GoTo`s. It is reached for every customer that has a
                    ' plan and statement rows, whatever the delivery outcome.
                    viewerCounter += 1
                End If
            Next
            ' If no customer produced a statement, the exception goes to the `Catch` below, which
            ' shows the message and closes the form.
            If statementCount = 0 Then Throw New Settings.NoDataFoundException("No Statement data matching criteria found.")
        Catch ex As Exception
            ' Any failure in the run hides the progress dialog before the error dialog, then
            ' closes the statements form.
            frmNew.Hide()
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            Try
                ' Closing the connection is best effort, so an error here cannot hide the run's
                ' own outcome.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
            frmNew.Close()
            ' Print, PDF and email runs leave nothing to show, so the form closes. Preview and
            ' customer-method runs keep it open.
            If OptionsForm.optPrint.Checked = True Or OptionsForm.optPDF.Checked = True Or OptionsForm.optEmail.Checked = True Then Me.Close()
        End Try
    End Sub

#End Region 'HPCS Statements

#End Region

End Class
End Namespace
