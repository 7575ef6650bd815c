' Shows a report of unpaid payment-approval lines, either for vendors picked in a setup dialog or,
' in drill-down mode, for a single vendor passed to the constructor. Loading the form either
' clicks the redo button, which shows the setup dialog and then calls RefreshForm, or calls
' RefreshForm directly when in drill-down mode. RefreshForm runs one parameterised query per
' vendor into a dataset and passes that dataset to LoadReportToExport, which builds and runs a
' second, no-wrap copy of the report that the Excel handlers export. It then merges the same rows
' into the on-screen report and loads that into the viewer. The shared connection in
' mSystemVariables.cn is opened before the queries and closed afterwards, and any failure shows an
' error and reopens the setup dialog.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPendingPayApproval

    ''' <summary>
    ''' Holds the setup dialog only after it has been accepted with OK; Nothing means no report has
    ''' been requested yet, which both btnRedo_Click and RefreshForm test.
    ''' </summary>
    Dim OptionsForm As frmRptPendingPayApprovalSetup
    ''' <summary>
    ''' The report shown in the viewer; the hyperlink handler does nothing while it is Nothing.
    ''' </summary>
    Dim aReportDT As arPendingPayApproval
    ''' <summary>
    ''' Set only by the constructor; when True, the setup dialog is skipped and strDrillDownVendName
    ''' is queried instead of the dialog's selected vendors.
    ''' </summary>
    Dim blnIsDrillDown As Boolean = False
    Dim strDrillDownVendName As String = String.Empty
    ''' <summary>
    ''' Counts PageStart events of the export report; LoadReportToExport resets it to 0 before each
    ''' run, so RemovePageHeader can tell the first page from the rest.
    ''' </summary>
    Private reportPageCount As Integer = 0

    Sub New(Optional isDrillDown As Boolean = False, Optional vendName As String = "")
        Me.InitializeComponent()
        Me.blnIsDrillDown = isDrillDown
        Me.strDrillDownVendName = vendName

        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Disposes the viewer and forces a garbage collection on close; any exception here is
    ''' swallowed so closing cannot fail.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' The dialog instance is kept in OptionsForm, so a second redo shows the same dialog object
    ''' again rather than a fresh one.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As System.EventArgs) Handles btnRedo.Click
        Dim tmpOptionsForm As frmRptPendingPayApprovalSetup

        If OptionsForm Is Nothing Then
            tmpOptionsForm = New frmRptPendingPayApprovalSetup
        Else
            tmpOptionsForm = OptionsForm
        End If

        If tmpOptionsForm.ShowDialog(Me) <> DialogResult.OK Then
            ' Cancelling closes the whole window when no dialog was ever accepted or the viewer
            ' has no pages; otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        End If

        Try
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try

        ' OptionsForm is replaced only after OK, so a cancelled first dialog leaves it Nothing and
        ' RefreshForm will not run a query.
        Me.aReportDT = Nothing
        OptionsForm = tmpOptionsForm

        Call RefreshForm()

    End Sub

    ''' <summary>
    ''' Opening the window goes straight to the setup dialog through the redo button, except in
    ''' drill-down mode, which loads the report for the given vendor directly.
    ''' </summary>
    Private Sub frmRptPendingPayApproval_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Me.blnIsDrillDown Then
            Call RefreshForm()
        Else
            btnRedo.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' RefreshForm and btnRedo_Click call each other: with no accepted dialog this clicks redo, and
    ''' an OK there calls RefreshForm again. The Catch below also clicks redo, so a failed or empty
    ''' report goes back to the setup dialog.
    ''' </summary>
    Sub RefreshForm()
        If Not Me.blnIsDrillDown Then
            If Me.OptionsForm Is Nothing Then
                Me.btnRedo.PerformClick()
                Exit Sub
            End If
        End If

        Try
            ' Opens the shared connection only if needed; the Finally block closes it again
            ' whether or not the query succeeded.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            If Not Me.blnIsDrillDown Then
                Me.aReportDT = New arPendingPayApproval
                Dim xsd As New dsPendingPaymentApproval
                With Me.OptionsForm

                    ' One query runs per selected vendor, and all rows accumulate in the same
                    ' dataset, so the report holds every chosen vendor together.
                    For Each itm As ListViewItem In .lvwNames.SelectedItems

                        ' Returns unpaid approval lines (bitPaid = 0) for one vendor, left-joined
                        ' to unsettled transactions. decOweAmount sums the transaction's
                        ' non-reversed detail amounts, and bitIsForeign chooses between the local
                        ' and the foreign amount and discount columns. Rows are ordered by vendor,
                        ' invoice document and date.
                        Dim cmd As New SqlClient.SqlCommand("" &
                                                            "SELECT tblVendors.strVendName," &
                                                            "tblVendors.strVendDesc," &
                                                            "ISNULL(tblVendTrans.strInvDepNumber, '') AS strInvDepNumber," &
                                                            "ISNULL(tblVendPayApprovalDT.strInvPDocID, '') AS strInvPDocID," &
                                                            "ISNULL(tblVendTransDT.dteJournalDate, tblVendPayApproval.dteJournalDate) AS dteJournalDate," &
                                                            "ISNULL(tblVendPayApprovalDT.decOrgAmount, '') AS decOrgAmount," &
                                                            "CASE tblVendPayApproval.bitIsForeign " &
                                                            "WHEN 0 THEN ISNULL((SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) " &
                                                                                "FROM tblVendTransDT " &
                                                                                "WHERE tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID AND tblVendTransDT.bitReversed = 0), 0) " &
                                                            "ELSE ISNULL((SELECT ISNULL(SUM(tblVendTransDT.decAmountF), 0) " &
                                                                            "FROM tblVendTransDT " &
                                                                            "WHERE tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID AND tblVendTransDT.bitReversed = 0), 0)" &
                                                            "END AS decOweAmount," &
                                                            "CASE tblVendPayApproval.bitIsForeign " &
                                                            "WHEN 0 THEN ISNULL(tblVendPayApprovalDT.decDiscount, '')" &
                                                            "ELSE ISNULL(tblVendPayApprovalDT.decDiscountF, '')" &
                                                            "END AS decDiscount," &
                                                            "CASE tblVendPayApproval.bitIsForeign " &
                                                            "WHEN 0 THEN ISNULL(tblVendPayApprovalDT.decAmount, '')" &
                                                            "ELSE ISNULL(tblVendPayApprovalDT.decAmountF, '')" &
                                                            "END AS decAmount " &
                                                            "FROM tblVendPayApproval " &
                                                            "INNER JOIN tblVendPayApprovalDT " &
                                                            "ON tblVendPayApprovalDT.lngVendPayApprovalID = tblVendPayApproval.lngVendPayApprovalID AND tblVendPayApprovalDT.bitPaid = 0 " &
                                                            "INNER JOIN tblVendors ON tblVendors.strVendName = tblVendPayApproval.strVendName " &
                                                            "LEFT JOIN tblVendTrans ON tblVendTrans.strInvPDocID = tblVendPayApprovalDT.strInvPDocID AND tblVendTrans.bitSettled = 0 " &
                                                            "LEFT JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID AND tblVendTransDT.bitReversed = 0 AND tblVendPayApprovalDT.lngID = tblVendTransDT.lngID " &
                                                            "WHERE tblVendPayApproval.strVendName = @SQVendor " &
                                                            "ORDER BY tblVendors.strVendName,tblVendPayApprovalDT.strInvPDocID,ISNULL(tblVendTransDT.dteJournalDate, tblVendPayApproval.dteJournalDate)", mSystemVariables.cn) With {
                                                            .CommandTimeout = mSystemVariables.PL_ReportTimeout
                                                            }

                        ' The vendor name is passed as a parameter taken from the list item text.
                        cmd.Parameters.AddWithValue("@SQVendor", itm.Text)

                        Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                            Do While reader.Read
                                Dim dr As DataRow = xsd.tblPendingPayApprovalDetail.Rows.Add
                                ' Column 0 is built from the list item text plus its second
                                ' subitem rather than from reader column 0. Columns 1 to 8 are
                                ' copied in query order.
                                dr(0) = itm.Text & " " & itm.SubItems(1).Text
                                dr(1) = CStr(reader(1))
                                dr(2) = CStr(reader(2))
                                dr(3) = CStr(reader(3))
                                dr(4) = CDate(reader(4))
                                dr(5) = CDec(reader(5))
                                dr(6) = CDec(reader(6))
                                dr(7) = CDec(reader(7))
                                dr(8) = CDec(reader(8))
                            Loop
                            reader.Close()
                        End Using

                    Next

                End With
                ' An empty result raises NoDataFoundException, which the Catch shows before
                ' reopening the setup dialog.
                If xsd.tblPendingPayApprovalDetail.Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' Builds the export copy from the same dataset before the on-screen report is
                ' loaded, so both reports carry identical rows.
                Call LoadReportToExport(xsd)
                Me.aReportDT.DsPendingPaymentApproval1.Merge(xsd)
                ' Company name, decimal places and footer are set identically here and in
                ' LoadReportToExport, so changes must be made in both places.
                Me.aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                Me.aReportDT.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                Me.aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Me.Viewer1.LoadDocument(Me.aReportDT)
            Else

                ' Drill-down path: the query is identical but runs once, for strDrillDownVendName
                ' only.
                Me.aReportDT = New arPendingPayApproval
                Dim xsd As New dsPendingPaymentApproval

                Dim cmd As New SqlClient.SqlCommand("" &
                                                            "SELECT tblVendors.strVendName," &
                                                            "tblVendors.strVendDesc," &
                                                            "ISNULL(tblVendTrans.strInvDepNumber, '') AS strInvDepNumber," &
                                                            "ISNULL(tblVendPayApprovalDT.strInvPDocID, '') AS strInvPDocID," &
                                                            "ISNULL(tblVendTransDT.dteJournalDate, tblVendPayApproval.dteJournalDate) AS dteJournalDate," &
                                                            "ISNULL(tblVendPayApprovalDT.decOrgAmount, '') AS decOrgAmount," &
                                                            "CASE tblVendPayApproval.bitIsForeign " &
                                                            "WHEN 0 THEN ISNULL((SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) " &
                                                                                "FROM tblVendTransDT " &
                                                                                "WHERE tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID AND tblVendTransDT.bitReversed = 0), 0) " &
                                                            "ELSE ISNULL((SELECT ISNULL(SUM(tblVendTransDT.decAmountF), 0) " &
                                                                            "FROM tblVendTransDT " &
                                                                            "WHERE tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID AND tblVendTransDT.bitReversed = 0), 0) " &
                                                            "END AS decOweAmount," &
                                                            "CASE tblVendPayApproval.bitIsForeign " &
                                                            "WHEN 0 THEN ISNULL(tblVendPayApprovalDT.decDiscount, '') " &
                                                            "ELSE ISNULL(tblVendPayApprovalDT.decDiscountF, '') " &
                                                            "END AS decDiscount," &
                                                            "CASE tblVendPayApproval.bitIsForeign " &
                                                            "WHEN 0 THEN ISNULL(tblVendPayApprovalDT.decAmount, '') " &
                                                            "ELSE ISNULL(tblVendPayApprovalDT.decAmountF, '') " &
                                                            "END AS decAmount " &
                                                            "FROM tblVendPayApproval " &
                                                            "INNER JOIN tblVendPayApprovalDT " &
                                                            "ON tblVendPayApprovalDT.lngVendPayApprovalID = tblVendPayApproval.lngVendPayApprovalID AND tblVendPayApprovalDT.bitPaid = 0 " &
                                                            "INNER JOIN tblVendors ON tblVendors.strVendName = tblVendPayApproval.strVendName " &
                                                            "LEFT JOIN tblVendTrans ON tblVendTrans.strInvPDocID = tblVendPayApprovalDT.strInvPDocID AND tblVendTrans.bitSettled = 0 " &
                                                            "LEFT JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID AND tblVendTransDT.bitReversed = 0 AND tblVendPayApprovalDT.lngID = tblVendTransDT.lngID " &
                                                            "WHERE tblVendPayApproval.strVendName = @SQVendor " &
                                                            "ORDER BY tblVendors.strVendName,tblVendPayApprovalDT.strInvPDocID,ISNULL(tblVendTransDT.dteJournalDate, tblVendPayApproval.dteJournalDate)", mSystemVariables.cn) With {
                                                            .CommandTimeout = mSystemVariables.PL_ReportTimeout
                                                            }

                cmd.Parameters.AddWithValue("@SQVendor", strDrillDownVendName)

                Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    Do While reader.Read

                        ' A row is skipped only when the vendor name is a single space and the
                        ' original amount is not above zero. For example, a name of " " with
                        ' decOrgAmount 0 is dropped, while any other name is kept whatever its
                        ' amount.
                        If (CStr(reader.Item(0)) <> " " Or CDec(reader.Item(5)) > 0) Then

                            Dim dr As DataRow = xsd.tblPendingPayApprovalDetail.Rows.Add
                            ' Mirrors the multi-vendor label: the drill-down vendor name plus the
                            ' vendor description from reader column 1.
                            dr(0) = strDrillDownVendName & " " & CStr(reader.Item(1))
                            dr(1) = CStr(reader.Item(1))
                            dr(2) = CStr(reader.Item(2))
                            dr(3) = CStr(reader.Item(3))
                            dr(4) = CDate(reader.Item(4))
                            dr(5) = CDec(reader.Item(5))
                            dr(6) = CDec(reader.Item(6))
                            dr(7) = CDec(reader.Item(7))
                            dr(8) = CDec(reader.Item(8))
                        End If

                    Loop
                    reader.Close()
                End Using
                ' As in the other branch, no rows means NoDataFoundException and a return to the
                ' setup dialog via the Catch.
                If xsd.tblPendingPayApprovalDetail.Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                Call LoadReportToExport(xsd)
                Me.aReportDT.DsPendingPaymentApproval1.Merge(xsd)
                Me.aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                Me.aReportDT.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
                Me.aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Me.Viewer1.LoadDocument(Me.aReportDT)
            End If

        Catch ex As Exception
            ' Any failure, including the no-data exception, is shown without closing the form.
            ' Clicking redo then either offers the dialog again or closes the window if it is
            ' cancelled with an empty viewer.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Closes the shared connection unless it is already closed; errors while closing are
            ' ignored.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

#Region "ReportExports"
    ''' <summary>
    ''' Email handlers pass True as the third argument and the export handlers pass False. PDF and
    ''' Word use the viewer's document, while Excel uses the separately run aReportDTExport
    ''' document.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Export-only report instance, rebuilt by LoadReportToExport on every refresh; the Excel
    ''' handlers read its Document.
    ''' </summary>
    Public aReportDTExport As arPendingPayApproval
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

    ''' <summary>
    ''' The hyperlink text is treated as a purchase invoice number and opened in a new
    ''' purchase-invoice window owned by this form; errors are shown instead of being raised.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        If IsNothing(aReportDT) Then
            Exit Sub
        End If

        Dim invNumber As String = e.HyperLink

        Try
            Dim frm As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
            frm.Show(Me)
            frm.LoadPI(invNumber)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Builds and runs a second instance of the report from the given dataset. Every TextBox and
    ''' Label in every section is set to NoWrap, and page headers are trimmed through
    ''' RemovePageHeader. The Excel handlers export this instance instead of the viewer document.
    ''' </summary>
    Sub LoadReportToExport(dataSet As DataSet)
        ' Resetting the counter here keeps page numbering correct when a redo builds a new export
        ' report.
        Me.reportPageCount = 0
        Me.aReportDTExport = New arPendingPayApproval
        Me.aReportDTExport.DsPendingPaymentApproval1.Merge(dataSet)
        Me.aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        Me.aReportDTExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        Me.aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label
        For i As Integer = 0 To Me.aReportDTExport.Sections.Count - 1
            For j As Integer = 0 To Me.aReportDTExport.Sections.Item(i).Controls.Count - 1
                ' Controls are matched by the simple name of their runtime type, so only controls
                ' whose type is named exactly TextBox or Label are changed.
                If Me.aReportDTExport.Sections.Item(i).Controls.Item(j).GetType().Name = "TextBox" Then
                    CType(Me.aReportDTExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                End If
                If Me.aReportDTExport.Sections.Item(i).Controls.Item(j).GetType().Name = "Label" Then
                    CType(Me.aReportDTExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                End If
            Next
        Next
        ' The handler is attached before Run so that it fires for every page of this run.
        AddHandler Me.aReportDTExport.PageStart, AddressOf Me.RemovePageHeader
        Me.aReportDTExport.Run()
    End Sub

    ''' <summary>
    ''' Runs at the start of each export page. Every page hides Section5 and the ReportInfo1 control
    ''' in Section2, and from the second page on the whole of Section2 is hidden. For a three-page
    ''' run, page 1 keeps Section2 without ReportInfo1, and pages 2 and 3 have no Section2 at all.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arPendingPayApproval).Sections("Section2").Visible = False
        End If

        TryCast(sender, arPendingPayApproval).Sections("Section5").Visible = False
        TryCast(sender, arPendingPayApproval).Sections("Section2").Controls("ReportInfo1").Visible = False

    End Sub

End Class
End Namespace
