' Shows credit notes from SQL Server in an ActiveReports viewer, filtered by reason codes,
' customers and a date range chosen in a setup dialog. Loading calls RefreshForm, which first runs
' Redo to get options if none are saved yet; Redo keeps the accepted dialog and calls RefreshForm
' again. RefreshForm fills a typed dataset and builds two reports from it: one for the viewer, and
' one run separately for Excel export with wrapping off and headers trimmed. Clicking a hyperlink
' in the report opens that credit note in a sales form.
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.ComponentModel
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCreditNoteReason
    ''' <summary>
    ''' Stays Nothing until the setup dialog first returns OK, and is then reused so Redo reopens it
    ''' with the earlier choices.
    ''' </summary>
    Dim OptionsForm As frmRptCreditNoteReasonSetup
    Dim aReport As arCreditNoteReasons
    ''' <summary>
    ''' Counts PageStart events of the export run so RemovePageHeader can tell the first page from
    ''' later ones; LoadReportToExport resets it to 0.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' A second report instance from the same data, used only by the Excel email and export items.
    ''' </summary>
    Dim aReportExport As arCreditNoteReasons

    ''' <summary>
    ''' Drops the report reference and disposes the viewer before forcing a collection; any
    ''' exception is swallowed so it cannot stop the window from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' On cancel, the window closes if no options were ever accepted or the viewer has no pages;
    ''' otherwise the current report stays on screen.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim OForm As frmRptCreditNoteReasonSetup
        If OptionsForm Is Nothing Then
            OForm = New frmRptCreditNoteReasonSetup
        Else
            OForm = OptionsForm
        End If
        If OForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            ' Saved only after OK, so RefreshForm's Nothing check keeps sending a first-time user
            ' back to the dialog until it is accepted.
            OptionsForm = OForm
            RefreshForm()
        End If

    End Sub

    Private Sub frmRptCreditNoteReason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        Dim dSet As String
        Dim cMd As SqlClient.SqlCommand
        Dim ds As dsCreditNoteReasons

        ' Redo shows the dialog and, on OK, calls RefreshForm again with options set; on cancel it
        ' closes the window, so this call never loops back here without options.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arCreditNoteReasons

            ds = New dsCreditNoteReasons
            cMd = New SqlClient.SqlCommand
            cMd.CommandTimeout = PL_ReportTimeout       'point to SysPref ReportTimeout

            cMd.Connection = cn
            ' Only documents whose ID starts with 'CN' are read. ISNULL turns a missing reason
            ' code or sales name into an empty string, so the CStr calls below don't meet DBNull.
            dSet = "SELECT tblInvoiceDoc.strInvDocID, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strUserName, tblCustomers.strCustName, tblCustomers.strCustDesc, tblInvoiceDoc.strReference, tblInvoiceDoc.decSubTotal, tblInvoiceDoc.decVAT, tblInvoiceDoc.decTotal, ISNULL(tblInvoiceDoc.strCNReasonCode,'') AS strCNReasonCode, ISNULL(tblInvoiceDoc.strSalesName,'') AS strSalesName FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE (LEFT(tblInvoiceDoc.strInvDocID,2) = 'CN') "
            With OptionsForm
                ' The reason filter is added only when not every reason is selected. Each selected
                ' item gets a parameter named by its list index, so items 0 and 3 give
                ' @SQstrCNReasonCode0 and @SQstrCNReasonCode3.
                If .lvwCNReason.Items.Count <> .lvwCNReason.SelectedItems.Count Then
                    'specify table in case there is a conflict 
                    dSet = dSet & "AND ("
                    For Each rsl As ListViewItem In .lvwCNReason.SelectedItems
                        dSet = dSet & "tblInvoiceDoc.strCNReasonCode = @SQstrCNReasonCode" & rsl.Index & " OR "
                        cMd.Parameters.AddWithValue("@SQstrCNReasonCode" & rsl.Index, rsl.Text)
                    Next
                    ' Each term ends in " OR ", and the last four characters are cut off below.
                    ' The always-false "1 = 0" keeps the group valid with no reasons selected and
                    ' blanks excluded: "AND (1 = 0 OR " is trimmed to "AND (1 = 0)", which matches
                    ' nothing.
                    If .chkIncludeBlankCNReason.Checked = True Then
                        dSet = dSet & "tblInvoiceDoc.strCNReasonCode IS NULL OR "
                    Else
                        dSet = dSet & "1 = 0 OR "
                    End If
                    dSet = Mid(dSet, 1, Len(dSet) - 4)
                    dSet = dSet & ") "
                Else
                    ' With every reason selected, only the blank-reason checkbox can narrow the
                    ' rows.
                    If .chkIncludeBlankCNReason.Checked = False Then
                        dSet = dSet & "AND (tblInvoiceDoc.strCNReasonCode IS NOT NULL) "
                    End If
                End If

                ' A customer filter is added when "all" is off and either not every name is
                ' selected or the list holds just one name. It uses the same index-named
                ' parameters and " OR " trimming as the reason filter.
                If .optAllCS.Checked = False AndAlso (Not (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) Or .lvwNames.Items.Count = 1) Then
                    dSet = dSet & "AND ("
                    For Each rsl As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        dSet = dSet & " tblInvoiceDoc.strCustName = @SQCustomer" & rsl.Index & " OR "
                        cMd.Parameters.AddWithValue("@SQCustomer" & rsl.Index, rsl.Text)
                    Next
                    dSet = Mid(dSet, 1, Len(dSet) - 4)
                    dSet = dSet & ") "
                End If
            End With
            'filter on tblInvoiceDoc.bitHistoryTrans
            dSet = dSet & " AND (tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY tblInvoiceDoc.strCNReasonCode, tblInvoiceDoc.strInvDocID"
            ' The SQL always ends by excluding history documents and limiting dteJournalDate to
            ' the chosen range. Rows are sorted by reason code, then document ID.
            cMd.CommandText = dSet

            ' BETWEEN includes both bounds, so documents dated on either end are kept.
            cMd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cMd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

            ' Each row is copied into the typed table by position. Column 3 joins customer name
            ' and description with a space, so "C01" and "Acme" become "C01 Acme".
            Using dR As SqlClient.SqlDataReader = cMd.ExecuteReader
                Do While dR.Read
                    With ds.tblInvoiceDoc.Rows.Add
                        .Item(0) = CStr(dR(0))
                        .Item(1) = CDate(dR(1))
                        .Item(2) = CStr(dR(2))
                        .Item(3) = CStr(dR(3)) & " " & CStr(dR(4))
                        .Item(4) = CStr(dR(5))
                        .Item(5) = CDec(dR(6))
                        .Item(6) = CDec(dR(7))
                        .Item(7) = CDec(dR(8))
                        .Item(8) = CStr(dR(9))
                        .Item(9) = CStr(dR(10))
                    End With
                Loop
                dR.Close()
            End Using
            ' An empty result is raised as an exception so the catch shows the message and reopens
            ' the setup dialog, as for any other failure.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            '#### AR Report Export Start ####
            LoadReportToExport(ds)
            '#### AR Report Export End ####

            aReport.DsCreditNoteReasons1.Merge(ds)
            ' The same header values are set again on aReportExport in LoadReportToExport, so the
            ' two reports show matching titles and dates.
            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReport.ReportFooter.Value = PL_ReportFooter

            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' Redo reopens the dialog after an error; cancelling it closes the window if the
            ' viewer has no pages.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' The shared connection cn is closed whether or not the query succeeded; close
                ' errors are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' Each email handler matches its export handler except for the third argument, True here
        ' and False in the export items.
        clExportReports.arSectionExportToPDF($"{PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        ' Excel uses aReportExport rather than the viewer document, so the export gets the
        ' no-wrap, header-trimmed layout.
        clExportReports.arSectionExportToExcel($"{PL_CurrentCompanyName} - {Me.Text}", aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord($"{PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF($"{PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel($"{PL_CurrentCompanyName} - {Me.Text}", aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord($"{PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


    ''' <summary>
    ''' Builds and runs a fresh export report from the same dataset that feeds the viewer. It needs
    ''' OptionsForm to be set, so it is only called from RefreshForm.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arCreditNoteReasons
        aReportExport.DsCreditNoteReasons1.Merge(dataSet)
        aReportExport.CoName.Value = PL_CurrentCompanyName
        aReportExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
        aReportExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
        aReportExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
        aReportExport.ReportFooter.Value = PL_ReportFooter
        ' Every TextBox and Label in every section is set to NoWrap, matched by runtime type name.
        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For ctrlCount As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                If aReportExport.Sections(i).Controls(ctrlCount).[GetType]().Name = "TextBox" Then
                    Dim textBox As TextBox = DirectCast(aReportExport.Sections(i).Controls(ctrlCount), TextBox)
                    textBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

                If aReportExport.Sections(i).Controls(ctrlCount).[GetType]().Name = "Label" Then
                    Dim label As Label = DirectCast(aReportExport.Sections(i).Controls(ctrlCount), Label)
                    label.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' The handler is attached to a new instance on each call before Run, so every page of this
        ' run passes through RemovePageHeader.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub
    ''' <summary>
    ''' Section5 and Section2's ReportInfo1 are hidden on every page. Section2 itself is hidden from
    ''' the second page on, so only page 1 keeps it.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arCreditNoteReasons).Sections("Section2").Visible = False
        End If
        TryCast(sender, arCreditNoteReasons).Sections("Section5").Visible = False
        TryCast(sender, arCreditNoteReasons).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' The hyperlink value is passed to LoadInv as the credit note to load into a new credit-note
    ''' sales form.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        'Allow user to view the clicked CN from within the Credit Notes by Reason Code Window
        'First a sales form needs to be open in order to populate the PrevInv object correctly, otherwise sales form loads and won't read the PrevInv object
        Dim sForm As New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
        sForm.Show()
        sForm.LoadInv(e.HyperLink)
    End Sub

End Class
End Namespace
