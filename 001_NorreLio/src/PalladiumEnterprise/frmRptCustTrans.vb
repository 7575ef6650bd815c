' Shows a customer transactions report in a viewer, built from a stored procedure and filtered by
' the options chosen on a setup dialog. The Redo handler shows that dialog and keeps it in
' OptionsForm. RefreshForm then reads the dialog's customers, dates and check boxes, fills a fresh
' dataset, and loads one report copy into the viewer. LoadReportToExport runs a second copy of the
' same data with wrapped text and some header sections hidden, and the Excel exports use that
' copy. When no options exist yet, or loading fails, RefreshForm clicks Redo, and hyperlinks in
' the report open the matching receipt, sales, journal or job screen.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustTrans

    ''' <summary>
    ''' Options dialog kept between runs so Redo reopens it with the previous choices; it stays
    ''' Nothing until the dialog is first accepted with OK.
    ''' </summary>
    Dim OptionsForm As frmRptCustTransSetup
    ''' <summary>
    ''' Report shown in the viewer; a new instance replaces it on every refresh.
    ''' </summary>
    Dim aReport As arCustTran

    ''' <summary>
    ''' Counts pages started by the export report so RemovePageHeader can keep Section2 on the first
    ''' page only; LoadReportToExport resets it to zero before each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    'Export report
    Dim aReportExport As arCustTran

    ''' <summary>
    ''' Drops the report, disposes the viewer and then forces a collection; any exception is
    ''' swallowed so closing the form is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then aReport = Nothing
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' This Sub is used to Pop the Home Form to the Front of the MDI.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored dialog when there is one, so earlier selections carry over. On OK the
    ''' dialog is stored and the report rebuilt, passing True to the Boolean overload when the
    ''' open-sales-order box is ticked.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim myOptionForm As frmRptCustTransSetup
        If OptionsForm Is Nothing Then
            myOptionForm = New frmRptCustTransSetup
        Else
            myOptionForm = OptionsForm
        End If
        If myOptionForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On Cancel the form closes if no options were ever accepted or the viewer holds no
            ' pages; otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            Try
                If aReport IsNot Nothing Then aReport = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Stored only after OK, so cancelling the very first dialog leaves OptionsForm Nothing
            ' and RefreshForm keeps redirecting to Redo.
            OptionsForm = myOptionForm
            If (OptionsForm.chkOpenSalesOrder.Checked = True) Then

                RefreshForm(True)

            Else

                RefreshForm()

            End If

        End If
    End Sub

    ''' <summary>
    ''' On a first open OptionsForm is normally Nothing, so the parameterless RefreshForm ends up
    ''' clicking Redo, which shows the options dialog before any query runs.
    ''' </summary>
    Private Sub frmRptCustTrans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = mSystemVariables.PL_NameCustomer & " Transactions"

        If OptionsForm IsNot Nothing Then
            If (OptionsForm.chkOpenSalesOrder.Checked = True) Then

                RefreshForm(True)

            Else

                RefreshForm()

            End If
        Else
            RefreshForm()

        End If

    End Sub

    ''' <summary>
    ''' Builds and shows the report with receipts to sales orders always sent as False. The shared
    ''' connection cn is opened if needed and closed in Finally. Any error, including the no-data
    ''' exception, is shown in the error dialog and then Redo is clicked so the user can change the
    ''' options.
    ''' </summary>
    Public Sub RefreshForm()
        ' Without options there is nothing to query; Redo shows the dialog and, after OK, calls
        ' back into RefreshForm.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A new report and dataset on every run mean no rows from an earlier run remain in
            ' either.
            aReport = New arCustTran
            ' Create a new Customer Transaction DataSet (So that multiple Reports can be loaded to the Viewer simultaneously)
            Dim dsCustTran As New dsCustTran

            ' Customers go to the procedure as one comma-joined string, e.g. selected items A1 and
            ' B2 give "A1,B2". With the All option every listed name is sent, whatever is
            ' selected.
            Dim CustList As New List(Of String)
            If OptionsForm.optAll.Checked = True Then
                For Each itmCusts As ListViewItem In OptionsForm.lvwNames.Items
                    CustList.Add(itmCusts.Text)
                Next
            Else
                For Each itmCustsSel As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    CustList.Add(itmCustsSel.Text)
                Next
            End If

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            cmd.CommandText = "SPRptCustomerTransactions"
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmd.Parameters.AddWithValue("@SQCustomers", String.Join(",", CustList.ToArray))
            cmd.Parameters.AddWithValue("@SQDateFrom", OptionsForm.dtpFrom.Value)
            cmd.Parameters.AddWithValue("@SQDateTo", OptionsForm.dtpTo.Value)
            ' Transaction type is fixed to All; the dialog offers no choice for it.
            cmd.Parameters.AddWithValue("@SQTransType", NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.All)
            cmd.Parameters.AddWithValue("@SQZeroReceipt", OptionsForm.chkZeroReceipt.Checked)
            cmd.Parameters.AddWithValue("@SQForeignAmounts", OptionsForm.chkShowForeign.Checked)
            cmd.Parameters.AddWithValue("@SQReceiptToSO", False)
            cmd.Parameters.AddWithValue("@SQMultiCurrencyEnabled", mSystemVariables.PL_MulticurrencyEnabled)
            cmd.Parameters.AddWithValue("@SQAllCustomers", OptionsForm.optAll.Checked)

            Dim da As New SqlClient.SqlDataAdapter(cmd)
            ' Rows land in the table named CustomerTransactions; the blank check below reads
            ' Tables(0).
            da.Fill(dsCustTran, "CustomerTransactions")

            ' Exactly one returned row is treated as a blank report; the exception goes to the
            ' Catch, which shows it and reopens the options dialog.
            If dsCustTran.Tables(0).Rows.Count = 1 Then
                ' If No data is found for the selected Values so alert the User and Cancel the report.
                Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If


            'Report Does not export - Prepare a version to export
            LoadReportToExport(dsCustTran)

            aReport.DsCustTran1.Merge(dsCustTran)
            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpFrom.Value
            aReport.FinishDate.Value = OptionsForm.dtpTo.Value
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            ' Load the Report into the Viewer.
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are ignored so they cannot replace the exception already
                ' being handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    Public Sub RefreshForm(ByVal blnAllowReceiptsToSalesOrders As Boolean)
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arCustTran
            ' Create a new Customer Transaction DataSet (So that multiple Reports can be loaded to the Viewer simultaneously)
            Dim dsCustTran As New dsCustTran

            Dim CustList As New List(Of String)
            If OptionsForm.optAll.Checked = True Then
                For Each itmCusts As ListViewItem In OptionsForm.lvwNames.Items
                    CustList.Add(itmCusts.Text)
                Next
            Else
                For Each itmCustsSel As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    CustList.Add(itmCustsSel.Text)
                Next
            End If

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            cmd.CommandText = "SPRptCustomerTransactions"
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmd.Parameters.AddWithValue("@SQCustomers", String.Join(",", CustList.ToArray))
            cmd.Parameters.AddWithValue("@SQDateFrom", OptionsForm.dtpFrom.Value)
            cmd.Parameters.AddWithValue("@SQDateTo", OptionsForm.dtpTo.Value)
            cmd.Parameters.AddWithValue("@SQTransType", NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.All)
            cmd.Parameters.AddWithValue("@SQZeroReceipt", OptionsForm.chkZeroReceipt.Checked)
            cmd.Parameters.AddWithValue("@SQForeignAmounts", OptionsForm.chkShowForeign.Checked)
            ' The only parameter that differs from the other overload.
            cmd.Parameters.AddWithValue("@SQReceiptToSO", blnAllowReceiptsToSalesOrders)
            cmd.Parameters.AddWithValue("@SQMultiCurrencyEnabled", mSystemVariables.PL_MulticurrencyEnabled)
            cmd.Parameters.AddWithValue("@SQAllCustomers", OptionsForm.optAll.Checked)


            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dsCustTran, "CustomerTransactions")

            ' Exactly one returned row counts as blank, as in the other overload.
            If dsCustTran.Tables(0).Rows.Count = 1 Then
                ' If No data is found for the selected Values so alert the User and Cancel the report.
                Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Report Does not export - Prepare a version to export 
            LoadReportToExport(dsCustTran)

            aReport.DsCustTran1.Merge(dsCustTran)
            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpFrom.Value
            aReport.FinishDate.Value = OptionsForm.dtpTo.Value
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            ' Load the Report into the Viewer.
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Reopening the options dialog after a failure lets the user retry with different
            ' filters.
            btnRedo.PerformClick()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub
#Region "Export Functions"

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        Dim New_Form_Title As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' The third argument is True in the Email handlers and False in the Export handlers; the
        ' PDF and Word handlers pass the viewer's document.
        clExportReports.arSectionExportToPDF(New_Form_Title, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim New_Form_Title As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Excel takes the export copy's document, whose wrapped text and hidden sections come from
        ' LoadReportToExport.
        clExportReports.arSectionExportToExcel(New_Form_Title, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Dim New_Form_Title As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        clExportReports.arSectionExportToWord(New_Form_Title, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        Dim New_Form_Title As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        clExportReports.arSectionExportToPDF(New_Form_Title, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim New_Form_Title As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' As with the email version, the export copy is used rather than the viewer's document.
        clExportReports.arSectionExportToExcel(New_Form_Title, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Dim New_Form_Title As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        clExportReports.arSectionExportToWord(New_Form_Title, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
    ''' <summary>
    ''' Builds a second report from the given dataset and sets word wrap on every TextBox and Label
    ''' in all sections. It then hooks RemovePageHeader to PageStart and runs the report so its
    ''' Document is ready for the Excel export. It reads dates from OptionsForm, so the options must
    ''' already be set.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset before Run so that the first page of this run counts as 1.
        reportPageCount = 0
        aReportExport = New arCustTran
        aReportExport.DsCustTran1.Merge(dataSet)
        aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = OptionsForm.dtpFrom.Value
        aReportExport.FinishDate.Value = OptionsForm.dtpTo.Value
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim Lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Controls are matched by type name, so only those whose runtime type is named exactly
        ' TextBox or Label get word wrap.
        For secCntr As Integer = 0 To CInt(aReportExport.Sections.Count) - 1
            For CtrlCntr As Integer = 0 To aReportExport.Sections(secCntr).Controls.Count - 1
                If aReportExport.Sections(secCntr).Controls(CtrlCntr).GetType.Name = "TextBox" Then
                    txt = aReportExport.Sections(secCntr).Controls(CtrlCntr)
                    txt.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
                If aReportExport.Sections(secCntr).Controls(CtrlCntr).GetType.Name = "Label" Then
                    Lbl = aReportExport.Sections(secCntr).Controls(CtrlCntr)
                    Lbl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next
        Next
        ' The handler is attached to a brand-new instance on each call, so each report gets it
        ' once.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        ' Running generates the pages and raises PageStart for each, which drives
        ' RemovePageHeader.
        aReportExport.Run()
    End Sub
    ''' <summary>
    ''' Called at each page start of the export report. Section2 is hidden from the second page on,
    ''' and Section5 is hidden on every page. ReportInfo1 inside Section2 is hidden on every page.
    ''' For example, page 1 gives a count of 1 and Section2 stays visible without ReportInfo1; page
    ''' 2 gives a count of 2 and Section2 is hidden.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arCustTran).Sections("Section2").Visible = False
        End If

        TryCast(sender, arCustTran).Sections("Section5").Visible = False

        TryCast(sender, arCustTran).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub
#End Region

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub


    ''' <summary>
    ''' The hyperlink text is a document number whose prefix picks the screen to open. Two-letter
    ''' prefixes are compared through Substring(0, 2), while the three-letter IJB prefix is checked
    ''' with StartsWith. A link that matches no prefix does nothing.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim oForm As Form
        Dim Identifier As Long

        If e.HyperLink.Substring(0, 2) = "RC" Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Receipts are matched by strSource equal to the full link text. A zero count is
                ' reported as a reversed receipt instead of opening a form.
                Dim cmdIdentifier As New SqlClient.SqlCommand("SELECT Count(lngCustPayID) FROM tblCustPay WHERE strSource = @SQstrSource", cn)
                cmdIdentifier.Parameters.AddWithValue("@SQstrSource", e.HyperLink)
                If CLng(cmdIdentifier.ExecuteScalar) > 0 Then
                    Dim cmd As New SqlClient.SqlCommand("SELECT lngCustPayID FROM tblCustPay WHERE strSource = @SQstrSource", cn)
                    cmd.Parameters.AddWithValue("@SQstrSource", e.HyperLink)
                    ' If several payments share the same source, ExecuteScalar returns the ID from
                    ' the first row returned.
                    Identifier = CLng(cmd.ExecuteScalar)

                    ' Create a new Customer Payment form.
                    Dim newForm As New frmReceipts
                    ' Load the old Customer Payment to the forms.
                    newForm.Show()
                    ' The form is shown first and then loaded with the payment ID found above.
                    newForm.LoadRC(Identifier, String.Empty, False)
                Else
                    MessageBox.Show("No Drill-Down is Available on this Document " & _
                                    "as the Receipt has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Finally
                Try
                    ' Closes the connection only when it is open; errors from closing are ignored.
                    If cn.State = ConnectionState.Open Then cn.Close()
                Catch
                End Try

            End Try



        ElseIf e.HyperLink.Substring(0, 2) = "IN" Then

            ' Invoices and credit notes load through LoadInv, while sales orders and credit
            ' requests below use LoadDocument, each given the full link text.
            oForm = New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
            oForm.Show()
            DirectCast(oForm, frmSales).LoadInv(e.HyperLink)

        ElseIf e.HyperLink.Substring(0, 2) = "CN" Then

            oForm = New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
            oForm.Show()
            DirectCast(oForm, frmSales).LoadInv(e.HyperLink)

        ElseIf e.HyperLink.Substring(0, 2) = "SO" Then

            oForm = New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
            oForm.Show()
            DirectCast(oForm, frmSales).LoadDocument(e.HyperLink)

        ElseIf e.HyperLink.Substring(0, 2) = "CR" Then

            oForm = New frmSales(frmSales.SalesType.CreditRequest, False, False, False, "", "")
            oForm.Show()
            DirectCast(oForm, frmSales).LoadDocument(e.HyperLink)

        ElseIf e.HyperLink.Substring(0, 2) = "JE" Then

            ' Journal entries open in their own form, again loaded by the full link text.
            oForm = New frmJournalEntry
            oForm.Show()
            DirectCast(oForm, frmJournalEntry).LoadDocument(e.HyperLink)

            ' IJB Standard Job Hyperlink
        ElseIf e.HyperLink.ToString().StartsWith("IJB") Then
            ' The job invoice view model is given the document number and loads the job before the
            ' view is built around it and shown.
            Dim viewModel = New Global.Palladium.ViewModels.CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.TrafficJobInvoice, False)
            viewModel.DocNumberForNavigate = e.HyperLink.ToString()
            viewModel.IsLoadingJob = True
            viewModel.LoadInvoiceJob(True)
            Dim createquotation = New Global.Palladium.Views.Workshop.CreateQuotation(viewModel)
            createquotation.Show()

        End If
    End Sub

End Class
End Namespace
