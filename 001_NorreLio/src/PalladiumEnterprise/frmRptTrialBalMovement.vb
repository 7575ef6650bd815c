' Shows a trial balance movement report: for each account in the chosen year's account table, it
' sums the journal amounts dated within a chosen range, puts them in debit or credit columns by
' account type, and loads the result into a report viewer. Loading the form calls RefreshForm,
' which opens the setup dialog through btnRedo until options are accepted; an accepted dialog then
' calls RefreshForm again. OptionsForm and the Shown* fields are the state shared between these
' steps, the export handlers and the hyperlink drill-down into general ledger transactions.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptTrialBalMovement
    ''' <summary>
    ''' Stays Nothing until the setup dialog returns OK once; RefreshForm uses that as its cue to
    ''' open the dialog first, and the same instance is reused so earlier choices reappear.
    ''' </summary>
    Private OptionsForm As frmRptTrialBalMovementSetup
    Private aReport As arTrialBalMovement
    ''' <summary>
    ''' The Shown* fields hold the parameters of the last report that loaded successfully, so
    ''' drill-downs follow the displayed report even if the dialog was later edited and cancelled.
    ''' </summary>
    Private ShownFrom As Date
    Private ShownTo As Date
    Private ShownYear As String
    Private ShownYearID As Guid
    Private ShownExchange As Decimal

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored dialog when there is one, so a redo starts from the previous settings.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Options As frmRptTrialBalMovementSetup

        'Set up report options
        If OptionsForm Is Nothing Then
            Options = New frmRptTrialBalMovementSetup
        Else
            Options = OptionsForm
        End If
        Dim SetupResult As DialogResult = Options.ShowDialog(Me)

        If SetupResult <> DialogResult.OK Then
            ' On cancel, the form closes if no options were ever accepted or the viewer has no
            ' pages; otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' The dialog is stored only after OK, so a non-Nothing OptionsForm always means
            ' settings were accepted at least once.
            OptionsForm = Options
            RefreshForm()
        End If
    End Sub

    Private Sub frmRptTrialBalMovement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Without accepted options this defers to btnRedo, whose OK path calls back into this method;
    ''' the Exit Sub stops the report being built twice.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' Uses the shared connection cn, which the Finally block closes again whether or not
            ' the report succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim ObjAcctLegend As New clAcctLegend(False)
            aReport = New arTrialBalMovement
            Dim TrialBalData As New dsTrialBal
            ' The year option picks the account table: current, last year or history, and history
            ' rows are also filtered by the chosen year ID.
            Dim SQ_GetTrialBalYear As String = "SELECT intGLNumber, strDesc, decOpenBalance, intAccType FROM tblAccounts WHERE (intGroupCode < 3) AND bitLinkCEarnings = 0 ORDER BY intAccType, intGLNumber"
            Dim SQ_GetTrialBalYear_LastYear As String = "SELECT intGLNumber, strDesc, decOpenBalance, intAccType FROM tblAccountsLY WHERE (intGroupCode < 3) AND bitLinkCEarnings = 0 ORDER BY intAccType, intGLNumber"
            Dim SQ_GetTrialBalYear_History As String = "SELECT intGLNumber, strDesc, decOpenBalance, intAccType FROM tblAccountsHist WHERE (intGroupCode < 3) AND (uidYearID = @SQuidYearID) AND bitLinkCEarnings = 0 ORDER BY intAccType, intGLNumber"
            Dim cm_TrialBalYear As New SqlClient.SqlCommand With {.CommandTimeout = PL_ReportTimeout, .Connection = cn}
            If OptionsForm.optCurrentYear.Checked = True Then
                cm_TrialBalYear.CommandText = SQ_GetTrialBalYear
            ElseIf OptionsForm.optPreviousYear.Checked = True Then
                cm_TrialBalYear.CommandText = SQ_GetTrialBalYear_LastYear
            ElseIf OptionsForm.optHistoryYear.Checked = True Then
                cm_TrialBalYear.CommandText = SQ_GetTrialBalYear_History
                cm_TrialBalYear.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            Using dr_TrialBalYear As SqlClient.SqlDataReader = cm_TrialBalYear.ExecuteReader
                Do While dr_TrialBalYear.Read
                    ' Row layout: column 0 is the account number as a string, 1 the description, 2
                    ' the debit total, 3 the credit total (both start at zero) and 4 the account
                    ' type.
                    Dim drnew As DataRow = TrialBalData.tblTrialBal.Rows.Add
                    drnew.Item(0) = CStr(dr_TrialBalYear.Item(0))
                    drnew.Item(1) = CStr(dr_TrialBalYear.Item(1))
                    drnew.Item(2) = 0D
                    drnew.Item(3) = 0D
                    drnew.Item(4) = CInt(dr_TrialBalYear.Item(3))
                Loop
                dr_TrialBalYear.Close()
            End Using

            ' This exception goes to the Catch below, which shows the error and reopens the setup
            ' dialog.
            If TrialBalData.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            Dim cm_JournalEnt As New SqlClient.SqlCommand With {.CommandTimeout = PL_ReportTimeout, .Connection = cn}
            If OptionsForm.optCurrentYear.Checked = True Then
                cm_JournalEnt.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                "FROM tblJournalEnt " & _
                "INNER JOIN tblJournal " & _
                    "ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                "WHERE (@SQFromDate <= tblJournal.dteJournalDate AND tblJournal.dteJournalDate <= @SQToDate) " & _
                "GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear.Checked = True Then
                cm_JournalEnt.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                "FROM tblJournalEntLY " & _
                "INNER JOIN tblJournalLY " & _
                    "ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                "WHERE (@SQFromDate <= tblJournalLY.dteJournalDate AND tblJournalLY.dteJournalDate <= @SQToDate) " & _
                "GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear.Checked = True Then
                cm_JournalEnt.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                "FROM tblJournalEntHist " & _
                "INNER JOIN tblJournalHist " & _
                    "ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                    "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                "WHERE (@SQFromDate <= tblJournalHist.dteJournalDate AND tblJournalHist.dteJournalDate <= @SQToDate) " & _
                    "AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                "GROUP BY tblJournalEntHist.intGLNumber"
                cm_JournalEnt.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            ' The date range is inclusive at both ends.
            cm_JournalEnt.Parameters.AddWithValue("@SQFromDate", OptionsForm.dtpFrom.Value)
            cm_JournalEnt.Parameters.AddWithValue("@SQToDate", OptionsForm.dtpTo.Value)
            Using dr_JournalEnt As SqlClient.SqlDataReader = cm_JournalEnt.ExecuteReader
                Do While dr_JournalEnt.Read
                    Dim strAccount As String = CStr(dr_JournalEnt.Item(0))
                    ' Sums are divided by the chosen exchange rate, so a sum of 1000 at rate 2
                    ' becomes 500; a rate of zero raises an exception that the Catch handles.
                    Dim decValue As Decimal = CDec(dr_JournalEnt.Item(1)) / OptionsForm.nudExchange.Value

                    ' Each grouped sum is matched by scanning every trial balance row for the same
                    ' account number.
                    For Each drTrialValue As DataRow In TrialBalData.tblTrialBal.Rows
                        If CType(drTrialValue(0), String) = strAccount Then
                            ' Credit-type accounts put positive sums in the credit column and
                            ' negative sums, made positive, in the debit column; other accounts do
                            ' the reverse. For example, a credit account summing to -250 adds 250
                            ' to debit. A sum of zero changes nothing.
                            If ObjAcctLegend.IsCreditAccountType(CStr(dr_JournalEnt.Item(0))) Then
                                If decValue > 0 Then
                                    drTrialValue(3) = CDec(drTrialValue(3)) + decValue
                                ElseIf decValue < 0 Then
                                    drTrialValue(2) = CDec(drTrialValue(2)) + decValue * -1
                                End If
                            Else
                                If decValue > 0 Then
                                    drTrialValue(2) = CDec(drTrialValue(2)) + decValue
                                ElseIf decValue < 0 Then
                                    drTrialValue(3) = CDec(drTrialValue(3)) + decValue * -1
                                End If
                            End If
                        End If
                    Next
                Loop
                dr_JournalEnt.Close()
            End Using

            'apply negative credit
            For Each row As DataRow In TrialBalData.tblTrialBal.Rows
                ' When a row has both columns positive, only the difference is kept on the larger
                ' side: debit 300 and credit 100 become debit 200 and credit 0. Equal values take
                ' the Else branch and leave both at zero.
                If CType(row(2), Decimal) > 0 And CType(row(3), Decimal) > 0 Then
                    'this balance is larger on debit so minus from debit and reset credit
                    If CType(row(2), Decimal) > CType(row(3), Decimal) Then
                        row(2) = CType(row(2), Decimal) - CType(row(3), Decimal)
                        row(3) = 0D
                        'this balance is larger on credit so minus from credit and reset debit
                    Else
                        row(3) = CType(row(3), Decimal) - CType(row(2), Decimal)
                        row(2) = 0D
                    End If
                End If
            Next

            If OptionsForm.chkOmitZero.Checked = True Then
                'remove all rows with no period movement
                For i As Integer = TrialBalData.tblTrialBal.Rows.Count - 1 To 0 Step -1
                    Dim drRow As DataRow = TrialBalData.tblTrialBal.Rows.Item(i)
                    If CType(drRow.Item(2), Decimal) = 0 And CType(drRow.Item(3), Decimal) = 0 Then TrialBalData.tblTrialBal.Rows.RemoveAt(i)
                Next
            End If

            ' Checked again because omitting zero rows can empty a table that had rows before.
            If TrialBalData.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The report is bound to its own dataset, so the filled rows are merged into it rather
            ' than assigned.
            aReport.DsTrialBal1.Merge(TrialBalData)

            'assign to rpx, or interactive viewer
            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.Title.Value = Format(OptionsForm.dtpFrom.Value, "SHORT DATE") & " to " & Format(OptionsForm.dtpTo.Value, "SHORT DATE")
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = PL_ReportFooter

            ' A currency label with the rate appears only when the selected code differs from the
            ' home currency; the label uses the name from cboCurrency.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If

            Viewer1.LoadDocument(aReport)
            ' These are set only after LoadDocument succeeds, so a failed refresh leaves the
            ' drill-down parameters of the report still on screen.
            ShownFrom = OptionsForm.dtpFrom.Value
            ShownTo = OptionsForm.dtpTo.Value
            ' Gives an empty string if no year option is checked.
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID
            ShownExchange = OptionsForm.nudExchange.Value

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' After an error the setup dialog reopens; cancelling it closes the form when the
            ' viewer holds no pages.
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are swallowed so they cannot replace an exception already
                ' being handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

#Region " --- Export Email Functions --- "

    ''' <summary>
    ''' The email and export handlers differ only in the third argument, True for the email menu
    ''' items and False for the export ones; each names the output after the company and the form
    ''' caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region


    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The hyperlink text is split on semicolons and its first two fields are passed on; text
        ' with fewer than two fields raises an IndexOutOfRangeException here.
        Dim strDelimitedHyperLink() As String = e.HyperLink.Split(";"c)
        Dim GLTransactions As frmRptGLTransactions
        ' History reports need the year ID as well, so they use the constructor overload that
        ' takes it; other years pass False as the last argument instead.
        If ShownYear = "History" Then
            GLTransactions = New frmRptGLTransactions(strDelimitedHyperLink(0), strDelimitedHyperLink(1), ShownYearID, ShownFrom, ShownTo, ShownYear, ShownExchange)
        Else
            GLTransactions = New frmRptGLTransactions(strDelimitedHyperLink(0), strDelimitedHyperLink(1), ShownFrom, ShownTo, ShownYear, ShownExchange, False)
        End If
        GLTransactions.Show(Me)

    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Centers the form on the screen at creation, before it is first shown.
        Me.CenterToScreen()
    End Sub

End Class
End Namespace
