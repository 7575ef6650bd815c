' Builds a report of cleared sales orders (document type 1) for the customers and date range
' picked in an options dialog, either as one row per order (summary) or one row per order line
' (detail), and shows it in an ActiveReports viewer. Loading the form calls RefreshForm; with no
' stored options it opens the dialog through the Redo button, and an OK there stores the options
' and calls RefreshForm again. RefreshForm queries each selected customer over the shared
' connection cn, fills a typed dataset, then builds a second export-only copy of the report before
' binding the on-screen one. Excel exports use that copy, while PDF and Word export whatever the
' viewer holds.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Public Class frmRptClosedSO

    ''' <summary>
    ''' Stays Nothing until the dialog first returns OK; RefreshForm treats Nothing as "no report
    ''' yet" and opens the dialog instead of querying.
    ''' </summary>
    Private OptionsForm As frmRptClosedSOSet
    Private aReport As arClosedSOSum
    Private aReportDT As arClosedSO
    ''' <summary>
    ''' Counts PageStart events of the export report so RemovePageHeader can tell the first page
    ''' from later ones; LoadReportToExport resets it before each Run.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Export copies of the two report types, built from the same dataset as the on-screen report;
    ''' exportIsSummary records which one was built last so the Excel handlers pick the matching
    ''' copy.
    ''' </summary>
    Private aReportExport As arClosedSOSum
    Private aReportDTExport As arClosedSO
    Private exportIsSummary As Boolean

    ''' <summary>
    ''' Drops the report references, disposes the viewer and forces a collection; any error is
    ''' swallowed so it cannot stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'clean up
            If Not aReport Is Nothing Then
                aReport = Nothing
            End If
            If Not aReportDT Is Nothing Then
                aReportDT = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

#Region " Toolbar - including Home, Redo and Export "

    ''' <summary>
    ''' Brings the main form forward, restoring it first if it was minimized.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' The existing options dialog is reused when there is one, so the previous customer and date
    ''' choices are still filled in when the user reruns the report.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim lFrmReport As frmRptClosedSOSet

        If OptionsForm Is Nothing Then
            lFrmReport = New frmRptClosedSOSet
        Else
            lFrmReport = OptionsForm
        End If

        ' On cancel the form closes only when no report has ever been run or the viewer is showing
        ' no pages; otherwise the current report stays on screen.
        If lFrmReport.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or (Viewer1.Document.Pages.Count = 0) Then
                Me.Close()
            End If
        Else
            'clean up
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
            ' Stored before RefreshForm because RefreshForm reads it; if it were still Nothing,
            ' RefreshForm would just reopen the dialog.
            OptionsForm = lFrmReport
            RefreshForm()
        End If

    End Sub

    Private Sub frmRptClosedSO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Runs the selected query, fills the dataset and loads the report. It and btnRedo_Click call
    ''' each other: first load opens the dialog, OK comes back here, and any error here reopens the
    ''' dialog so the user can change the options.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Summary branch: one dataset row per order, grouped over its lines.
            If OptionsForm.optSummary.Checked = True Then

                aReport = New arClosedSOSum
                Dim lDataSet As New dsClosedSOSum
                Dim com As SqlClient.SqlCommand

                For Each lvwItem As ListViewItem In OptionsForm.lvwNames.SelectedItems

                    ' The last column is the tax-inclusive value still outstanding. If total
                    ' quantity equals remaining quantity the full total is used; otherwise unit
                    ' value times remaining, e.g. qty 10, remaining 4, ex-tax 100, tax 15 gives
                    ' 115 / 10 * 4 = 46. When both sums are 0 they are equal, so the division
                    ' branch is not reached.
                    com = New SqlClient.SqlCommand("SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteSystemDate, tblOrderDoc.strUserName, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, " & _
                                                    "CASE SUM(tblOrderDocDT.decQty) WHEN SUM(tblOrderDocDT.decQtyRemaining) THEN (SUM(tblOrderDocDT.decLineTotExc) + SUM(tblOrderDocDT.decLineTaxAmt)) ELSE ((SUM(tblOrderDocDT.decLineTotExc) + SUM(tblOrderDocDT.decLineTaxAmt)) / SUM(tblOrderDocDT.decQty)) * SUM(tblOrderDocDT.decQtyRemaining) END " & _
                                                    "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                                                    "WHERE (tblOrderDoc.intDocType = 1) AND (tblOrderDoc.bitCleared = 1) AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName = @SQCustomer) " & _
                                                    "GROUP BY tblOrderDoc.strOrdDocID, tblOrderDoc.dteSystemDate, tblOrderDoc.strUserName, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal " & _
                                                    "ORDER BY tblOrderDoc.dteJournalDate", cn)
                    ' The timeout comes from the shared report-timeout setting, since report
                    ' queries can run longer than the default.
                    com.CommandTimeout = PL_ReportTimeout
                    ' The customer is matched on the list item's main text; BETWEEN makes both the
                    ' start and finish dates inclusive.
                    com.Parameters.AddWithValue("@SQCustomer", lvwItem.Text)
                    com.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    com.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                    
                    Using dr As SqlClient.SqlDataReader = com.ExecuteReader
                        While dr.Read
                            With lDataSet.tblClosedSO.Rows.Add
                                ' Column 0 is the grouping label, joining the customer text and
                                ' the item's second column with a space.
                                .Item(0) = lvwItem.Text + " " + lvwItem.SubItems(1).Text
                                .Item(1) = CStr(dr.Item(0))
                                .Item(2) = CDate(dr.Item(1))
                                .Item(3) = CStr(dr.Item(2))
                                .Item(4) = CDate(dr.Item(3))
                                .Item(5) = CDate(dr.Item(4))
                                .Item(6) = CDec(dr.Item(5))
                                ' Column 7 receives the computed outstanding value from the CASE
                                ' expression.
                                .Item(7) = CDec(dr.Item(6))
                            End With
                        End While
                        dr.Close()
                    End Using

                Next

                ' No rows across all selected customers raises an exception; the Catch below shows
                ' it and reopens the options dialog.
                If lDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built from the same dataset before it is merged into the
                ' on-screen report, so both show the same rows.
                LoadReportToExport(lDataSet)

                'Bind the dataset to the report
                aReport.DsClosedSOSum1.Merge(lDataSet)

                ' Company name, decimal places and footer come from the shared settings and are
                ' pushed into the report's own fields.
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.ReportFooter.Value = PL_ReportFooter

                Viewer1.LoadDocument(aReport)
            Else
                If cn.State <> ConnectionState.Open Then cn.Open()

                aReportDT = New arClosedSO
                Dim lDataSet As New dsClosedSO
                Dim com As SqlClient.SqlCommand

                For Each lvwItem As ListViewItem In OptionsForm.lvwNames.SelectedItems

                    ' Detail branch: no grouping, one row per order line. The outstanding value
                    ' uses the same rule per line, followed by the part number, ordered quantity
                    ' and remaining quantity.
                    com = New SqlClient.SqlCommand("SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteSystemDate, tblOrderDoc.strUserName, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, " & _
                                                    "CASE tblOrderDocDT.decQty WHEN tblOrderDocDT.decQtyRemaining THEN (tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt) ELSE ((tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt) / tblOrderDocDT.decQty) * tblOrderDocDT.decQtyRemaining END, tblOrderDocDT.strPartNumber, tblOrderDocDT.decQty, tblOrderDocDT.decQtyRemaining " & _
                                                    "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                                                    "WHERE (tblOrderDoc.intDocType = 1) AND (tblOrderDoc.bitCleared = 1) AND (strCustName = @SQCustomer) AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                                    "ORDER BY tblOrderDoc.dteJournalDate", cn)
                    com.CommandTimeout = PL_ReportTimeout
                    com.Parameters.AddWithValue("@SQCustomer", lvwItem.Text)
                    com.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    com.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    Using dr As SqlClient.SqlDataReader = com.ExecuteReader
                        While dr.Read
                            With lDataSet.tblClosedSO.Rows.Add
                                .Item(0) = lvwItem.Text + " " + lvwItem.SubItems(1).Text
                                .Item(1) = CStr(dr.Item(0))
                                .Item(2) = CDate(dr.Item(1))
                                .Item(3) = CStr(dr.Item(2))
                                .Item(4) = CDate(dr.Item(3))
                                .Item(5) = CDate(dr.Item(4))
                                .Item(6) = CDec(dr.Item(5))
                                .Item(7) = CDec(dr.Item(6))
                                ' Columns 8 to 10 exist only in the detail dataset and take the
                                ' part number and the two quantities.
                                .Item(8) = CStr(dr.Item(7))
                                .Item(9) = CDec(dr.Item(8))
                                .Item(10) = CDec(dr.Item(9))
                            End With
                        End While
                        dr.Close()
                    End Using

                Next

                If lDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                LoadReportToExport(lDataSet)

                'Bind the dataset to the report
                aReportDT.DsClosedSO1.Merge(lDataSet)

                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDT.ReportFooter.Value = PL_ReportFooter

                Viewer1.LoadDocument(aReportDT)

                End If

        Catch ex As Exception
            ' Shows the error without ending the application, then reopens the options dialog;
            ' cancelling there keeps any report already shown.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' The connection is closed whether the refresh succeeded or not; a failure while
                ' closing is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#Region "Exports"

    ''' <summary>
    ''' The email and export handlers pass the same arguments except the fourth Boolean: True for
    ''' the Email items, False for the Export items.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' PDF and Word take the viewer's document, so they keep the on-screen layout with its
        ' headers and wrapping.
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Excel uses the export copy built by LoadReportToExport, which has wrapping turned off
        ' and its headers trimmed.
        If exportIsSummary = True Then
            arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        If exportIsSummary = True Then
            arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' A hyperlink in the report opens a new sales order form and loads the document named by the
    ''' link's value.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim lFrmSales As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
        lFrmSales.Show()
        lFrmSales.LoadDocument(e.HyperLink)
    End Sub

    ''' <summary>
    ''' Centres the form on screen after the designer controls are created.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' Builds the export copy of whichever report type is selected, binds it to the given dataset
    ''' and sets the same settings fields. It then turns off wrapping on every TextBox and Label,
    ''' matched by type name, and runs the report at once so its pages exist before an Excel export
    ''' asks for them.
    ''' </summary>
    Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' Reset before Run so RemovePageHeader counts this run's pages starting from 1.
        reportPageCount = 0
        ' Recorded so the Excel handlers know which export copy to use.
        exportIsSummary = OptionsForm.optSummary.Checked

        If OptionsForm.optSummary.Checked Then
            aReportExport = New arClosedSOSum
            aReportExport.DsClosedSOSum1.Merge(dataSet)

            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReportExport.ReportFooter.Value = PL_ReportFooter

            Dim tb As New TextBox
            Dim lbl As New Label

            ' Scans every control in every section; non-wrapping text keeps each value on one
            ' line.
            For s As Integer = 0 To aReportExport.Sections.Count - 1
                For c As Integer = 0 To aReportExport.Sections(s).Controls.Count - 1
                    If aReportExport.Sections(s).Controls(c).GetType.Name = "TextBox" Then
                        tb = aReportExport.Sections(s).Controls(c)
                        tb.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(s).Controls(c).GetType.Name = "Label" Then
                        lbl = aReportExport.Sections(s).Controls(c)
                        lbl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            ' The handler is attached to the newly created instance, so each export report has
            ' exactly one page handler.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

            aReportExport.Run()
        Else
            aReportDTExport = New arClosedSO
            'Bind the dataset to the report
            aReportDTExport.DsClosedSO1.Merge(dataSet)

            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReportDTExport.ReportFooter.Value = PL_ReportFooter

            Dim tb As New TextBox
            Dim lbl As New Label

            ' Same no-wrap pass as in the summary branch, applied to the detail report's sections.
            For s As Integer = 0 To Me.aReportDTExport.Sections.Count - 1
                For c As Integer = 0 To Me.aReportDTExport.Sections(s).Controls.Count - 1
                    If Me.aReportDTExport.Sections(s).Controls(c).GetType.Name = "TextBox" Then
                        tb = Me.aReportDTExport.Sections(s).Controls(c)
                        tb.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If Me.aReportDTExport.Sections(s).Controls(c).GetType.Name = "Label" Then
                        lbl = Me.aReportDTExport.Sections(s).Controls(c)
                        lbl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            ' Attached to the new detail instance just before Run, as in the summary branch.
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader

            aReportDTExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' Handles each PageStart of the export report. On every page it hides Section5 and the
    ''' ReportInfo1 control in Section2. From the second page on it also hides Section2 itself, so a
    ''' 3-page run keeps Section2 only on page 1. It reads optSummary rather than exportIsSummary;
    ''' both agree because Run is called right after exportIsSummary is set.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        reportPageCount = reportPageCount + 1
        If OptionsForm.optSummary.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arClosedSOSum).Sections("Section2").Visible = False
            End If
            TryCast(sender, arClosedSOSum).Sections("Section5").Visible = False
            TryCast(sender, arClosedSOSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arClosedSO).Sections("Section2").Visible = False
            End If
            TryCast(sender, arClosedSO).Sections("Section5").Visible = False
            TryCast(sender, arClosedSO).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If


    End Sub

End Class
End Namespace
