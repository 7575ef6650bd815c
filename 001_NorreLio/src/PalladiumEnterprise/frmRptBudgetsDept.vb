' Shows a departmental budget report with twelve monthly columns, driven by a settings dialog the
' user fills in first. Loading the form calls RefreshForm; while no settings have been accepted,
' it presses the redo button, whose accepted dialog is stored and leads back into RefreshForm.
' RefreshForm opens the shared connection, reads one department's current-year or last-year budget
' rows into a dataset, fills the report's title, month headings and footer, and loads the report
' into the viewer. Any failure shows the error dialog and re-opens the settings dialog. The menu
' handlers pass the viewer's document to PDF, Excel or Word export, either for email or for
' saving.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetsDept
    ''' <summary>
    ''' Holds the last dialog the user accepted, so RefreshForm and the redo button reuse its year
    ''' and department choices; it stays Nothing until the first OK.
    ''' </summary>
    Dim OptionsForm As frmRptBudgetsDeptSet
    ''' <summary>
    ''' A fresh report instance is built on each refresh, so earlier data is not carried into the
    ''' next run.
    ''' </summary>
    Dim aReport As arBudgetsDept
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnRedo.Click
        Dim anOptionsForm As frmRptBudgetsDeptSet

        ' The same dialog instance is reused once one has been accepted, so it reopens with the
        ' earlier selections.
        If OptionsForm Is Nothing Then
            anOptionsForm = New frmRptBudgetsDeptSet()
        Else
            anOptionsForm = OptionsForm
        End If
        If anOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Cancel closes the form when nothing has ever been accepted or the viewer holds no
            ' pages; otherwise the report already shown stays open.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            ' The dialog is stored only on OK, so a cancelled first attempt leaves OptionsForm as
            ' Nothing.
            OptionsForm = anOptionsForm
            RefreshForm()
        End If
    End Sub
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub
    Public Sub RefreshForm()
        ' Without settings there is nothing to query; the redo click shows the dialog, and on OK
        ' that handler calls back into this method.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            aReport = New arBudgetsDept

            Dim aDS As New dsBudgets
            Dim sqCommand As New SqlClient.SqlCommand
            ' The timeout comes from the shared system variables so long reports use the
            ' configured limit.
            sqCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
            sqCommand.Connection = mSystemVariables.cn
            ' Both queries return the same fifteen columns in the same order: GL number,
            ' description, account type, then twelve period amounts. Only the current or last-year
            ' tables differ.
            If OptionsForm.optCurrentYear.Checked Then
                sqCommand.CommandText = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccountsDeptB.decPeriod1, tblAccountsDeptB.decPeriod2, tblAccountsDeptB.decPeriod3, tblAccountsDeptB.decPeriod4, tblAccountsDeptB.decPeriod5, tblAccountsDeptB.decPeriod6, tblAccountsDeptB.decPeriod7, tblAccountsDeptB.decPeriod8, tblAccountsDeptB.decPeriod9, tblAccountsDeptB.decPeriod10, tblAccountsDeptB.decPeriod11, tblAccountsDeptB.decPeriod12 FROM tblAccounts INNER JOIN tblAccountsDept ON tblAccounts.intGLNumber = tblAccountsDept.intGLNumber INNER JOIN tblAccountsDeptB ON tblAccountsDept.intGLNumber = tblAccountsDeptB.intGLNumber AND tblAccountsDept.intDept = tblAccountsDeptB.intDept WHERE (tblAccountsDept.intDept = @SQDept)"
            Else
                sqCommand.CommandText = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAccountsDeptBLY.decPeriod1, tblAccountsDeptBLY.decPeriod2, tblAccountsDeptBLY.decPeriod3, tblAccountsDeptBLY.decPeriod4, tblAccountsDeptBLY.decPeriod5, tblAccountsDeptBLY.decPeriod6, tblAccountsDeptBLY.decPeriod7, tblAccountsDeptBLY.decPeriod8, tblAccountsDeptBLY.decPeriod9, tblAccountsDeptBLY.decPeriod10, tblAccountsDeptBLY.decPeriod11, tblAccountsDeptBLY.decPeriod12 FROM tblAccountsLY INNER JOIN tblAccountsDeptLY ON tblAccountsLY.intGLNumber = tblAccountsDeptLY.intGLNumber INNER JOIN tblAccountsDeptBLY ON tblAccountsDeptLY.intGLNumber = tblAccountsDeptBLY.intGLNumber AND tblAccountsDeptLY.intDept = tblAccountsDeptBLY.intDept WHERE (tblAccountsDeptLY.intDept = @SQDept)"
            End If
            ' The department number is the text of the first selected list item converted to
            ' Integer; a missing selection or non-numeric text throws here and ends in the Catch
            ' below.
            sqCommand.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems.Item(0).Text))
            Using drData As SqlClient.SqlDataReader = sqCommand.ExecuteReader
                Do While drData.Read
                    Dim aRow As DataRow = aDS.tblBudgets.Rows.Add
                    ' Columns 0 to 2 are stored as String, String and Integer; indexes 3 to 14
                    ' hold the twelve period amounts as Decimal, matching the query's column
                    ' order.
                    aRow.Item(0) = CStr(drData.Item(0))
                    aRow.Item(1) = CStr(drData.Item(1))
                    aRow.Item(2) = CInt(drData.Item(2))
                    For i As Integer = 3 To 14
                        aRow.Item(i) = CDec(drData.Item(i))
                    Next
                Loop
                drData.Close()
            End Using
            ' An empty result is turned into an exception so it follows the same path as errors:
            ' message dialog, then the settings dialog again.
            If aDS.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else
                ' The filled dataset is merged into the report's own dataset, which the report's
                ' fields read from.
                aReport.DsBudgets1.Merge(aDS)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                Dim aTitle As String = String.Empty
                If OptionsForm.optCurrentYear.Checked Then
                    aTitle = "Budget - Current Year - "
                    ' The title uses the year of the current year-end date, or of the last
                    ' year-end date in the other branch, followed by the department number and the
                    ' text of its second column.
                    aTitle = aTitle & mSysVariables.dteCurrentYearEnds.Year
                    aTitle = aTitle & " for Department: " & OptionsForm.lvwDepartment.SelectedItems.Item(0).Text & " " & OptionsForm.lvwDepartment.SelectedItems.Item(0).SubItems(1).Text
                Else
                    aTitle = "Budget - Last Year - "
                    aTitle = aTitle & mSysVariables.dteLYEnded.Year
                    aTitle = aTitle & " for Department: " & OptionsForm.lvwDepartment.SelectedItems.Item(0).Text & " " & OptionsForm.lvwDepartment.SelectedItems.Item(0).SubItems(1).Text
                End If
                aReport.Period.Value = aTitle
                ' Headings start at the month the current year began and step forward one month
                ' per column; a year beginning in July gives July for Period1, January for Period7
                ' and June for Period12. The last-year report uses these same headings.
                aReport.Period1.Value = MonthName(mSysVariables.dteCurrentYearBegan.Month, False)
                aReport.Period2.Value = MonthName(DateAdd(DateInterval.Month, 1, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period3.Value = MonthName(DateAdd(DateInterval.Month, 2, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period4.Value = MonthName(DateAdd(DateInterval.Month, 3, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period5.Value = MonthName(DateAdd(DateInterval.Month, 4, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period6.Value = MonthName(DateAdd(DateInterval.Month, 5, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period7.Value = MonthName(DateAdd(DateInterval.Month, 6, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period8.Value = MonthName(DateAdd(DateInterval.Month, 7, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period9.Value = MonthName(DateAdd(DateInterval.Month, 8, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period10.Value = MonthName(DateAdd(DateInterval.Month, 9, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period11.Value = MonthName(DateAdd(DateInterval.Month, 10, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.Period12.Value = MonthName(DateAdd(DateInterval.Month, 11, mSysVariables.dteCurrentYearBegan).Month, False)
                aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter
                Me.Viewer1.LoadDocument(aReport)
                ' Returning here still runs the Finally block, so the connection is closed after a
                ' successful load too.
                Exit Sub
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Re-showing the dialog lets the user change the department or year and try again; an
            ' OK from it runs RefreshForm again.
            btnRedo.PerformClick()
        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state counts as True and the
                ' connection is closed; errors from closing are ignored.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers pass True as the third argument and the export handlers pass False;
        ' otherwise each pair calls the same export with the title "company name - form caption".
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
End Class
End Namespace
