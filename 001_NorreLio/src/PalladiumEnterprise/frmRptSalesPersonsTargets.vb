' Builds and shows a sales-person targets report from options picked in a modal dialog. The query
' returns each active, non-technician sales person with twelve period targets and their invoice
' totals for a date range. The computed rows are loaded into a section report in the viewer.
' RefreshForm is the hub: with no options yet it clicks Redo, whose dialog stores the options and
' calls RefreshForm again. A second report copy, with wrapping off and headers trimmed, is built
' from the same data for Excel export, while PDF and Word use the viewed document.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptSalesPersonsTargets
    ''' <summary>
    ''' Holds the last options dialog accepted with OK; it stays Nothing until then, and RefreshForm
    ''' reads every input from it.
    ''' </summary>
    Private OptionsForm As frmRptSalesPersonsTargetsSet
    Private aReport As arSalesPersonsTargets
    ''' <summary>
    ''' Counts PageStart events while the export copy runs; LoadReportToExport resets it before each
    ''' run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Copy of the report used only by the Excel handlers, with text wrapping turned off and page
    ''' headers trimmed.
    ''' </summary>
    Public aReportExport As arSalesPersonsTargets

    ''' <summary>
    ''' Drops the report reference, disposes the viewer and forces a collection; any exception is
    ''' swallowed so closing always goes ahead.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not aReport Is Nothing Then

                aReport = Nothing

            End If
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.CenterToScreen()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimized and brings it forward, leaving this report open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()

    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim frm As frmRptSalesPersonsTargetsSet
        'Check if Form is already open then inheret options selected
        If OptionsForm Is Nothing Then
            frm = New frmRptSalesPersonsTargetsSet
        Else
            frm = OptionsForm
        End If

        ' On cancel, the form closes when no options were ever accepted or the viewer has no
        ' pages; otherwise the current report stays on screen.
        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then

            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If

        Else

            Try
                If Not aReport Is Nothing Then

                    aReport = Nothing

                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            'Assign new options set to current options
            OptionsForm = frm

            RefreshForm()

        End If

    End Sub

    ''' <summary>
    ''' With no options stored yet, RefreshForm opens the options dialog before anything is queried.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RefreshForm()

    End Sub


    ''' <summary>
    ''' Queries the data, computes target and actual columns, and loads both the viewed report and
    ''' the export copy.
    ''' </summary>
    Public Sub RefreshForm()

        ' PerformClick runs btnRedo_Click synchronously; on OK it calls RefreshForm again with
        ' OptionsForm set, so this call just ends.
        If OptionsForm Is Nothing Then
            'Set Btn Redo Click if Option Set is null 
            btnRedo.PerformClick()
            Exit Sub
        End If

        Dim FiscalTotStartPeriod As Integer
        Dim FiscalTotEndPeriod As Integer

        ' Budget start and finish dates become period numbers, for this year or last year, that
        ' choose which target columns are summed.
        If OptionsForm.optCurrentYear.Checked Then

            FiscalTotStartPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpStartBudget.Value)
            FiscalTotEndPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpFinishBudget.Value)

        ElseIf OptionsForm.optPreviousYear.Checked Then

            FiscalTotStartPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpStartBudget.Value)
            FiscalTotEndPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpFinishBudget.Value)

        End If
        ' Period numbers index reader columns 1 to 12, so an end period past 12 is refused and the
        ' dialog reopened.
        If FiscalTotEndPeriod > 12 Then
            MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            btnRedo.PerformClick()
            Exit Sub

        End If

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            aReport = New arSalesPersonsTargets

            'get data
            Dim rpt_ds As New dsSalesPersonsTargets

            Dim SQLcmd As String
            ' Columns are: 0 the name, 1 to 12 the period targets, 13 the summed invoice subtotals
            ' and 14 the summed invoice totals. The sums cover non-history invoices dated within
            ' the range; ISNULL gives 0 to a person with no invoices.
            SQLcmd = "SELECT tblSalesPersons.strSalesName, tblSalesPersonsT.decPeriod1, tblSalesPersonsT.decPeriod2, tblSalesPersonsT.decPeriod3, " & _
                        "tblSalesPersonsT.decPeriod4, tblSalesPersonsT.decPeriod5, tblSalesPersonsT.decPeriod6, tblSalesPersonsT.decPeriod7, tblSalesPersonsT.decPeriod8, " & _
                        "tblSalesPersonsT.decPeriod9, tblSalesPersonsT.decPeriod10, tblSalesPersonsT.decPeriod11, tblSalesPersonsT.decPeriod12," & _
                        "(SELECT ISNULL(SUM(tblInvoiceDoc.decSubTotal),0) FROM tblInvoiceDoc WHERE (tblInvoiceDoc.bitHistoryTrans) = 0 AND (strSalesName = tblSalesPersons.strSalesName) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)), " & _
                        "(SELECT ISNULL(SUM(tblInvoiceDoc.decTotal),0) FROM tblInvoiceDoc WHERE (tblInvoiceDoc.bitHistoryTrans) = 0 AND (strSalesName = tblSalesPersons.strSalesName) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)) " & _
                        "FROM tblSalesPersons INNER JOIN tblSalesPersonsT ON tblSalesPersons.strSalesName = tblSalesPersonsT.strSalesName " & _
                        "WHERE (tblSalesPersons.bitInactive) = 0 AND tblSalesPersons.bitIsWorkshopTechnician = 0 ORDER BY tblSalesPersons.strSalesName"


            Dim SQLcm As SqlCommand = New SqlCommand(SQLcmd, mSystemVariables.cn)
            SQLcm.CommandTimeout = mSystemVariables.PL_ReportTimeout
            ' The invoice date range comes from dtpStart and dtpFinish, separate from the budget
            ' dates that pick the target periods.
            SQLcm.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            SQLcm.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
            Using rs As SqlDataReader = SQLcm.ExecuteReader

                While rs.Read

                    Dim r As DataRow = rpt_ds.tblTargets.Rows.Add
                    r.Item(0) = CStr(rs.Item(0))

                    ' The year total always adds all twelve period targets.
                    Dim YearTotal As Decimal = 0
                    For i As Integer = 1 To 12
                        YearTotal += CDec(rs.Item(i))
                    Next
                    r.Item(1) = YearTotal
                    Dim FiscalTot As Decimal = 0

                    ' Sums the targets from start period to end period inclusive; for example,
                    ' periods 4 to 6 with targets 100, 200 and 300 give 600.
                    For i As Integer = FiscalTotStartPeriod To FiscalTotEndPeriod
                        FiscalTot += CDec(rs.Item(i))
                    Next

                    r.Item(2) = FiscalTot

                    ' Actual sales come from column 13 without taxes or column 14 with taxes,
                    ' depending on the checkbox.
                    If Not OptionsForm.chkIncTaxes.Checked Then
                        r.Item(3) = CDec(rs.Item(13))
                    Else
                        r.Item(3) = CDec(rs.Item(14))
                    End If
                    ' Variance is actual minus fiscal target; for example, 750 against 600 gives
                    ' 150, and the value is negative when under target.
                    r.Item(4) = CDec(r.Item(3)) - FiscalTot
                End While

                rs.Close()
            End Using

            ' An empty result raises NoDataFoundException, which the Catch below turns into an
            ' error message and a reopened dialog.
            If rpt_ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            If rpt_ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If


            ' The export copy is built from the same dataset before the viewed report is filled.
            LoadReportToExport(rpt_ds)
            aReport.DsSalesPersonsTargets1.Merge(rpt_ds)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReport.BudgetStart.Value = OptionsForm.dtpStartBudget.Value
            aReport.BudgetFinish.Value = OptionsForm.dtpFinishBudget.Value
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Viewer1.LoadDocument(aReport)

        Catch ex As Exception

            ' Any failure shows the error and reopens the options, where cancelling can close the
            ' form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes the shared connection after every attempt, and any error from closing is
                ' ignored.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()

            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Email handlers pass True as the third argument and Export handlers pass False; the calls are
    ''' otherwise alike, titled with the company name and form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        ' Excel uses the export copy's document, not the viewer's, so headings do not wrap.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Builds and runs the export copy with the same parameters as the viewed report, then turns
    ''' off wrapping on its text controls.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' Reset so RemovePageHeader counts this run's pages from 1.
        reportPageCount = 0

        aReportExport = New arSalesPersonsTargets

        aReportExport.DsSalesPersonsTargets1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
        aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value
        aReportExport.BudgetStart.Value = OptionsForm.dtpStartBudget.Value
        aReportExport.BudgetFinish.Value = OptionsForm.dtpFinishBudget.Value
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Dim txBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lbBox As New GrapeCity.ActiveReports.SectionReportModel.Label

        'Disable Textbox and Label wraping for Excel export of Headings (Word Wrapping causes heading runover)
        For i As Integer = 0 To aReportExport.Sections.Count - 1

            For j As Integer = 0 To aReportExport.Sections.Item(i).Controls.Count - 1
                If aReportExport.Sections.Item(i).Controls.Item(j).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

                If aReportExport.Sections.Item(i).Controls.Item(j).GetType.Name = "Label" Then
                    CType(aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        ' The handler is attached before Run so every page start passes through it.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' On the first page Section2 stays visible and from the second page on it is hidden, so the
    ''' heading appears once. Section5 and the ReportInfo1 control are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arSalesPersonsTargets).Sections("Section2").Visible = False
        End If
        TryCast(sender, arSalesPersonsTargets).Sections("Section5").Visible = False
        TryCast(sender, arSalesPersonsTargets).Sections("Section2").Controls.Item("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
