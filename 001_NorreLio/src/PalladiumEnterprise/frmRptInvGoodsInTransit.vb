' Builds a report of stock transfer documents that have an account set, are not yet cleared and
' fall in a chosen required-date range, reading them from SQL Server into a typed dataset and
' showing them in an ActiveReports viewer, either as one summed row per document or as one row per
' transfer line. A setup dialog kept in OptionsForm drives every run: btnRedo shows it, and on OK
' RefreshForm queries using the dialog's summary/detail option, all-or-selected locations choice
' and date pickers. Each run also builds a second, hidden copy of the same report through
' LoadReportToExport, with wrapping turned off and headers trimmed by RemovePageHeader, and Excel
' export uses that copy. The shared connection is opened at the start of each run and closed in
' its Finally block.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvGoodsInTransit
    ''' <summary>
    ''' Setup dialog whose choices feed every query. It stays Nothing until the dialog is first
    ''' confirmed with OK, and RefreshForm takes Nothing to mean the dialog must be shown first.
    ''' </summary>
    Dim OptionsForm As frmRptInvGoodsInTransitSetup
    Dim aReport As arInvGoodsInTransit
    Dim aReportDT As arInvGoodsInTransitDetails
    ''' <summary>
    ''' Counts the pages started while an export copy renders. LoadReportToExport resets it to 0
    ''' before each run, and RemovePageHeader uses it to tell page 1 from the later pages.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Hidden export copies. After LoadReportToExport, only the one for the current mode is
    ''' non-Nothing, and the Excel handlers rely on that to choose between them.
    ''' </summary>
    Dim aReportExport As arInvGoodsInTransit
    Dim aReportDTExport As arInvGoodsInTransitDetails

    ''' <summary>
    ''' Brings the main window forward, restoring it first if it is minimized. This report window
    ''' stays open.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the existing dialog when there is one, so the previous dates, mode and location
    ''' selections come back already filled in.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim frm2 As frmRptInvGoodsInTransitSetup
        If OptionsForm Is Nothing Then
            frm2 = New frmRptInvGoodsInTransitSetup
        Else
            frm2 = OptionsForm
        End If
        ' On cancel, closes this window if no run has ever been confirmed or the viewer holds no
        ' pages, so an empty viewer is not left open. Otherwise the current report stays on
        ' screen.
        If frm2.ShowDialog(Me) <> DialogResult.OK Then
            If OptionsForm Is Nothing Or (Viewer1.Document.Pages.Count = 0) Then Me.Close()
        Else
            ' Drops the on-screen summary report and forces a collection before the new run. Any
            ' exception here is ignored.
            Try
                If Not aReport Is Nothing Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
            ' Stored only after OK, so cancelling the very first dialog leaves OptionsForm as
            ' Nothing.
            OptionsForm = frm2
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' With no options set, it clicks Redo instead. Redo shows the dialog and, on OK, calls back
    ''' into this method; on cancel it closes the window. Once options exist, the method loads the
    ''' data, builds the export copy and loads the viewer, in that order.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If
        Try
            ' Opens the shared connection only if it is not already open. The Finally block at the
            ' end closes it again whatever the outcome.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Summary mode groups each transfer document and sums its lines. For example, a
            ' document with lines of qty 2 / amount 10 and qty 3 / amount 15 yields one row with
            ' qty 5 and amount 25. The two bin joins keep only lines whose from-bin and to-bin
            ' both exist in tblInvLocBin.
            If OptionsForm.optSummary.Checked Then
                aReport = New arInvGoodsInTransit
                Dim DS As New dsInvGoodsInTransit
                Dim strSQL As String

                If OptionsForm.rbtAll.Checked Then
                    Dim cmdGoodsInTransit As New SqlCommand("SELECT tblInvTrfDoc.strTrfDocID,tblInvTrfDoc.dteJournalDate,tblInvTrfDoc.dteRequiredDate,tblInvTrfDoc.strFromLoc,tblInvTrfDoc.strToLoc,SUM(tblInvTrfDocDT.decQty) AS decQty,SUM(tblInvTrfDocDT.decAmount) AS decAmount FROM tblInvTrfDoc INNER JOIN tblInvTrfDocDT ON tblInvTrfDoc.strTrfDocID = tblInvTrfDocDT.strTrfDocID INNER JOIN tblInvLocBin AS InvLocBin1 ON InvLocBin1.lngID = tblInvTrfDocDT.lngFromBinID INNER JOIN tblInvLocBin AS InvLocBin2 ON InvLocBin2.lngID = tblInvTrfDocDT.lngToBinID  WHERE (tblInvTrfDoc.dteRequiredDate BETWEEN @SQStartDate AND @SQFinishDate) AND tblInvTrfDoc.intAccount IS NOT NULL AND bitCleared=@SQbitCleared GROUP BY tblInvTrfDoc.strTrfDocID, tblInvTrfDoc.dteJournalDate, tblInvTrfDoc.dteRequiredDate, tblInvTrfDoc.strFromLoc, tblInvTrfDoc.strToLoc", mSystemVariables.cn)
                    cmdGoodsInTransit.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cmdGoodsInTransit.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
                    cmdGoodsInTransit.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
                    ' bitCleared = 0 selects only uncleared transfers. BETWEEN includes both ends
                    ' of the date range, and the full picker values, including any time of day,
                    ' are passed as given.
                    cmdGoodsInTransit.Parameters.AddWithValue("@SQbitCleared", 0)
                    Using reader = cmdGoodsInTransit.ExecuteReader
                        Do While reader.Read
                            ' Rows.Add() with no arguments appends a row of default values, which
                            ' is then filled by column ordinal. The SELECT column order must
                            ' therefore match the typed table's column order. CStr, CDate and CDec
                            ' throw on a DBNull value, which sends the run to the Catch block.
                            Dim row As DataRow = DS.tblInvGoodsInTransit.Rows.Add()
                            row(0) = CStr(reader.Item(0))
                            row(1) = CDate(reader.Item(1))
                            row(2) = CDate(reader.Item(2))
                            row(3) = CStr(reader.Item(3))
                            row(4) = CStr(reader.Item(4))
                            row(5) = CDec(reader.Item(5))
                            row(6) = CDec(reader.Item(6))
                        Loop
                        reader.Close()
                    End Using
                Else
                    ' Runs one query per selected location, matching it against the source
                    ' location (strFromLoc) only. All results are appended to the same table. If
                    ' no location is selected, no query runs and the blank-report exception below
                    ' follows.
                    For Each Item As ListViewItem In OptionsForm.lvwLocationWiseData.SelectedItems
                        strSQL = ""

                        strSQL = "SELECT tblInvTrfDoc.strTrfDocID,tblInvTrfDoc.dteJournalDate,tblInvTrfDoc.dteRequiredDate,tblInvTrfDoc.strFromLoc,tblInvTrfDoc.strToLoc,SUM(tblInvTrfDocDT.decQty) AS decQty,SUM(tblInvTrfDocDT.decAmount) AS decAmount FROM tblInvTrfDoc INNER JOIN tblInvTrfDocDT ON tblInvTrfDoc.strTrfDocID = tblInvTrfDocDT.strTrfDocID INNER JOIN tblInvLocBin AS InvLocBin1 ON InvLocBin1.lngID = tblInvTrfDocDT.lngFromBinID INNER JOIN tblInvLocBin AS InvLocBin2 ON InvLocBin2.lngID = tblInvTrfDocDT.lngToBinID  WHERE (tblInvTrfDoc.dteRequiredDate BETWEEN @SQStartDate AND @SQFinishDate) AND tblInvTrfDoc.intAccount IS NOT NULL AND bitCleared=@SQbitCleared AND tblInvTrfDoc.strFromLoc = @SQstrLocation GROUP BY tblInvTrfDoc.strTrfDocID, tblInvTrfDoc.dteJournalDate, tblInvTrfDoc.dteRequiredDate, tblInvTrfDoc.strFromLoc, tblInvTrfDoc.strToLoc"

                        Dim cmdGoodsInTransit As New SqlCommand(strSQL, mSystemVariables.cn)
                        cmdGoodsInTransit.CommandTimeout = mSystemVariables.PL_ReportTimeout
                        cmdGoodsInTransit.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
                        cmdGoodsInTransit.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
                        cmdGoodsInTransit.Parameters.AddWithValue("@SQbitCleared", 0)
                        cmdGoodsInTransit.Parameters.AddWithValue("@SQstrLocation", CType(Item, ListViewItem).Text)
                        Using reader = cmdGoodsInTransit.ExecuteReader
                            Do While reader.Read
                                Dim row As DataRow = DS.tblInvGoodsInTransit.Rows.Add()
                                row(0) = CStr(reader.Item(0))
                                row(1) = CDate(reader.Item(1))
                                row(2) = CDate(reader.Item(2))
                                row(3) = CStr(reader.Item(3))
                                row(4) = CStr(reader.Item(4))
                                row(5) = CDec(reader.Item(5))
                                row(6) = CDec(reader.Item(6))
                            Loop
                            reader.Close()
                        End Using
                    Next
                End If
                ' An empty result is raised as an error, so the Catch block reports it and reopens
                ' the setup dialog rather than showing an empty report.
                If DS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' The export copy is built from the same dataset before the on-screen report is
                ' loaded, so both carry identical rows.
                LoadReportToExport(DS)

                ' Merge copies the fetched rows into the report's own dataset instance, which the
                ' report binds to.
                aReport.DsInvGoodsInTransit1.Merge(DS)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' Dates are converted with CStr, so they appear in the current culture's date/time
                ' format.
                aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Viewer1.LoadDocument(aReport)
            Else
                ' Detail mode returns one row per transfer line, adding bin codes, part number and
                ' description, ordered by part number. The inner join to tblInv drops any line
                ' whose part number has no tblInv row.
                aReportDT = New arInvGoodsInTransitDetails
                Dim DS As New dsInvGoodsInTransit
                Dim strSQL As String
                If OptionsForm.rbtAll.Checked Then

                    Dim cmdGoodsInTransit As New SqlCommand("SELECT tblInvTrfDoc.strTrfDocID,tblInvTrfDoc.dteJournalDate,tblInvTrfDoc.dteRequiredDate,tblInvTrfDoc.strFromLoc,tblInvTrfDoc.strToLoc,tblInvTrfDocDT.decQty,tblInvTrfDocDT.decAmount,InvLocBin1.strBinCode AS strFromBinLoc,InvLocBin2.strBinCode AS strToBinLoc,tblInvTrfDocDT.strPartNumber,tblInv.strDesc FROM tblInvTrfDoc INNER JOIN tblInvTrfDocDT on tblInvTrfDoc.strTrfDocID = tblInvTrfDocDT.strTrfDocID INNER JOIN tblInvLocBin AS InvLocBin1 ON InvLocBin1.lngID = tblInvTrfDocDT.lngFromBinID INNER JOIN tblInvLocBin AS InvLocBin2 ON InvLocBin2.lngID = tblInvTrfDocDT.lngToBinID INNER JOIN tblInv on tblInvTrfDoc.strTrfDocID = tblInvTrfDocDT.strTrfDocID AND tblInvTrfDocDT.strPartNumber = tblInv.strPartNumber WHERE (tblInvTrfDoc.dteRequiredDate BETWEEN @SQStartDate AND @SQFinishDate) AND tblInvTrfDoc.intAccount IS NOT NULL AND tblInvTrfDoc.bitCleared=@SQbitCleared ORDER BY strPartNumber", mSystemVariables.cn)
                    cmdGoodsInTransit.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cmdGoodsInTransit.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
                    cmdGoodsInTransit.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
                    cmdGoodsInTransit.Parameters.AddWithValue("@SQbitCleared", 0)
                    Using reader = cmdGoodsInTransit.ExecuteReader
                        Do While reader.Read
                            ' Eleven columns are filled by ordinal, so the four extra SELECT
                            ' columns must stay in this order.
                            Dim row As DataRow = DS.tblInvGoodsInTransit.Rows.Add()
                            row(0) = CStr(reader.Item(0))
                            row(1) = CDate(reader.Item(1))
                            row(2) = CDate(reader.Item(2))
                            row(3) = CStr(reader.Item(3))
                            row(4) = CStr(reader.Item(4))
                            row(5) = CDec(reader.Item(5))
                            row(6) = CDec(reader.Item(6))
                            row(7) = CStr(reader.Item(7))
                            row(8) = CStr(reader.Item(8))
                            row(9) = CStr(reader.Item(9))
                            row(10) = CStr(reader.Item(10))
                        Loop
                        reader.Close()
                    End Using
                Else
                    For Each Item As ListViewItem In OptionsForm.lvwLocationWiseData.SelectedItems
                        strSQL = ""
                        strSQL = "SELECT tblInvTrfDoc.strTrfDocID,tblInvTrfDoc.dteJournalDate,tblInvTrfDoc.dteRequiredDate,tblInvTrfDoc.strFromLoc,tblInvTrfDoc.strToLoc,tblInvTrfDocDT.decQty,tblInvTrfDocDT.decAmount,InvLocBin1.strBinCode AS strFromBinLoc,InvLocBin2.strBinCode AS strToBinLoc,tblInvTrfDocDT.strPartNumber,tblInv.strDesc FROM tblInvTrfDoc INNER JOIN tblInvTrfDocDT on tblInvTrfDoc.strTrfDocID = tblInvTrfDocDT.strTrfDocID INNER JOIN tblInvLocBin AS InvLocBin1 ON InvLocBin1.lngID = tblInvTrfDocDT.lngFromBinID INNER JOIN tblInvLocBin AS InvLocBin2 ON InvLocBin2.lngID = tblInvTrfDocDT.lngToBinID INNER JOIN tblInv on tblInvTrfDoc.strTrfDocID = tblInvTrfDocDT.strTrfDocID AND tblInvTrfDocDT.strPartNumber = tblInv.strPartNumber WHERE (tblInvTrfDoc.dteRequiredDate BETWEEN @SQStartDate AND @SQFinishDate) AND tblInvTrfDoc.intAccount IS NOT NULL AND tblInvTrfDoc.bitCleared=@SQbitCleared AND tblInvTrfDoc.strFromLoc = @SQstrLocation ORDER BY strPartNumber"
                        Dim cmdGoodsInTransit As New SqlCommand(strSQL, mSystemVariables.cn)
                        cmdGoodsInTransit.CommandTimeout = mSystemVariables.PL_ReportTimeout
                        cmdGoodsInTransit.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
                        cmdGoodsInTransit.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
                        cmdGoodsInTransit.Parameters.AddWithValue("@SQbitCleared", 0)
                        cmdGoodsInTransit.Parameters.AddWithValue("@SQstrLocation", CType(Item, ListViewItem).Text)
                        Using reader = cmdGoodsInTransit.ExecuteReader
                            Do While reader.Read
                                Dim row As DataRow = DS.tblInvGoodsInTransit.Rows.Add()
                                row(0) = CStr(reader.Item(0))
                                row(1) = CDate(reader.Item(1))
                                row(2) = CDate(reader.Item(2))
                                row(3) = CStr(reader.Item(3))
                                row(4) = CStr(reader.Item(4))
                                row(5) = CDec(reader.Item(5))
                                row(6) = CDec(reader.Item(6))
                                row(7) = CStr(reader.Item(7))
                                row(8) = CStr(reader.Item(8))
                                row(9) = CStr(reader.Item(9))
                                row(10) = CStr(reader.Item(10))
                            Loop
                            reader.Close()
                        End Using
                    Next
                End If
                If DS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                LoadReportToExport(DS)

                aReportDT.DsInvGoodsInTransit2.Merge(DS)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReportDT.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Viewer1.LoadDocument(aReportDT)
            End If

        Catch ex As Exception
            ' Shows the error, then reopens the setup dialog. If the user cancels there, the
            ' window closes only when the viewer has no pages, so a report from an earlier run can
            ' stay on screen. Exit Sub still lets Finally close the connection.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                ' Closes the connection if it is in any state but Closed, and ignores errors so a
                ' failed close cannot hide the outcome of the run.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Exports the on-screen document to PDF, named "company - window title". It differs from the
    ''' Export PDF handler only in passing True as the third argument.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        Dim aFilename As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Excel takes the separate export copy, picked by which copy was last built, rather than
        ' the on-screen document.
        If aReportDTExport Is Nothing Then
            ' aReportDTExport being Nothing means the last successful run was in summary mode, so
            ' the summary export copy is used.
            clExportReports.arSectionExportToExcel(aFilename, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(aFilename, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        ' Uses the on-screen viewer document, like PDF, and passes True as the third argument
        ' where the Export Word handler passes False.
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Dim aFilename As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Same choice of export copy as the email Excel handler, but passes False as the third
        ' argument.
        If aReportDTExport Is Nothing Then
            clExportReports.arSectionExportToExcel(aFilename, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(aFilename, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Centers the window before it is shown.
        Me.CenterToScreen()
    End Sub

    Private Sub frmRptInvGoodsInTransit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' On first open OptionsForm is Nothing, so this opens the setup dialog before any query
        ' runs.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Drops the summary report, disposes the viewer and forces a collection. Exceptions during
    ''' cleanup are ignored so closing always proceeds.
    ''' </summary>
    Private Sub frmRptInvGoodsIntransit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not aReport Is Nothing Then
                aReport = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Disposes both earlier export copies and clears the references, so afterwards only the copy
    ''' for the current mode exists. The mode is read again from OptionsForm, so it matches the
    ''' branch RefreshForm just took.
    ''' </summary>
    Sub LoadReportToExport(dataSet As DataSet)
        ' Reset before each run. Otherwise a second export would count on from the previous total
        ' and hide the header starting from its first page.
        reportPageCount = 0
        If Not aReportExport Is Nothing Then aReportExport.Dispose()
        If Not aReportDTExport Is Nothing Then aReportDTExport.Dispose()
        aReportExport = Nothing
        aReportDTExport = Nothing
        If OptionsForm.optSummary.Checked Then
            aReportExport = New arInvGoodsInTransit
            aReportExport.DsInvGoodsInTransit1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReportExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim t As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

            ' Walks every control in every section and sets TextBox and Label controls to NoWrap.
            ' It matches on the runtime type's short name, so only controls whose class is named
            ' exactly TextBox or Label are changed.
            For s As Integer = 0 To aReportExport.Sections.Count - 1
                For c As Integer = 0 To aReportExport.Sections(s).Controls.Count - 1
                    If (aReportExport.Sections(s).Controls(c)).GetType().Name = "TextBox" Then
                        DirectCast(aReportExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If (aReportExport.Sections(s).Controls(c)).GetType().Name = "Label" Then
                        DirectCast(aReportExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' The handler is attached to a new instance each time, so it fires once per page of
            ' this run only.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            ' Run renders the report now, so its Document already holds pages when an Excel export
            ' later reads it.
            aReportExport.Run()
        Else
            aReportDTExport = New arInvGoodsInTransitDetails
            aReportDTExport.DsInvGoodsInTransit2.Merge(dataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReportDTExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim t As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

            ' Same unwrapping pass for the detail export copy, which carries the extra bin, part
            ' and description fields.
            For s As Integer = 0 To aReportDTExport.Sections.Count - 1
                For c As Integer = 0 To aReportDTExport.Sections(s).Controls.Count - 1
                    If (aReportDTExport.Sections(s).Controls(c)).GetType().Name = "TextBox" Then
                        DirectCast(aReportDTExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If (aReportDTExport.Sections(s).Controls(c)).GetType().Name = "Label" Then
                        DirectCast(aReportDTExport.Sections(s).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            ' Renders the detail copy at once, with RemovePageHeader applied to every page.
            aReportDTExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' Called at the start of each page of an export copy. On page 1, Section2 stays visible but
    ''' its ReportInfo1 control is hidden; from page 2 on, Section2 is hidden entirely; Section5 is
    ''' hidden on every page. For a 3-page run the counter goes 1, 2, 3, and Section2 shows only on
    ''' page 1.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If OptionsForm.optSummary.Checked Then
            If reportPageCount > 1 Then
                ' sender is cast to the report class for the current mode, which matches the copy
                ' LoadReportToExport just built with the same option.
                TryCast(sender, arInvGoodsInTransit).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvGoodsInTransit).Sections("Section5").Visible = False
            TryCast(sender, arInvGoodsInTransit).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                ' Detail-mode counterpart. It relies on the detail report having sections named
                ' Section2 and Section5 and a ReportInfo1 control in Section2.
                TryCast(sender, arInvGoodsInTransitDetails).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvGoodsInTransitDetails).Sections("Section5").Visible = False
            TryCast(sender, arInvGoodsInTransitDetails).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub


End Class
End Namespace
