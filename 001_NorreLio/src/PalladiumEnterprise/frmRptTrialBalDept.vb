' Builds a departmental trial balance report. The user picks the year, department, as-at date,
' exchange rate and zero-row handling on a settings dialog. RefreshForm reads opening balances for
' the chosen year's accounts, optionally adds journal totals up to the as-at date, nets and splits
' the amounts into paired columns, then loads the result into the viewer. The settings dialog is
' kept in OptionsForm and reused, so earlier choices survive a redo, and a failed or cancelled run
' falls back to the dialog or closes the window. After each successful load the choices are copied
' into the Shown fields, which the hyperlink handler uses to open a drill-down report.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSysVariables

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Window hosting the report viewer; it uses the shared connection cn, opening it for each refresh
''' and closing it again afterwards.
''' </summary>
Public Class frmRptTrialBalDept

    ''' <summary>
    ''' Settings dialog of the last confirmed run; it stays Nothing until the user first presses OK,
    ''' which is how RefreshForm and btnRedo tell a first run from a redo.
    ''' </summary>
    Private OptionsForm As frmRptTrialBalDeptSet
    Private aReport As arTrialBalDept
    ''' <summary>
    ''' The Shown fields snapshot the options behind the report on screen. They are written only
    ''' after LoadDocument succeeds, so edits left in a cancelled dialog, which keeps its control
    ''' values because the instance is reused, do not change what drill-down links open.
    ''' </summary>
    Private ShownYear As String
    Private ShownYearID As Guid
    Private ShownAsAt As Boolean
    Private ShownAsAtDate As Date
    Private ShownExchange As Decimal

    ''' <summary>
    ''' Restores the main window if it is minimised and brings it in front; this window stays open
    ''' behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Shows the settings dialog, reusing the previous instance so its selections are kept. OK
    ''' stores it and rebuilds the report. Cancel closes this window when there is nothing to go
    ''' back to, either because no run was ever confirmed or because the viewer holds no pages.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim f As frmRptTrialBalDeptSet

        If OptionsForm Is Nothing Then
            f = New frmRptTrialBalDeptSet
        Else
            f = OptionsForm
        End If
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            OptionsForm = f
            RefreshForm()
        Else
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loading the window triggers the first refresh, which opens the settings dialog because
    ''' OptionsForm is still Nothing.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        RefreshForm()

    End Sub

    Public Sub RefreshForm()

        ' Without settings the dialog is shown instead; on OK btnRedo calls RefreshForm again with
        ' OptionsForm set, so this outer call just returns afterwards.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If

        Dim AcctLegend As clAcctLegend

        Dim ds As dsTrialBalDept

        Dim strSQLForYear, strSQLHistForYear, strSQLLYForYear As String

        Dim cm As SqlCommand
        Dim r As DataRow
        Dim l_decUnadjDatabase As Decimal

        Dim l_decJLYear As Decimal

        Dim cmJ As SqlCommand
        Dim l_strGLNumber As String
        Dim l_decJAmount As Decimal

        'open cn if closed
        Try
            ' Opens the shared connection only if needed; the Finally block below closes it again
            ' whatever happens.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' AcctLegend is asked, per GL number, through IsCreditAccountType; that answer decides
            ' which column of each pair a positive amount lands in.
            AcctLegend = New clAcctLegend(False, Nothing)

            ' A fresh report and dataset are built on every refresh, so nothing from an earlier
            ' run carries over into the new one.
            aReport = New arTrialBalDept
            ds = New dsTrialBalDept

            'check years for report
            strSQLForYear = "SELECT intGLNumber, strDesc, " & _
                "ISNULL((SELECT decOpenBalance FROM tblAccountsDept " & _
                "WHERE intGLNumber = tblAccounts.intGLNumber AND intDept = @SQDept),0), " & _
                "decOpenBalance, intAccType FROM tblAccounts WHERE " & _
                "(intGroupCode < 3) AND " & _
                "bitLinkCEarnings = 0 " & _
                "ORDER BY intAccType, intGLNumber"

            ' All three queries share one column layout: GL number, description, the department's
            ' opening balance (0 when the department has no row), the account's own opening
            ' balance and account type, limited to group codes below 3 and rows with
            ' bitLinkCEarnings of 0.
            strSQLLYForYear = "SELECT intGLNumber, strDesc, " & _
                "ISNULL((SELECT decOpenBalance FROM tblAccountsDeptLY " & _
                "WHERE intGLNumber = tblAccountsLY.intGLNumber AND intDept = @SQDept),0), " & _
                "decOpenBalance, intAccType FROM tblAccountsLY WHERE " & _
                "(intGroupCode < 3) AND " & _
                "bitLinkCEarnings = 0 " & _
                "ORDER BY intAccType, intGLNumber"

            ' The history variant also matches the department row on uidYearID and needs
            ' @SQuidYearID, which only the history branch below adds.
            strSQLHistForYear = "SELECT intGLNumber, strDesc, " & _
                "ISNULL((SELECT decOpenBalance FROM tblAccountsDeptHist " & _
                "WHERE intGLNumber = tblAccountsHist.intGLNumber AND intDept = @SQDept AND uidYearID = tblAccountsHist.uidYearID),0), " & _
                "decOpenBalance, intAccType FROM tblAccountsHist WHERE " & _
                "(intGroupCode < 3) AND " & _
                "(uidYearID = @SQuidYearID) AND " & _
                "bitLinkCEarnings = 0 " & _
                "ORDER BY intAccType, intGLNumber"

            cm = New SqlCommand
            cm.CommandTimeout = PL_ReportTimeout
            cm.Connection = cn
            ' The checked year option picks the query; only the history query takes the year ID
            ' parameter.
            If OptionsForm.optCurrentYear.Checked Then
                cm.CommandText = strSQLForYear
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cm.CommandText = strSQLLYForYear
            ElseIf OptionsForm.optHistoryYear.Checked Then
                cm.CommandText = strSQLHistForYear
                cm.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            ' The department number is the text of the first selected item in the department list,
            ' parsed with CInt; with nothing selected or non-numeric text the exception lands in
            ' the Catch below.
            cm.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))

            ' Each reader row becomes one report row: 0 GL number, 1 description, 2/3 the
            ' department's opening amount, 4/5 the difference worked out later, 6/7 the
            ' account-level opening amount, 8 account type.
            Using dr As SqlDataReader = cm.ExecuteReader
                Do While dr.Read = True
                    r = ds.tblTrialBal.Rows.Add()
                    r(0) = CStr(dr(0))
                    r(1) = CStr(dr(1))

                    ' Amounts are divided by the exchange rate, and a zero rate raises
                    ' DivideByZeroException. For a credit-type account a positive amount goes to
                    ' column 3 and a negative one, made positive, to column 2; other accounts go
                    ' the other way. E.g. a credit account with 150 at rate 1.5 gives 0 in column
                    ' 2 and 100 in column 3, and zero fills both with 0.
                    l_decUnadjDatabase = CDec(dr(2)) / OptionsForm.nudExchange.Value
                    If AcctLegend.IsCreditAccountType(CStr(dr(0))) Then
                        If l_decUnadjDatabase > 0 Then
                            r(2) = 0D
                            r(3) = l_decUnadjDatabase
                        ElseIf l_decUnadjDatabase < 0 Then
                            r(2) = l_decUnadjDatabase * -1
                            r(3) = 0D
                        Else
                            r(2) = 0D
                            r(3) = 0D
                        End If
                    Else
                        If l_decUnadjDatabase > 0 Then
                            r(2) = l_decUnadjDatabase
                            r(3) = 0D
                        ElseIf l_decUnadjDatabase < 0 Then
                            r(2) = 0D
                            r(3) = l_decUnadjDatabase * -1
                        Else
                            r(2) = 0D
                            r(3) = 0D
                        End If
                    End If

                    ' Columns 4 and 5 start at zero so the arithmetic further down never meets an
                    ' empty value.
                    r(4) = 0D
                    r(5) = 0D

                    ' Same sign-and-type split as above, applied to the account-level opening
                    ' balance and written to columns 6 and 7.
                    l_decJLYear = CDec(dr(3)) / OptionsForm.nudExchange.Value
                    If AcctLegend.IsCreditAccountType(CStr(dr(0))) Then
                        If l_decJLYear > 0 Then
                            r(6) = 0D
                            r(7) = l_decJLYear
                        ElseIf l_decJLYear < 0 Then
                            r(6) = l_decJLYear * -1
                            r(7) = 0D
                        Else
                            r(6) = 0D
                            r(7) = 0D
                        End If
                    Else
                        If l_decJLYear > 0 Then
                            r(6) = l_decJLYear
                            r(7) = 0D
                        ElseIf l_decJLYear < 0 Then
                            r(6) = 0D
                            r(7) = l_decJLYear * -1
                        Else
                            r(6) = 0D
                            r(7) = 0D
                        End If
                    End If

                    r(8) = CInt(dr(4))
                Loop
                dr.Close()
            End Using

            ' An empty account list ends the run here; NoDataFoundException goes to the Catch,
            ' which shows the message and reopens the settings dialog.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' Only an as-at run adds journals; otherwise the report shows opening balances alone,
            ' as the title set below says.
            If OptionsForm.optAsAt.Checked = True Then

                '====================================================================================
                'income and expenditure first
                'Add difference of J/L's to unadjusted databases
                '------------------------------------------------------------------------------------
                cmJ = New SqlCommand
                cmJ.CommandTimeout = PL_ReportTimeout
                cmJ.Connection = cn
                ' This query sums journal entries per GL number up to and including the as-at date
                ' with no department filter, and its totals go into columns 6 and 7.
                If OptionsForm.optCurrentYear.Checked Then
                    cmJ.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                        "FROM tblJournalEnt " & _
                        "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                        "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) " & _
                        "GROUP BY tblJournalEnt.intGLNumber"
                ElseIf OptionsForm.optPreviousYear.Checked Then
                    cmJ.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                        "FROM tblJournalEntLY " & _
                        "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                        "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) " & _
                        "GROUP BY tblJournalEntLY.intGLNumber"
                ElseIf OptionsForm.optHistoryYear.Checked Then
                    cmJ.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                        "FROM tblJournalEntHist " & _
                        "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                        "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) " & _
                        "AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                        "GROUP BY tblJournalEntHist.intGLNumber"
                    cmJ.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                cmJ.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

                ' Each summed GL number updates every report row with the same GL text, and a GL
                ' with no report row is ignored. Totals are added to what is already there, so a
                ' credit-type account holding 100 in column 7 with a journal total of -40 ends
                ' with 100 in column 7 and 40 in column 6 until the netting below.
                Using drJ As SqlDataReader = cmJ.ExecuteReader
                    Do While drJ.Read = True
                        l_strGLNumber = CStr(drJ(0))
                        l_decJAmount = CDec(drJ(1)) / OptionsForm.nudExchange.Value

                        For Each myRow As DataRow In ds.tblTrialBal.Rows
                            If CStr(myRow(0)) = l_strGLNumber Then
                                If AcctLegend.IsCreditAccountType(CStr(drJ(0))) Then
                                    If l_decJAmount > 0 Then
                                        myRow(7) = CDec(myRow(7)) + l_decJAmount
                                    ElseIf l_decJAmount < 0 Then
                                        myRow(6) = CDec(myRow(6)) + (l_decJAmount * -1)
                                    End If
                                Else
                                    If l_decJAmount > 0 Then
                                        myRow(6) = CDec(myRow(6)) + l_decJAmount
                                    ElseIf l_decJAmount < 0 Then
                                        myRow(7) = CDec(myRow(7)) + (l_decJAmount * -1)
                                    End If
                                End If
                            End If
                        Next
                    Loop
                    drJ.Close()
                End Using

                '====================================================================================
                'BS then - this is based on the totals for the detail (as opposed to the J/L)
                '------------------------------------------------------------------------------------
                '   As the BS detail is adjusted to the total we have to adjust it back like we did the
                '   I&E above
                cmJ = New SqlCommand
                cmJ.CommandTimeout = PL_ReportTimeout
                cmJ.Connection = cn
                ' This query repeats the sums for the selected department only, and its totals go
                ' into columns 2 and 3, the department side.
                If OptionsForm.optCurrentYear.Checked Then
                    cmJ.CommandText = "SELECT tblJournalEnt.intGLNumber, ISNULL(SUM(tblJournalEnt.decAmount),0) " & _
                        "FROM tblJournalEnt " & _
                        "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                        "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) " & _
                        "AND (tblJournalEnt.intDept = @SQDept) " & _
                        "GROUP BY tblJournalEnt.intGLNumber"
                ElseIf OptionsForm.optPreviousYear.Checked Then
                    cmJ.CommandText = "SELECT tblJournalEntLY.intGLNumber, ISNULL(SUM(tblJournalEntLY.decAmount),0) " & _
                        "FROM tblJournalEntLY " & _
                        "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                        "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) " & _
                        "AND (tblJournalEntLY.intDept = @SQDept) " & _
                        "GROUP BY tblJournalEntLY.intGLNumber"
                ElseIf OptionsForm.optHistoryYear.Checked Then
                    cmJ.CommandText = "SELECT tblJournalEntHist.intGLNumber, ISNULL(SUM(tblJournalEntHist.decAmount),0) " & _
                        "FROM tblJournalEntHist " & _
                        "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                        "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) " & _
                        "AND (tblJournalEntHist.intDept = @SQDept) " & _
                        "AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                        "GROUP BY tblJournalEntHist.intGLNumber"
                    cmJ.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                cmJ.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                ' The department is parsed from the list again, the same way as for the main
                ' query.
                cmJ.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))

                Using drJ As SqlDataReader = cmJ.ExecuteReader
                    Do While drJ.Read = True
                        l_strGLNumber = CStr(drJ(0))
                        l_decJAmount = CDec(drJ(1)) / OptionsForm.nudExchange.Value

                        For Each myRow As DataRow In ds.tblTrialBal.Rows
                            If CStr(myRow(0)) = l_strGLNumber Then
                                If AcctLegend.IsCreditAccountType(CStr(drJ(0))) Then
                                    If l_decJAmount > 0 Then
                                        myRow(3) = CDec(myRow(3)) + l_decJAmount
                                    ElseIf l_decJAmount < 0 Then
                                        myRow(2) = CDec(myRow(2)) + (l_decJAmount * -1)
                                    End If
                                Else
                                    If l_decJAmount > 0 Then
                                        myRow(2) = CDec(myRow(2)) + l_decJAmount
                                    ElseIf l_decJAmount < 0 Then
                                        myRow(3) = CDec(myRow(3)) + (l_decJAmount * -1)
                                    End If
                                End If
                            End If
                        Next
                    Loop
                    drJ.Close()
                End Using

            End If

            '====================================================================================
            'adjust totals
            '------------------------------------------------------------------------------------
            For Each l_Row As DataRow In ds.tblTrialBal.Rows
                ' When both sides of a pair are positive, the larger keeps the difference and the
                ' smaller becomes 0. E.g. 300 and 120 give 180 and 0, while equal sides such as
                ' 100 and 100 give 0 and 0 through the Else branch.
                If CDec(l_Row(2)) > 0 And CDec(l_Row(3)) > 0 Then
                    If CDec(l_Row(2)) > CDec(l_Row(3)) Then
                        l_Row(2) = CDec(l_Row(2)) - CDec(l_Row(3))
                        l_Row(3) = 0D
                    Else
                        l_Row(3) = CDec(l_Row(3)) - CDec(l_Row(2))
                        l_Row(2) = 0D
                    End If
                End If
                If CDec(l_Row(6)) > 0 And CDec(l_Row(7)) > 0 Then
                    If CDec(l_Row(6)) > CDec(l_Row(7)) Then
                        l_Row(6) = CDec(l_Row(6)) - CDec(l_Row(7))
                        l_Row(7) = 0D
                    Else
                        l_Row(7) = CDec(l_Row(7)) - CDec(l_Row(6))
                        l_Row(6) = 0D
                    End If
                End If
            Next

            ' Columns 4 and 5 become the account-level amount minus the department amount on each
            ' side; e.g. 500 in column 6 and 200 in column 2 give 300 in column 4. This must run
            ' after the netting above, which fixes which side each amount sits on.
            For Each l_Row As DataRow In ds.tblTrialBal.Rows
                l_Row(4) = CDec(l_Row(6)) - CDec(l_Row(2))
                l_Row(5) = CDec(l_Row(7)) - CDec(l_Row(3))
            Next

            '====================================================================================
            'remove overlap
            '------------------------------------------------------------------------------------
            For Each l_row As DataRow In ds.tblTrialBal.Rows
                ' When both differences are negative, the one nearer zero absorbs the other's
                ' magnitude and the other becomes 0; e.g. -30 and -50 give 20 and 0, and -50 and
                ' -30 give 0 and 20.
                If CDec(l_row(4)) < 0 And CDec(l_row(5)) < 0 Then
                    If CDec(l_row(4)) > CDec(l_row(5)) Then
                        l_row(4) += (CDec(l_row(5)) * -1)
                        l_row(5) = 0D
                    Else
                        l_row(5) += (CDec(l_row(4)) * -1)
                        l_row(4) = 0D
                    End If
                End If

                ' A single remaining negative moves across as a positive amount; e.g. -40 and 10
                ' give 0 and 50.
                If CDec(l_row(4)) < 0 Then
                    l_row(5) += (CDec(l_row(4)) * -1)
                    l_row(4) = 0D
                End If

                If CDec(l_row(5)) < 0 Then
                    l_row(4) += (CDec(l_row(5)) * -1)
                    l_row(5) = 0D
                End If

                ' Both positive are netted as with the totals above, so after this step at most
                ' one of columns 4 and 5 is non-zero and neither is negative.
                If CDec(l_row(4)) > 0 And CDec(l_row(5)) > 0 Then
                    If CDec(l_row(4)) > CDec(l_row(5)) Then
                        l_row(4) = CDec(l_row(4)) - CDec(l_row(5))
                        l_row(5) = 0D
                    Else
                        l_row(5) = CDec(l_row(5)) - CDec(l_row(4))
                        l_row(4) = 0D
                    End If
                End If
            Next

            If OptionsForm.chkOmitZero.Checked = True Then
                ' Rows are removed from the end backwards so RemoveAt does not shift rows still to
                ' be checked. A row goes only when all six amount columns are 0, whatever its
                ' account type.
                For l_lngRows As Integer = ds.tblTrialBal.Rows.Count - 1 To 0 Step -1
                    With ds.tblTrialBal.Rows(l_lngRows)
                        If CDec(.Item(2)) = 0 And _
                        CDec(.Item(3)) = 0 And _
                        CDec(.Item(4)) = 0 And _
                        CDec(.Item(5)) = 0 And _
                        CDec(.Item(6)) = 0 And _
                        CDec(.Item(7)) = 0 Then
                            ds.tblTrialBal.Rows.RemoveAt(l_lngRows)
                        End If
                    End With
                Next
            End If

            ' Omitting zero rows can empty the table, so the blank check is repeated.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The filled dataset is merged into the report's own dataset instance before the
            ' captions are set.
            aReport.DsTrialBalDept1.Merge(ds)
            aReport.CoName.Value = PL_CurrentCompanyName
            If OptionsForm.optAsAt.Checked Then
                ' The title date uses the short date format of the current culture.
                aReport.Title.Value = "As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE")
            Else
                aReport.Title.Value = "As At: (Opening Balances)"
            End If
            aReport.Department.Value = OptionsForm.lvwDepartment.SelectedItems(0).Text & " - " & _
                OptionsForm.lvwDepartment.SelectedItems(0).SubItems(1).Text
            aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReport.Footer.Value = PL_ReportFooter
            ' The currency caption is set only when the chosen currency code differs from the home
            ' currency; it shows the selection in cboCurrency with the rate used in the divisions
            ' above.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If

            Viewer1.LoadDocument(aReport)
            ' ShownYear becomes "Current", "Previous" or "History", or empty when no year option
            ' is checked; the hyperlink handler branches on it.
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID
            ShownAsAt = OptionsForm.optAsAt.Checked
            ShownAsAtDate = OptionsForm.dtpAsAt.Value
            ShownExchange = OptionsForm.nudExchange.Value

        Catch ex As Exception

            ' The error is shown and the settings dialog reopens; cancelling it closes the window
            ' only if no settings were confirmed or the viewer has no pages, otherwise the earlier
            ' report stays.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()

        Finally

            ' Failures while closing the connection are swallowed so they cannot replace the
            ' original error or undo the finished report.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try

        End Try


    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        ' The Email handlers pass True as the third argument and the Export handlers pass False;
        ' all six name the output after the company and this window's caption and send the
        ' viewer's current document with no password.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink

        ' The link text is split on semicolons and needs at least three parts: the first two go to
        ' frmRptGeneralDpt unchanged, and only the text of the third before its first space is
        ' passed as the last argument.
        Dim l_strData() As String = e.HyperLink.Split(New Char() {";"c})

        ' History reports use the constructor overload that also takes ShownYearID. #12:00:00 AM#
        ' fills date arguments that have no value, and only an as-at report passes ShownAsAtDate.
        If ShownYear <> "History" Then
            If ShownAsAt Then
                Dim frmRpt As New frmRptGeneralDpt(l_strData(0), l_strData(1), ShownAsAtDate, #12:00:00 AM#, ShownYear, ShownExchange, l_strData(2).Split(New Char() {" "c})(0))
                frmRpt.Show()
            Else
                Dim frmRpt As New frmRptGeneralDpt(l_strData(0), l_strData(1), #12:00:00 AM#, #12:00:00 AM#, ShownYear, ShownExchange, l_strData(2).Split(New Char() {" "c})(0))
                frmRpt.Show()
            End If
        Else
            If ShownAsAt Then
                Dim frmRpt As New frmRptGeneralDpt(l_strData(0), l_strData(1), ShownYearID, ShownAsAtDate, #12:00:00 AM#, ShownYear, ShownExchange, l_strData(2).Split(New Char() {" "c})(0))
                frmRpt.Show()
            Else
                Dim frmRpt As New frmRptGeneralDpt(l_strData(0), l_strData(1), ShownYearID, #12:00:00 AM#, #12:00:00 AM#, ShownYear, ShownExchange, l_strData(2).Split(New Char() {" "c})(0))
                frmRpt.Show()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Centres the window on screen once the designer setup has run.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub


End Class
End Namespace
