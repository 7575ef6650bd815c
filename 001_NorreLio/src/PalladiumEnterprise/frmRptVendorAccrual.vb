' Shows an outstanding goods-received accrual report, grouped either by vendor or by part number,
' as at a date picked on a setup dialog. RefreshForm reads the dialog's choices, runs one
' parameterised query against the shared connection, copies each reader row into a dsVendorAccrual
' table and feeds it to an on-screen report. Before the on-screen report is loaded,
' LoadReportToExport builds and runs a second copy with word-wrapped text and trimmed headers,
' which the Excel menu items export. The PDF and Word menu items export whatever the viewer shows.
' When there are no options yet, or a run fails, control goes back through btnRedo_Click so the
' user can pick again.
Imports GrapeCity.ActiveReports.Drawing
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptVendorAccrual
    ''' <summary>
    ''' Holds the last setup dialog that was accepted with OK; it stays Nothing until then, and
    ''' RefreshForm treats Nothing as a cue to ask first.
    ''' </summary>
    Dim OptionsForm As frmRptVendorAccrualSetup
    ''' <summary>
    ''' The on-screen report instances; each run replaces the one for the chosen grouping.
    ''' </summary>
    Dim aReport As arVendorAccrualByVendor
    Dim aReport2 As arVendorAccrualByItem
    ''' <summary>
    ''' Counts pages while an export report runs: LoadReportToExport resets it to zero and
    ''' RemovePageHeader adds one per page, so header hiding can tell the first page from the rest.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copies built by LoadReportToExport; the Excel handlers read their Document once Run
    ''' has filled it.
    ''' </summary>
    Public aReportExport As arVendorAccrualByVendor
    Public aReport2Export As arVendorAccrualByItem
    ''' <summary>
    ''' Set at the end of each LoadReportToExport so the Excel handlers pick the copy that matches
    ''' the last run grouping.
    ''' </summary>
    Private exportIsByVendor As Boolean = False

    Private Sub frmRptVendorAccrual_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Disposes the viewer and forces a collection to free the rendered pages; any
            ' exception here is swallowed so closing never fails.
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main window if it is minimised, then raises it above this report.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Reuses the previous dialog so the user's last choices are shown again; on the first run
        ' a fresh dialog is created.
        Dim form = If(OptionsForm Is Nothing, New frmRptVendorAccrualSetup, OptionsForm)
        If form.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes only when nothing has been shown yet: no accepted options
            ' or an empty viewer. Otherwise the current report stays. VB's Or evaluates both
            ' sides, so the page count is read even when OptionsForm is Nothing.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Return
            End If
        Else
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            ' Only an OK result replaces the stored options and triggers a new run.
            OptionsForm = form
            RefreshForm()
        End If
    End Sub
    Private Sub RefreshForm()
        ' With no options yet, PerformClick shows the setup dialog; on OK that handler calls
        ' RefreshForm again with OptionsForm set.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If
        Try
            ' cn is a shared connection; it is opened here if needed and closed in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()

            If OptionsForm.optByVendor.Checked Then

                aReport = New arVendorAccrualByVendor

                Dim myDataSet As New dsVendorAccrual
                Dim cmd As New SqlClient.SqlCommand
                cmd.CommandTimeout = PL_ReportTimeout
                cmd.Connection = cn

                ' The CASE prorates the line's value excluding tax to the received quantity still
                ' open. For example, a line total of 500 with 10 in stock quantity remaining and 4
                ' in GRV quantity remaining gives 500 / 10 * 4 = 200.00. The zero checks return 0
                ' instead of dividing by zero.
                Dim Sql As String = "SELECT tblOrderDocPG.strVendName, tblVendors.strVendDesc," & _
                        " tblOrderDocPG.dteJournalDate, tblOrderDocPG.strOrdPGDocID," & _
                        " tblOrderDocPG.strOrdPDocID, tblOrderDocPG.strDelNoteNo," & _
                        " tblOrderDocPGDT.strPartNumber, tblOrderDocPGDT.strPartDesc, tblOrderDocPGDT.strLocation," & _
                        " tblOrderDocPGDT.decStockGRVQtyRemain, tblOrderDocPGDT.strStockUnit, " &
                        " CASE WHEN tblOrderDocPGDT.decLineTotExc = 0 OR tblOrderDocPGDT.decStockQtyRemain = 0 THEN 0 ELSE " &
                        " ROUND((tblOrderDocPGDT.decLineTotExc / tblOrderDocPGDT.decStockQtyRemain) * tblOrderDocPGDT.decStockGRVQtyRemain, 2) END AS decLineTotExc, " &
                        "tblOrderDocPGDT.decPriceEaExc " &
                        "FROM tblOrderDocPG INNER JOIN tblVendors ON tblOrderDocPG.strVendName = tblVendors.strVendName INNER JOIN" & _
                        " tblOrderDocPGDT ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPG.strOrdPGDocID" & _
                        " WHERE"

                ' With specific vendors chosen, one parameter is added per selected item, named
                ' from its list index. Items at index 2 and 5 give "( tblOrderDocPG.strVendName =
                ' @SQVendName2 OR tblOrderDocPG.strVendName = @SQVendName5 ) AND".
                If OptionsForm.optAll.Checked = False Then
                    Sql += " ("
                    'Change to cater for multi-select
                    For Each Item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        Sql += " tblOrderDocPG.strVendName = @SQVendName" + CStr(Item.Index) + " OR "
                        cmd.Parameters.AddWithValue("@SQVendName" + CStr(Item.Index), Item.Text)
                    Next
                    ' Drops the four characters of the trailing " OR " left by the loop before
                    ' closing the bracket.
                    Sql = Mid(Sql, 1, Len(Sql) - 4)
                    Sql += ") AND"
                End If

                ' Only documents not yet cleared and journalled on or before the as-at date count.
                ' Sorting by vendor, then date, matches the by-vendor layout.
                Sql += " (tblOrderDocPG.bitCleared = 0) AND (tblOrderDocPG.dteJournalDate <= @SQEnd)" & _
                " ORDER BY tblOrderDocPG.strVendName, tblOrderDocPG.dteJournalDate"
                cmd.CommandText = Sql
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpAsAt.Value)

                ' Each reader column is copied by position into the typed row, so the SELECT order
                ' and the dataset column order must stay in step.
                Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While dr.Read
                        Dim r As DataRow = myDataSet.tblVendorAccrual.NewRow
                        ' The first column joins vendor name and description with a space. The
                        ' date is stored as short-date text, so the report sees a string, not a
                        ' date.
                        r.Item(0) = CStr(dr(0)) + " " + CStr(dr(1))
                        r.Item(1) = CDate(dr(2)).ToShortDateString
                        r.Item(2) = CStr(dr(3))
                        r.Item(3) = CStr(dr(4))
                        r.Item(4) = CStr(dr(5))
                        r.Item(5) = CStr(dr(6))
                        r.Item(6) = CStr(dr(7))
                        r.Item(7) = CStr(dr(8))
                        r.Item(8) = CDec(dr(9))
                        r.Item(9) = CStr(dr(10))
                        ' Reader column 11 is the prorated value from the CASE, and column 12 is
                        ' the unit price excluding tax.
                        r.Item(10) = CDec(dr(11))
                        r.Item(11) = CDec(dr(12))
                        myDataSet.tblVendorAccrual.Rows.Add(r)
                    End While
                    dr.Close()
                End Using
                ' An empty result raises NoDataFoundException; the Catch below shows it and
                ' reopens the setup dialog, so nothing blank is displayed.
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The export copy is built from the same dataset before the on-screen report is
                ' loaded, so both always hold the same rows.
                LoadReportToExport(myDataSet)
                aReport.DsVendorAccrual1.Merge(myDataSet)
                ' Report parameters: company name, as-at date, currency decimal places and footer
                ' text from the global settings.
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.FinishDate.Value = OptionsForm.dtpAsAt.Value
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.ReportFooter.Value = PL_ReportFooter

                Viewer1.LoadDocument(aReport)

            ElseIf OptionsForm.optByItem.Checked Then
                ' Same flow as the by-vendor branch, but the filter is on part numbers and rows
                ' are sorted by part, then date, to suit the by-item layout.
                aReport2 = New arVendorAccrualByItem

                Dim myDataSet As New dsVendorAccrual
                Dim cmd As New SqlClient.SqlCommand
                cmd.CommandTimeout = PL_ReportTimeout
                cmd.Connection = cn

                Dim Sql As String = "SELECT tblOrderDocPG.strVendName, tblVendors.strVendDesc," & _
                        " tblOrderDocPG.dteJournalDate, tblOrderDocPG.strOrdPGDocID," & _
                        " tblOrderDocPG.strOrdPDocID, tblOrderDocPG.strDelNoteNo," & _
                        " tblOrderDocPGDT.strPartNumber, tblOrderDocPGDT.strPartDesc, tblOrderDocPGDT.strLocation," & _
                        " tblOrderDocPGDT.decStockGRVQtyRemain, tblOrderDocPGDT.strStockUnit," & _
                        " CASE WHEN tblOrderDocPGDT.decLineTotExc = 0 OR tblOrderDocPGDT.decStockQtyRemain = 0 THEN 0 ELSE" & _
                        " ROUND((tblOrderDocPGDT.decLineTotExc / tblOrderDocPGDT.decStockQtyRemain) * tblOrderDocPGDT.decStockGRVQtyRemain, 2) END AS decLineTotExc, " & _
                        "tblOrderDocPGDT.decPriceEaExc " & _
                        "FROM tblOrderDocPG INNER JOIN tblVendors ON tblOrderDocPG.strVendName = tblVendors.strVendName INNER JOIN" & _
                        " tblOrderDocPGDT ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPG.strOrdPGDocID" & _
                        " WHERE"

                If OptionsForm.optAll.Checked = False Then
                    Sql += " ("
                    'Change to cater for multi-select
                    For Each Item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        ' Parameters are named from the list index, as in the vendor filter, but
                        ' here they match tblOrderDocPGDT.strPartNumber.
                        Sql += " tblOrderDocPGDT.strPartNumber = @SQPartNumber" + CStr(Item.Index) + " OR "
                        cmd.Parameters.AddWithValue("@SQPartNumber" + CStr(Item.Index), Item.Text)
                    Next
                    Sql = Mid(Sql, 1, Len(Sql) - 4)
                    Sql += ") AND"
                End If

                Sql += " (tblOrderDocPG.bitCleared = 0) AND (tblOrderDocPG.dteJournalDate <= @SQEnd)" & _
                " ORDER BY tblOrderDocPGDT.strPartNumber, tblOrderDocPG.dteJournalDate"

                cmd.CommandText = Sql
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpAsAt.Value)

                Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While dr.Read
                        Dim r As DataRow = myDataSet.tblVendorAccrual.NewRow
                        r.Item(0) = CStr(dr(0)) + " " + CStr(dr(1))
                        r.Item(1) = CDate(dr(2)).ToShortDateString
                        r.Item(2) = CStr(dr(3))
                        r.Item(3) = CStr(dr(4))
                        r.Item(4) = CStr(dr(5))
                        r.Item(5) = CStr(dr(6))
                        r.Item(6) = CStr(dr(7))
                        r.Item(7) = CStr(dr(8))
                        r.Item(8) = CDec(dr(9))
                        r.Item(9) = CStr(dr(10))
                        r.Item(10) = CDec(dr(11))
                        r.Item(11) = CDec(dr(12))
                        myDataSet.tblVendorAccrual.Rows.Add(r)
                    End While
                    dr.Close()
                End Using
                ' Same blank-report check as the by-vendor branch.
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                LoadReportToExport(myDataSet)
                aReport2.DsVendorAccrual1.Merge(myDataSet)
                aReport2.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport2.FinishDate.Value = OptionsForm.dtpAsAt.Value
                aReport2.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport2.ReportFooter.Value = PL_ReportFooter
                Viewer1.LoadDocument(aReport2)
            End If
        Catch ex As Exception
            ' Any failure, including an empty result, is reported and then sends the user back to
            ' the setup dialog through btnRedo.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' The connection state enum is used as a Boolean here: any nonzero state closes
                ' it, and close errors are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub frmRptVendorAccrual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title uses the configured vendor wording; the export handlers also reuse it as part
        ' of the file name.
        Me.Text = PL_NameVendors + " Accrual"
        ' On first load OptionsForm is Nothing, so this opens the setup dialog before any report
        ' is run.
        RefreshForm()
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Centres the form on screen once InitializeComponent has set its size.
        CenterToScreen()
    End Sub

    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The link text of a report field is passed as the GRV identifier, and the receiving form
        ' is opened on that document.
        Dim ad As String = e.HyperLink
        Dim frm = New frmWHReceiving
        frm.Show()
        frm.LoadGRV(ad)
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Export names take the form "company - window title".
        Dim docName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' The third argument is True for the email items and False for the plain export items; PDF
        ' and Word both use the viewer's current document.
        clExportReports.arSectionExportToPDF(docName, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim docName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Excel export uses the separately built export copy, with wrapped text and hidden
        ' headers, not the viewer's document; exportIsByVendor decides which copy.
        If exportIsByVendor Then
            clExportReports.arSectionExportToExcel(docName, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(docName, aReport2Export.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Dim docName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToWord(docName, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        Dim docName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToPDF(docName, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim docName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        If exportIsByVendor Then
            clExportReports.arSectionExportToExcel(docName, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(docName, aReport2Export.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Dim docName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        clExportReports.arSectionExportToWord(docName, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Prepares data for export by creating new instance of report
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Resetting before Run means RemovePageHeader counts this run's pages from one.
        reportPageCount = 0
        If OptionsForm.optByVendor.Checked Then
            aReportExport = New arVendorAccrualByVendor
            aReportExport.DsVendorAccrual1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.FinishDate.Value = OptionsForm.dtpAsAt.Value
            aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReportExport.ReportFooter.Value = PL_ReportFooter
            'walk through each section, then through each control in each section.
            'set text boxes and labels to wrap their text by word
            Dim tb As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lb As New GrapeCity.ActiveReports.SectionReportModel.Label
            ' Walks every control in every section and sets word wrap on text boxes and labels,
            ' matched by runtime type name, so long values wrap instead of being cut off in the
            ' export.
            For s As Integer = 0 To aReportExport.Sections.Count - 1
                For c As Integer = 0 To aReportExport.Sections(s).Controls.Count - 1
                    If aReportExport.Sections(s).Controls(c).GetType().Name = "TextBox" Then
                        CType(aReportExport.Sections(s).Controls(c), TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                    If aReportExport.Sections(s).Controls(c).GetType().Name = "Label" Then
                        CType(aReportExport.Sections(s).Controls(c), Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next
            Next
            ' The handler is attached before Run so it fires for each page as it is generated.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()

        ElseIf OptionsForm.optByItem.Checked Then
            ' Same setup as the by-vendor branch, on the by-item layout.
            aReport2Export = New arVendorAccrualByItem
            aReport2Export.DsVendorAccrual1.Merge(dataSet)
            aReport2Export.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport2Export.FinishDate.Value = OptionsForm.dtpAsAt.Value
            aReport2Export.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport2Export.ReportFooter.Value = PL_ReportFooter
            'walk through each section, then through each control in each section.
            'set text boxes and labels to wrap their text by word
            Dim tb2 As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lb2 As New GrapeCity.ActiveReports.SectionReportModel.Label
            For s As Integer = 0 To aReport2Export.Sections.Count - 1
                For c As Integer = 0 To aReport2Export.Sections(s).Controls.Count - 1
                    If aReport2Export.Sections(s).Controls(c).GetType().Name = "TextBox" Then
                        CType(aReport2Export.Sections(s).Controls(c), TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                    If aReport2Export.Sections(s).Controls(c).GetType().Name = "Label" Then
                        CType(aReport2Export.Sections(s).Controls(c), Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next
            Next
            ' Attached before Run, as in the by-vendor branch, so every generated page is counted
            ' and trimmed.
            AddHandler aReport2Export.PageStart, AddressOf RemovePageHeader
            aReport2Export.Run()
        End If
        ' Recorded after the run so the Excel handlers match the copy just built.
        exportIsByVendor = OptionsForm.optByVendor.Checked
    End Sub
    ''' <summary>
    ''' Called at the start of each export page. It increments the shared counter and always hides
    ''' "Section5" and the "ReportInfo1" control in "Section2". From page 2 onwards it hides all of
    ''' "Section2", so only the first page keeps it.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        ' The sender is cast to the layout that matches the current option, so the option must not
        ' change between LoadReportToExport and the end of Run.
        If OptionsForm.optByVendor.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arVendorAccrualByVendor).Sections("Section2").Visible = False
            End If
            TryCast(sender, arVendorAccrualByVendor).Sections("Section5").Visible = False
            TryCast(sender, arVendorAccrualByVendor).Sections("Section2").Controls("ReportInfo1").Visible = False

        ElseIf OptionsForm.optByItem.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arVendorAccrualByItem).Sections("Section2").Visible = False
            End If
            TryCast(sender, arVendorAccrualByItem).Sections("Section5").Visible = False
            TryCast(sender, arVendorAccrualByItem).Sections("Section2").Controls("ReportInfo1").Visible = False

        End If

    End Sub
End Class
End Namespace
