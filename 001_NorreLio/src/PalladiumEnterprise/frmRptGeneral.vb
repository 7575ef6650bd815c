' Builds a general-ledger listing for the accounts chosen in the setup dialog, shows it in the
' viewer and lets the user export or email it. RefreshForm drives everything: it reads the choices
' held in OptionsForm and queries the shared connection for each account's opening balance,
' prior-period movement and postings. It fills one dsGeneral with the rows, then feeds that data
' to two arGeneral reports. The first is loaded into the viewer. The second (aReportExport) is run
' with text wrapping off and some sections hidden, and only the Excel handlers use it. The dates
' and year of the shown report are kept so a hyperlink click can open the matching journal report.
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptGeneral
    ''' <summary>
    ''' Stays Nothing until the setup dialog is first confirmed with OK. RefreshForm reads the
    ''' user's choices from it.
    ''' </summary>
    Private OptionsForm As frmRptGeneralSetup
    ''' <summary>
    ''' Report bound to the viewer; a new instance is built on each successful refresh.
    ''' </summary>
    Private aReport As arGeneral
    ''' <summary>
    ''' ShownStart, ShownFinish, ShownYear and ShownYearID are set only after a report loads, so
    ''' hyperlink clicks use the values of the report on screen, not edits made in a later cancelled
    ''' dialog.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownYear As String
    Private ShownYearID As Guid
    ''' <summary>
    ''' Pages seen so far while aReportExport runs; RemovePageHeader increments it and
    ''' LoadReportToExport resets it to zero before each run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Second copy of the report, built from the same data as aReport; only the Excel export and
    ''' email handlers read its Document.
    ''' </summary>
    Public aReportExport As arGeneral

    ''' <summary>
    ''' Constructor method.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()

    End Sub
    ''' <summary>
    ''' Form load event method.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On first load OptionsForm is Nothing, so RefreshForm opens the setup dialog through
        ' btnRedo instead of querying.
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Handle the bring to front event.
    ''' </summary>
    ''' <param name="sender">The event sender.</param>
    ''' <param name="e">The event arguments.</param>
    ''' <remarks></remarks>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main form if it is minimised, because BringToFront alone does not
        ' un-minimise a window.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Handle the redo report.
    ''' </summary>
    ''' <param name="sender">The event sender.</param>
    ''' <param name="e">The event arguments.</param>
    ''' <remarks></remarks>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        'Create a new instance of the options form.
        Dim NewOptionsForm As frmRptGeneralSetup
        ' Reusing the existing setup form keeps the user's last selections; a brand-new form is
        ' only kept once OK is pressed.
        If OptionsForm Is Nothing Then
            NewOptionsForm = New frmRptGeneralSetup
        Else
            NewOptionsForm = OptionsForm
        End If
        'Launch options form.
        If NewOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Closes the viewer when the dialog is cancelled and either no options were ever
            ' confirmed or nothing is displayed, so the form is never left open empty.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            'Set the variables to a new form.
            OptionsForm = NewOptionsForm
            'Get the new values and redisplay the report.
            RefreshForm()
        End If
    End Sub
    ''' <summary>
    ''' Export the report as designed to a PDF file to be sent via email.
    ''' </summary>
    ''' <param name="sender">The event sender.</param>
    ''' <param name="e">The event arguments.</param>
    ''' <remarks></remarks>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The Email and Export handlers for the same format differ only in the third argument,
        ' True here and False in the Export ones. The file name is the company name and the window
        ' title, e.g. "Acme - General Ledger".
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel output comes from aReportExport, so it has no text wrapping and the sections hidden by
    ''' RemovePageHeader, unlike the PDF and Word output, which use the viewer's document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Export the report to a PDF file.
    ''' </summary>
    ''' <param name="sender">The event sender.</param>
    ''' <param name="e">The event arguments.</param>
    ''' <remarks></remarks>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Needs OptionsForm to be set, since the start and finish dates are read from it; RefreshForm
    ''' calls it only after rows were found.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset so RemovePageHeader sees this run's first page as page 1.
        Me.reportPageCount = 0
        Me.aReportExport = New arGeneral
        Me.aReportExport.DsGeneral1.Merge(dataSet)
        Me.aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        Me.aReportExport.StartDate.Value = CStr(Me.OptionsForm.dtpStart.Value)
        Me.aReportExport.FinishDate.Value = CStr(Me.OptionsForm.dtpFinish.Value)
        Me.aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        Me.aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        ' Walks every control in every section and turns wrapping off for each TextBox and Label,
        ' matched by the runtime type name.
        For sectionIndex As Integer = 0 To Me.aReportExport.Sections.Count - 1
            For controlIndex As Integer = 0 To Me.aReportExport.Sections(sectionIndex).Controls.Count - 1
                If Me.aReportExport.Sections(sectionIndex).Controls(controlIndex).GetType().Name = "TextBox" Then
                    CType(Me.aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If Me.aReportExport.Sections(sectionIndex).Controls(controlIndex).GetType().Name = "Label" Then
                    CType(Me.aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' Hooked before Run so the handler fires for every page generated; a new report instance
        ' gets its own single handler.
        AddHandler Me.aReportExport.PageStart, AddressOf RemovePageHeader
        ' Run generates the pages now, so the export copy is ready before either export handler
        ' reads its Document.
        Me.aReportExport.Run() ' running the report to view it in code.
    End Sub
    ''' <summary>
    ''' Runs at the start of each page of aReportExport. From page 2 on, sections 0 and 1 are
    ''' hidden, so they appear only on page 1. On every page, ReportInfo1 in Section2 and sections 5
    ''' and 6 are hidden.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        Me.reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arGeneral).Sections.Item(0).Visible = False
            TryCast(sender, arGeneral).Sections.Item(1).Visible = False
        End If
        TryCast(sender, arGeneral).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
        TryCast(sender, arGeneral).Sections.Item(5).Visible = False
        TryCast(sender, arGeneral).Sections.Item(6).Visible = False
    End Sub
    ''' <summary>
    ''' Handle the hyperlink click event from the report.
    ''' </summary>
    ''' <param name="sender">The sending object.</param>
    ''' <param name="e">The event arguments.</param>
    ''' <remarks></remarks>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The hyperlink text holds the journal ID, so CInt turns it into the number passed to
        ' frmRptJournal along with the shown dates and year.
        Dim NewReportForm As frmRptJournal
        ' Only the History year needs the year ID, so that case uses the overload that takes
        ' ShownYearID.
        If ShownYear = "History" Then
            NewReportForm = New frmRptJournal(CInt(e.HyperLink), ShownYearID, ShownStart, ShownFinish, ShownYear, 1D, False)
        Else
            NewReportForm = New frmRptJournal(CInt(e.HyperLink), ShownStart, ShownFinish, ShownYear, 1D, False)
        End If
        NewReportForm.Show(Me)
    End Sub
    ''' <summary>
    ''' Rebuilds both reports from the current setup choices. Any failure, including an empty
    ''' result, shows the error and reopens the setup dialog.
    ''' </summary>
    Public Sub RefreshForm()

        ' Without confirmed options, the redo button shows the dialog, and an OK there calls
        ' RefreshForm again with OptionsForm set.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick() : Exit Sub
        End If
        Try

            'Make sure the connection is open.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                ' Opened here and closed in Finally, so the shared connection is left closed
                ' whether the build succeeds or fails.
                mSystemVariables.cn.Open()
            End If
            ' Numbers the accounts 1, 2, 3… in the order they were selected; it goes into column 0
            ' of every row for that account.
            Dim intCount As Integer

            'Create a structure to store the information needed to produce the report.
            aReport = New arGeneral
            ' Holds the rows for all selected accounts together; it is checked for emptiness and
            ' merged into both reports after the loop.
            Dim rptDs As New dsGeneral
            'Loop for every account the user selects.
            For Each lvwItem As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                intCount += 1
                'Accounts
                Dim strGLNumber As String = lvwItem.Text
                'Get open balance.
                Dim cmdAccount As New SqlClient.SqlCommand()
                ' Every command in this method uses the shared connection and the configured
                ' report timeout.
                cmdAccount.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmdAccount.Connection = mSystemVariables.cn
                'Statement depends on the year selected.
                If OptionsForm.optCurrentYear.Checked = True Then
                    ' The year option picks the account table: current, last year, or history
                    ' filtered by the chosen year ID.
                    cmdAccount.CommandText = "SELECT decOpenBalance, intAccType FROM tblAccounts WHERE intGLNumber = @SQAcct"
                ElseIf OptionsForm.optPreviousYear.Checked = True Then
                    cmdAccount.CommandText = "SELECT decOpenBalance, intAccType FROM tblAccountsLY WHERE intGLNumber = @SQAcct"
                ElseIf OptionsForm.optHistoryYear.Checked = True Then
                    cmdAccount.CommandText = "SELECT decOpenBalance, intAccType FROM tblAccountsHist WHERE intGLNumber = @SQAcct" &
                        " AND uidYearID = @SQuidYearID"
                    cmdAccount.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                'Add parameters.
                cmdAccount.Parameters.AddWithValue("@SQAcct", strGLNumber)
                ' Stay zero when the account has no row in the chosen table, so such an account
                ' starts from a zero opening balance.
                Dim decOpenBalance As Decimal = 0D
                Dim intAccType As Integer = 0
                Using rdrLastYear As SqlClient.SqlDataReader = cmdAccount.ExecuteReader()
                    'Read the open balance.
                    If rdrLastYear.Read() Then
                        decOpenBalance = CDec(rdrLastYear.Item(0))
                        intAccType = CInt(rdrLastYear.Item(1))
                    End If
                    rdrLastYear.Close()
                End Using
                'Increase the open balance by all the debits & credits prior to the start date.
                Dim cmdBalance As New SqlClient.SqlCommand()
                ' Sums all postings dated before the start date. ISNULL turns an empty set into 0,
                ' so CDec never receives DBNull.
                cmdBalance.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmdBalance.Connection = mSystemVariables.cn
                'Statement depends on which year is selected.
                Dim strStatement As String = String.Empty
                If OptionsForm.optCurrentYear.Checked = True Then
                    strStatement = "SELECT ISNULL(SUM(tblJournalEnt.decAmount),0)" & _
                        " FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID" & _
                        " WHERE (tblJournal.dteJournalDate < @SQStart) AND (tblJournalEnt.intGLNumber = @SQAcct)"
                ElseIf OptionsForm.optPreviousYear.Checked = True Then
                    strStatement = "SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0)" & _
                        " FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID" & _
                        " WHERE (tblJournalLY.dteJournalDate < @SQStart) AND (tblJournalEntLY.intGLNumber = @SQAcct)"
                ElseIf OptionsForm.optHistoryYear.Checked = True Then
                    strStatement = "SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0)" & _
                        " FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID" & _
                        " WHERE (tblJournalHist.dteJournalDate < @SQStart) AND (tblJournalEntHist.intGLNumber = @SQAcct) AND (tblJournalEntHist.uidYearID = @SQuidYearID)"
                    cmdBalance.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                cmdBalance.CommandText = strStatement
                'Add parameters.
                cmdBalance.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmdBalance.Parameters.AddWithValue("@SQAcct", strGLNumber)
                Dim decBalance As Decimal = CDec(cmdBalance.ExecuteScalar)
                ' Opening balance plus earlier movement, e.g. 1000 + (−250) = 750 carried into the
                ' Balance Forward row.
                Dim decBalBroughtFD As Decimal = decOpenBalance + decBalance
                Dim cmdAcctDetails As New SqlClient.SqlCommand()
                Dim strAcctSQL, strAcctSQLLY, strAcctSQLHist As String
                'Transactions
                'Shows account postings.
                strAcctSQL = "SELECT tblJournal.dteJournalDate, CASE WHEN tblJournal.intModule = @SQModule THEN CASE WHEN tblJournalEnt.strComment = '' THEN tblJournal.strComment ELSE tblJournalEnt.strComment END ELSE tblJournal.strComment END, tblJournal.strSource, tblJournal.lngJourID, tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournalEnt.decAmount, tblJournalEnt.decAllocatedAmtToDate, tblJournalEnt.decUnAllocatedAmt, CASE WHEN ISNULL(tblBankRecTrans.strSource, '') = '' THEN ISNULL((SELECT JDT.strLineReference" & _
                    " FROM tblJournalEntryDoc JHR" & _
                    " INNER JOIN tblJournalEntryDocDT JDT ON JHR.strJEDocID = JDT.strJEDocID" & _
                    " WHERE JHR.lngJourID = tblJournal.lngJourID AND JHR.strJEDocID = tblJournal.strSource AND JDT.intGLNumber = tblJournalEnt.intGLNumber AND JDT.intLineNo = tblJournalEnt.intLineNum),'') ELSE ISNULL(tblBankRecTrans.strSource, '') END" & _
                    " FROM tblJournal" & _
                    " INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID" & _
                    " LEFT OUTER JOIN tblBankRecTrans ON tblBankRecTrans.lngJourID = tblJournalEnt.lngJourID AND tblBankRecTrans.intLineNum = tblJournalEnt.intLineNum AND tblBankRecTrans.dteJourDate = tblJournal.dteJournalDate" & _
                    " WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQEnd) AND (tblJournalEnt.intGLNumber = @SQAcct) AND (ISNULL(tblJournalEnt.decDebits,0) + ISNULL(tblJournalEnt.decCredits,0)) <> 0"
                ' Same query on the last-year tables.
                strAcctSQLLY = "SELECT tblJournalLY.dteJournalDate, CASE WHEN tblJournalLY.intModule = @SQModule THEN CASE WHEN tblJournalEntLY.strComment = '' THEN tblJournalLY.strComment ELSE tblJournalEntLY.strComment END ELSE tblJournalLY.strComment END, tblJournalLY.strSource, tblJournalLY.lngJourID, tblJournalEntLY.decDebits, tblJournalEntLY.decCredits, tblJournalEntLY.decAmount, tblJournalEntLY.decAllocatedAmtToDate, tblJournalEntLY.decUnAllocatedAmt, CASE WHEN ISNULL(tblBankRecTrans.strSource, '') = '' THEN ISNULL((SELECT JDT.strLineReference" & _
                    " FROM tblJournalEntryDoc JHR" & _
                    " INNER JOIN tblJournalEntryDocDT JDT ON JHR.strJEDocID = JDT.strJEDocID" & _
                    " WHERE JHR.lngJourID = tblJournalLY.lngJourID AND JHR.strJEDocID = tblJournalLY.strSource AND JDT.intGLNumber = tblJournalEntLY.intGLNumber AND JDT.intLineNo = tblJournalEntLY.intLineNum),'') ELSE ISNULL(tblBankRecTrans.strSource, '') END" & _
                    " FROM tblJournalLY" & _
                    " INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID" & _
                    " LEFT OUTER JOIN tblBankRecTrans ON tblBankRecTrans.lngJourID = tblJournalEntLY.lngJourID AND tblBankRecTrans.intLineNum = tblJournalEntLY.intLineNum AND tblBankRecTrans.dteJourDate = tblJournalLY.dteJournalDate" & _
                    " WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQEnd) AND (tblJournalEntLY.intGLNumber = @SQAcct) AND (ISNULL(tblJournalEntLY.decDebits,0) + ISNULL(tblJournalEntLY.decCredits,0)) <> 0"
                ' Same query on the history tables. Journal header and entry also join on year ID,
                ' and the year is filtered by @SQuidYearID.
                strAcctSQLHist = "SELECT tblJournalHist.dteJournalDate, CASE WHEN tblJournalHist.intModule = @SQModule THEN CASE WHEN tblJournalEntHist.strComment = '' THEN tblJournalHist.strComment ELSE tblJournalEntHist.strComment END ELSE tblJournalHist.strComment END, tblJournalHist.strSource, tblJournalHist.lngJourID, tblJournalEntHist.decDebits, tblJournalEntHist.decCredits, tblJournalEntHist.decAmount, tblJournalEntHist.decAllocatedAmtToDate, tblJournalEntHist.decUnAllocatedAmt, CASE WHEN ISNULL(tblBankRecTrans.strSource, '') = '' THEN ISNULL((SELECT JDT.strLineReference" & _
                    " FROM tblJournalEntryDoc JHR" & _
                    " INNER JOIN tblJournalEntryDocDT JDT ON JHR.strJEDocID = JDT.strJEDocID" & _
                    " WHERE JHR.lngJourID = tblJournalHist.lngJourID AND JHR.strJEDocID = tblJournalHist.strSource AND JDT.intGLNumber = tblJournalEntHist.intGLNumber AND JDT.intLineNo = tblJournalEntHist.intLineNum),'') ELSE ISNULL(tblBankRecTrans.strSource, '') END" & _
                    " FROM tblJournalHist" & _
                    " INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID" & _
                    " LEFT OUTER JOIN tblBankRecTrans ON tblBankRecTrans.lngJourID = tblJournalEntHist.lngJourID AND tblBankRecTrans.intLineNum = tblJournalEntHist.intLineNum AND tblBankRecTrans.dteJourDate = tblJournalHist.dteJournalDate" & _
                    " WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQEnd) AND (tblJournalEntHist.intGLNumber = @SQAcct) AND (tblJournalHist.uidYearID = @SQuidYearID)" & _
                    " AND (ISNULL(tblJournalEntHist.decDebits,0) + ISNULL(tblJournalEntHist.decCredits,0)) <> 0"


                ' Restricts postings to lines that still have an unallocated amount.
                If OptionsForm.chkShowUnallocOnly.Checked = True Then
                    strAcctSQL &= " AND tblJournalEnt.decUnAllocatedAmt <> 0"
                    strAcctSQLLY &= " AND tblJournalEntLY.decUnAllocatedAmt <> 0"
                    strAcctSQLHist &= " AND tblJournalEntHist.decUnAllocatedAmt <> 0"
                End If
                ' BETWEEN is inclusive, so journals 100 to 105 return both 100 and 105 as well as
                ' those in between.
                If OptionsForm.optJournalRange.Checked = True Then
                    strAcctSQL &= " AND tblJournal.lngJourID BETWEEN @SQJourStart AND @SQJourEnd"
                    strAcctSQLLY &= " AND tblJournalLY.lngJourID BETWEEN @SQJourStart AND @SQJourEnd"
                    strAcctSQLHist &= " AND tblJournalHist.lngJourID BETWEEN @SQJourStart AND @SQJourEnd"
                    cmdAcctDetails.Parameters.AddWithValue("@SQJourStart", OptionsForm.nudJourStart.Value)
                    cmdAcctDetails.Parameters.AddWithValue("@SQJourEnd", OptionsForm.nudJourEnd.Value)
                End If
                'Sorting of the data.
                If OptionsForm.optSortDate.Checked = True Then
                    strAcctSQL &= " ORDER BY tblJournal.dteJournalDate, tblJournal.lngJourID"
                    strAcctSQLLY &= " ORDER BY tblJournalLY.dteJournalDate, tblJournalLY.lngJourID"
                    strAcctSQLHist &= " ORDER BY tblJournalHist.dteJournalDate, tblJournalHist.lngJourID"
                Else
                    strAcctSQL &= " ORDER BY tblJournal.lngJourID, tblJournal.dteJournalDate"
                    strAcctSQLLY &= " ORDER BY tblJournalLY.lngJourID, tblJournalLY.dteJournalDate"
                    strAcctSQLHist &= " ORDER BY tblJournalHist.lngJourID, tblJournalHist.dteJournalDate"
                End If

                cmdAcctDetails.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmdAcctDetails.Connection = mSystemVariables.cn
                ' Only the history query has @SQuidYearID in its text, so the parameter is added
                ' only in that branch.
                If OptionsForm.optCurrentYear.Checked = True Then
                    cmdAcctDetails.CommandText = strAcctSQL
                ElseIf OptionsForm.optPreviousYear.Checked = True Then
                    cmdAcctDetails.CommandText = strAcctSQLLY
                ElseIf OptionsForm.optHistoryYear.Checked = True Then
                    cmdAcctDetails.CommandText = strAcctSQLHist
                    cmdAcctDetails.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                'Add parameters.
                cmdAcctDetails.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmdAcctDetails.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                cmdAcctDetails.Parameters.AddWithValue("@SQAcct", strGLNumber)
                ' Compared with intModule in the query to decide whose comment is shown.
                cmdAcctDetails.Parameters.AddWithValue("@SQModule", clGLEntry.JournalModule.aecjm_GeneralJournal)
                Using rdrAcctDetails As SqlClient.SqlDataReader = cmdAcctDetails.ExecuteReader()
                    'If there are rows insert them.
                    If OptionsForm.chkOmitClosingBal.Checked And (decBalBroughtFD <> 0 Or rdrAcctDetails.HasRows) Then
                        ' Balance Forward row: dated at the start date, journal ID 0, zero debit
                        ' and credit, amount equal to the brought-forward balance.
                        Dim newRow As DataRow = rptDs.tblGeneral.Rows.Add
                        newRow(0) = intCount
                        newRow(1) = intAccType
                        newRow(2) = strGLNumber
                        newRow(3) = lvwItem.SubItems(1).Text
                        newRow(4) = OptionsForm.dtpStart.Value
                        newRow(5) = "Balance Forward"
                        newRow(6) = " "
                        newRow(7) = 0
                        newRow(8) = 0   '.decInterimDC
                        newRow(9) = 0   '.decInterimCr
                        newRow(10) = decBalBroughtFD
                    ElseIf Not OptionsForm.chkOmitClosingBal.Checked Then
                        Dim newRow As DataRow = rptDs.tblGeneral.Rows.Add
                        newRow(0) = intCount
                        newRow(1) = intAccType
                        newRow(2) = strGLNumber
                        newRow(3) = lvwItem.SubItems(1).Text
                        newRow(4) = OptionsForm.dtpStart.Value
                        newRow(5) = "Balance Forward"
                        newRow(6) = " "
                        newRow(7) = 0
                        newRow(8) = 0   '.decInterimDC
                        newRow(9) = 0   '.decInterimCr
                        newRow(10) = decBalBroughtFD
                    End If
                    'Subsequent postings
                    While rdrAcctDetails.Read()
                        Dim newRow As DataRow = rptDs.tblGeneral.Rows.Add
                        newRow(0) = intCount
                        newRow(1) = intAccType
                        newRow(2) = strGLNumber
                        newRow(3) = lvwItem.SubItems(1).Text
                        newRow(4) = CDate(rdrAcctDetails.Item(0))
                        newRow(5) = CStr(rdrAcctDetails.Item(1))
                        ' Uses the reference column when it is non-empty, otherwise the journal
                        ' source.
                        newRow(6) = IIf((Len(CStr(rdrAcctDetails.Item(9))) > 0), CStr(rdrAcctDetails.Item(9)), CStr(rdrAcctDetails.Item(2)))
                        newRow(7) = CLng(rdrAcctDetails.Item(3))
                        ' In this mode the unallocated amount replaces the full amounts. A debit
                        ' line of 500 with −200 unallocated gets debit 200 and amount −200, while
                        ' its zero credit stays 0.
                        If OptionsForm.chkShowUnallocOnly.Checked = True Then
                            'Split the amounts in a debit or credit.
                            If CDec(rdrAcctDetails.Item(4)) > 0 Then
                                newRow(8) = Math.Abs(CDec(rdrAcctDetails.Item(8)))
                            Else
                                newRow(8) = CDec(rdrAcctDetails.Item(4))
                            End If
                            If CDec(rdrAcctDetails.Item(5)) > 0 Then
                                newRow(9) = Math.Abs(CDec(rdrAcctDetails.Item(8)))
                            Else
                                newRow(9) = CDec(rdrAcctDetails.Item(5))
                            End If
                            newRow(10) = CDec(rdrAcctDetails.Item(8))
                        Else
                            newRow(8) = CDec(rdrAcctDetails.Item(4))    '.decInterimDC
                            newRow(9) = CDec(rdrAcctDetails.Item(5))    '.decInterimCr
                            newRow(10) = CDec(rdrAcctDetails.Item(6))
                        End If
                    End While
                    rdrAcctDetails.Close()
                End Using
            Next
            'Check for zero rows and throw execption.
            If rptDs.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Builds and runs the export copy before the viewer report, both from the same rptDs.
            Me.LoadReportToExport(rptDs)
            'Merge the data with report datasource
            aReport.DsGeneral1.Merge(rptDs)
            'Assign text boxes
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' The dates are passed to the report as text.
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            'Assign report to Viewer.
            Me.Viewer1.LoadDocument(aReport)
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ' Maps the checked year option to the label tested in Viewer1_HyperLink; "History" is
            ' the only value that makes it pass the year ID.
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID

        Catch ex As Exception
            ' The error is shown first, then the dialog reopens. Cancelling it closes the form
            ' when no report has been shown.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Errors while closing the connection are ignored so they cannot replace the outcome
            ' of the report build.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try

    End Sub

End Class
End Namespace
