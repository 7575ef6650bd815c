' Shows a production schedule report, either in detail (one row per component) or as a summary
' (one row per schedule), in an ActiveReports viewer. Load calls RefreshForm. With no options
' chosen yet, RefreshForm clicks Redo, which shows the setup dialog and, on OK, stores it in
' OptionsForm and calls RefreshForm again. RefreshForm queries SQL Server over the shared
' connection cn for schedules whose start or due date falls in the chosen range, then fills a
' typed dataset. The same dataset feeds both the on-screen report and a second, export-only report
' that drives the Excel handlers; exportIsDetail records which kind was built.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvProductionSchedule
    ''' <summary>
    ''' Stays Nothing until the setup dialog is first confirmed. RefreshForm treats Nothing as "ask
    ''' first". The instance is then reused, so earlier choices reappear on Redo.
    ''' </summary>
    Dim OptionsForm As frmRptInvProductionScheduleSetup
    Dim aReportDT As arInvProductionSchedule
    Dim aReport As arInvProductionScheduleSum
    ''' <summary>
    ''' Counts PageStart events of the export report so RemovePageHeader can tell page one from
    ''' later pages. LoadReportToExport resets it for every new run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Dim aReportExport As arInvProductionScheduleSum
    Dim aReportDTExport As arInvProductionSchedule
    ''' <summary>
    ''' Set at the end of LoadReportToExport so the Excel handlers pick aReportDTExport or
    ''' aReportExport to match the report built last.
    ''' </summary>
    Dim exportIsDetail As Boolean = False

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.CenterToScreen()
    End Sub


    ''' <summary>
    ''' Drops the on-screen report references and forces a collection; any exception during this
    ''' cleanup is swallowed so closing cannot fail.
    ''' </summary>
    Private Sub frmRptInvProductionSchedule_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not aReport Is Nothing Then
                aReport = Nothing
            End If
            If Not aReportDT Is Nothing Then
                aReportDT = Nothing
            End If
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimized and brings it forward, leaving this report window
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Opens the setup dialog. OK rebuilds the report. Cancel closes the form only when there is
    ''' nothing to show.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click


        Dim rptOptionsForm As frmRptInvProductionScheduleSetup

        ' Reusing the stored dialog keeps the previous date range and options selected.
        If OptionsForm Is Nothing Then
            rptOptionsForm = New frmRptInvProductionScheduleSetup
        Else
            rptOptionsForm = OptionsForm
        End If

        ' The dialog is stored only after OK, so cancelling the very first dialog leaves
        ' OptionsForm as Nothing.
        If rptOptionsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                If Not aReport Is Nothing Then
                    aReport = Nothing
                End If
                If Not aReportDT Is Nothing Then
                    aReportDT = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            OptionsForm = rptOptionsForm

            RefreshForm()
        Else
            ' Cancelling the first dialog, opened from Load, closes the form. The form also closes
            ' when the viewer holds zero pages, for example after a blank report reopened the
            ' dialog.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmRptInvProductionSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the report chosen in OptionsForm and loads it into Viewer1. If neither optDetail nor
    ''' optSummary is checked, nothing is loaded.
    ''' </summary>
    Sub RefreshForm()
        ' First run: the click shows the dialog, and on OK Redo calls RefreshForm again with
        ' OptionsForm set. Exiting here stops the outer call from building a second report.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' cn is a shared connection; it is opened only if needed and closed in the Finally
            ' block.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'DETAILED REPORT
            If OptionsForm.optDetail.Checked = True Then
                aReportDT = New arInvProductionSchedule()
                Dim DsRpt As New dsInvProductionSchedule()

                Dim aReportSource As String
                ' Joins each schedule to its components in tblProductionScheduleDT. A component's
                ' unit cost is its total tracked value divided by its total tracked quantity. Used
                ' figures are scaled by manufactured/required and stay 0 until completed. For
                ' example, required 10, manufactured 8, component required 20, unit cost 100/50 =
                ' 2 gives used qty 16, required cost 40, used cost 32, and variances 4 and 8.
                aReportSource = "SELECT PS.strProdNumber, PS.strPartNumber, INV.strDesc, " & _
                    "PS.decReqQty AS intReqQty, PS.strLocName, PS.dteStartDate, PS.dteDueDate, " & _
                    "(CASE WHEN PS.blnDisassemble = 0 THEN 'Assemble' ELSE 'Disassemble' END) AS strAssemble, " & _
                    "PS.blnCompleted, PS.decManQty AS intManQty, PS.strAsmDocID, " & _
                    "PSDT.strPartNumber AS strCompPartNumber, INV2.strDesc AS strCompDesc, " & _
                    "PSDT.strLocName AS strCompLocName, " & _
                    "(SELECT SUM(ITDT.decValue) / SUM(ITDT.decQty) FROM tblInvTrackingDT ITDT " & _
                    "WHERE ITDT.strPartNumber = INV2.strPartNumber) AS decCompUnitCost, " & _
                    "INV2.strSellUnit AS strCompUnit, PSDT.decReqQty AS decCompReqQty, " & _
                    "(PSDT.decReqQty * (SELECT SUM(ITDT.decValue) / SUM(ITDT.decQty) FROM tblInvTrackingDT ITDT " & _
                    "WHERE ITDT.strPartNumber = INV2.strPartNumber)) AS decCompReqCost, " & _
                    "(CASE WHEN PS.blnCompleted = 0 THEN 0 ELSE ((PSDT.decReqQty / PS.decReqQty) * PS.decManQty) END) " & _
                    "AS decCompUsedQty, " & _
                    "(CASE WHEN PS.blnCompleted = 0 THEN 0 ELSE ((((SELECT SUM(ITDT.decValue) / SUM(ITDT.decQty) FROM tblInvTrackingDT ITDT " & _
                    "WHERE ITDT.strPartNumber = INV2.strPartNumber) * PSDT.decReqQty) / PS.decReqQty) * PS.decManQty) END) AS decCompUsedCost, " & _
                    "PS.dteCompletedDate, " & _
                    "(PSDT.decReqQty - (CASE WHEN PS.blnCompleted = 0 THEN 0 ELSE ((PSDT.decReqQty / PS.decReqQty) * PS.decManQty) END)) AS decCompVarQty, " & _
                    "((PSDT.decReqQty * (SELECT SUM(ITDT.decValue) / SUM(ITDT.decQty) FROM tblInvTrackingDT ITDT " & _
                    "WHERE ITDT.strPartNumber = INV2.strPartNumber)) - (CASE WHEN PS.blnCompleted = 0 THEN 0 ELSE ((((SELECT SUM(ITDT.decValue) / SUM(ITDT.decQty) FROM tblInvTrackingDT ITDT " & _
                    "WHERE ITDT.strPartNumber = INV2.strPartNumber) * PSDT.decReqQty) / PS.decReqQty) * PS.decManQty) END)) AS decCompVarCost " & _
                    "FROM tblProductionSchedule PS " & _
                    "INNER JOIN tblInv INV ON INV.strPartNumber = PS.strPartNumber " & _
                    "INNER JOIN tblProductionScheduleDT PSDT ON PSDT.strProdNumber = PS.strProdNumber " & _
                    "INNER JOIN tblInv INV2 ON INV2.strPartNumber = PSDT.strPartNumber " & _
                    "WHERE ((PS.dteStartDate BETWEEN @SQStart AND @SQFinish) OR (PS.dteDueDate BETWEEN @SQStart AND @SQFinish)) "
                ' The WHERE clause ends with a space, so the status filter appends cleanly. When
                ' none of the three options is checked, no status filter is added. "Behind" means
                ' not completed and due before the server's current date.
                With OptionsForm
                    If .optPending.Checked = True Then
                        aReportSource = aReportSource & "AND PS.blnCompleted = 0"
                    ElseIf .optBehind.Checked = True Then
                        aReportSource = aReportSource & "AND PS.blnCompleted = 0 AND PS.dteDueDate < GETDATE()"
                    ElseIf .optCompleted.Checked = True Then
                        aReportSource = aReportSource & "AND PS.blnCompleted = 1"
                    End If
                End With
                Dim cmdReport As New SqlCommand(aReportSource, cn)
                cmdReport.CommandTimeout = mSystemVariables.PL_ReportTimeout
                ' The dates travel as parameters. Only the fixed status fragments are concatenated
                ' into the SQL.
                cmdReport.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmdReport.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                Dim dataAdapter As New SqlDataAdapter(cmdReport)
                dataAdapter.Fill(DsRpt, "tblProductionSchedule")
                dataAdapter.Dispose()

                ' An empty result is raised as an exception so the Catch below shows it and
                ' reopens the setup dialog.
                If DsRpt.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                Dim command As SqlCommand = Nothing
                ' For rows tied to an assembly document, the estimated used quantity and cost are
                ' replaced with the document's actual figures, and the variances are recomputed.
                ' The indexes assume the typed table's columns follow the query's select order: 10
                ' strAsmDocID, 11 strCompPartNumber, 16 decCompReqQty, 17 decCompReqCost, 18
                ' decCompUsedQty, 19 decCompUsedCost, 21 decCompVarQty, 22 decCompVarCost.
                For Each r As dsInvProductionSchedule.tblProductionScheduleRow In DsRpt.tblProductionSchedule
                    Dim strAsmID As String = ""

                    ' A null document ID becomes an empty string, so the length test below skips
                    ' the lookup.
                    If IsDBNull(r.Item(10)) = True Then
                        strAsmID = ""
                    Else
                        strAsmID = r.Item(10)
                    End If

                    If strAsmID.Length > 0 Then

                        command = New SqlCommand("SELECT decQty, decAmount " & _
                                                      "FROM tblInvAsmDocDT " & _
                                                      "WHERE strAsmDocID = @SQstrAsmDocID " & _
                                                      "AND strPartNumber = @SQstrPartNumber", cn)
                        command.CommandTimeout = mSystemVariables.PL_ReportTimeout
                        command.Parameters.AddWithValue("@SQstrAsmDocID", strAsmID)
                        command.Parameters.AddWithValue("@SQstrPartNumber", CStr(r.Item(11)))
                        ' Only the first matching detail line is read. The reader is closed before
                        ' the next row's command runs on the same connection.
                        Using readerInfo As SqlDataReader = command.ExecuteReader()
                            If readerInfo.HasRows = True Then
                                readerInfo.Read()
                                r.Item(18) = CType(readerInfo.Item(0), Decimal)
                                r.Item(19) = CType(readerInfo.Item(1), Decimal)
                                ' Variance is required minus actual. For example, required qty 20
                                ' with a document qty of 18 gives 2; required cost 40 with a
                                ' document amount of 35 gives 5.
                                r.Item(21) = Decimal.Subtract(r.Item(16), r.Item(18))
                                r.Item(22) = Decimal.Subtract(r.Item(17), r.Item(19))
                            End If
                            readerInfo.Close()
                        End Using
                    End If
                Next

                ' The export copy is built from the same filled and adjusted dataset, so both
                ' reports show identical figures.
                LoadReportToExport(DsRpt)

                aReportDT.DsInvProductionSchedule1.Merge(DsRpt)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                ' The dates are converted to text with the current culture's formatting for the
                ' header fields.
                aReportDT.StartDate.Value = CType(OptionsForm.dtpStart.Value, String)
                aReportDT.FinishDate.Value = CType(OptionsForm.dtpFinish.Value, String)

                Viewer1.LoadDocument(aReportDT)
                'SUMMARY REPORT
            ElseIf OptionsForm.optSummary.Checked = True Then
                aReport = New arInvProductionScheduleSum()
                Dim DsRpt As New dsInvProductionScheduleSum()

                Dim aReportSource As String
                ' One row per schedule with no component or cost data. intVariance is required
                ' minus manufactured whether or not the schedule is completed; for example, 10 - 8
                ' = 2.
                aReportSource = "SELECT PS.strProdNumber, PS.strPartNumber, INV.strDesc, " & _
                    "PS.decReqQty AS intReqQty, PS.strLocName, PS.dteStartDate, PS.dteDueDate, " & _
                    "(CASE WHEN PS.blnDisassemble = 0 THEN 'Assemble' ELSE 'Disassemble' END) AS strAssemble, " & _
                    "PS.blnCompleted, PS.decManQty AS intManQty, PS.strAsmDocID, PS.dteCompletedDate, " & _
                    "(PS.decReqQty - PS.decManQty) AS intVariance " & _
                    "FROM tblProductionSchedule PS " & _
                    "INNER JOIN tblInv INV ON INV.strPartNumber = PS.strPartNumber " & _
                    "WHERE ((PS.dteStartDate BETWEEN @SQStart AND @SQFinish) OR (PS.dteDueDate BETWEEN @SQStart AND @SQFinish)) "
                With OptionsForm
                    If .optPending.Checked = True Then
                        aReportSource = aReportSource & "AND PS.blnCompleted = 0"
                    ElseIf .optBehind.Checked = True Then
                        aReportSource = aReportSource & "AND PS.blnCompleted = 0 AND PS.dteDueDate < GETDATE()"
                    ElseIf .optCompleted.Checked = True Then
                        aReportSource = aReportSource & "AND PS.blnCompleted = 1"
                    End If
                End With
                Dim cmdReport As New SqlCommand(aReportSource, cn)
                cmdReport.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmdReport.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmdReport.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                Dim dataAdapter As New SqlDataAdapter(cmdReport)
                dataAdapter.Fill(DsRpt, "tblProductionSchedule")

                If DsRpt.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built before the on-screen report, as in the detail branch.
                LoadReportToExport(DsRpt)

                aReport.DsInvProductionScheduleSum1.Merge(DsRpt)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                aReport.StartDate.Value = CType(OptionsForm.dtpStart.Value, String)
                aReport.FinishDate.Value = CType(OptionsForm.dtpFinish.Value, String)

                Viewer1.LoadDocument(aReport)
            End If

        Catch ex As Exception
            ' Any failure, including a blank report, is shown and then the setup dialog is
            ' reopened. Cancelling it may close the form through the test in btnRedo_Click.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' A nonzero State, such as Open, converts to True. A failure while closing is ignored.
            Try : If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The output file is named from the current company name and this form's caption.
        Dim strFileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' The email handlers pass True as the third argument where the matching export handlers
        ' pass False; the other arguments are the same.
        clExportReports.arSectionExportToPDF(strFileName, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strFileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Excel uses the separately built export report, not Viewer1.Document. That copy has
        ' wrapping turned off and page headers hidden by RemovePageHeader.
        If exportIsDetail = True Then
            clExportReports.arSectionExportToExcel(strFileName, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strFileName, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Dim strFileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Word, like PDF, uses the document currently shown in the viewer.
        clExportReports.arSectionExportToWord(strFileName, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        Dim strFileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Same call as the PDF email handler except for the third argument.
        clExportReports.arSectionExportToPDF(strFileName, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim strFileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If exportIsDetail = True Then
            ' Chooses the export copy that matches the last built report type, as in
            ' tsmEmail_Excel_Click.
            clExportReports.arSectionExportToExcel(strFileName, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strFileName, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Dim strFileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Same call as tsmEmail_Word_Click except for the third argument.
        clExportReports.arSectionExportToWord(strFileName, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub


    ''' <summary>
    ''' Builds and runs a second instance of the chosen report type from the given dataset. It turns
    ''' off wrapping on every TextBox and Label in every section, and hooks page start so headers
    ''' are trimmed. It must run before any Excel handler, which reads the report it creates.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        If OptionsForm.optDetail.Checked = True Then
            aReportDTExport = New arInvProductionSchedule
            aReportDTExport.DsInvProductionSchedule1.Merge(dataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            aReportDTExport.StartDate.Value = CType(OptionsForm.dtpStart.Value, String)
            aReportDTExport.FinishDate.Value = CType(OptionsForm.dtpFinish.Value, String)

            Dim lbxText As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lbxLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            ' Controls are matched by runtime type name, so only controls whose class is named
            ' exactly TextBox or Label are changed.
            For i As Integer = 0 To CInt(aReportDTExport.Sections.Count - 1)
                For x As Integer = 0 To CInt(aReportDTExport.Sections(i).Controls.Count - 1)
                    If CType(aReportDTExport.Sections(i).Controls(x), Object).GetType.Name = "TextBox" Then
                        CType(aReportDTExport.Sections(i).Controls(x), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If CType(aReportDTExport.Sections(i).Controls(x), Object).GetType.Name = "Label" Then
                        CType(aReportDTExport.Sections(i).Controls(x), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' The handler is attached before Run so it fires for every page, starting with page
            ' one.
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        Else
            aReportExport = New arInvProductionScheduleSum
            aReportExport.DsInvProductionScheduleSum1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            aReportExport.StartDate.Value = CType(OptionsForm.dtpStart.Value, String)
            aReportExport.FinishDate.Value = CType(OptionsForm.dtpFinish.Value, String)

            Dim lbxText As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lbxLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            For i As Integer = 0 To CInt(aReportExport.Sections.Count - 1)
                For x As Integer = 0 To CInt(aReportExport.Sections(i).Controls.Count - 1)
                    If CType(aReportExport.Sections(i).Controls(x), Object).GetType.Name = "TextBox" Then
                        CType(aReportExport.Sections(i).Controls(x), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If CType(aReportExport.Sections(i).Controls(x), Object).GetType.Name = "Label" Then
                        CType(aReportExport.Sections(i).Controls(x), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        End If
        ' Recorded after the run so the Excel handlers know which export field holds the current
        ' report.
        exportIsDetail = OptionsForm.optDetail.Checked
    End Sub

    ''' <summary>
    ''' Called at the start of each export page. It keeps Section2 on page one only, hides Section5
    ''' on every page, and hides ReportInfo1 inside Section2. For example, page 1 shows Section2
    ''' without ReportInfo1, and page 2 shows neither. The branch follows OptionsForm.optDetail at
    ''' event time, which must match the type of sender for the casts to succeed.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount = reportPageCount + 1
        If OptionsForm.optDetail.Checked = True Then
            If reportPageCount > 1 Then
                TryCast(sender, arInvProductionSchedule).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvProductionSchedule).Sections("Section5").Visible = False
            TryCast(sender, arInvProductionSchedule).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arInvProductionScheduleSum).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvProductionScheduleSum).Sections("Section5").Visible = False
            TryCast(sender, arInvProductionScheduleSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub

End Class
End Namespace
