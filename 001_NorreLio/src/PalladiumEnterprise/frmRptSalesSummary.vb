' Builds a sales summary report from invoice rows that are not marked as history and fall in a
' chosen date range, optionally limited to selected customers and optionally grouped by customer.
' Loading the form calls RefreshForm; while no setup has been accepted, it goes through btnRedo to
' show the setup dialog, and after OK it queries the shared connection, fills a dsSalesSummary and
' shows one of two report classes in Viewer1. LoadReportToExport builds and runs a second copy of
' the same report for Excel output, with wrapping off and page headers and footers trimmed. The
' setup form's group-by-customer checkbox picks the report class at every step.
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptSalesSummary

    ''' <summary>
    ''' Stays Nothing until the setup dialog first returns OK. RefreshForm tests it to decide
    ''' between prompting and querying.
    ''' </summary>
    Private OptionsForm As frmRptSalesSummarySetup
    ''' <summary>
    ''' Only one of aReport and aReportC is built per refresh, chosen by the grouping checkbox.
    ''' </summary>
    Private aReport As arSalesSummary
    Private aReportC As arSalesSummaryByCustomer
    ''' <summary>
    ''' Counts PageStart events while an export copy runs. LoadReportToExport resets it to 0 so that
    ''' RemovePageHeader can tell the first page from the rest.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copies set by LoadReportToExport. The Excel menu items export these rather than the
    ''' viewer's document.
    ''' </summary>
    Public aReportExport As arSalesSummary
    Public aReportCExport As arSalesSummaryByCustomer
    ''' <summary>
    ''' Records which export copy was last built, so the Excel handlers follow what was produced
    ''' rather than the live checkbox.
    ''' </summary>
    Private exportIsGrouped As Boolean = False

    ''' <summary>
    ''' Drops the report references, disposes the viewer and forces a collection. Any error is
    ''' swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frmRptSalesSummary_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If aReport IsNot Nothing Then aReport = Nothing
            If aReportC IsNot Nothing Then aReportC = Nothing
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        ' Restores the main form if it is minimised, then brings it to the front.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Reuses the stored setup form, so the previous selections reappear when the dialog is shown
    ''' again.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        'Calls the Options dialog

        Dim Options As Windows.Forms.DialogResult
        Dim form As frmRptSalesSummarySetup

        If OptionsForm Is Nothing Then
            form = New frmRptSalesSummarySetup()
        Else
            form = OptionsForm
        End If
        Options = form.ShowDialog(Me)

        If Options <> Windows.Forms.DialogResult.OK Then
            ' On cancel, this form closes only if no setup was ever accepted or nothing is
            ' displayed. For example, cancelling on first open closes it, while cancelling after a
            ' report is shown keeps that report.
            If ((Me.OptionsForm Is Nothing) Or Viewer1.Document Is Nothing) Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                If aReport IsNot Nothing Then aReport = Nothing
                If aReportC IsNot Nothing Then aReportC = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch

            End Try

            ' The dialog is stored only after OK, so the following RefreshForm takes the query
            ' path instead of prompting again.
            OptionsForm = form

            Me.RefreshForm()

        End If
    End Sub

    Private Sub frmRptSalesSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' With OptionsForm still Nothing, this leads to the setup dialog, and on OK back into
        ' RefreshForm.
        Me.RefreshForm()

    End Sub

    ''' <summary>
    ''' Either prompts for options or runs the query and loads the report. On any failure, including
    ''' an empty result, it shows the error and reopens the setup dialog through btnRedo.
    ''' </summary>
    Public Sub RefreshForm()

        If OptionsForm Is Nothing Then

            Me.btnRedo.PerformClick()

        Else

            Try
                ' Opens the shared connection only when needed. The Finally block below closes it
                ' again whatever happens.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                If Me.OptionsForm.chkGroupByCust.Checked = False Then
                    aReport = New arSalesSummary
                Else
                    aReportC = New arSalesSummaryByCustomer
                End If

                Dim workDS As New dsSalesSummary
                Dim strSQL As String = ""
                Dim CM As New SqlClient.SqlCommand
                CM.CommandTimeout = mSystemVariables.PL_ReportTimeout

                CM.Connection = mSystemVariables.cn

                ' Adds the discount back to the stored subtotal, so 90 with a discount of 10
                ' reports 100. The inner join leaves out invoices whose customer name has no match
                ' in tblCustomers. The text ends in AND because a date clause always follows.
                strSQL = "SELECT tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strCustName, tblInvoiceDoc.strReference, (tblInvoiceDoc.decSubTotal + tblInvoiceDoc.decDiscAmt) AS decSubTotal " & _
                                " , tblInvoiceDoc.decVat, tblInvoiceDoc.decTotal, tblCustomers.strCustDesc" & _
                                " FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblCustomers.strCustName = tblInvoiceDoc.strCustName" & _
                                " WHERE (tblInvoiceDoc.bitHistoryTrans = 0) AND "

                If OptionsForm.optAll.Checked = False Then

                    strSQL &= "tblInvoiceDoc.strCustName IN ("

                    ' Each selected customer gets a parameter named after its ListView index.
                    ' Selecting items 2 and 5 gives "IN (@SQCustName2, @SQCustName5" before
                    ' trimming.
                    For Each itm As ListViewItem In Me.OptionsForm.lvwNames.SelectedItems

                        strSQL &= "@SQCustName" & itm.Index.ToString & ", "
                        CM.Parameters.AddWithValue("@SQCustName" & itm.Index.ToString, itm.Text)

                    Next

                    ' Removes the trailing ", " left by the loop before the list is closed.
                    strSQL = strSQL.Substring(0, strSQL.Length - 2)
                    strSQL &= ")"
                    strSQL &= " AND "

                End If


                ' BETWEEN includes both ends, so rows dated exactly on the start or finish value
                ' are kept.
                strSQL &= "(tblInvoiceDoc.dteJournalDate BETWEEN @SQStart" & _
                                " AND @SQEnd) "

                ' Grouped output sorts by customer first, so each customer's invoices are
                ' contiguous for the by-customer report.
                If Me.OptionsForm.chkGroupByCust.Checked = False Then
                    strSQL &= "ORDER BY tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strCustName"
                Else
                    strSQL &= "ORDER BY tblInvoiceDoc.strCustName, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                End If


                CM.CommandText = strSQL
                CM.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                CM.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' Column numbers follow the SELECT order. Column 2 joins the customer name and
                ' description with a space, so "ABC" and "Main Store" become "ABC Main Store". A
                ' null in any column makes CStr or CDec throw, which goes to the Catch.
                Using DR As SqlClient.SqlDataReader = CM.ExecuteReader
                    While DR.Read
                        Dim tmpRow As DataRow = workDS.tblSalesSummary.NewRow
                        tmpRow(0) = CDate(DR(0))
                        tmpRow(1) = CStr(DR(1))
                        tmpRow(2) = CStr(DR(2)) & " " & CStr(DR(7))
                        tmpRow(3) = CStr(DR(3))
                        tmpRow(4) = CDec(DR(4))
                        tmpRow(5) = CDec(DR(5))
                        tmpRow(6) = CDec(DR(6))
                        workDS.tblSalesSummary.Rows.Add(tmpRow)
                    End While
                    DR.Close()
                End Using


                ' An empty result is turned into an exception, so the user sees the message and
                ' gets the setup dialog again instead of a blank report.
                If workDS.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' The export copy is built from the same workDS before the viewer's report is
                ' filled.
                LoadReportToExport(workDS)

                If Me.OptionsForm.chkGroupByCust.Checked = False Then

                    ' Merge copies the fetched rows into the report's own dataset.
                    Me.aReport.DsSalesSummary1.Merge(workDS)
                    Me.aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    ' Dates are passed as text via CStr, so they appear in the current culture's
                    ' format.
                    Me.aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                    Me.aReport.EndDate.Value = CStr(OptionsForm.dtpFinish.Value)
                    Me.aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                    Me.aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    Me.Viewer1.LoadDocument(Me.aReport)

                Else

                    Me.aReportC.DsSalesSummary1.Merge(workDS)
                    Me.aReportC.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    Me.aReportC.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                    Me.aReportC.EndDate.Value = CStr(OptionsForm.dtpFinish.Value)
                    Me.aReportC.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                    Me.aReportC.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    Me.Viewer1.LoadDocument(Me.aReportC)

                End If


            Catch ex As Exception
                ' After the error is shown, the setup dialog reopens. Cancelling it closes the
                ' form if the viewer has no document.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Me.btnRedo.PerformClick()
            Finally
                Try
                    ' Close errors are ignored so they cannot hide the original outcome.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch

                End Try

            End Try
        End If


    End Sub

    ''' <summary>
    ''' The email and export handlers differ only in the third argument, True here and False in the
    ''' export versions. PDF and Word use the document currently in the viewer.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        Dim strDesc As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Excel output uses the export copy, which has no wrapping and trimmed headers, rather
        ' than the viewer's document.
        If exportIsGrouped = False Then
            clExportReports.arSectionExportToExcel(strDesc, Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strDesc, Me.aReportCExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        Dim strDesc As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Same choice as the email menu: the export copy, chosen by the grouping last built.
        If exportIsGrouped = False Then
            clExportReports.arSectionExportToExcel(strDesc, Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strDesc, Me.aReportCExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Centres the form after the designer has set its size.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()

    End Sub

    ''' <summary>
    ''' Report hyperlinks carry a document number. Values starting with "IJB" open the workshop
    ''' quotation view as a job invoice; any other value opens the sales invoice form and loads that
    ''' invoice after showing it.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        If e.HyperLink.ToString.StartsWith("IJB") Then
            Dim authVm As New Global.Palladium.ViewModels.CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.JobInvoice, False)
            authVm.DocNumberForNavigate = e.HyperLink.ToString
            authVm.IsLoadingJob = True
            authVm.LoadInvoiceJob(True)
            Dim frm As New Global.Palladium.Views.Workshop.CreateQuotation(authVm)
            frm.Show()
        Else
            Dim frm As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
            frm.Show()
            frm.LoadInv(e.HyperLink)

        End If
    End Sub

    Public Sub LoadReportToExport(dataSet As DataSet)
        ' RemovePageHeader counts pages from this reset, so every export run starts again at page
        ' 1.
        reportPageCount = 0
        If Me.OptionsForm.chkGroupByCust.Checked = False Then
            aReportExport = New arSalesSummary()
            aReportExport.DsSalesSummary1.Merge(dataSet)
            aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReportExport.EndDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Dim textInfo As New TextBox
            Dim lblInfo As New Label
            ' Walks every control in every section and turns off wrapping for text boxes and
            ' labels.
            For i As Integer = 0 To aReportExport.Sections.Count - 1
                For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                    ' Matching the short type name selects only controls whose class is named
                    ' exactly TextBox or Label.
                    If aReportExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then
                        DirectCast(aReportExport.Sections(i).Controls(j), TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then
                        DirectCast(aReportExport.Sections(i).Controls(j), Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' The handler is attached before Run so that it fires on every page, including the
            ' first.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            ' Run renders the document now, so it is ready before any export menu item is used.
            aReportExport.Run()
        Else
            aReportCExport = New arSalesSummaryByCustomer()
            aReportCExport.DsSalesSummary1.Merge(dataSet)
            aReportCExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReportCExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReportCExport.EndDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReportCExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReportCExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Dim textInfo As New TextBox
            Dim lblInfo As New Label
            For i As Integer = 0 To aReportCExport.Sections.Count - 1
                For j As Integer = 0 To aReportCExport.Sections(i).Controls.Count - 1
                    If aReportCExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then
                        DirectCast(aReportCExport.Sections(i).Controls(j), TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportCExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then
                        DirectCast(aReportCExport.Sections(i).Controls(j), Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            AddHandler aReportCExport.PageStart, AddressOf RemovePageHeader
            aReportCExport.Run()
        End If
        ' Saved after the build so the Excel handlers choose the matching export copy.
        exportIsGrouped = Me.OptionsForm.chkGroupByCust.Checked
    End Sub

    ''' <summary>
    ''' Runs at the start of each export page. The page header is hidden from the second page on,
    ''' while the page footer and the ReportInfo1 control in the header are hidden on all pages.
    ''' With three pages, only page 1 shows the header, without ReportInfo1, and no page shows the
    ''' footer.
    ''' </summary>
    Public Sub RemovePageHeader(sender As System.Object, e As System.EventArgs)
        reportPageCount += 1
        If Me.OptionsForm.chkGroupByCust.Checked = False Then
            If reportPageCount > 1 Then
                ' Section2 is the section that holds ReportInfo1 in arSalesSummary.
                TryCast(sender, arSalesSummary).Sections("Section2").Visible = False
            End If
            TryCast(sender, arSalesSummary).Sections("Section5").Visible = False
            TryCast(sender, arSalesSummary).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                ' Same rule for the by-customer report, using its PageHeader1 and PageFooter1
                ' section names.
                TryCast(sender, arSalesSummaryByCustomer).Sections("PageHeader1").Visible = False
            End If
            TryCast(sender, arSalesSummaryByCustomer).Sections("PageFooter1").Visible = False
            TryCast(sender, arSalesSummaryByCustomer).Sections("PageHeader1").Controls("ReportInfo1").Visible = False
        End If
    End Sub
End Class
End Namespace
