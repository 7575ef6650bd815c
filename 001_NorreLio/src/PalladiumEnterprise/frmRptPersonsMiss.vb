' Shows and exports a report of invoice documents that are not history, not reserved and have no
' sales name, with journal dates in a range picked on a settings dialog. Loading the form calls
' RefreshForm, which opens the dialog through the Redo button until settings are accepted and then
' queries the shared connection into a dataset. The same dataset feeds two reports: the one shown
' in the viewer, and a separately run copy used only for Excel export, with no wrapping and
' trimmed page headers. Clicking a hyperlink in the viewer opens the matching job or invoice.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Palladium.Common
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.clExportReports

Namespace NorreLio.PalladiumEnterprise

Public Class frmRptPersonsMiss

    ''' <summary>
    ''' Holds the last dialog accepted with OK and stays Nothing until then; RefreshForm treats
    ''' Nothing as "ask for settings first".
    ''' </summary>
    Private OptionsForm As frmRptPersonsMissSet
    Private aReport As arPersonsMiss
    ''' <summary>
    ''' Page counter for the export copy, reset by LoadReportToExport and raised by RemovePageHeader
    ''' on each page start.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Excel export reads this copy rather than the viewer document.
    ''' </summary>
    Public aReportExport As arPersonsMiss

    ''' <summary>
    ''' Any error during cleanup is swallowed so closing the form cannot fail.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If aReport IsNot Nothing Then aReport = Nothing
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click

        ' When Home button is clicked, display the Main Form.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Reusing the stored dialog keeps the dates chosen last time.
        Dim rptSet As frmRptPersonsMissSet
        If OptionsForm Is Nothing Then
            rptSet = New frmRptPersonsMissSet
        Else
            rptSet = OptionsForm
        End If
        If rptSet.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes if no settings were ever accepted or nothing is shown;
            ' otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                If aReport IsNot Nothing Then aReport = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch

            End Try
            ' Stored only after OK, so the RefreshForm call below finds settings and does not
            ' reopen the dialog.
            OptionsForm = rptSet
            RefreshForm()
        End If
    End Sub

    Private Sub frmRptPersonsMiss_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Called on load and after each accepted dialog; without settings it defers to btnRedo, which
    ''' calls back here once OK is pressed.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            ' The shared connection is opened only if needed and is closed again in Finally on
            ' both success and failure.
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arPersonsMiss

            Dim ds As New dsPersonsMiss
            Dim SQLCmd As New SqlCommand
            ' ----- Overall SQL query definition.
            With SQLCmd
                .CommandTimeout = PL_ReportTimeout
                .Connection = cn
                ' The subquery adds the customer description, and ISNULL turns a missing journal
                ' ID into 0 so the CLng below does not fail.
                .CommandText = "SELECT strInvDocID, dteSystemDate, dteJournalDate, strUserName, " & _
                               "ISNULL(lngJourID,0), strCustName, decTotal, (SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName) " & _
                               "FROM tblInvoiceDoc " & _
                               "WHERE (bitHistoryTrans = 0) AND (bitReserved = 0) AND (strSalesName IS NULL) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                               "ORDER BY strInvDocID"
                .Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                .Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                ' ----- Create reader.
                Using dr As SqlDataReader = .ExecuteReader
                    ' ----- Append rows to report dataset.
                    Do While dr.Read
                        ' Column order in the dataset row follows the SELECT, except that the
                        ' description is merged into column 5.
                        Dim dsRow As DataRow = ds.tblPersonsMiss.Rows.Add
                        dsRow(0) = CStr(dr(0))
                        dsRow(1) = CDate(dr(1))
                        dsRow(2) = CDate(dr(2))
                        dsRow(3) = CStr(dr(3))
                        dsRow(4) = CLng(dr(4))
                        ' Name and description are joined with a space; a customer "ACME" with no
                        ' description gives "ACME ".
                        dsRow(5) = CStr(dr(5)) & " " & If(dr.IsDBNull(7), "", CStr(dr(7)))
                        dsRow(6) = CDec(dr(6))
                    Loop
                    dr.Close()
                End Using
                ' An empty result is raised as an error, so the handler below reports it and
                ' reopens the settings dialog.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw (New NoDataFoundException("The report requested was blank and therefore cancelled."))
                End If


                ' The export copy is built from the same rows before the viewer report gets them.
                LoadReportToExport(ds)
                aReport.DsPersonsMiss1.Merge(ds)

                ' ----- Assign formatted parameters.
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                aReport.ReportFooter.Value = PL_ReportFooter


                ' ----- Load the report.
                Viewer1.LoadDocument(aReport)
            End With


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' After any failure the dialog is shown again; cancelling it keeps the form open only
            ' if the viewer still has pages.
            btnRedo.PerformClick()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' Export current report instance to PDF and display email form 
        arSectionExportToPDF($"{PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Unlike PDF and Word, Excel export uses the separately run export copy, not the viewer
    ''' document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        ' Export current report instance to Excel and display email form
        arSectionExportToExcel($"{PL_CurrentCompanyName} - {Me.Text}", Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        ' Export current report instance to Word and display email form       
        arSectionExportToWord($"{PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        ' Export current report instance to PDF and display save file dialog 
        arSectionExportToPDF($"{PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        ' Export current report instance to Excel and display save file dialog
        arSectionExportToExcel($"{PL_CurrentCompanyName} - {Me.Text}", Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        ' Export current report instance to Word and display save file dialog
        arSectionExportToWord($"{PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' Links starting with "IJB" open a workshop job in the quotation window; any other link is
        ' loaded as an invoice number.
        If e.HyperLink.ToString.StartsWith("IJB") Then
            Dim quotation_vm = New CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.WorkOrder, False)
            quotation_vm.DocNumberForNavigate = e.HyperLink.ToString
            quotation_vm.IsLoadingJob = True
            quotation_vm.LoadInvoiceJob(True)
            Dim quotation_win = New Global.Palladium.Views.Workshop.CreateQuotation(quotation_vm)
            quotation_win.Show()
            Exit Sub
        Else
            ' The sales form is shown before LoadInv is called on it.
            Dim sales_form As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
            sales_form.Show()
            sales_form.LoadInv(e.HyperLink)
            Exit Sub
        End If
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Builds and runs a second instance of the report with the same data and parameters as the
    ''' viewer report, shaped for Excel.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0

        aReportExport = New arPersonsMiss

        aReportExport.DsPersonsMiss1.Merge(dataSet)

        ' ----- Assign formatted parameters.
        aReportExport.CoName.Value = PL_CurrentCompanyName
        aReportExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
        aReportExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
        aReportExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
        aReportExport.ReportFooter.Value = PL_ReportFooter

        Dim rptTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim rptLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Every TextBox and Label in every section is set to no wrapping; controls are matched by
        ' simple type name.
        For intSecLoop As Integer = 0 To aReportExport.Sections.Count - 1
            For intContLoop As Integer = 0 To aReportExport.Sections.Item(intSecLoop).Controls.Count - 1
                If aReportExport.Sections.Item(intSecLoop).Controls.Item(intContLoop).GetType.Name = "TextBox" Then
                    rptTextBox = aReportExport.Sections.Item(intSecLoop).Controls.Item(intContLoop)
                    rptTextBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

                If aReportExport.Sections.Item(intSecLoop).Controls.Item(intContLoop).GetType.Name = "Label" Then
                    rptLabel = aReportExport.Sections.Item(intSecLoop).Controls.Item(intContLoop)
                    rptLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next intContLoop
        Next intSecLoop
        ' The handler must be attached before Run so it fires for every generated page.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Runs at each page start of the export copy. Section5 and the ReportInfo1 control are hidden
    ''' on every page, and Section2 is hidden from page 2 on; with three pages the counter reaches
    ''' 1, 2 and 3, so Section2 appears only on page 1.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount = reportPageCount + 1

        If reportPageCount > 1 Then
            TryCast(sender, arPersonsMiss).Sections("Section2").Visible = False
        End If

        TryCast(sender, arPersonsMiss).Sections("Section5").Visible = False
        TryCast(sender, arPersonsMiss).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
