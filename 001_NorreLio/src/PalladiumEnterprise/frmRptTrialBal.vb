' Builds a trial balance from account opening balances in the current, previous or a history year
' table, optionally adds journal movements up to an as-at date, divides every amount by a
' user-entered exchange rate, and shows the result in an ActiveReports viewer. Loading the form
' calls RefreshForm. With no options yet, RefreshForm clicks the redo button, which shows the
' setup dialog modally and, on OK, keeps it and calls RefreshForm again. RefreshForm fills a typed
' dataset row by row, splits each balance into debit and credit columns, nets and optionally drops
' zero rows, merges the data into the report and copies the chosen options into the Shown fields.
' The hyperlink handler reads those fields to open a transactions form for a clicked account, and
' the menu handlers export or email whatever document the viewer holds.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports.Viewer.Win

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptTrialBal
    ''' <summary>
    ''' Stays Nothing until the setup dialog first returns OK; RefreshForm reads every report choice
    ''' straight from this dialog's controls.
    ''' </summary>
    Private OptionsForm As frmRptTrialBalSetup
    Private aReport As arTrialBal
    ''' <summary>
    ''' These Shown fields copy the options of the report actually loaded, so a dialog edited and
    ''' then cancelled does not change what the hyperlinks open.
    ''' </summary>
    Private ShownYear As String
    Private ShownYearID As Guid
    Private ShownAsAt As Boolean
    Private ShownAsAtDate As Date
    Private ShownExchange As Decimal

    ''' <summary>
    ''' BringToFront alone leaves a minimized main window minimized, so it is restored to Normal
    ''' first.
    ''' </summary>
    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses one setup dialog. OK keeps it and rebuilds the report. Cancel closes this form when
    ''' no options were ever accepted or the viewer has no pages, so the form is not left open and
    ''' empty.
    ''' </summary>
    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click
        Dim DiagReturn As DialogResult
        Dim Form As frmRptTrialBalSetup

        'grab the already instantiated form or create a new form
        If OptionsForm Is Nothing Then
            Form = New frmRptTrialBalSetup
        Else
            ' Showing the same instance again keeps the user's previous selections.
            Form = OptionsForm
        End If

        'display the form as a modal dialog box
        DiagReturn = Form.ShowDialog(Me)

        'either redo, or give a chance to exit out
        If DiagReturn = Windows.Forms.DialogResult.OK Then
            'set the option form and redo the query
            OptionsForm = Form
            ' RefreshForm can come back here through btnRedo when it fails, so the dialog reopens
            ' until a report loads or the user cancels.
            RefreshForm()
        Else
            If (OptionsForm Is Nothing) Or (Viewer1.Document.Pages.Count = 0) Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first refresh finds OptionsForm empty and so opens the setup dialog before any query
    ''' runs.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Runs the query chosen by the dialog, converts balances to the chosen currency, places each
    ''' one in the debit or credit column by account type, adds as-at movements, nets rows, then
    ''' loads the report. Any exception, including the empty-result one, is shown and the dialog
    ''' reopens; the connection is closed in every case.
    ''' </summary>
    Sub RefreshForm()
        'check for empty form
        If OptionsForm Is Nothing Then
            ' PerformClick re-enters RefreshForm after an OK, so this call must exit rather than
            ' continue with no options.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            'check the connection is open before running the next code
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Declare Fields
            Dim LegendClass As New clAcctLegend(False, Nothing)

            ' A fresh report on each refresh keeps earlier data from merging into the new dataset.
            aReport = New arTrialBal

            'setup connection objects
            Dim dsRpt As New dsTrialBal

            'setup queries
            Dim strSQL As String = "SELECT intGLNumber, strDesc, decOpenBalance, intAccType " & _
                                   "FROM tblAccounts WHERE (intGroupCode < 3) AND bitLinkCEarnings = 0 " & _
                                   "ORDER BY intAccType, intGLNumber"
            Dim strSQLLY As String = "SELECT intGLNumber, strDesc, decOpenBalance, intAccType " & _
                                     "FROM tblAccountsLY WHERE (intGroupCode < 3) AND bitLinkCEarnings = 0 " & _
                                     "ORDER BY intAccType, intGLNumber"
            Dim strSQLHist As String = "SELECT intGLNumber, strDesc, decOpenBalance, intAccType " & _
                                       "FROM tblAccountsHist WHERE (intGroupCode < 3) AND (uidYearID = @SQuidYearID) " & _
                                       "AND bitLinkCEarnings = 0 ORDER BY intAccType, intGLNumber"

            'get the records from the database
            'SET DATAREADER
            Dim cmd As New SqlClient.SqlCommand
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn
            ' The three variants return the same four columns in the same order; only the history
            ' query needs the year ID parameter.
            If OptionsForm.optCurrentYear.Checked Then
                cmd.CommandText = strSQL
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cmd.CommandText = strSQLLY
            ElseIf OptionsForm.optHistoryYear.Checked Then
                cmd.CommandText = strSQLHist
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            ' Reader fields are used by position: 0 GL number, 1 description, 2 opening balance, 3
            ' account type. Table columns are GL number, description, debit, credit, type.
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                Dim dRow As DataRow

                'start reading
                Do While reader.Read
                    'add a row to the table
                    dRow = dsRpt.tblTrialBal.Rows.Add

                    'populate the row with values
                    dRow(0) = CStr(reader.Item(0))
                    dRow(1) = CStr(reader.Item(1))
                    ' The stored amount is divided by the exchange rate, so 500 at a rate of 1.25
                    ' becomes 400; a zero rate raises an exception that the Catch below reports.
                    Dim decBalance = CDec((reader.Item(2))) / OptionsForm.nudExchange.Value
                    ' Credit-type accounts put a positive balance in the credit column and a
                    ' negative one in debit as a positive amount; debit-type accounts do the
                    ' reverse. For example, a credit account at -200 gives debit 200 and credit 0,
                    ' and a zero balance gives 0 in both.
                    If LegendClass.IsCreditAccountType(CStr(reader.Item(0))) Then
                        'Credit Entries
                        If decBalance > 0 Then
                            dRow(2) = 0D
                            dRow(3) = decBalance
                        ElseIf decBalance < 0 Then
                            dRow(2) = decBalance * -1
                            dRow(3) = 0D
                        Else
                            dRow(2) = 0D
                            dRow(3) = 0D
                        End If
                    Else
                        'Debit Entries
                        If decBalance > 0 Then
                            dRow(2) = decBalance
                            dRow(3) = 0D
                        ElseIf decBalance < 0 Then
                            dRow(2) = 0D
                            dRow(3) = decBalance * -1
                        Else
                            dRow(2) = 0D
                            dRow(3) = 0D
                        End If
                    End If
                    ' The account type goes to the last column, matching the ORDER BY grouping of
                    ' the queries.
                    dRow(4) = CInt((reader.Item(3)))
                Loop
                reader.Close()
            End Using

            'check return
            If dsRpt.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Get the Entities if Requested
            If OptionsForm.optAsAt.Checked Then
                ' Sums journal entry amounts per GL number for journals dated on or before the
                ' as-at date, from the same year source as the balances.
                Dim cmdEnt As New SqlClient.SqlCommand
                cmdEnt.CommandTimeout = PL_ReportTimeout
                cmdEnt.Connection = cn
                If OptionsForm.optCurrentYear.Checked Then
                    cmdEnt.CommandText = "SELECT tblJournalEnt.intGLNumber, " &
                                               "SUM(tblJournalEnt.decAmount) " &
                                               "FROM tblJournalEnt INNER JOIN tblJournal " &
                                               "ON tblJournalEnt.lngJourID = tblJournal.lngJourID " &
                                               "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) " &
                                               "GROUP BY tblJournalEnt.intGLNumber"
                ElseIf OptionsForm.optPreviousYear.Checked Then
                    cmdEnt.CommandText = "SELECT tblJournalEntLY.intGLNumber, " &
                                     "SUM(tblJournalEntLY.decAmount) " &
                                     "FROM tblJournalEntLY INNER JOIN tblJournalLY " &
                                     "ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                                     "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) " &
                                     "GROUP BY tblJournalEntLY.intGLNumber"
                ElseIf OptionsForm.optHistoryYear.Checked Then
                    ' The history join also matches on year ID, and the filter limits rows to the
                    ' selected year, so entries join only to journals of that year.
                    cmdEnt.CommandText = "SELECT tblJournalEntHist.intGLNumber, " &
                                     "SUM(tblJournalEntHist.decAmount) " &
                                     "FROM tblJournalEntHist INNER JOIN tblJournalHist " &
                                     "ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " &
                                     "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " &
                                     "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) " &
                                     "AND (tblJournalEntHist.uidYearID = @SQuidYearID) " &
                                     "GROUP BY tblJournalEntHist.intGLNumber"
                    cmdEnt.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                ' Every variant uses the as-at date, so it is added after the branch.
                cmdEnt.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

                Using readerEnt As SqlClient.SqlDataReader = cmdEnt.ExecuteReader

                    Do While readerEnt.Read
                        Dim strGLNumber = CStr(readerEnt.Item(0))
                        ' Movements get the same exchange-rate division as the opening balances.
                        Dim decEntBalance = CDec((readerEnt.Item(1))) / OptionsForm.nudExchange.Value
                        ' Each summed GL number is matched by scanning the whole table; numbers
                        ' not in the table, such as accounts filtered out by the group code, add
                        ' nothing.
                        For Each dr As DataRow In dsRpt.tblTrialBal.Rows
                            If CStr(dr(0)) = strGLNumber Then
                                ' Movements are added to the existing column instead of offset, so
                                ' a row can end up with both columns set. A debit account opening
                                ' at debit 300 with a -100 movement becomes debit 300, credit 100.
                                If LegendClass.IsCreditAccountType(CStr(readerEnt.Item(0))) Then
                                    'Credit Entries
                                    If decEntBalance > 0 Then
                                        dr(3) = CDec(dr(3)) + decEntBalance
                                    ElseIf decEntBalance < 0 Then
                                        dr(2) = CDec(dr(2)) + decEntBalance * -1
                                    End If
                                Else
                                    'Debit Entries
                                    If decEntBalance > 0 Then
                                        dr(2) = CDec(dr(2)) + decEntBalance
                                    ElseIf decEntBalance < 0 Then
                                        dr(3) = CDec(dr(3)) + decEntBalance * -1
                                    End If
                                End If
                            End If
                        Next
                    Loop
                    readerEnt.Close()
                End Using
            End If

            'cleanup the table - if it is a debit and credit in both columns net out
            For Each ocRow As DataRow In dsRpt.tblTrialBal.Rows
                ' Netting keeps only the difference in the larger column: debit 300 and credit 100
                ' become 200 and 0. Equal values such as 150 and 150 take the Else branch and
                ' leave both at 0.
                If CDec(ocRow(2)) > 0 And CDec(ocRow(3)) > 0 Then
                    If CDec(ocRow(2)) > CDec(ocRow(3)) Then
                        ocRow(2) = CDec(ocRow(2)) - CDec(ocRow(3))
                        ocRow(3) = 0D
                    Else
                        ocRow(3) = CDec(ocRow(3)) - CDec(ocRow(2))
                        ocRow(2) = 0D
                    End If
                Else
                    Continue For
                End If
            Next

            'Remove any rows with 0 balance if requested
            If OptionsForm.chkOmitZero.Checked Then
                ' Rows are walked from the end so each RemoveAt shifts only rows already checked.
                For i As Integer = dsRpt.tblTrialBal.Rows.Count - 1 To 0 Step -1
                    Dim ocRow As DataRow = dsRpt.tblTrialBal.Rows(i)
                    If CDec(ocRow(2)) = 0 And CDec(ocRow(3)) = 0 Then
                        dsRpt.tblTrialBal.Rows.RemoveAt(i)
                    End If
                Next
            End If

            'check return again
            If dsRpt.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            'merge the data into the report
            aReport.DsTrialBal1.Merge(dsRpt)

            'setup the headings
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            If OptionsForm.optAsAt.Checked Then
                ' The date follows the dialog's as-at date; without as-at the report shows opening
                ' balances only.
                aReport.Title.Value = "As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE")
            Else
                aReport.Title.Value = "As At: (Opening Balances)"
            End If
            ' The report field takes text, so the decimal setting is passed as a string.
            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter
            ' The currency label with its rate is set only when a currency other than the home
            ' currency is selected.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then _
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, _
                       OptionsForm.nudExchange.Value)

            'set the report to the viewer for display
            Viewer1.LoadDocument(aReport)
            ' These year strings are passed on to the transactions form, and the hyperlink handler
            ' tests for "History". All Shown fields are set only after LoadDocument succeeds.
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID
            ShownAsAt = OptionsForm.optAsAt.Checked
            ShownAsAtDate = OptionsForm.dtpAsAt.Value
            ShownExchange = OptionsForm.nudExchange.Value

        Catch ex As Exception
            ' After the error is shown, the dialog reopens; cancelling it closes this form only
            ' when nothing is displayed.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

            'redo the report query
            btnRedo.PerformClick()
        Finally
            ' Closing sits in its own Try with an empty Catch, so a failure while closing does not
            ' replace the outcome of the report run.
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The email and export handlers for each format differ only in the third argument, True here
    ''' and False in the export handlers; all of them act on the viewer's current document.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & _
                                  " - " & Me.Text, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & _
                                  " - " & Me.Text, Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & _
                                  " - " & Me.Text, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Export variant of the PDF handler, passing False where the email handler passes True.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & _
                                  " - " & Me.Text, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & _
                                  " - " & Me.Text, Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & _
                                  " - " & Me.Text, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The Shown values are set only when a report is loaded, so links exist only once they hold
    ''' the choices that report was built from.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        'get the parameter
        Dim saParams() As String = e.HyperLink.Split(";"c)
        ' The report's hyperlink text is split on semicolons, and its first two parts are passed
        ' on unchanged, so each link needs at least two parts.
        Dim aForm As frmRptGLTransactions
        ' Non-history years use the constructor without a year ID; the history branch passes
        ' ShownYearID. CDate(Nothing) gives the default Date value, used for date slots with no
        ' date. With as-at, the as-at date fills the first date slot.
        If ShownYear <> "History" Then
            If ShownAsAt Then
                aForm = New frmRptGLTransactions(saParams(0), saParams(1), ShownAsAtDate, _
                    CDate(Nothing), ShownYear, ShownExchange, False)
            Else
                aForm = New frmRptGLTransactions(saParams(0), saParams(1), CDate(Nothing), CDate(Nothing), _
                    ShownYear, ShownExchange, False)
            End If
        Else
            If ShownAsAt Then
                aForm = New frmRptGLTransactions(saParams(0), saParams(1), ShownYearID, ShownAsAtDate, CDate(Nothing), ShownYear, ShownExchange)
            Else
                aForm = New frmRptGLTransactions(saParams(0), saParams(1), ShownYearID, CDate(Nothing), CDate(Nothing), ShownYear, ShownExchange)
            End If
        End If
        aForm.Show()
    End Sub

    ''' <summary>
    ''' The form is centred after InitializeComponent has created its controls.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub

End Class
End Namespace
