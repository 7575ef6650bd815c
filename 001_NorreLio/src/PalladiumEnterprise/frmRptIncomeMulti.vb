' Builds a multi-month income statement. It reads ledger balances grouped by account and calendar
' month from one of three table sets (current, LY or Hist), sorts each row into a report section,
' and pads every month with zero-value rows for each section. The result is a page report shown in
' Viewer1. Load calls RefreshForm; with no accepted options yet, RefreshForm goes through btnRedo
' to the setup dialog, and an OK there calls RefreshForm again. The filled dataset lives in
' myDataSet, which the report's LocateDataSource event reads when it renders, and the export and
' email menu items hand the current aReport to clExportReports.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Expressions.ExpressionObjectModel
Imports GrapeCity.ActiveReports.Document

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeMulti


    ''' <summary>
    ''' Holds the setup dialog only after the user has pressed OK once, so later reruns reopen it
    ''' with the earlier choices; it stays Nothing until then.
    ''' </summary>
    Dim OptionsForm As frmRptIncomeMultiSetup
    ''' <summary>
    ''' Rebuilt on every refresh and read back by aReport_LocateDataSource, so it must be filled
    ''' before the document reaches the viewer.
    ''' </summary>
    Dim myDataSet As dsIncomeMulti

    ''' <summary>
    ''' WithEvents lets LocateDataSource be handled for each new document assigned here.
    ''' </summary>
    Private WithEvents aReport As PageDocument

    ''' <summary>
    ''' Restores the main window if it is minimized and brings it forward, leaving this report open.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored setup form when one exists. On OK it keeps the dialog and rebuilds the
    ''' report. On cancel it closes this form when no setup was ever accepted or the viewer has no
    ''' pages, so an empty report window is not left behind.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim frm As frmRptIncomeMultiSetup
        If OptionsForm Is Nothing Then
            frm = New frmRptIncomeMultiSetup
        Else
            frm = OptionsForm
        End If
        If frm.ShowDialog(Me) <> DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            OptionsForm = frm
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The first call finds OptionsForm empty and so shows the setup dialog before anything is
    ''' queried.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Queries the chosen year's ledger, fills tblIncome and loads the report into the viewer. Any
    ''' exception shows its message and reopens setup. The shared connection is closed on every path
    ''' through Finally.
    ''' </summary>
    Public Sub RefreshForm()

        Dim SQL As String
        Dim SQLLastYear As String

        ' The dialog's OK handler calls RefreshForm itself, so this pass only exits.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' Opens the shared connection only when needed; the Finally block below closes it
            ' again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            myDataSet = New dsIncomeMulti
            ' Each of these keeps the label ("GL description") of the first row seen in its
            ' section. That label is reused on the section's zero placeholder rows and stays an
            ' empty string if no account in the section had a non-zero month.
            Dim RevGroup1 As String = ""
            Dim RevGroup2 As String = ""
            Dim Expense As String = ""
            Dim CosGroup As String = ""
            Dim IntGroup As String = ""
            Dim TaxGroup As String = ""

            ' oCmd returns per-account monthly sums for the detail rows. oCmdLY returns per-type
            ' monthly sums, and only its year and month are used, to know which months need
            ' placeholders.
            Dim oCmd As New SqlClient.SqlCommand
            oCmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            Dim oCmdLY As New SqlClient.SqlCommand
            oCmdLY.CommandTimeout = mSystemVariables.PL_ReportTimeout
            oCmd.Connection = mSystemVariables.cn
            oCmdLY.Connection = mSystemVariables.cn

            SQL = ""
            SQLLastYear = ""

            If OptionsForm.optCurrentYear.Checked = True Then
                ' Column positions matter to the reader loop: 0 GL number, 1 description, 2
                ' account type, 3 year, 4 month, 5 summed amount, 6 account class. Rows are
                ' limited to account types 4 and up, group codes below 3 and journal dates up to
                ' the as-at date, and HAVING drops account-months that net to zero.
                SQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate) AS Year" &
                                    ", DATEPART(m,tblJournal.dteJournalDate) AS Month, SUM(tblJournalEnt.decAmount), tblAccounts.intAccClass " &
                "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " &
                "WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4) AND (tblAccounts.intGroupCode < 3) " &
                "GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate), tblAccounts.intAccClass " &
                "HAVING SUM(tblJournalEnt.decAmount) <> 0 " &
                "ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate), tblAccounts.intGLNumber"

                ' Grouped by type and month only, with positions 0 MIN GL number, 1 type, 2 year,
                ' 3 month, 4 sum. Each type-month with a non-zero total yields one row.
                SQLLastYear = "SELECT MIN(tblAccounts.intGLNumber), tblAccounts.intAccType" &
                                    ", DATEPART(yyyy, tblJournal.dteJournalDate) AS Year, DATEPART(m,tblJournal.dteJournalDate) AS Month, SUM(tblJournalEnt.decAmount) " &
                "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " &
                "WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4) AND (tblAccounts.intGroupCode < 3) " &
                "GROUP BY tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) " &
                "HAVING SUM(tblJournalEnt.decAmount) <> 0 " &
                "ORDER BY tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"

            ElseIf OptionsForm.optPreviousYear.Checked = True Then
                ' Same column layout and filters as the current-year query, run against the LY
                ' tables.
                SQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year" &
                                    ", DATEPART(m,tblJournalLY.dteJournalDate) AS Month, SUM(tblJournalEntLY.decAmount), tblAccountsLY.intAccClass " &
                "FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " &
                "WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4) AND (tblAccountsLY.intGroupCode < 3) " &
                "GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate), tblAccountsLY.intAccClass " &
                "HAVING SUM(tblJournalEntLY.decAmount) <> 0 " &
                "ORDER BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate), tblAccountsLY.intGLNumber"

                ' Same shape as the current-year month query, on the LY tables.
                SQLLastYear = "SELECT MIN(tblAccountsLY.intGLNumber), tblAccountsLY.intAccType" &
                                    ", DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year, DATEPART(m,tblJournalLY.dteJournalDate) AS Month, SUM(tblJournalEntLY.decAmount) " &
                "FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " &
                "WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4) AND (tblAccountsLY.intGroupCode < 3) " &
                "GROUP BY tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) " &
                "HAVING SUM(tblJournalEntLY.decAmount) <> 0 " &
                "ORDER BY tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"

            ElseIf OptionsForm.optHistoryYear.Checked = True Then
                ' The Hist tables hold several years, so both joins also match uidYearID and the
                ' WHERE keeps only the year chosen in setup.
                SQL = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, tblAccountsHist.intAccType, DATEPART(yyyy, tblJournalHist.dteJournalDate) AS Year" &
                                    ", DATEPART(m,tblJournalHist.dteJournalDate) AS Month, SUM(tblJournalEntHist.decAmount), tblAccountsHist.intAccClass " &
                "FROM tblJournalHist INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID " &
                        "INNER JOIN tblAccountsHist ON tblJournalEntHist.intGLNumber = tblAccountsHist.intGLNumber AND tblJournalEntHist.uidYearID = tblAccountsHist.uidYearID " &
                "WHERE (tblJournalHist.dteJournalDate <= @SQAsAt) AND (tblAccountsHist.intAccType >= 4) AND (tblAccountsHist.intGroupCode < 3) AND (tblJournalHist.uidYearID = @SQuidYearID) " &
                "GROUP BY tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, tblAccountsHist.intAccType, DATEPART(yyyy, tblJournalHist.dteJournalDate), DATEPART(m,tblJournalHist.dteJournalDate), tblAccountsHist.intAccClass " &
                "HAVING SUM(tblJournalEntHist.decAmount) <> 0 " &
                "ORDER BY DATEPART(yyyy, tblJournalHist.dteJournalDate), DATEPART(m,tblJournalHist.dteJournalDate), tblAccountsHist.intGLNumber"

                ' Month list for the archived year, joined and filtered on uidYearID like the
                ' detail query.
                SQLLastYear = "SELECT MIN(tblAccountsHist.intGLNumber), tblAccountsHist.intAccType" &
                                    ", DATEPART(yyyy, tblJournalHist.dteJournalDate) AS Year, DATEPART(m,tblJournalHist.dteJournalDate) AS Month, SUM(tblJournalEntHist.decAmount) " &
                "FROM tblJournalHist INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID " &
                        "INNER JOIN tblAccountsHist ON tblJournalEntHist.intGLNumber = tblAccountsHist.intGLNumber AND tblJournalEntHist.uidYearID = tblAccountsHist.uidYearID " &
                "WHERE (tblJournalHist.dteJournalDate <= @SQAsAt) AND (tblAccountsHist.intAccType >= 4) AND (tblAccountsHist.intGroupCode < 3) AND (tblJournalHist.uidYearID = @SQuidYearID) " &
                "GROUP BY tblAccountsHist.intAccType, DATEPART(yyyy, tblJournalHist.dteJournalDate), DATEPART(m,tblJournalHist.dteJournalDate) " &
                "HAVING SUM(tblJournalEntHist.decAmount) <> 0 " &
                "ORDER BY tblAccountsHist.intAccType, DATEPART(yyyy, tblJournalHist.dteJournalDate), DATEPART(m,tblJournalHist.dteJournalDate)"
            End If

            oCmd.CommandText = SQL
            ' The as-at date is an inclusive upper bound on journal dates.
            oCmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
            ' Only the Hist queries reference @SQuidYearID, so it is added to both commands just
            ' in that case.
            If OptionsForm.optHistoryYear.Checked = True Then
                oCmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                oCmdLY.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            Using oDR As SqlClient.SqlDataReader = oCmd.ExecuteReader
                Do While oDR.Read

                    ' Row columns by index: 0 account type, 1 label, 2 first day of the month, 3
                    ' amount, 4 section order, 5 section caption.
                    Dim drNew As DataRow = myDataSet.tblIncome.Rows.Add
                    drNew(0) = CInt(oDR(2))                                                                 'acctyp
                    drNew(1) = CStr(oDR(0)) & " " & CStr(oDR(1))                                            'gl & desc
                    drNew(2) = New DateTime(CInt(oDR(3)), CInt(oDR(4)), 1)                                  'month 
                    ' The amount is divided by the setup form's exchange rate. For example, 1500
                    ' at a rate of 1.5 is stored as 1000.
                    drNew(3) = Decimal.Divide(CDec(oDR(5)), OptionsForm.nudExchange.Value)                 'balance

                    ' Account class is checked before type. Classes 35, 42 and 43 go to sections
                    ' 1, 4 and 5 whatever their type. Section order is 0 revenue, 1 cost of sales,
                    ' 2 other income, 3 expenses, 4 interest and 5 tax.
                    Select Case CInt(oDR(6))
                        Case 35                                         'cost of sales
                            If CosGroup = "" Then CosGroup = CStr(oDR(0)) & " " & CStr(oDR(1))
                            drNew(4) = 1
                            drNew(5) = "COST OF SALES"
                        Case 42                                         'interest
                            If IntGroup = "" Then IntGroup = CStr(oDR(0)) & " " & CStr(oDR(1))
                            drNew(4) = 4
                            drNew(5) = "INTEREST"
                        Case 43                                         'tax
                            If TaxGroup = "" Then TaxGroup = CStr(oDR(0)) & " " & CStr(oDR(1))
                            drNew(4) = 5
                            drNew(5) = "TAX"
                        Case Else
                            ' For type 4 with chkShowOIAsGP checked, all income goes to revenue
                            ' (0). Unchecked, only class 30 is revenue; for example, type 4 class
                            ' 31 becomes section 2, "OTHER INCOME". A type other than 4 or 5
                            ' leaves columns 4 and 5 unset.
                            If CInt(oDR(2)) = 4 Then
                                If OptionsForm.chkShowOIAsGP.Checked = True Then
                                    If RevGroup1 = "" Then RevGroup1 = CStr(oDR(0)) & " " & CStr(oDR(1))
                                    drNew(4) = 0
                                    drNew(5) = "REVENUE"
                                Else
                                    If CInt(oDR(6)) = 30 Then
                                        If RevGroup1 = "" Then RevGroup1 = CStr(oDR(0)) & " " & CStr(oDR(1))
                                        drNew(4) = 0
                                        drNew(5) = "REVENUE"
                                    Else
                                        If RevGroup2 = "" Then RevGroup2 = CStr(oDR(0)) & " " & CStr(oDR(1))
                                        drNew(4) = 2
                                        drNew(5) = "OTHER INCOME"
                                    End If
                                End If
                            ElseIf CInt(oDR(2)) = 5 Then
                                ' A type 5 account outside the three special classes counts as an
                                ' ordinary expense.
                                If Expense = "" Then Expense = CStr(oDR(0)) & " " & CStr(oDR(1))
                                drNew(4) = 3
                                drNew(5) = "EXPENSES"
                            End If
                    End Select
                Loop
                ' The reader must be closed before oCmdLY runs on the same connection; End Using
                ' would also close it.
                oDR.Close()
            End Using

            oCmdLY.CommandText = SQLLastYear
            oCmdLY.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
            ' For every type-month row this adds one zero row to each section, dated to that month
            ' and labelled with the section's first account. Every section therefore shows in
            ' every month column, even with no postings. A month with both type 4 and type 5
            ' activity returns two rows and gets two sets of zero rows, which leave the totals
            ' unchanged.
            Using oDR As SqlClient.SqlDataReader = oCmdLY.ExecuteReader
                Do While oDR.Read
                    Dim drNew As DataRow = myDataSet.tblIncome.Rows.Add                 'om / exp
                    drNew(0) = 4                                                        'acctyp
                    drNew(1) = RevGroup1                                                'gl & desc
                    drNew(2) = New DateTime(CInt(oDR(2)), CInt(oDR(3)), 1)              'month
                    drNew(3) = 0D                                                       'balance
                    drNew(4) = 0
                    drNew(5) = "REVENUE"

                    drNew = myDataSet.tblIncome.Rows.Add
                    drNew(0) = 5                                                        'acctyp
                    drNew(1) = Expense                                                  'gl & desc
                    drNew(2) = New DateTime(CInt(oDR(2)), CInt(oDR(3)), 1)              'month
                    drNew(3) = 0D                                                       'balance
                    drNew(4) = 3
                    drNew(5) = "EXPENSES"

                    drNew = myDataSet.tblIncome.Rows.Add                                'cos
                    drNew(0) = 5                                                        'acctyp
                    drNew(1) = CosGroup                                                 'gl & desc
                    drNew(2) = New DateTime(CInt(oDR(2)), CInt(oDR(3)), 1)              'month
                    drNew(3) = 0D                                                       'balance
                    drNew(4) = 1
                    drNew(5) = "COST OF SALES"

                    ' Other income gets its own placeholder only when it is a separate section.
                    ' With the box checked, those accounts already sit under revenue.
                    If OptionsForm.chkShowOIAsGP.Checked = False Then
                        drNew = myDataSet.tblIncome.Rows.Add                                'oth inc
                        drNew(0) = 4                                                        'acctyp
                        drNew(1) = RevGroup2                                                'gl & desc
                        drNew(2) = New DateTime(CInt(oDR(2)), CInt(oDR(3)), 1)              'month
                        drNew(3) = 0D                                                       'balance
                        drNew(4) = 2
                        drNew(5) = "OTHER INCOME"
                    End If

                    drNew = myDataSet.tblIncome.Rows.Add                                'int
                    drNew(0) = 5                                                        'acctyp
                    drNew(1) = IntGroup                                                 'gl & desc
                    drNew(2) = New DateTime(CInt(oDR(2)), CInt(oDR(3)), 1)              'month
                    drNew(3) = 0D                                                       'balance
                    drNew(4) = 4
                    drNew(5) = "INTEREST"

                    drNew = myDataSet.tblIncome.Rows.Add                                'tax
                    drNew(0) = 5                                                        'acctyp
                    drNew(1) = TaxGroup                                                 'gl & desc
                    drNew(2) = New DateTime(CInt(oDR(2)), CInt(oDR(3)), 1)              'month
                    drNew(3) = 0D                                                       'balance
                    drNew(4) = 5
                    drNew(5) = "TAX"
                Loop
                oDR.Close()
            End Using

            ' Placeholders are only added for months the queries return, so an empty result leaves
            ' no rows. Throwing here routes to the Catch, which shows this text and reopens setup.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("The report requested was blank and therefore cancelled.")
            End If

            ' The layout is read from arIncomeMulti.rdlx in the startup folder. If the file is
            ' missing, the exception is reported by the Catch below.
            Dim rptFile As New System.IO.FileInfo(Application.StartupPath & "\arIncomeMulti.rdlx")
            Dim rptDef As New PageReport(rptFile)

            ' Loading the data is deferred: the LocateDataSource handler supplies tblIncome when
            ' the viewer renders this document.
            aReport = New PageDocument(rptDef)

            ' Each parameter is set by adding a ParameterValue to a parameter found by name, so
            ' these names must match the ones defined in the layout file.
            Dim CoName As New ParameterValue
            CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(CoName)

            Dim AsAt As New ParameterValue
            AsAt.Value = OptionsForm.dtpAsAt.Value
            aReport.Parameters("AsAt").Values.Add(AsAt)

            Dim DecimalPlaces As New ParameterValue
            DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.Parameters("DecimalPlaces").Values.Add(DecimalPlaces)

            Dim Footer As New ParameterValue
            Footer.Value = mSystemVariables.PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(Footer)

            Dim ShowOIAsGP As New ParameterValue
            ' Passes the same checkbox that decided section grouping above, so the layout can
            ' match that grouping.
            ShowOIAsGP.Value = OptionsForm.chkShowOIAsGP.Checked
            aReport.Parameters("ShowOIAsGP").Values.Add(ShowOIAsGP)

            ' The Currency parameter is set only when a currency other than the home one is
            ' chosen. Its caption joins the cboCurrency item and the rate, for example "[X (ROE:
            ' 1.5)]" at a rate of 1.5.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                Dim strCur As New ParameterValue
                strCur.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
                aReport.Parameters("Currency").Values.Add(strCur)
            End If

            ' After this the viewer owns the rendering, and the export handlers below use the same
            ' aReport.
            Me.Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' After the message, the setup dialog reopens. Cancelling it closes this form when the
            ' viewer has no pages.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnRedo.PerformClick()
        Finally
            ' Errors from closing are swallowed, so cleanup cannot replace the message already
            ' shown or a successful load.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Hands the report the in-memory table built by RefreshForm each time it asks for data.
    ''' </summary>
    Private Sub aReport_LocateDataSource(ByVal sender As Object, ByVal args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource
        args.Data = myDataSet.tblIncome
    End Sub

    ''' <summary>
    ''' The title is built as "company - form caption". The email items pass True as the third
    ''' argument and the export items pass False; the other arguments are the same.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel email variant; its argument list differs from the PDF and Word calls in the order of
    ''' its empty strings and flags.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Word email variant, with the same title and arguments as the PDF email item.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same call as the PDF email item, but with False in the third position.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel export, matching the Excel email call except for the third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Word export, matching the Word email call except for the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Centers the form after the designer has created its controls.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()

    End Sub

End Class
End Namespace
