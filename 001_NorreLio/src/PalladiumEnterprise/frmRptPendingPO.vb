' Builds and shows a pending purchase order report for the vendors picked in a setup dialog,
' either one row per open order (summary) or one row per order line (detail). Loading the form
' clicks Redo, which shows the dialog and, on OK, keeps it in OptionsForm and calls RefreshForm.
' RefreshForm queries each selected vendor on the shared connection cn, fills a typed dataset and
' loads it into Viewer1. Before that it passes the same data to LoadReportToExport, which runs a
' second, non-wrapping copy of the chosen layout whose pages are trimmed by RemovePageHeader. Only
' the Excel menu items use that copy, while PDF and Word take the viewer's document; optSummary is
' read again at each of these steps, so they all assume the same layout.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports C1.C1Excel
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Functions

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPendingPO
    ''' <summary>
    ''' Setup dialog last accepted with OK, and Nothing until then. RefreshForm reads the vendor
    ''' list and layout choice from it, and Redo reopens this same instance so earlier choices stay
    ''' filled in.
    ''' </summary>
    Private OptionsForm As frmRptPendingPOSetup
    Private aReport As arPendingPOSummary
    Private aReportDT As arPendingPO
    ''' <summary>
    ''' Set only by the constructor. When True, RefreshForm does not force the setup dialog open
    ''' just because OptionsForm is Nothing.
    ''' </summary>
    Private blnIsDrillDown As Boolean = False
    ''' <summary>
    ''' Pages started so far by the export copy being run. LoadReportToExport resets it to 0 and
    ''' RemovePageHeader counts it up to tell the first page from later ones.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Export copies built by LoadReportToExport from the same data as the viewed report; only the
    ''' one matching exportIsSummary is current.
    ''' </summary>
    Public aReportExport As NorreLio.PalladiumEnterprise.arPendingPOSummary
    Public aReportDTExport As NorreLio.PalladiumEnterprise.arPendingPO
    ''' <summary>
    ''' Layout of the export copy last built, True for summary. It is set at the end of
    ''' LoadReportToExport, so it reflects the option in force when the copy was run, not the option
    ''' ticked now.
    ''' </summary>
    Private exportIsSummary As Boolean

    ''' <summary>
    ''' Frees the viewer and forces a collection on close; any exception from this is swallowed so
    ''' the form still closes.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        btnHome.Click
        ' Restores MainForm first if it is minimised, then raises it above this report window.
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub


    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        btnRedo.Click
        ' Reuses the accepted dialog when there is one so it opens with the last vendors and
        ' layout; otherwise a fresh one is made.
        Dim frm As frmRptPendingPOSetup
        If OptionsForm Is Nothing Then
            frm = New frmRptPendingPOSetup
        Else
            frm = OptionsForm
        End If
        If frm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes if no setup was ever accepted or the viewer shows no
            ' pages; otherwise the current report stays. Or does not short-circuit, so
            ' Viewer1.Document is read even when OptionsForm is Nothing.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Drops the previous report objects before RefreshForm builds new ones.
            aReport = Nothing
            aReportDT = Nothing
            ' The dialog is stored only on OK, so a cancelled first dialog leaves OptionsForm
            ' Nothing.
            OptionsForm = frm
            RefreshForm()
        End If
    End Sub

    Private Sub frmRptPendingPO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opening the form goes straight to the setup dialog; the report is built only from its OK
        ' path.
        btnRedo.PerformClick()
    End Sub

    ''' <summary>
    ''' Rebuilds the report from OptionsForm's current choices. Any exception, including the no-data
    ''' case, is shown and then Redo is clicked, which reopens the dialog; cancelling it there
    ''' closes the form when the viewer is still empty.
    ''' </summary>
    Public Sub RefreshForm()
        ' Without a stored setup the dialog is shown instead; its OK path calls back into this
        ' method.
        If Not blnIsDrillDown AndAlso Me.OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' cn is opened only if not already open, and it is closed again in Finally.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            If OptionsForm.optSummary.Checked Then
                aReport = New arPendingPOSummary
                Dim rptDT As New dsPendingPOSummary
                ' One query runs per selected vendor, and all rows go into the same table, so
                ' vendors appear in selection order with each vendor's orders sorted by journal
                ' date.
                For Each itm As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' Totals, per uncleared order of type 1 for this vendor name, the
                    ' tax-inclusive value still to be received. A line with its whole quantity
                    ' outstanding counts in full; otherwise its total is prorated by remaining
                    ' over bought quantity, e.g. 100 ex tax plus 15 tax on 10 bought with 4
                    ' remaining gives 115 / 10 * 4 = 46. A line whose value comes out NULL adds 0.
                    With New SqlClient.SqlCommand("SELECT tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, tblOrderDocP.decTotal, SUM(ISNULL((CASE tblOrderDocPDT.decBuyQty WHEN tblOrderDocPDT.decBuyQtyRemain THEN  (tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) ELSE ((tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) / tblOrderDocPDT.decBuyQty) * tblOrderDocPDT.decBuyQtyRemain END),0)), tblOrderDocP.intDocType  FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID  WHERE (tblOrderDocP.intDocType = 1) AND (tblOrderDocP.bitCleared = 0) AND (strVendname = @SQVendor)  GROUP BY tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, tblOrderDocP.decTotal, tblOrderDocP.intDocType, tblOrderDocP.intDocType  ORDER BY tblOrderDocP.dteJournalDate", cn)
                        .CommandTimeout = PL_ReportTimeout
                        .Parameters.AddWithValue("@SQVendor", itm.Text)
                        Using reader As System.Data.SqlClient.SqlDataReader = .ExecuteReader()
                            While reader.Read
                                With rptDT.tblPendingPO.Rows.Add
                                    ' Column 0 groups rows by vendor: the item text, which is also
                                    ' the query parameter, joined by a space with its second
                                    ' column's text.
                                    .Item(0) = itm.Text & " " & itm.SubItems(1).Text
                                    .Item(1) = CStr(reader.Item(0))
                                    .Item(2) = CDate(reader.Item(1))
                                    .Item(3) = CDate(reader.Item(2))
                                    .Item(4) = CDec(reader.Item(3))
                                    ' Column 5 is the outstanding amount from the SUM, while
                                    ' column 4 is the order's full total.
                                    .Item(5) = CDec(reader.Item(4))
                                End With
                            End While
                            reader.Close()
                        End Using
                    End With
                Next

                ' An empty table aborts with NoDataFoundException, so the Catch reports it and
                ' reopens the setup dialog rather than showing a blank report.
                If rptDT.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The export copy is built before the viewed report from the same dataset, and
                ' Merge copies the rows into each report's own dataset.
                LoadReportToExport(rptDT)
                aReport.DsPendingPOSummary1.Merge(rptDT)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.ReportFooter.Value = PL_ReportFooter
                Me.Viewer1.LoadDocument(aReport)

            Else
                aReportDT = New arPendingPO
                Dim rptDT As New dsPendingPO
                For Each itm As ListViewItem In Me.OptionsForm.lvwNames.SelectedItems
                    ' Same filter and prorated value as the summary query, but one row per order
                    ' line without grouping. It adds part number, buy unit, bought and remaining
                    ' quantity, and description.
                    With New SqlClient.SqlCommand("SELECT tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, tblOrderDocP.decTotal, CASE tblOrderDocPDT.decBuyQty WHEN tblOrderDocPDT.decBuyQtyRemain THEN (tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) ELSE ((tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) / tblOrderDocPDT.decBuyQty) * tblOrderDocPDT.decBuyQtyRemain END, tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strBuyUnit, tblOrderDocPDT.decBuyQty, tblOrderDocPDT.decBuyQtyRemain, tblOrderDocPDT.strPartDesc, tblOrderDocP.intDocType FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID WHERE (tblOrderDocP.intDocType = 1) AND (tblOrderDocP.bitCleared = 0) AND (strVendname = @SQVendor) ORDER BY tblOrderDocP.dteJournalDate", cn)
                        .CommandTimeout = PL_ReportTimeout
                        .Parameters.AddWithValue("@SQVendor", itm.Text)
                        Using reader As System.Data.SqlClient.SqlDataReader = .ExecuteReader()
                            While reader.Read
                                With rptDT.tblPendingPO.Rows.Add
                                    .Item(0) = itm.Text & " " & itm.SubItems(1).Text
                                    .Item(1) = CStr(reader.Item(0))
                                    .Item(2) = CDate(reader.Item(1))
                                    .Item(3) = CDate(reader.Item(2))
                                    .Item(4) = CDec(reader.Item(3))
                                    ' Column 5 is the line's outstanding value; columns 6 to 10
                                    ' are part number, unit, bought quantity, remaining quantity
                                    ' and description, in query order.
                                    .Item(5) = CDec(reader.Item(4))
                                    .Item(6) = CStr(reader.Item(5))
                                    .Item(7) = CStr(reader.Item(6))
                                    .Item(8) = CDec(reader.Item(7))
                                    .Item(9) = CDec(reader.Item(8))
                                    .Item(10) = CStr(reader.Item(9))
                                End With
                            End While
                            reader.Close()
                        End Using
                    End With
                Next

                If rptDT.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                LoadReportToExport(rptDT)
                aReportDT.DsPendingPO1.Merge(rptDT)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDT.ReportFooter.Value = PL_ReportFooter
                Me.Viewer1.LoadDocument(aReportDT)
            End If
        Catch ex As Exception
            ' Reopening the setup dialog after the error lets the user change the selection. This
            ' runs inside the dialog's own OK path, so repeated failures nest further RefreshForm
            ' calls.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' State is converted to Boolean, so any state other than Closed closes the
                ' connection; errors from closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The email and export items differ only in the third argument passed to clExportReports, True
    ''' for email and False for export.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        tsmEmail_PDF.Click
        ' PDF and Word use the document shown in Viewer1, so they keep the on-screen layout.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        tsmEmail_Excel.Click
        Dim title As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Chooses which export copy to send from exportIsSummary, the layout of the copy last built.
        If exportIsSummary Then
            clExportReports.arSectionExportToExcel(title, Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(title, Me.aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        tsmExport_Excel.Click
        Dim title As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Uses the non-wrapping export copy rather than Viewer1's document, the same way the email
        ' item does.
        If exportIsSummary Then
            clExportReports.arSectionExportToExcel(title, Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(title, Me.aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The hyperlink text is taken as an order document ID and opened in a new purchase order
    ''' window; the window is shown before the document is loaded into it.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles _
        Viewer1.HyperLink
        Dim docId As String = e.HyperLink
        Dim frm As New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
        frm.Show()
        frm.LoadDocument(docId)
    End Sub

    ''' <summary>
    ''' isDrillDown defaults to False; passing True lets RefreshForm run without first showing the
    ''' setup dialog.
    ''' </summary>
    Public Sub New(Optional ByVal isDrillDown As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        blnIsDrillDown = isDrillDown
        Me.CenterToScreen()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Export Functions"
#Region " Loading"
    ''' <summary>
    ''' Builds a second instance of the layout chosen in OptionsForm from dataSet, turns off
    ''' wrapping in every TextBox and Label of every section, and runs it with RemovePageHeader
    ''' attached. Run happens here, so the page count reset at the start covers exactly this run.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As System.Data.DataSet)
        reportPageCount = 0

        If OptionsForm.optSummary.Checked Then
            aReportExport = New arPendingPOSummary
            aReportExport.DsPendingPOSummary1.Merge(dataSet)
            Me.aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            Me.aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
            Me.aReportExport.ReportFooter.Value = PL_ReportFooter

            Dim Tbox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim Lbox As New GrapeCity.ActiveReports.SectionReportModel.Label
            For k = 0 To Me.aReportExport.Sections.Count - 1
                For c = 0 To Me.aReportExport.Sections.Item(k).Controls.Count - 1
                    ' Controls are matched by type name, so only controls whose class is named
                    ' exactly TextBox or Label are changed.
                    If Me.aReportExport.Sections.Item(k).Controls.Item(c).GetType.Name = "TextBox" Then
                        CType(Me.aReportExport.Sections.Item(k).Controls.Item(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If Me.aReportExport.Sections.Item(k).Controls.Item(c).GetType.Name = "Label" Then
                        CType(Me.aReportExport.Sections.Item(k).Controls.Item(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' The handler goes on this new instance only; a fresh copy is built on each refresh,
            ' so it is never attached twice to one report.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

            Me.aReportExport.Run()
        Else
            aReportDTExport = New arPendingPO
            aReportDTExport.DsPendingPO1.Merge(dataSet)
            Me.aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            Me.aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal
            Me.aReportDTExport.ReportFooter.Value = PL_ReportFooter

            Dim Tbox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim Lbox As New GrapeCity.ActiveReports.SectionReportModel.Label
            For k = 0 To Me.aReportDTExport.Sections.Count - 1
                For c = 0 To Me.aReportDTExport.Sections.Item(k).Controls.Count - 1
                    If Me.aReportDTExport.Sections.Item(k).Controls.Item(c).GetType.Name = "TextBox" Then
                        CType(Me.aReportDTExport.Sections.Item(k).Controls.Item(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                    End If
                    If Me.aReportDTExport.Sections.Item(k).Controls.Item(c).GetType.Name = "Label" Then
                        CType(Me.aReportDTExport.Sections.Item(k).Controls.Item(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                    End If
                Next
            Next
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader

            Me.aReportDTExport.Run()
        End If
        exportIsSummary = OptionsForm.optSummary.Checked
    End Sub

    ''' <summary>
    ''' Runs at the start of each page of an export copy. Section2 is hidden from the second page
    ''' on, Section5 on every page, and ReportInfo1 (plus ReportInfo2 in the detail layout) inside
    ''' Section2 on every page. The cast follows optSummary as it stands at that page, which matches
    ''' the copy because Run is called inside LoadReportToExport.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1

        If OptionsForm.optSummary.Checked Then
            ' Page 1 counts to 1 and keeps Section2; page 2 counts to 2 and hides it.
            If reportPageCount > 1 Then
                TryCast(sender, arPendingPOSummary).Sections("Section2").Visible = False
            End If
            TryCast(sender, arPendingPOSummary).Sections("Section5").Visible = False
            TryCast(sender, arPendingPOSummary).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arPendingPO).Sections("Section2").Visible = False
            End If
            TryCast(sender, arPendingPO).Sections("Section5").Visible = False
            TryCast(sender, arPendingPO).Sections("Section2").Controls("ReportInfo1").Visible = False
            TryCast(sender, arPendingPO).Sections("Section2").Controls("ReportInfo2").Visible = False
        End If
    End Sub
#End Region
#End Region
End Class
End Namespace
