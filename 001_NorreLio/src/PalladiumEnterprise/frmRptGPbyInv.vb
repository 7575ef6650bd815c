Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Enums
Imports Palladium.ViewModels
Imports Palladium.Views.Workshop

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' This form defines and runs the GROSS PROFIT BY INVOICE REPORT.
''' The report is run from inside this form.
''' </summary>
''' <remarks></remarks>
Public Class frmRptGPbyInv

    ''' <summary>
    ''' One report instance per mode feeds the viewer.
    ''' </summary>
    Private OptionsForm As frmRptGPbyInvSetup
    Private aReport As arInvoiceGPSum
    Private aReportDT As arInvoiceGP

    ''' <summary>
    ''' Counts pages during an export run. It is reset before each run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    
    ''' <summary>
    ''' Separate instances per mode are built and run only for Excel output.
    ''' </summary>
    Private aReportExport As arInvoiceGPSum
    Private aReportDTExport As arInvoiceGP

    ''' <summary>
    ''' Frees memory when form is closed.  This is important because of the memory-intensive
    ''' data sources used in reporting.  It has been tested and proved to free memory.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dropping the references, waiting for finalizers, then collecting frees the report data
        ' before the form goes. Errors are swallowed so closing is never blocked.
        Try
            If aReport IsNot Nothing Then aReport = Nothing
            If aReportDT IsNot Nothing Then aReportDT = Nothing
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' This button brings the HOME screen to the top.  This is handy if the user 
    ''' displays another window and wants to get back to the main screen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        With mSystemVariables.MainForm
            If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
                mSystemVariables.MainForm.WindowState = FormWindowState.Normal
            End If
            mSystemVariables.MainForm.BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' A click here causes the user's parameter selections to be lost.
    ''' Display the report options dialog.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click
        'For future forms, insert AN Object data type
        Dim myOptionsForm As frmRptGPbyInvSetup

        ' An existing options form is reused, so the user's last choices appear again.
        If OptionsForm Is Nothing Then
            myOptionsForm = New frmRptGPbyInvSetup
        Else
            myOptionsForm = OptionsForm
        End If

        If myOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' A cancel on the first run, or when nothing has been shown yet, closes the form.
            ' Otherwise the previous report stays in the viewer.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            Try
                'This code attempts to free up memory before it runs the report again.
                If aReport IsNot Nothing Then aReport = Nothing
                If aReportDT IsNot Nothing Then aReportDT = Nothing
                ' Finalizers pending from the old reports run before the collection.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
                'If disposal fails, report will run because OptionsForm changes to new reportform instance.
            End Try

            ' OptionsForm is set only after OK, so RefreshForm runs the report instead of
            ' reopening the dialog.
            OptionsForm = myOptionsForm
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the form.
    ''' Called when the form loads.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmRptGPbyInv_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Refreshes the form.  If Option form is nothing when 
    ''' called, it is being called by the form Load event and 
    ''' triggers the event of the Redo button.  This starts the 
    ''' form.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshForm()

        ' Load reaches here with no options yet, so the Redo click shows the dialog. On OK it sets
        ' OptionsForm and calls back in, which then runs the report.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
        Else
            'Run the report
            Try
                'PRE-OPEN CONNECTION AND SEEK DATA
                If cn.State <> ConnectionState.Open Then cn.Open()

                If OptionsForm.optSummary.Checked Then ' Summary

                    'aReport -----------------------------------------------
                    aReport = New arInvoiceGPSum

                    'dsReport -----------------------------------------------------------------------------
                    Dim ds As New dsInvoiceGPSum
                    Dim strSQL As String = ""
                    Dim sqlComm As New SqlCommand
                    ' Report queries use the configurable report timeout rather than the default.
                    sqlComm.CommandTimeout = PL_ReportTimeout
                    sqlComm.Connection = cn

                    ' The correlated subquery must find at most one tblCustomers row per name, or
                    ' SQL Server raises an error. Line totals and COGS are summed per invoice.
                    strSQL = "SELECT tblInvoiceDoc.dteJournalDate ,tblInvoiceDoc.strInvDocID ,tblInvoiceDoc.strCustName ,SUM(tblInvoiceDocDT.decLineTotExc) ,SUM(tblInvoiceDocDT.decCOGS) ,( SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName) FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID"
                    ' BETWEEN includes both ends. The picker values are passed whole, including
                    ' their time of day.
                    strSQL &= " WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                    ' VB And/Or do not short-circuit, and And binds tighter than Or. So the name
                    ' list is used when only some names are picked in selected mode, or always in
                    ' search mode. Picking every name falls through to the inactive-customer
                    ' filter below.
                    If Not OptionsForm.optAll.Checked And ((OptionsForm.optSelected.Checked = True And OptionsForm.lvwNames.Items.Count <> OptionsForm.lvwNames.SelectedItems.Count)) Or OptionsForm.optSearch.Checked = True Then

                        strSQL &= " AND tblInvoiceDoc.strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCustName, ','))"

                        Dim vNames As New List(Of String)
                        For Each myListItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            vNames.Add(myListItem.Text.Replace(",", "@;@"))
                        Next
                        ' All picked names go as one comma-joined parameter that
                        ' fnSplitStringAsTable splits on the server. This keeps the query
                        ' parameterised for any number of names. A comma inside a name is sent as
                        ' "@;@" and restored after the split.
                        sqlComm.Parameters.AddWithValue("@SQCustName", String.Join(",", vNames.ToArray()))
                    ElseIf OptionsForm.chkInactive.Checked = False Then
                        ' Without the inactive option, only customers with bitInactive = 0 are
                        ' included.
                        strSQL &= " AND tblInvoiceDoc.strCustName IN (SELECT strCustName FROM tblCustomers WHERE (bitInactive = 0))"
                    Else
                        ' Limits invoices to names that still exist in tblCustomers.
                        strSQL &= " AND tblInvoiceDoc.strCustName IN (SELECT strCustName FROM tblCustomers)"
                    End If

                    ' One row per invoice. Rows are sorted by customer, then invoice number.
                    strSQL &= " GROUP BY tblInvoiceDoc.strInvDocID, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strCustName, tblInvoiceDoc.decSubTotal ORDER BY tblInvoiceDoc.strCustName, tblInvoiceDoc.strInvDocID"

                    sqlComm.CommandText = strSQL
                    sqlComm.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    sqlComm.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    'FILL DATASET FROM DATABASE
                    Using sdr As SqlDataReader = sqlComm.ExecuteReader
                        ' Reader columns are read by position, so the SELECT column order must
                        ' match these indexes. Index 5 is the customer description, which is
                        ' appended to the name. A NULL in any column, including a customer missing
                        ' from tblCustomers, makes the conversion throw. The run then ends in the
                        ' Catch below.
                        Do While sdr.Read
                            Dim row As DataRow = ds.tblCOGS.Rows.Add()
                            row(0) = CDate(sdr.Item(0))
                            row(1) = CStr(sdr.Item(1))
                            row(2) = CStr(sdr.Item(2)) & " " & CStr(sdr.Item(5))
                            row(3) = CDec(sdr.Item(3))
                            row(4) = CDec(sdr.Item(4))
                        Loop
                        sdr.Close()
                    End Using

                    'PREPARE THE DATASET FOR ACTIVE REPORT
                    If ds.Tables(0).Rows.Count = 0 Then
                        ' An empty result is treated as an error, so the Catch reopens the options
                        ' dialog instead of showing a blank report.
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    ' Builds and runs a second report instance from the same rows, used only for
                    ' Excel output. Its header and footer settings differ from the on-screen copy.
                    LoadReportToExport(ds)

                    aReport.DsInvoiceGPSum1.Merge(ds)

                    'PASS REPORT PARAMETERS TO REPORT (if you want)
                    aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    ' CStr formats the date with the current culture.
                    aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)   'Most reports show from and to dates
                    aReport.EndDate.Value = CStr(OptionsForm.dtpFinish.Value)
                    aReport.ReportFooter.Value = PL_ReportFooter
                    'Ensure decimal places of figures in report follows user's costing settings
                    aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)

                    'SHOW REPORT
                    Viewer1.LoadDocument(aReport)

                Else ' Detailed

                    'aReportDT ----------------------------------------------
                    aReportDT = New arInvoiceGP

                    'dsReportDT ---------------------------------------------------------------------------
                    Dim ds As New dsInvoiceGP
                    Dim sqlComm As New SqlCommand
                    sqlComm.CommandTimeout = PL_ReportTimeout
                    sqlComm.Connection = cn

                    Dim strSQL As String = ""
                    strSQL = "SELECT tblInvoiceDoc.dteJournalDate ,tblInvoiceDoc.strInvDocID ,tblInvoiceDoc.strCustName ,tblInvoiceDocDT.decQty ,tblInvoiceDocDT.strPartNumber ,tblInvoiceDocDT.decLineTotExc ,tblInvoiceDocDT.decCOGS ,( SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName) FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID"
                    strSQL &= " WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    If Not OptionsForm.optAll.Checked And ((OptionsForm.optSelected.Checked = True And OptionsForm.lvwNames.Items.Count <> OptionsForm.lvwNames.SelectedItems.Count)) Or OptionsForm.optSearch.Checked = True Then

                        strSQL &= " AND tblInvoiceDoc.strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCustName, ','))"

                        Dim vNames As New List(Of String)
                        For Each myListItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            vNames.Add(myListItem.Text.Replace(",", "@;@"))
                        Next
                        sqlComm.Parameters.AddWithValue("@SQCustName", String.Join(",", vNames.ToArray()))
                    ElseIf OptionsForm.chkInactive.Checked = False Then
                        strSQL &= " AND tblInvoiceDoc.strCustName IN (SELECT strCustName FROM tblCustomers WHERE (bitInactive = 0))"
                    Else
                        strSQL &= " AND tblInvoiceDoc.strCustName IN (SELECT strCustName FROM tblCustomers)"
                    End If

                    ' Detail rows are sorted only by invoice number, so one invoice's lines stay
                    ' together.
                    strSQL &= " ORDER BY tblInvoiceDoc.strInvDocID"

                    sqlComm.CommandText = strSQL
                    sqlComm.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    sqlComm.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    'FILL DATASET FROM DATABASE
                    Using sdr As SqlDataReader = sqlComm.ExecuteReader
                        ' Same positional rule as the summary query, but here the description is
                        ' index 7 and column 4 is the part number as text.
                        Do While sdr.Read
                            Dim row As DataRow = ds.tblCOGS.Rows.Add()
                            row(0) = CDate(sdr.Item(0))
                            row(1) = CStr(sdr.Item(1))
                            row(2) = CStr(sdr.Item(2)) & " " & CStr(sdr.Item(7))
                            row(3) = CDec(sdr.Item(3))
                            row(4) = CStr(sdr.Item(4))
                            row(5) = CDec(sdr.Item(5))
                            row(6) = CDec(sdr.Item(6))
                        Loop
                        sdr.Close()
                    End Using

                    'Dataset is loaded.  Tell user if it is empty
                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    LoadReportToExport(ds)
                    aReportDT.DsInvoiceGP1.Merge(ds)

                    'PASS REPORT PARAMETERS TO REPORT (if you want)
                    aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDT.StartDate.Value = CStr(OptionsForm.dtpStart.Value)    'Most reports show from and to dates
                    aReportDT.EndDate.Value = CStr(OptionsForm.dtpFinish.Value)
                    'Ensure decimal places of figures in report follows user's costing settings
                    aReportDT.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                    aReportDT.ReportFooter.Value = PL_ReportFooter

                    'SHOW REPORT
                    Viewer1.LoadDocument(aReportDT)
                End If

            Catch ex As Exception
                'RUNNING FROM TOOLSTRIP
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                ' Any failure, including an empty result, shows the error and reopens the options
                ' dialog. Cancelling it then closes the form if the viewer holds no pages.
                btnRedo.PerformClick()
            Finally
                ' cn is opened only if not already open and is always closed here. Errors while
                ' closing are ignored.
                Try
                    'CLOSE CONNECTION IF OPEN
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Email report to PDF.
    ''' Do not show user
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The third argument is True in every e-mail handler and False in every export handler.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strReportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text)
        ' Excel uses the separate export copy with word wrap and page-header suppression. PDF and
        ' Word use the viewer's document as shown.
        If aReportExport IsNot Nothing Then
            clExportReports.arSectionExportToExcel(strReportTitle, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strReportTitle, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Email report to Word
    ''' Do not show user 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


    ''' <summary>
    ''' Export report to PDF
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim strReportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text)
        If aReportExport IsNot Nothing Then
            clExportReports.arSectionExportToExcel(strReportTitle, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strReportTitle, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Export report to Word.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' This code acquires the Invoice number (in the Hyperlink) and then activates the Invoice screen and loads it.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Viewer1_HyperLink(sender As System.Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' Links starting with "IJB" open a job in the WPF quotation window. Any other link is
        ' treated as an invoice number.
        If e.HyperLink.ToString.StartsWith("IJB") Then
            Dim vm As New CreateQuotationViewModel(WSTransactionType.Sales, False)
            vm.DocNumberForNavigate = e.HyperLink.ToString
            vm.IsLoadingJob = True
            vm.LoadInvoiceJob(True)
            Dim createJobWin As New CreateQuotation(vm)
            createJobWin.Show()
        Else
            Dim myNewInvoice As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
            myNewInvoice.Show()
            myNewInvoice.LoadInv(e.HyperLink)
        End If
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.CenterToScreen()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' The page counter must start at zero for each run, because RemovePageHeader uses it to
        ' tell the first page from later ones.
        reportPageCount = 0

        If OptionsForm.optSummary.Checked Then
            aReportExport = New arInvoiceGPSum
            aReportDTExport = Nothing
            aReportExport.DsInvoiceGPSum1.Merge(dataSet)

            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)   'Most reports show from and to dates
            aReportExport.EndDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReportExport.ReportFooter.Value = PL_ReportFooter
            'Ensure decimal places of figures in report follows user's costing settings
            aReportExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)

            Dim myTextBox As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Dim myLabel As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()


            ' Every TextBox and Label in every section is set to word wrap, matched by runtime
            ' type name.
            For sectioncounter As Integer = 0 To aReportExport.Sections.Count - 1
                For reportControlsCounter As Integer = 0 To aReportExport.Sections(sectioncounter).Controls.Count - 1
                    If aReportExport.Sections(sectioncounter).Controls(reportControlsCounter).GetType.Name = "TextBox" Then
                        myTextBox = CType(aReportExport.Sections(sectioncounter).Controls(reportControlsCounter), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                        myTextBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                    If aReportExport.Sections(sectioncounter).Controls(reportControlsCounter).GetType.Name = "Label" Then
                        myLabel = CType(aReportExport.Sections(sectioncounter).Controls(reportControlsCounter), GrapeCity.ActiveReports.SectionReportModel.Label)
                        myLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next
            Next

            ' The handler goes on a fresh instance each run, so it is never attached twice to the
            ' same report.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

            aReportExport.Run()

        Else
            aReportDTExport = New arInvoiceGP
            aReportExport = Nothing
            aReportDTExport.DsInvoiceGP1.Merge(dataSet)

            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)   'Most reports show from and to dates
            aReportDTExport.EndDate.Value = CStr(OptionsForm.dtpFinish.Value)
            'Ensure decimal places of figures in report follows user's costing settings
            aReportDTExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReportDTExport.ReportFooter.Value = PL_ReportFooter

            Dim myTextBox As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Dim myLabel As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()

            For sectioncounter As Integer = 0 To aReportDTExport.Sections.Count - 1
                For reportControlsCounter As Integer = 0 To aReportDTExport.Sections(sectioncounter).Controls.Count - 1
                    If aReportDTExport.Sections(sectioncounter).Controls(reportControlsCounter).GetType.Name = "TextBox" Then
                        myTextBox = CType(aReportDTExport.Sections(sectioncounter).Controls(reportControlsCounter), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                        myTextBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                    If aReportDTExport.Sections(sectioncounter).Controls(reportControlsCounter).GetType.Name = "Label" Then
                        myLabel = CType(aReportDTExport.Sections(sectioncounter).Controls(reportControlsCounter), GrapeCity.ActiveReports.SectionReportModel.Label)
                        myLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next
            Next

            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader

            aReportDTExport.Run()
        End If

    End Sub

    ''' <summary>
    ''' Runs at each page start of an export report. Section2 is shown only on page 1, Section5
    ''' never shows, and ReportInfo1 in Section2 is always hidden. The branch is picked by
    ''' optSummary, which must match the report type that raised the event, or TryCast yields
    ''' Nothing.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        reportPageCount = reportPageCount + 1

        If OptionsForm.optSummary.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arInvoiceGPSum).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvoiceGPSum).Sections("Section5").Visible = False
            TryCast(sender, arInvoiceGPSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arInvoiceGP).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvoiceGP).Sections("Section5").Visible = False
            TryCast(sender, arInvoiceGP).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub


End Class
End Namespace
