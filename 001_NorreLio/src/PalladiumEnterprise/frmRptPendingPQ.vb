' Builds a report of uncleared documents with intDocType 2 for the vendors picked in a setup
' dialog, either as one row per document or one row per document line. Loading the form clicks the
' redo button, which shows the setup dialog and, on OK, calls RefreshForm. RefreshForm queries
' each selected vendor over the shared connection cn, fills a typed dataset and loads it into the
' viewer. It also passes the same data to LoadReportToExport, which builds and runs a second copy
' for Excel export with unwrapped text and a page header shown only on the first page. OptionsForm
' holds the last accepted setup, and its optSummary choice decides which report type every method
' works with.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.clExportReports
Imports GrapeCity.ActiveReports
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPendingPQ
    ''' <summary>
    ''' Stays Nothing until a setup dialog is accepted, and RefreshForm treats Nothing as no setup
    ''' yet. After that the same dialog instance is reused, so earlier selections reappear on redo.
    ''' </summary>
    Private OptionsForm As frmRptPendingPQSetup
    Private aReport As arPendingPQSummary
    Private aReportDT As arPendingPQ
    ''' <summary>
    ''' Counts pages of the export copy as they start rendering; LoadReportToExport resets it to
    ''' zero and RemovePageHeader increments it.
    ''' </summary>
    Dim reportPageCount As Integer = 0


#Region "   Form Stuff"

    ''' <summary>
    ''' Errors during viewer disposal or garbage collection are swallowed so they cannot stop the
    ''' form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch : End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Options As frmRptPendingPQSetup
        ' Reuses the accepted setup form if there is one, otherwise creates a fresh dialog.
        Options = If(OptionsForm Is Nothing, New frmRptPendingPQSetup(), OptionsForm)

        If Options.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes if no setup was ever accepted or the viewer has no pages;
            ' otherwise the report already shown stays.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
            ' The dialog is stored only after OK, so a cancelled first dialog never becomes the
            ' saved setup.
            OptionsForm = Options
            RefreshForm()
        End If
    End Sub

    Private Sub frmRptPendingPQ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clicking redo on load makes the setup dialog the first thing the user sees, before any
        ' query runs.
        btnRedo.PerformClick()
    End Sub


#End Region




    ''' <summary>
    ''' Rebuilds the viewer report and the export copy from the current setup; with no setup it
    ''' opens the dialog instead, which calls back here after OK.
    ''' </summary>
    Sub RefreshForm()
        'Handles Everything - Setups and Redos reports quickly.
        If OptionsForm Is Nothing Then
            'Show Options Screen
            btnRedo.PerformClick()
            Exit Sub
        End If


        Try
            ' cn is shared and may already be open, so it is opened only when needed; the Finally
            ' block closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Report-dependent data here

            Dim ds As dsPendingPQSummary
            Dim dr As DataRow

            ' The summary option picks the per-document query and report; otherwise the per-line
            ' detail report is built.
            If OptionsForm.optSummary.Checked = True Then
                aReport = New arPendingPQSummary

                ds = New dsPendingPQSummary


                For Each I As ListViewItem In OptionsForm.lvwNames.SelectedItems

                    ' Sums the outstanding value of each document's lines, tax included. A fully
                    ' outstanding line counts its whole total; otherwise the total is prorated by
                    ' quantity, e.g. 100 excl. plus 15 tax, 10 bought, 4 remaining gives (115 /
                    ' 10) * 4 = 46. ISNULL turns a null line value into 0 before summing.
                    Dim cm As New SqlCommand("SELECT tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, " & _
                                             "tblOrderDocP.decTotal, SUM(ISNULL((CASE tblOrderDocPDT.decBuyQty WHEN tblOrderDocPDT.decBuyQtyRemain THEN (tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) " & _
                                                "ELSE ((tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) / tblOrderDocPDT.decBuyQty) * tblOrderDocPDT.decBuyQtyRemain END),0)), tblOrderDocP.intDocType " & _
                                             "FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                                             "WHERE (tblOrderDocP.intDocType = 2) AND (tblOrderDocP.bitCleared = 0) AND (strVendname = @SQVendor) " & _
                                             "GROUP BY tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, tblOrderDocP.decTotal, tblOrderDocP.intDocType " & _
                                             "ORDER BY tblOrderDocP.dteJournalDate", cn)
                    cm.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    ' The vendor is matched on the list item's Text through a parameter;
                    ' SubItems(1) only goes into the display label in column 0.
                    cm.Parameters.AddWithValue("@SQVendor", I.Text)

                    Using results As SqlDataReader = cm.ExecuteReader
                        Do While results.Read
                            ' Rows.Add() with no values appends an empty row that is then filled
                            ' by column index, so the order here must match the typed dataset
                            ' table.
                            dr = ds.tblPendingPQ.Rows.Add()
                            dr(0) = I.Text + " " + I.SubItems(1).Text
                            dr(1) = CStr(results(0))
                            dr(2) = CDate(results(1))
                            dr(3) = CDate(results(2))
                            dr(4) = CDec(results(3))
                            ' Column 5 holds the summed outstanding value from the query's fifth
                            ' column.
                            dr(5) = CDec(results(4))
                            dr(6) = CInt(results(5))
                        Loop
                        results.Close()
                    End Using

                Next

                ' A blank result across all selected vendors becomes an exception, so the Catch
                ' below shows the message and reopens the setup dialog.
                If ds.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                ' The export copy is built from the same dataset before the viewer report receives
                ' it.
                LoadReportToExport(ds)
                aReport.DsPendingPQSummary1.Merge(ds)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter


                Viewer1.LoadDocument(aReport)

            Else
                aReportDT = New arPendingPQ

                Dim dsDT As dsPendingPQ

                dsDT = New dsPendingPQ

                For Each I As ListViewItem In OptionsForm.lvwNames.SelectedItems


                    ' Same filter and proration as the summary query, but without grouping or
                    ' ISNULL, so every document line becomes its own row with part, unit,
                    ' quantities and description.
                    Dim cm As New SqlCommand("SELECT tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, " & _
                                             "tblOrderDocP.decTotal, CASE tblOrderDocPDT.decBuyQty WHEN tblOrderDocPDT.decBuyQtyRemain THEN (tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) " & _
                                                "ELSE ((tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) / tblOrderDocPDT.decBuyQty) * tblOrderDocPDT.decBuyQtyRemain END, tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strBuyUnit, " & _
                                                    "tblOrderDocPDT.decBuyQty, tblOrderDocPDT.decBuyQtyRemain, tblOrderDocPDT.strPartDesc, tblOrderDocP.intDocType " & _
                                             "FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                                             "WHERE (tblOrderDocP.intDocType = 2) AND (tblOrderDocP.bitCleared = 0) AND (strVendname = @SQVendor) " & _
                                             "ORDER BY tblOrderDocP.dteJournalDate", cn)
                    cm.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cm.Parameters.AddWithValue("@SQVendor", I.Text)

                    Using results As SqlDataReader = cm.ExecuteReader
                        Do While results.Read
                            ' Columns 0 to 11 follow the query's column order, with the vendor
                            ' label in front.
                            dr = dsDT.tblPendingPQ.Rows.Add()
                            dr(0) = I.Text + " " + I.SubItems(1).Text
                            dr(1) = CStr(results(0))
                            dr(2) = CDate(results(1))
                            dr(3) = CDate(results(2))
                            dr(4) = CDec(results(3))
                            dr(5) = CDec(results(4))
                            dr(6) = CStr(results(5))
                            dr(7) = CStr(results(6))
                            dr(8) = CDec(results(7))
                            dr(9) = CDec(results(8))
                            dr(10) = CStr(results(9))
                            dr(11) = CInt(results(10))
                        Loop
                        results.Close()
                    End Using


                Next


                If dsDT.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                LoadReportToExport(dsDT)
                aReportDT.DsPendingPQ1.Merge(dsDT)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                Viewer1.LoadDocument(aReportDT)

            End If



        Catch ex As Exception
            ' Any failure, including no data, is shown and then the setup dialog reopens;
            ' cancelling it closes the form only if no report pages are showing.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()

        Finally
            Try
                ' Runs whether or not the report built, so cn is not left open between refreshes.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

#Region "Export Functions"
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers pass True as the third argument where the export handlers pass False;
        ' otherwise the PDF calls match.
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim filename As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Excel uses the export copy built in LoadReportToExport; PDF and Word use the viewer
        ' document. exportIsSummary records which of the two copies was built last.
        If exportIsSummary Then
            ' Excel uses the export copy, which has no wrapping and only a first-page header; the
            ' flag picks whichever copy LoadReportToExport built last.
            arSectionExportToExcel(filename, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            arSectionExportToExcel(filename, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim filename As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If exportIsSummary Then
            arSectionExportToExcel(filename, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            arSectionExportToExcel(filename, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If


    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' PDF and Word exports take the viewer's document as displayed.
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

#Region "Export Report"
    Public aReportExport As arPendingPQSummary
    Public aReportDTExport As arPendingPQ
    ''' <summary>
    ''' Set at the end of LoadReportToExport, so the Excel handlers pick the copy that was actually
    ''' built rather than re-reading the dialog.
    ''' </summary>
    Private exportIsSummary As Boolean

    ''' <summary>
    ''' Treats the hyperlink text as a document number and opens it in a new purchases window in
    ''' Requisition mode; the window is shown before the document loads.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim DocNumber As String
        DocNumber = e.HyperLink

        Dim f As New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
        f.Show()
        f.LoadDocument(DocNumber)
    End Sub

    ''' <summary>
    ''' Creates a new export report of the type chosen in OptionsForm, fills it with the given data
    ''' and the company settings, turns off wrapping on its text boxes and labels, and renders it at
    ''' once.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        reportPageCount = 0

        If OptionsForm.optSummary.Checked = True Then
            aReportExport = New arPendingPQSummary
            aReportExport.DsPendingPQSummary1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label()

            ' Every TextBox and Label in every section is found by its type name and set to
            ' NoWrap, keeping each value on one line in the export.
            For i As Integer = 0 To aReportExport.Sections.Count - 1
                For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                    If aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then

                        CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                    If aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then

                        CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                Next
            Next

            ' The handler must be attached before Run, since Run raises PageStart for each page as
            ' it renders.
            AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader

            ' Running here makes the export document ready before any Excel menu click.
            aReportExport.Run()

        Else
            aReportDTExport = New arPendingPQ
            aReportDTExport.DsPendingPQ1.Merge(dataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label()

            For i As Integer = 0 To aReportDTExport.Sections.Count - 1
                For j As Integer = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                    If aReportDTExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then

                        CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                    If aReportDTExport.Sections(i).Controls(j).GetType.Name = "Label" Then

                        CType(aReportDTExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                Next
            Next

            ' Same as the summary branch: hooks page handling before rendering the detail copy.
            AddHandler aReportDTExport.PageStart, AddressOf Me.RemovePageHeader

            aReportDTExport.Run()

        End If
        exportIsSummary = OptionsForm.optSummary.Checked


    End Sub

    ''' <summary>
    ''' Hides parts of the export copy while it renders: Section2 from the second page on, Section5
    ''' on every page, and ReportInfo1 inside Section2 on every page. It reads optSummary to choose
    ''' the cast, so that choice must still match the report being run.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        ' Since LoadReportToExport resets the counter, the first page gives 1 and keeps Section2
        ' visible.
        reportPageCount = reportPageCount + 1


        If OptionsForm.optSummary.Checked = True Then

            If reportPageCount > 1 Then
                TryCast(sender, arPendingPQSummary).Sections("Section2").Visible = False
            End If

            TryCast(sender, arPendingPQSummary).Sections("Section5").Visible = False

            TryCast(sender, arPendingPQSummary).Sections("Section2").Controls("ReportInfo1").Visible = False

        Else

            If reportPageCount > 1 Then
                TryCast(sender, arPendingPQ).Sections("Section2").Visible = False
            End If

            TryCast(sender, arPendingPQ).Sections("Section5").Visible = False

            TryCast(sender, arPendingPQ).Sections("Section2").Controls("ReportInfo1").Visible = False

        End If


    End Sub

#End Region

End Class
End Namespace
