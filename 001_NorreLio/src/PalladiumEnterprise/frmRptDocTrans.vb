' Builds a report of invoices, receipts, purchases and payments within a chosen date range and
' shows it in an ActiveReports viewer. The setup dialog kept in OptionsForm supplies the range,
' the date basis and the document types. RefreshForm opens the shared connection cn, runs one
' query per ticked type, gathers every row into one typed dataset table, and loads a fresh report.
' When no options exist yet, RefreshForm clicks the redo button so the dialog comes first, and a
' failed load also sends the user back to it. Menu items hand the shown document to export
' helpers, and report hyperlinks open a journal report for the displayed range.
Imports System.Data.SqlClient

Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptDocTrans

    ''' <summary>
    ''' The last setup dialog the user accepted, reused so earlier choices reappear on redo; it
    ''' stays Nothing until the first OK.
    ''' </summary>
    Dim OptionsForm As frmRptDocTransSetup
    Dim aReport As arDocTrans
    ''' <summary>
    ''' Date range of the report on screen, set only after a successful load, so hyperlinks keep the
    ''' displayed range even if a later refresh with new options fails.
    ''' </summary>
    Dim ShownStart As Date
    Dim ShownFinish As Date

#Region " Button Code "

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        ' Restores the main window if it is minimised before bringing it forward.
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        'Setup options form if needed
        Dim SetupForm As frmRptDocTransSetup
        ' Reusing the kept dialog keeps its pickers and check boxes as the user last left them.
        If OptionsForm Is Nothing Then
            SetupForm = New frmRptDocTransSetup
        Else
            SetupForm = OptionsForm
        End If

        ' On cancel the form closes if no options were ever accepted or the viewer shows no pages.
        ' Otherwise the existing report stays on screen.
        If Not SetupForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        End If

        ' Stored only after OK, so a dialog created and then cancelled never becomes the options.
        OptionsForm = SetupForm
        RefreshForm()
    End Sub

#End Region

    ''' <summary>
    ''' On first load OptionsForm is Nothing, so RefreshForm clicks redo and the setup dialog opens
    ''' before any query runs.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshForm()

    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Runs again from btnRedo after each OK. The redo click in the error handler repeats the
    ''' dialog-and-load cycle until a load succeeds or the user cancels.
    ''' </summary>
    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' cn is shared and is only opened here if needed. The Finally block closes it again
            ' whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A new report object each time keeps rows from an earlier run out of the merge below.
            aReport = New arDocTrans()
            ' All four queries return eight columns in the same order: type label, document id,
            ' entry date, journal date, user, journal id with 0 for null, party name joined to its
            ' description, and amount. That order matches the item indexes filled below.
            Dim ds As dsDocTrans = New dsDocTrans
            '' Invoices
            Dim cmdI As SqlCommand = New SqlCommand("SELECT 'Invoices',strInvDocID,dteSystemDate,dteJournalDate,strUserName,ISNULL(lngJourID,0),strCustName + ' - ' + (SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName),decTotal FROM tblInvoiceDoc WHERE bitHistoryTrans = 0", cn)
            cmdI.CommandTimeout = PL_ReportTimeout

            ' The option chooses whether entry date or journal date is filtered and sorted on.
            ' Both ends of the range are inclusive.
            If OptionsForm.optEntDate.Checked Then
                cmdI.CommandText &= " AND dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd ORDER BY dteSystemDate"
            Else
                cmdI.CommandText &= " AND dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd ORDER BY dteJournalDate"
            End If

            ' Each command gets its own copy of the two range parameters because they run as
            ' separate commands.
            cmdI.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmdI.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

            '' Receipts
            Dim cmdO As SqlCommand = New SqlCommand("SELECT 'Receipts',strSource,dteSystemDate,dteJournalDate,strUserName,ISNULL(lngJourID,0),strCustName + ' - ' + (SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblCustPay.strCustName),decAmount FROM tblCustPay WHERE bitReversed = 0 AND bitReversal = 0", cn)
            ' Rows flagged as reversed or as a reversal are left out of receipts, and the payments
            ' query does the same.
            cmdO.CommandTimeout = PL_ReportTimeout

            If OptionsForm.optEntDate.Checked Then
                cmdO.CommandText &= " AND dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd ORDER BY dteSystemDate"
            Else
                cmdO.CommandText &= " AND dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd ORDER BY dteJournalDate"
            End If

            cmdO.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmdO.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

            '' Purchases
            Dim cmdP As SqlCommand = New SqlCommand("SELECT 'Purchases',strInvPDocID,dteSystemDate,dteJournalDate,strUserName,ISNULL(lngJourID,0),strVendName + ' - ' + (SELECT strVendDesc FROM tblVendors WHERE strVendName = tblInvoiceDocP.strVendName),decTotal FROM tblInvoiceDocP WHERE bitHistoryTrans = 0", cn)
            ' Purchases leave out history rows, as invoices do.
            cmdP.CommandTimeout = PL_ReportTimeout

            If OptionsForm.optEntDate.Checked Then
                cmdP.CommandText &= " AND dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd ORDER BY dteSystemDate"
            Else
                cmdP.CommandText &= " AND dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd ORDER BY dteJournalDate"
            End If

            cmdP.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmdP.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

            '' Payments
            Dim cmdU As SqlCommand = New SqlCommand("SELECT 'Payments',strSource,dteSystemDate,dteJournalDate,strUserName,ISNULL(lngJourID,0),strVendName + ' - ' + (SELECT strVendDesc FROM tblVendors WHERE strVendName = tblVendPay.strVendName),decAmount FROM tblVendPay WHERE bitReversed = 0 AND bitReversal = 0", cn)
            cmdU.CommandTimeout = PL_ReportTimeout

            If OptionsForm.optEntDate.Checked Then
                cmdU.CommandText &= " AND dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd ORDER BY dteSystemDate"
            Else
                cmdU.CommandText &= " AND dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd ORDER BY dteJournalDate"
            End If

            cmdU.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmdU.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

            ' Only ticked types are queried. All rows land in one table in blocks of invoices,
            ' receipts, purchases and then payments, each block sorted by the chosen date.
            If OptionsForm.chkInvoices.Checked Then
                Using myReader As SqlDataReader = cmdI.ExecuteReader
                    While myReader.Read
                        ' Rows.Add with no values appends a default row and returns it, so the
                        ' With block fills a row already in the table.
                        With ds.tblDocTrans.Rows.Add()
                            .Item(0) = CStr(myReader.Item(0))
                            .Item(1) = CStr(myReader.Item(1))
                            .Item(2) = CDate(myReader.Item(2))
                            .Item(3) = CDate(myReader.Item(3))
                            .Item(4) = CStr(myReader.Item(4))
                            ' CLng cannot meet a null here because the query turns a null journal
                            ' id into 0.
                            .Item(5) = CLng(myReader.Item(5))
                            .Item(6) = CStr(myReader.Item(6))
                            .Item(7) = CDec(myReader.Item(7))
                        End With
                    End While
                    myReader.Close()
                End Using
            End If

            If OptionsForm.chkReceipts.Checked Then
                Using myReader As SqlDataReader = cmdO.ExecuteReader
                    While myReader.Read
                        With ds.tblDocTrans.Rows.Add()
                            .Item(0) = CStr(myReader.Item(0))
                            .Item(1) = CStr(myReader.Item(1))
                            .Item(2) = CDate(myReader.Item(2))
                            .Item(3) = CDate(myReader.Item(3))
                            .Item(4) = CStr(myReader.Item(4))
                            .Item(5) = CLng(myReader.Item(5))
                            .Item(6) = CStr(myReader.Item(6))
                            .Item(7) = CDec(myReader.Item(7))
                        End With
                    End While
                    myReader.Close()
                End Using
            End If

            If OptionsForm.chkPurchases.Checked Then
                Using myReader As SqlDataReader = cmdP.ExecuteReader
                    While myReader.Read
                        With ds.tblDocTrans.Rows.Add()
                            .Item(0) = CStr(myReader.Item(0))
                            .Item(1) = CStr(myReader.Item(1))
                            .Item(2) = CDate(myReader.Item(2))
                            .Item(3) = CDate(myReader.Item(3))
                            .Item(4) = CStr(myReader.Item(4))
                            .Item(5) = CLng(myReader.Item(5))
                            .Item(6) = CStr(myReader.Item(6))
                            .Item(7) = CDec(myReader.Item(7))
                        End With
                    End While
                    myReader.Close()
                End Using
            End If

            If OptionsForm.chkPayments.Checked Then
                Using myReader As SqlDataReader = cmdU.ExecuteReader
                    While myReader.Read
                        With ds.tblDocTrans.Rows.Add()
                            .Item(0) = CStr(myReader.Item(0))
                            .Item(1) = CStr(myReader.Item(1))
                            .Item(2) = CDate(myReader.Item(2))
                            .Item(3) = CDate(myReader.Item(3))
                            .Item(4) = CStr(myReader.Item(4))
                            .Item(5) = CLng(myReader.Item(5))
                            .Item(6) = CStr(myReader.Item(6))
                            .Item(7) = CDec(myReader.Item(7))
                        End With
                    End While
                    myReader.Close()
                End Using
            End If

            ' If nothing matched, the exception goes to the Catch below. That shows the message
            ' and reopens the setup dialog instead of showing an empty report.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The report binds to its own dataset, so the gathered rows are merged into it.
            aReport.DsDocTrans1.Merge(ds)

            ' Company name, range, currency decimals and footer go into report parameters for its
            ' headings and formatting.
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = PL_ReportFooter

            Me.Viewer1.LoadDocument(aReport)
            ' Captured only now, after the document has loaded successfully.
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value

        Catch ex As Exception
            ' After the error dialog, redo reopens setup. Cancelling there with no pages shown
            ' closes the form.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()

        Finally
            ' Errors while closing are swallowed so they cannot hide the outcome of the load.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub

#Region " Export / Email "


    ''' <summary>
    ''' The title is the company name, a hyphen and the form caption, for example "Acme - Document
    ''' Transactions". The email items pass True as the third argument, while the export items pass
    ''' False with otherwise matching arguments.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


#End Region

    ''' <summary>
    ''' The hyperlink text must convert to an integer, or CInt throws. That integer and the
    ''' displayed range are passed to a new journal report owned by this form.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink

        Dim frm As frmRptJournal = New frmRptJournal(CInt(e.HyperLink), ShownStart, ShownFinish, "Current", New Decimal(1), False)
        frm.Show(Me)
    End Sub
End Class
End Namespace
