' Builds and displays a budget-versus-actual income report for the current or previous fiscal
' year, with options chosen in a setup dialog. Loading the form calls RefreshForm, which on its
' first run clicks the Redo button to show that dialog; accepting the dialog stores it and calls
' RefreshForm again. RefreshForm reads income and expense accounts, adds journal totals for the
' chosen dates and budget amounts for the chosen periods, prunes inactive accounts and loads the
' data into the viewer. The dates and year of the report on screen are kept so that report
' hyperlinks open a ledger report for the same range, and menu items export or email the displayed
' document.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetIncome
    ''' <summary>
    ''' Setup dialog from the last accepted run. It stays Nothing until the user first clicks OK,
    ''' and its control values drive every query in RefreshForm.
    ''' </summary>
    Private OptionsForm As frmRptBudgetIncomeSetup
    ''' <summary>
    ''' A new instance is created on each refresh and filled before it is loaded into the viewer.
    ''' </summary>
    Private aReport As arBudgetIncome
    ''' <summary>
    ''' Dates and year label of the report on screen, set only after the viewer has loaded it. The
    ''' hyperlink handler uses them, so a drill-down matches the displayed report even if the setup
    ''' dialog has changed since.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownYear As String

    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        ' Restores a minimized main window before raising it, so that bringing it forward makes it
        ' visible.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click
        Dim c As frmRptBudgetIncomeSetup

        'Check if we should use the prexisting options (Redo Report button was pushed)
        If OptionsForm Is Nothing Then
            c = New frmRptBudgetIncomeSetup
        Else
            c = OptionsForm
        End If

        'Show the user the Options form and wait for input
        If c.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            'User clicked Cancel (only allow if a previous reported was printed)
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            'Save the options for next run and refresh the form
            OptionsForm = c
            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Fills tblBudget by column index: 0 GL number, 1 description, 2 account type, 3 group code, 4
    ''' actual amount, 5 budget amount, 6 class text, 7 class code, 8 group sequence. Three passes
    ''' follow: accounts, journal sums, then budgets. After that, rows with no activity are pruned.
    ''' </summary>
    Public Sub RefreshForm()
        Dim StartPeriod As Integer, CurrPeriod As Integer

        'Check if the form is running for the first time.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        'Determine starting and ending periods of reporting period.
        If OptionsForm.optCurrentYear.Checked = True Then
            StartPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpStartBudget.Value)
            CurrPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpFinishBudget.Value)
        Else
            StartPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpStartBudget.Value)
            CurrPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpFinishBudget.Value)
        End If

        'Do not allow reports with over 12 months (accounts budget is set by month).
        If CurrPeriod > 12 Then
            MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'Create instance of the report
            aReport = New arBudgetIncome

            'Add the records to the data set
            Dim tds As New dsBudgetIncome
            ' Group sequence for ordinary type-4 accounts. The value 0 groups them with class-30
            ' income when the checkbox is ticked, and 2 keeps them separate when it is not. This
            ' matches the Case Else branch that sets column 8 below.
            Dim [Operator] As Integer = 0
            If OptionsForm.chkShowOIAsGP.Checked = False Then
                [Operator] = 2
            End If

            ' The CASE only orders the rows. The GroupSeq column itself is never read, because
            ' column 8 is recomputed in the read loop with the same mapping.
            Dim SQAcct As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass, " + _
                "'GroupSeq' = CASE WHEN intAccClass = " & 35 & " THEN 1 WHEN intAccClass = " & 42 & " THEN 4 " + _
                "WHEN intAccClass = " & 43 & " THEN 5 WHEN intAccType = " & 4 & " AND intAccClass = " & 30 & " THEN 0 WHEN intAccType = " & 4 & " THEN " & [Operator] & _
                "WHEN intAccType = " & 5 & " THEN 3 ELSE NULL END FROM tblAccounts " & _
                "WHERE (intAccType >= 4) ORDER BY GroupSeq, intGLNumber"

            ' The same query against the previous-year accounts table.
            Dim SQAcctLY As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass, " + _
                "'GroupSeq' = CASE WHEN intAccClass = " & 35 & " THEN 1 WHEN intAccClass = " & 42 & " THEN 4 " + _
                "WHEN intAccClass = " & 43 & " THEN 5 WHEN intAccType = " & 4 & " AND intAccClass = " & 30 & " THEN 0 WHEN intAccType = " & 4 & " THEN " & [Operator] & _
                "WHEN intAccType = " & 5 & " THEN 3 ELSE NULL END FROM tblAccountsLY " & _
                "WHERE (intAccType >= 4) ORDER BY GroupSeq, intGLNumber"

            Dim acctSQL As New SqlClient.SqlCommand
            With acctSQL
                .CommandTimeout = PL_ReportTimeout
                .Connection = cn
                If OptionsForm.optCurrentYear.Checked = True Then
                    .CommandText = SQAcct
                Else
                    .CommandText = SQAcctLY
                End If

                Using SQLReader As SqlClient.SqlDataReader = .ExecuteReader
                    Do While SQLReader.Read
                        Dim row As DataRow

                        ' Adds an empty row and fills its columns by position, so these indexes
                        ' must match the dsBudgetIncome table layout.
                        row = tds.tblBudget.Rows.Add({})
                        row(0) = CStr(SQLReader(0))
                        row(1) = CStr(SQLReader(1))
                        row(2) = CInt(SQLReader(2))
                        row(3) = CInt(SQLReader(3))
                        ' The opening balance seeds the actual column only when the start picker
                        ' is left at its MinDate. Any other start date begins at zero and relies
                        ' only on the journal sums added below.
                        If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then
                            row(4) = CDec(SQLReader(4))
                        Else
                            row(4) = 0D
                        End If
                        ' The budget column starts at zero and is set in the budget pass.
                        row(5) = 0D
                        row(6) = mSysFunctions.AccountClass(CInt(SQLReader(5)))
                        row(7) = CInt(SQLReader(5))

                        'Capture grouping sequence per account class of account selected.
                        Select Case CInt(SQLReader(5))
                            Case 35
                                row(8) = 1
                            Case 42
                                row(8) = 4
                            Case 43
                                row(8) = 5
                            Case Else
                                If CInt(SQLReader(2)) = 4 Then
                                    'If showing Other Income as Gross Profit (optOperating).
                                    If OptionsForm.chkShowOIAsGP.Checked = True Then
                                        row(8) = 0
                                    Else
                                        If CInt(SQLReader(5)) = 30 Then
                                            row(8) = 0
                                        Else
                                            row(8) = 2
                                        End If
                                    End If
                                Else
                                    If CInt(SQLReader(2)) = 5 Then row(8) = 3
                                End If
                        End Select
                    Loop
                    SQLReader.Close()
                End Using
            End With

            ' This path means no account of type 4 or above exists. The exception is caught below,
            ' shown, and the dialog reopens.
            If tds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Determine if totals exist.
            Dim blOI As Boolean = False, blS_A As Boolean = False, blS_M As Boolean = False, blCO As Boolean = False, _
                           blCOS As Boolean = False, blO_Exp As Boolean = False

            Dim decOISubTotal As Decimal = 0, decS_ATotal As Decimal = 0, decCOSubTotal As Decimal = 0, decCOSTotal As Decimal = 0, _
                            decOI_Total As Decimal = 0, decS_MTotal As Decimal = 0

            'Determine subtotals by determining account class.
            Dim tacheckSQL As New SqlClient.SqlCommand
            With tacheckSQL
                .CommandTimeout = PL_ReportTimeout
                .Connection = cn
                If OptionsForm.optCurrentYear.Checked = True Then
                    .CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN " & _
                                    "tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStart) " + _
                                    "AND (tblJournal.dteJournalDate <= @SQFinish) GROUP BY tblJournalEnt.intGLNumber"
                Else
                    .CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN " & _
                                    "tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStart) " + _
                                    "AND (tblJournalLY.dteJournalDate <= @SQFinish) GROUP BY tblJournalEntLY.intGLNumber"
                End If
                ' The actual-amount range comes from dtpStart and dtpFinish, which are separate
                ' from the budget period pickers.
                .Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                .Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                Using SQLReader As SqlClient.SqlDataReader = .ExecuteReader
                    Do While SQLReader.Read
                        Dim GLNumber As String = CStr(SQLReader(0))
                        Dim decAmount As Decimal = CDec(SQLReader(1))

                        ' Scans every row for each journal total and matches by the string GL
                        ' number, since column 0 was stored through CStr. The grouping mirrors the
                        ' one used for column 8, so each account's amount goes into exactly one
                        ' total.
                        For Each x As DataRow In tds.tblBudget.Rows
                            If CStr(x(0)) = GLNumber Then
                                ' Adds to any opening balance stored in the first pass.
                                x(4) = CDec(x(4)) + decAmount
                                Select Case CInt(x(7))
                                    Case 35
                                        decOISubTotal = decOISubTotal + decAmount
                                        If blOI = False Then blOI = True
                                    Case 42
                                        decS_ATotal = decS_ATotal + decAmount
                                        If blCOS = False Then blCOS = True
                                    Case 43
                                        decCOSubTotal = decCOSubTotal + decAmount
                                        If blO_Exp = False Then blO_Exp = True
                                    Case Else
                                        If CInt(x(2)) = 4 Then
                                            'If showing Other Income as Gross Profit (optOperating).
                                            If OptionsForm.chkShowOIAsGP.Checked = True Then
                                                decOI_Total = decOI_Total + decAmount
                                                If blS_A = False Then blS_A = True
                                            Else
                                                If CInt(x(7)) = 30 Then
                                                    decOI_Total = decOI_Total + decAmount
                                                    If blS_A = False Then blS_A = True
                                                Else
                                                    decS_MTotal = decS_MTotal + decAmount
                                                    If blS_M = False Then blS_M = True
                                                End If
                                            End If

                                        Else
                                            'Sales & Admin Expenses
                                            If CInt(x(2)) = 5 Then
                                                decCOSTotal = decCOSTotal + decAmount
                                                If blCO = False Then blCO = True
                                            End If
                                        End If
                                End Select
                            End If
                        Next
                    Loop
                    SQLReader.Close()
                End Using
            End With

            'Check if any of the totals are greater than 0, if not, disable subtotal and total lines
            If decOISubTotal = 0 Then blOI = False
            If decS_ATotal = 0 Then blCOS = False
            If decCOSubTotal = 0 Then blO_Exp = False
            If decOI_Total = 0 Then blS_A = False
            If decS_MTotal = 0 Then blS_M = False
            If decCOSTotal = 0 Then blCO = False

            'Do Budget subtotalling.
            Dim blboOI As Boolean = False, blboS_A As Boolean = False, blboS_M As Boolean = False, blboCO As Boolean = False, _
                           blboCOS As Boolean = False, blboO_Exp As Boolean = False

            Dim decboOISubTotal As Decimal = 0, decboS_ATotal As Decimal = 0, decboCOSubTotal As Decimal = 0, decboCOSTotal As Decimal = 0, _
                            decboOI_Total As Decimal = 0, decboS_MTotal As Decimal = 0

            Dim BudgetSQ As New SqlClient.SqlCommand
            With BudgetSQ
                .CommandTimeout = PL_ReportTimeout
                .Connection = cn
                If OptionsForm.optCurrentYear.Checked = True Then
                    .CommandText = "SELECT * FROM tblAcctBudgets WHERE intGLNumber = @SQGLNumber"
                Else
                    .CommandText = "SELECT * FROM tblAcctBudgetsLY WHERE intGLNumber = @SQGLNumber"
                End If

                For Each x As DataRow In tds.tblBudget.Rows
                    Dim decTotalBudget As Decimal = 0

                    ' Cleared for each account because one command object is reused across all
                    ' rows.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@SQGLNumber", CStr(x(0)))

                    Using SQLReader As SqlClient.SqlDataReader = .ExecuteReader
                        Do While SQLReader.Read
                            Dim a As Integer
                            ' Sums the budget row's columns at ordinals StartPeriod through
                            ' CurrPeriod. For example, periods 4 to 6 add ordinals 4, 5 and 6. If
                            ' the start is past the finish nothing is added. An account with no
                            ' budget row gets 0, and if there are several rows all of them are
                            ' added.
                            For a = StartPeriod To CurrPeriod
                                decTotalBudget = decTotalBudget + CDec(SQLReader(a))
                            Next
                        Loop
                        SQLReader.Close()
                    End Using
                    ' Stored even when zero. Only nonzero budgets take part in the group flags
                    ' below.
                    x(5) = decTotalBudget
                    If decTotalBudget <> 0 Then
                        'Determine if totals exist.
                        Select Case CInt(x(7))
                            Case 35
                                decboOISubTotal = decboOISubTotal + decTotalBudget
                                If blboOI = False Then blboOI = True
                            Case 42
                                decboS_ATotal = decboS_ATotal + decTotalBudget
                                If blboCOS = False Then blboCOS = True
                            Case 43
                                decboCOSubTotal = decboCOSubTotal + decTotalBudget
                                If blboO_Exp = False Then blboO_Exp = True
                            Case Else
                                If CInt(x(2)) = 4 Then
                                    'If showing Other Income as Gross Profit (optOperating).
                                    If OptionsForm.chkShowOIAsGP.Checked = True Then
                                        decboOI_Total = decboOI_Total + decTotalBudget
                                        If blboS_A = False Then blboS_A = True
                                    Else
                                        If CInt(x(7)) = 30 Then
                                            decboOI_Total = decboOI_Total + decTotalBudget
                                            If blboS_A = False Then blboS_A = True
                                        Else
                                            decboS_MTotal = decboS_MTotal + decTotalBudget
                                            If blboS_M = False Then blboS_M = True
                                        End If
                                    End If
                                Else
                                    'Sales & Admin Expenses
                                    If CInt(x(2)) = 5 Then
                                        decboCOSTotal = decboCOSTotal + decTotalBudget
                                        If blboCO = False Then blboCO = True
                                    End If
                                End If
                        End Select
                    End If
                Next
            End With

            'Add Budget amount only accounts into respective totals.
            If blOI = False Then
                If decboOISubTotal <> 0 Then
                    blOI = blboOI
                End If
            End If
            If blCOS = False Then
                If decboS_ATotal <> 0 Then
                    blCOS = blboCOS
                End If
            End If
            If blO_Exp = False Then
                If decboCOSubTotal <> 0 Then
                    blO_Exp = blboO_Exp
                End If
            End If
            If blS_A = False Then
                If decboOI_Total <> 0 Then
                    blS_A = blboS_A
                End If
            End If
            If blS_M = False Then
                If decboS_MTotal <> 0 Then
                    blS_M = blboS_M
                End If
            End If
            If blCO = False Then
                If decboCOSTotal <> 0 Then
                    blCO = blboCO
                End If
            End If

            'Delete account numbers with no activity.
            For lngAcct As Integer = tds.tblBudget.Rows.Count - 1 To 0 Step -1
                Dim Remove As Boolean = False
                With tds.tblBudget.Rows(lngAcct)
                    If Decimal.Compare(CDec(.Item(4)), 0) = 0 And Decimal.Compare(CDec(.Item(5)), 0) = 0 Then
                        Select Case CInt(.Item(7))
                            Case 35
                                If blOI = False Then
                                    blOI = True
                                    Remove = False
                                Else
                                    Remove = True
                                End If
                            Case 42
                                If blCOS = False Then
                                    blCOS = True
                                    Remove = False
                                Else
                                    Remove = True
                                End If
                            Case 43
                                If blO_Exp = False Then
                                    blO_Exp = True
                                    Remove = False
                                Else
                                    Remove = True
                                End If
                            Case Else
                                If CInt(.Item(2)) = 4 Then
                                    'If showing Other Income as Gross Profit (optOperating).
                                    If OptionsForm.chkShowOIAsGP.Checked = True Then
                                        If blS_A = False Then
                                            blS_A = True
                                            Remove = False
                                        Else
                                            Remove = True
                                        End If
                                    Else
                                        If CInt(.Item(7)) = 30 Then
                                            If blS_A = False Then
                                                blS_A = True
                                                Remove = False
                                            Else
                                                Remove = True
                                            End If
                                        Else
                                            If blS_M = False Then
                                                blS_M = True
                                                Remove = False
                                            Else
                                                Remove = True
                                            End If
                                        End If
                                    End If
                                Else
                                    'Sales & Admin Expenses
                                    If CInt(.Item(2)) = 5 Then
                                        If blCO = False Then
                                            blCO = True
                                            Remove = False
                                        Else
                                            Remove = True
                                        End If
                                    Else
                                        'There is no purpose to the subtotal line on the report as they have to be operating gains or losses.
                                        Remove = True
                                    End If
                                End If
                        End Select
                        If Remove = True Then
                            tds.tblBudget.Rows.RemoveAt(lngAcct)
                        End If
                    End If
                End With
            Next

            ' If pruning removed every row, the run is cancelled through the same error path.
            If tds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Populate report fields.
            aReport.DsBudgetIncome1.Merge(tds)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            ' Only month names are passed for the budget range.
            aReport.BudgetStart.Value = Format(OptionsForm.dtpStartBudget.Value, "MMMM")
            aReport.BudgetFinish.Value = Format(OptionsForm.dtpFinishBudget.Value, "MMMM")
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            'View the report
            Viewer1.LoadDocument(aReport)
            ' Recorded after LoadDocument succeeds, so a failed run leaves the previous values for
            ' the hyperlink handler.
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", ""))

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Errors while closing are ignored so that cleanup never raises from this method.
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

#Region "Export To PDF, Excel, Word"
    ''' <summary>
    ''' The Email items pass True as the third argument and the Export items pass False; all else is
    ''' the same. The title is the company name and the window caption joined by " - ".
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

#Region "Hyperlink to Ledgers and other sub-reports"
    ''' <summary>
    ''' Splits the link text on semicolons and passes the first two parts to the GL transaction
    ''' report, so each link needs at least two parts. The range and year passed are those of the
    ''' displayed report, not the current dialog values.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim linkparm() As String
        linkparm = e.HyperLink.Split(CChar(";"))

        Dim tfrmGL As New frmRptGLTransactions(linkparm(0), linkparm(1), _
        ShownStart, ShownFinish, ShownYear, 1, False)
        tfrmGL.Show(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Centers the form after InitializeComponent, so it uses the designer size.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

End Class
End Namespace
