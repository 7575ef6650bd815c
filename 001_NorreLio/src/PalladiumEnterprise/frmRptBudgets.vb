' Builds and shows a budget report for the general-ledger accounts picked in a setup dialog, with
' twelve period amounts per account from either the current-year or the last-year tables. Loading
' the form calls RefreshForm, and while no options exist it routes through the Redo button to show
' the setup dialog. An OK answer stores that dialog and refreshes again, and cancelling with
' nothing to show closes the form. Query errors and empty results are shown, then the dialog
' reopens. The shared connection is opened for the queries and closed in Finally, and the email
' and export handlers hand the viewer's current document to shared export helpers.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgets

    ''' <summary>
    ''' Setup dialog kept after the first OK, so Redo reopens it with the previous account and year
    ''' choices still set. Nothing means no report has been set up yet, which RefreshForm and
    ''' btnRedo_Click both test.
    ''' </summary>
    Private OptionsForm As frmRptBudgetsSetup
    ''' <summary>
    ''' Replaced with a new report object on every refresh, so nothing carries over from the
    ''' previous run.
    ''' </summary>
    Private aReport As arBudgets

    ''' <summary>
    ''' Restores the main window if it is minimized and brings it to the front, leaving this report
    ''' open behind it.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim RedoReportForm As frmRptBudgetsSetup
        ' Reusing the stored dialog keeps the earlier selections, and a new one is created only
        ' before the first successful run.
        If OptionsForm Is Nothing Then
            RedoReportForm = New frmRptBudgetsSetup
        Else
            RedoReportForm = OptionsForm
        End If

        Dim PromptResult As DialogResult = RedoReportForm.ShowDialog(Me)
        ' Only OK commits the dialog. It must be stored before RefreshForm, because RefreshForm
        ' reads every option from OptionsForm.
        If PromptResult = Windows.Forms.DialogResult.OK Then
            OptionsForm = RedoReportForm
            RefreshForm()
        Else
            ' On cancel the form closes when there is nothing to show (no options yet, or a viewer
            ' with no pages). Otherwise the report already displayed stays.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If

    End Sub

    Private Sub frmCrystalViewer2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Without options it shows the dialog instead, and an OK there calls back into this method
    ''' with OptionsForm set.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Dim AccountNo As String
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
    
            aReport = New arBudgets
            Dim ds1 As New dsBudgets

            ' One parameterised query runs for each selected account, and all rows build up in
            ' ds1. With three accounts selected and one budget row each, the report gets three
            ' rows.
            For Each liTems As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                AccountNo = liTems.Text
                Dim cmdSource As New SqlCommand
                cmdSource.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmdSource.Connection = mSystemVariables.cn

                ' Both queries return the same fifteen columns in the same order, so the copy loop
                ' below serves either year.
                If OptionsForm.optCurrentYear.Checked Then
                    cmdSource.CommandText = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAcctBudgets.decPeriod1, tblAcctBudgets.decPeriod2, tblAcctBudgets.decPeriod3, tblAcctBudgets.decPeriod4, tblAcctBudgets.decPeriod5, tblAcctBudgets.decPeriod6, tblAcctBudgets.decPeriod7, tblAcctBudgets.decPeriod8, tblAcctBudgets.decPeriod9, tblAcctBudgets.decPeriod10, tblAcctBudgets.decPeriod11, tblAcctBudgets.decPeriod12 " & _
                        "FROM tblAccounts INNER JOIN tblAcctBudgets ON tblAccounts.intGLNumber = tblAcctBudgets.intGLNumber " & _
                        "WHERE (tblAccounts.intGLNumber = @SQAcct)"
                Else
                    cmdSource.CommandText = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAcctBudgetsLY.decPeriod1, tblAcctBudgetsLY.decPeriod2, tblAcctBudgetsLY.decPeriod3, tblAcctBudgetsLY.decPeriod4, tblAcctBudgetsLY.decPeriod5, tblAcctBudgetsLY.decPeriod6, tblAcctBudgetsLY.decPeriod7, tblAcctBudgetsLY.decPeriod8, tblAcctBudgetsLY.decPeriod9, tblAcctBudgetsLY.decPeriod10, tblAcctBudgetsLY.decPeriod11, tblAcctBudgetsLY.decPeriod12 " & _
                        "FROM tblAccountsLY INNER JOIN tblAcctBudgetsLY ON tblAccountsLY.intGLNumber = tblAcctBudgetsLY.intGLNumber " & _
                        "WHERE (tblAccountsLY.intGLNumber = @SQAcct)"

                End If
                cmdSource.Parameters.AddWithValue("@SQAcct", AccountNo)

                Using sdr1 As SqlDataReader = cmdSource.ExecuteReader()
                    While sdr1.Read
                        ' Columns 0 to 2 are the account number (kept as text), the description
                        ' and the account type. Columns 3 to 14 are the twelve period budgets,
                        ' converted to Decimal.
                        Dim row1 As DataRow = ds1.tblBudgets.Rows.Add()
                        row1(0) = CStr(sdr1(0))
                        row1(1) = CStr(sdr1(1))
                        row1(2) = CInt(sdr1(2))
                        For LoopCtr As Integer = 3 To 14
                            row1(LoopCtr) = CDec(sdr1(LoopCtr))
                        Next

                    End While
                    sdr1.Close()
                End Using
            Next

            ' An empty result is raised as an exception so the Catch below shows the message and
            ' reopens the setup dialog, rather than showing a blank report.
            If ds1.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            Dim strReportText As String = String.Empty
            ' The filled dataset is merged into the report's own bound dataset.
            aReport.DsBudgets1.Merge(ds1)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName

            ' The title's year comes from the current year-end date or the last year-end date, to
            ' match the chosen tables.
            If OptionsForm.optCurrentYear.Checked Then
                strReportText = "Budget - Current Year - "
                strReportText &= mSysVariables.dteCurrentYearEnds.Year
            Else
                strReportText = "Budget - Last Year - "
                strReportText &= mSysVariables.dteLYEnded.Year
            End If

            aReport.Period.Value = strReportText
            ' Month headings count forward from the current year's start month for both year
            ' choices. If the year began in July, Period1 is July, Period7 is January (July plus 6
            ' months, across the year end) and Period12 is June.
            aReport.Period1.Value = MonthName(mSysVariables.dteCurrentYearBegan.Month)
            aReport.Period2.Value = MonthName(DateAdd(DateInterval.Month, 1, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period3.Value = MonthName(DateAdd(DateInterval.Month, 2, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period4.Value = MonthName(DateAdd(DateInterval.Month, 3, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period5.Value = MonthName(DateAdd(DateInterval.Month, 4, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period6.Value = MonthName(DateAdd(DateInterval.Month, 5, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period7.Value = MonthName(DateAdd(DateInterval.Month, 6, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period8.Value = MonthName(DateAdd(DateInterval.Month, 7, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period9.Value = MonthName(DateAdd(DateInterval.Month, 8, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period10.Value = MonthName(DateAdd(DateInterval.Month, 9, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period11.Value = MonthName(DateAdd(DateInterval.Month, 10, mSysVariables.dteCurrentYearBegan).Month)
            aReport.Period12.Value = MonthName(DateAdd(DateInterval.Month, 11, mSysVariables.dteCurrentYearBegan).Month)

            ' The currency decimal setting is passed to the report as text.
            aReport.DecimalSpaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' After showing the error the dialog reopens. If no report has been displayed yet,
            ' cancelling it closes the form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes the shared connection whatever the outcome. The inner Try discards a
                ' failure to close so it cannot replace the original error.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The email handlers pass True as the third argument, and the matching export handlers below
    ''' pass False with otherwise the same arguments. Each one titles the output "company name -
    ''' form caption".
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", _
            mSysVariables.PL_CurrentCompanyName, Me.Text), _
            Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", _
            mSysVariables.PL_CurrentCompanyName, Me.Text), _
            Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub
   
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", _
            mSysVariables.PL_CurrentCompanyName, Me.Text), _
            Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", _
            mSysVariables.PL_CurrentCompanyName, Me.Text), _
            Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", _
            mSysVariables.PL_CurrentCompanyName, Me.Text), _
            Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", _
            mSysVariables.PL_CurrentCompanyName, Me.Text), _
            Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


    ''' <summary>
    ''' Centres the form on the screen once the designer controls exist.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub

End Class
End Namespace
