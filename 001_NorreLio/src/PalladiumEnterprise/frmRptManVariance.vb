' Produces a manufacturing variance report that compares planned quantities and amounts for closed
' jobs with what was actually posted against them, and shows it in a report viewer. The filters
' come from a setup dialog, which is kept in OptionsForm and reused. Loading the form calls
' RefreshForm. Without accepted options, RefreshForm opens the dialog through btnRedo, and btnRedo
' calls RefreshForm again after an OK. RefreshForm builds one SQL statement from the checked
' component kinds, copies the rows into a typed dataset and loads the report, and the menu
' handlers export whatever the viewer holds.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManVariance

#Region " Class Variables "

    ''' <summary>
    ''' The setup dialog from the last OK. It stays Nothing until the first accepted dialog, and
    ''' RefreshForm reads every filter, date and checkbox from it.
    ''' </summary>
    Private OptionsForm As frmRptManVarianceSetup
    ''' <summary>
    ''' Replaced with a new instance on every RefreshForm, and released on re-run and on close.
    ''' </summary>
    Private aReport As arManVariance

#End Region

#Region " Form Methods "

    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Tints any ToolStrip inside the viewer, ignoring errors, and then refreshes. On first show
    ''' OptionsForm is Nothing, so RefreshForm opens the setup dialog before anything is queried.
    ''' </summary>
    Private Sub frmRptManVariance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ctrlChild As Control
        Try
            For Each ctrlChild In Viewer1.Controls
                If TypeOf ctrlChild Is ToolStrip Then
                    ctrlChild.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch : End Try
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Disposes the kept dialog and the viewer, then forces a collection so the report and its
    ''' dataset can be reclaimed. Any error during cleanup is swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not aReport Is Nothing Then aReport = Nothing
            If OptionsForm IsNot Nothing Then OptionsForm.Dispose()
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored dialog so the user sees the previous choices again. A freshly created
    ''' dialog only becomes OptionsForm once the user presses OK.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Options As frmRptManVarianceSetup
        If OptionsForm Is Nothing Then
            Options = New frmRptManVarianceSetup
        Else
            Options = OptionsForm
        End If
        If Options.ShowDialog(Me) <> DialogResult.OK Then
            ' A dialog created just for this click is disposed on cancel. The kept one is left
            ' alone because it still holds the options behind the report on screen.
            If Options IsNot OptionsForm Then Options.Dispose()
            ' Closes the form instead of leaving it empty. For example, cancelling the first
            ' dialog leaves OptionsForm as Nothing, so the form closes. Cancelling later while a
            ' report is shown keeps the form open with the old report.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Call Me.Close()
                Exit Sub
            End If
        Else
            Try
                ' Drops the previous report before the new options are stored and the report is
                ' rebuilt.
                If Not aReport Is Nothing Then aReport = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
            OptionsForm = Options
            Call RefreshForm()
        End If
    End Sub

#End Region

#Region " Form Functions "

    Public Sub RefreshForm()
        ' Entry guard that starts the cycle RefreshForm, then btnRedo, then RefreshForm again
        ' after OK. With no options yet, no query is attempted.
        If Me.OptionsForm Is Nothing Then Me.btnRedo.PerformClick() : Exit Sub
        Try
            ' The connection is shared application-wide and is opened only if needed. The Finally
            ' block below closes it again.
            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
            'Initialise Variables
            Me.aReport = New arManVariance                               'Initialise Report
            Dim dsReport As New dsManVariance                       'New dataset for report
            Dim cmd As New SqlClient.SqlCommand
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmd.Connection = mSystemVariables.cn

            'Declare variables used for SQL statement
            Dim strSQL_1, strSQL_2, strSQL_3 As String              'Building of SQL statement
            ' strSQL_1 wraps the union as derived table Z, joins the work centre description and
            ' computes variance as planned minus closed. For example, decManQty 10 with
            ' decManQtyClosed 8 gives decManQtyVar 2.
            strSQL_1 = ""                                          'Outer select statement
            strSQL_2 = ""                                          'Body of select statement
            strSQL_3 = ""                                          'Join and order clause of select statement

            'Get all job numbers from listview
            Dim strJobNumbers As New List(Of String)
            ' Job numbers are collected only when specific jobs are chosen. Otherwise the list
            ' stays empty, and the joined parameter is an empty string that no clause references.
            If Me.OptionsForm.optAllJobs.Checked = False Then
                For Each X As ListViewItem In OptionsForm.lvwJobs.SelectedItems
                    strJobNumbers.Add(X.Text)
                Next
            End If

            'Create Select Statement
            strSQL_1 = "SELECT Z.strJBDocID, Z.dteJournalDate, Z.intType, Z.strWCCode, WC.strDesc AS strWCDesc, Z.intLineNo, Z.strCompNumber, Z.strCompDesc, Z.strLocation, Z.decManQtyClosed, Z.decManAmountClosed, Z.decManQty, Z.decManAmount, (Z.decManQty - Z.decManQtyClosed) AS decManQtyVar, (Z.decManAmount - Z.decManAmountClosed) AS decManAmountVar FROM ( "

            'Create body
            'inventory
            If OptionsForm.chkInventory.Checked = True Then
                ' Inventory lines get intType 0. Closed quantity sums posted minus returned
                ' quantity per line. For example, posts of 5 and 3 with a return of 1 give 7. The
                ' planned BOM quantity and amount are grouped on, so they appear once per line.
                strSQL_2 = "SELECT WIP.strJBDocID, MJ.dteJournalDate, 0 AS intType, WIP.strWCCode, WIPI.intLineNo, WIPI.strPartNumber AS strCompNumber, WIPI.strDesc AS strCompDesc, WIPI.strLocation, SUM(WIPI.decPostQty - WIPI.decReturnQty) AS decManQtyClosed, SUM(WIPI.decPostAmount) AS decManAmountClosed, WIPI.decBOMQty AS decManQty, WIPI.decAmount AS decManAmount FROM tblManWIP WIP INNER JOIN tblManWIPCompInv WIPI ON WIP.strWIPDocID = WIPI.strWIPDocID INNER JOIN tblManJob MJ ON WIP.strJBDocID = MJ.strJBDocID INNER JOIN tblInv INV ON WIPI.strPartNumber = INV.strPartNumber WHERE (MJ.dteJournalDate BETWEEN @SQStartDate AND @SQFinishDate) AND (MJ.intType = @SQTypeCL) "
                ' This filter is appended only when specific jobs were picked. It reads the
                ' comma-joined @SQJobNumbers value, which fnSplitStringAsTable turns into rows
                ' using ',' as the separator.
                If OptionsForm.optAllJobs.Checked = False Then strSQL_2 = strSQL_2 & "AND (MJ.strJBDocID IN (SELECT * FROM fnSplitStringAsTable(@SQJobNumbers,','))) "
                strSQL_2 = strSQL_2 & "GROUP BY WIP.strJBDocID, MJ.dteJournalDate, WIP.strWCCode, WIPI.intLineNo, WIPI.strPartNumber, WIPI.strDesc, WIPI.strLocation, WIPI.decBOMQty, WIPI.decAmount "
            End If
            'labour
            If OptionsForm.chkLabour.Checked = True Then
                ' UNION ALL is added only when an earlier branch already wrote SQL, so any mix of
                ' the four checkboxes joins correctly.
                If strSQL_2.Length > 0 Then strSQL_2 = strSQL_2 & "UNION ALL "
                ' Labour lines get intType 1 and a constant 0 for both quantities, so only their
                ' amount variance can be non-zero.
                strSQL_2 = strSQL_2 & "SELECT WIP.strJBDocID, MJ.dteJournalDate, 1 AS intType, WIP.strWCCode, WIPL.intLineNo, WIPL.strLabCode AS strCompNumber, LAB.strDesc AS strCompDesc, '' AS strLocation, 0 AS decManQtyClosed, SUM(WIPL.decPostAmount) AS decManAmountClosed, 0 AS decManQty, WIPL.decAmount AS decManAmount FROM tblManWIP WIP INNER JOIN tblManWIPCompLab WIPL ON WIP.strWIPDocID = WIPL.strWIPDocID INNER JOIN tblManJob MJ ON WIP.strJBDocID = MJ.strJBDocID INNER JOIN tblManLabour LAB ON WIPL.strLabCode = LAB.strLabCode WHERE (MJ.dteJournalDate BETWEEN @SQStartDate AND @SQFinishDate) AND (MJ.intType = @SQTypeCL) "
                If OptionsForm.optAllJobs.Checked = False Then strSQL_2 = strSQL_2 & "AND (MJ.strJBDocID IN (SELECT * FROM fnSplitStringAsTable(@SQJobNumbers,','))) "
                strSQL_2 = strSQL_2 & "GROUP BY WIP.strJBDocID, MJ.dteJournalDate, WIP.strWCCode, WIPL.intLineNo, WIPL.strLabCode, LAB.strDesc, WIPL.decVariableHours, WIPL.decSetupHours, WIPL.decBreakdownHours, WIPL.decAmount "
            End If
            'machinery
            If OptionsForm.chkMachinery.Checked = True Then
                If strSQL_2.Length > 0 Then strSQL_2 = strSQL_2 & "UNION ALL "
                ' Machinery lines get intType 2 and follow the same shape as labour. Every branch
                ' must return the same column order for the union.
                strSQL_2 = strSQL_2 & "SELECT WIP.strJBDocID, MJ.dteJournalDate, 2 AS intType, WIP.strWCCode, WIPM.intLineNo, WIPM.strMachCode AS strCompNumber, MACH.strDesc AS strCompDesc, '' AS strLocation, 0 AS decManQtyClosed, SUM(WIPM.decPostAmount) AS decManAmountClosed, 0 AS decManQty, WIPM.decAmount AS decManAmount FROM tblManWIP WIP INNER JOIN tblManWIPCompMach WIPM ON WIP.strWIPDocID = WIPM.strWIPDocID INNER JOIN tblManJob MJ ON WIP.strJBDocID = MJ.strJBDocID INNER JOIN tblManMachinery MACH ON WIPM.strMachCode = MACH.strMachCode WHERE (MJ.dteJournalDate BETWEEN @SQStartDate AND @SQFinishDate) AND (MJ.intType = @SQTypeCL) "
                If OptionsForm.optAllJobs.Checked = False Then strSQL_2 = strSQL_2 & "AND (MJ.strJBDocID IN (SELECT * FROM fnSplitStringAsTable(@SQJobNumbers,','))) "
                strSQL_2 = strSQL_2 & "GROUP BY WIP.strJBDocID, MJ.dteJournalDate, WIP.strWCCode, WIPM.intLineNo, WIPM.strMachCode, MACH.strDesc, WIPM.decVariableHours, WIPM.decSetupHours, WIPM.decBreakdownHours, WIPM.decAmount "
            End If
            'overheads
            If OptionsForm.chkRecoveryCosts.Checked = True Then
                If strSQL_2.Length > 0 Then strSQL_2 = strSQL_2 & "UNION ALL "
                ' Overhead lines get intType 3. The GL number is cast to text so it can share the
                ' strCompNumber column with the part, labour and machine codes.
                strSQL_2 = strSQL_2 & "SELECT WIP.strJBDocID, MJ.dteJournalDate, 3 AS intType, WIP.strWCCode, WIPO.intLineNo, CAST(WIPO.intGLNumber AS NVARCHAR(MAX)) AS strCompNumber, ACC.strDesc AS strCompDesc, '' AS strLocation, 0 AS decManQtyClosed, SUM(WIPO.decPostAmount) AS decManAmountClosed, 0 AS decManQty, WIPO.decAmount AS decManAmount FROM tblManWIP WIP INNER JOIN tblManWIPCompOverhead WIPO ON WIP.strWIPDocID = WIPO.strWIPDocID INNER JOIN tblManJob MJ ON WIP.strJBDocID = MJ.strJBDocID INNER JOIN tblAccounts ACC ON WIPO.intGLNumber = ACC.intGLNumber WHERE (MJ.dteJournalDate BETWEEN @SQStartDate AND @SQFinishDate) AND (MJ.intType = @SQTypeCL) "
                If OptionsForm.optAllJobs.Checked = False Then strSQL_2 = strSQL_2 & "AND (MJ.strJBDocID IN (SELECT * FROM fnSplitStringAsTable(@SQJobNumbers,','))) "
                strSQL_2 = strSQL_2 & "GROUP BY WIP.strJBDocID, MJ.dteJournalDate, WIP.strWCCode, WIPO.intLineNo, WIPO.intGLNumber, ACC.strDesc, WIPO.decAmount "
            End If

            'Build footer
            strSQL_3 = ") Z INNER JOIN tblManWorkCentre WC ON Z.strWCCode = WC.strWCCode ORDER BY Z.strJBDocID, Z.intType, Z.strWCCode, Z.intLineNo"

            'Build command
            cmd.CommandText = strSQL_1 & strSQL_2 & strSQL_3
            ' All four parameters are always added, even when a clause that uses them was not
            ' emitted.
            cmd.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
            ' Limits every branch to jobs whose type equals the Closed enum value.
            cmd.Parameters.AddWithValue("@SQTypeCL", mEntEnums.PL_JobCloseType.Closed)
            cmd.Parameters.AddWithValue("@SQJobNumbers", String.Join(",", strJobNumbers.ToArray()))

            'Step through each row of the Database
            Using myReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' Columns are read by position, so the reader's ordinal order must match both the
                ' outer SELECT list and the dataset table's column order.
                While myReader.Read
                    Dim dr As DataRow
                    dr = dsReport.tblManVariance.Rows.Add
                    dr(0) = CStr(myReader(0))
                    dr(1) = CDate(myReader(1))
                    dr(2) = CInt(myReader(2))
                    dr(3) = CStr(myReader(3))
                    dr(4) = CStr(myReader(4))
                    dr(5) = CInt(myReader(5))
                    dr(6) = CStr(myReader(6))
                    dr(7) = CStr(myReader(7))
                    dr(8) = CStr(myReader(8))
                    dr(9) = CDec(myReader(9))
                    dr(10) = CDec(myReader(10))
                    dr(11) = CDec(myReader(11))
                    dr(12) = CDec(myReader(12))
                    dr(13) = CDec(myReader(13))
                    dr(14) = CDec(myReader(14))
                End While
                myReader.Close()
            End Using

            'Check if there is any data, if not then raise exception
            If dsReport.Tables(0).Rows.Count = 0 Then
                ' An empty result is raised as an exception so it follows the same path as a query
                ' failure: the error dialog, then the setup dialog again.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else
                ' The report binds to its own dataset instance, so the rows are merged into it
                ' rather than assigned.
                Me.aReport.DsManVariance1.Merge(dsReport)

                'Set Company Name in Report
                Me.aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                Me.aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                Me.aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                Me.aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                ' Loading happens only after the rows and header parameters are set, so the viewer
                ' renders complete data.
                Me.Viewer1.LoadDocument(Me.aReport)
            End If
        Catch ex As Exception
            ' On any failure the error is shown and the dialog reopens. Cancelling there closes
            ' the form if the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Call Me.btnRedo.PerformClick()
        Finally
            'Close just in case
            Try
                ' Runs on success and failure alike so the shared connection is not left open.
                ' Errors while closing are ignored.
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

#End Region

    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Email handlers pass True as the third argument and the export handlers pass False.
        ' Otherwise the calls are identical and titled with the company name and the form caption.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' The Excel export takes one extra Boolean argument before the remaining options, so its
        ' argument order differs from the PDF and Word calls.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Exports the document currently in the viewer, so the output reflects the last successful
        ' refresh.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

End Class
End Namespace
