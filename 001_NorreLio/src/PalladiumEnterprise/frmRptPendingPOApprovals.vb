' Shows purchase documents of type 2 that are not cleared, with their approval group, approver and
' approval status, and lets the user open, email or export them. Loading the form opens the setup
' dialog, and confirming it calls RefreshForm. RefreshForm queries the shared connection, copies
' each result row into a typed dataset and builds two reports from it: one for the viewer and one
' already run for Excel output. PDF and Word output use the viewer's document. Clicking a report
' hyperlink opens that document in a purchases form.
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPendingPOApprovals

    ''' <summary>
    ''' Stays Nothing until the setup dialog is first confirmed. Both showThesetupWindow and
    ''' RefreshForm test it for Nothing to tell a first run from a redo.
    ''' </summary>
    Private OptionsForm As frmRptPendingPOApprovalsSetup
    Private aReportDT As arPendingApprovalsPO
    ''' <summary>
    ''' Set only by the constructor and read only in RefreshForm.
    ''' </summary>
    Private blnIsDrillDown As Boolean = False
    ''' <summary>
    ''' Counts PageStart events of the export report so that RemovePageHeader can tell the first
    ''' page from later ones. LoadReportToExport resets it before each run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Built by LoadReportToExport and read by the Excel handlers. It is Nothing until a refresh
    ''' gets that far.
    ''' </summary>
    Public aReportDTExport As arPendingApprovalsPO
    ''' <summary>
    ''' Forces pending finalizers and a full collection when the form closes. Any exception is
    ''' swallowed so that closing always goes ahead.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' BringToFront does not restore a minimized window, so the main form is set back to Normal
        ' first.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        showThesetupWindow()
    End Sub

    ''' <summary>
    ''' Reuses the previously confirmed setup form, so a redo shows the same dialog instance with
    ''' its earlier state.
    ''' </summary>
    Private Sub showThesetupWindow()
        Dim setupForm As frmRptPendingPOApprovalsSetup
        If OptionsForm Is Nothing Then
            setupForm = New frmRptPendingPOApprovalsSetup()
        Else
            setupForm = OptionsForm
        End If
        ' A cancel before any confirmed setup closes this form, because there is no report to
        ' show. A cancel on a redo keeps the current report.
        If setupForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Then
                Me.Close()
            End If
        Else
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is kept only after OK, so a non-Nothing OptionsForm always means a
            ' confirmed setup.
            OptionsForm = setupForm
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Builds and shows the report, and is called only after a confirmed setup. Any failure,
    ''' including an empty result, shows the error and reopens the setup dialog.
    ''' </summary>
    Sub RefreshForm()
        ' Clicking Redo opens the setup dialog, which calls RefreshForm again on OK.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        If Not blnIsDrillDown Then
            If OptionsForm Is Nothing Then
                btnRedo.PerformClick()
                Exit Sub
            End If
        End If

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            aReportDT = New arPendingApprovalsPO()

            Dim dtHeader As New DataTable
            Dim ds As New dsPendingApprovalsPurchaseOrders()

            Dim strFilters As String = ""

            ' The value "All" leaves out the group filter. Any other value is spliced as it stands
            ' into the IN (...) list, so it must already read as an SQL list such as
            ' 'GroupA','GroupB'.
            If mSystemVariables.PL_PO_ReportString = "All" Then
                ' The CASE maps status 0, 1 and 2 to Pending, Approved and Declined, and any other
                ' status to an empty string. The join to tblOrderDocPDT yields one row per detail
                ' line, and grouping by every selected column folds these into one row per
                ' document, group, approver and status.
                strFilters = "SELECT tblPQApprovalsGroup.strGroupName AS [Name] ,tblOrderDocP.strOrdPDocID AS [DocNumber] ,tblOrderDocP.dteJournalDate AS [Date] ,tblOrderDocP.dteRequired AS [Required] ,tblOrderDocP.decTotal AS [Total] ,tblPQApprovalsUserTracking.strUserName AS [Approver] ,(ISNULL(( CASE tblPQApprovalsUserTracking.intApprovalStatus WHEN 0 THEN 'Pending' WHEN 1 THEN 'Approved' WHEN 2 THEN 'Declined' ELSE '' END), 0)) AS [ApprovalStatus] ,tblPQApprovalsUserTracking.rowUpdated AS [ApprovedDate],tblPQApprovalsGroup.ID"
                strFilters = strFilters & " FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID INNER JOIN tblOrdersDocP_POApprovals APP ON APP.strOrdPDocID = tblOrderDocP.strOrdPDocID INNER JOIN tblPQApprovalsGroup ON APP.intGroupId = tblPQApprovalsGroup.ID INNER JOIN tblPQApprovalsUserTracking ON tblPQApprovalsUserTracking.strOrdPDocID = APP.strOrdPDocID WHERE(tblOrderDocP.intDocType = 2) AND (tblOrderDocP.bitCleared = 0) GROUP BY tblPQApprovalsGroup.strGroupName ,tblOrderDocP.strOrdPDocID ,tblOrderDocP.dteJournalDate ,tblOrderDocP.dteRequired ,tblOrderDocP.decTotal ,tblPQApprovalsUserTracking.strUserName ,tblPQApprovalsUserTracking.intApprovalStatus ,tblPQApprovalsUserTracking.rowUpdated, tblPQApprovalsGroup.ID ORDER BY tblPQApprovalsGroup.ID,tblOrderDocP.strOrdPDocID"
            Else
                strFilters = "SELECT tblPQApprovalsGroup.strGroupName AS [Name] ,tblOrderDocP.strOrdPDocID AS [DocNumber] ,tblOrderDocP.dteJournalDate AS [Date] ,tblOrderDocP.dteRequired AS [Required] ,tblOrderDocP.decTotal AS [Total] ,tblPQApprovalsUserTracking.strUserName AS [Approver] ,(ISNULL(( CASE tblPQApprovalsUserTracking.intApprovalStatus WHEN 0 THEN 'Pending' WHEN 1 THEN 'Approved' WHEN 2 THEN 'Declined' ELSE '' END), 0)) AS [ApprovalStatus] ,tblPQApprovalsUserTracking.rowUpdated AS [ApprovedDate],tblPQApprovalsGroup.ID"
                strFilters = strFilters & " FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID INNER JOIN tblOrdersDocP_POApprovals APP ON APP.strOrdPDocID = tblOrderDocP.strOrdPDocID INNER JOIN tblPQApprovalsGroup ON APP.intGroupId = tblPQApprovalsGroup.ID INNER JOIN tblPQApprovalsUserTracking ON tblPQApprovalsUserTracking.strOrdPDocID = APP.strOrdPDocID WHERE (tblOrderDocP.intDocType = 2) AND (tblOrderDocP.bitCleared = 0) AND tblPQApprovalsGroup.strGroupName IN ("
                strFilters = strFilters & mSystemVariables.PL_PO_ReportString
                strFilters = strFilters & ") GROUP BY tblPQApprovalsGroup.strGroupName ,tblOrderDocP.strOrdPDocID ,tblOrderDocP.dteJournalDate ,tblOrderDocP.dteRequired ,tblOrderDocP.decTotal ,tblPQApprovalsUserTracking.strUserName ,tblPQApprovalsUserTracking.intApprovalStatus ,tblPQApprovalsUserTracking.rowUpdated,tblPQApprovalsGroup.ID ORDER BY tblPQApprovalsGroup.ID,tblOrderDocP.strOrdPDocID"
            End If

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' cn is a shared connection that this method opens and closes again in the Finally
            ' block.
            Dim cmd As New System.Data.SqlClient.SqlCommand(strFilters, cn)
            Using dr As System.Data.SqlClient.SqlDataReader = cmd.ExecuteReader()

                Do While dr.Read() = True

                    ' Values are copied by position, so the first eight SELECT columns must keep
                    ' this order to match the dataset table. The ninth column, ID, is used only
                    ' for sorting and is not copied.
                    Dim row As DataRow = ds.tblPendingApprovalsPurchaseO.Rows.Add()
                    row(0) = CStr(dr(0))
                    row(1) = CStr(dr(1))
                    row(2) = CDate(dr(2))
                    row(3) = CDate(dr(3))
                    row(4) = CDec(dr(4))
                    row(5) = CStr(dr(5))
                    row(6) = CStr(dr(6))
                    row(7) = CDate(dr(7))

                Loop

                dr.Close()
            End Using

            ' A query that returns no rows counts as a failure. The Catch block shows the message
            ' and reopens the setup dialog.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run from the same dataset before the viewer report gets
            ' its data.
            LoadReportToExport(ds)
            aReportDT.DataSource = ds

            aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDT.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)

            aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Viewer1.LoadDocument(aReportDT)

            Exit Sub



        Catch ex As Exception
            ' After the error dialog the setup dialog reopens. If the user cancels it on a redo,
            ' the form stays open with the previous report.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                ' Runs on every path, including the Exit Sub after a successful load, so the
                ' shared connection is never left open by this method.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' The email items pass True as the third argument and the export items pass False;
        ' otherwise the calls are the same.
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Public Sub New(Optional isDrillDown As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        blnIsDrillDown = isDrillDown
        CenterToScreen()


    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        ' Excel uses the separately run export report, which has wrapping turned off and headers
        ' trimmed, rather than the viewer's document.
        arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink

        ' The hyperlink value is taken as the document number and loaded into a requisition-type
        ' purchases form after that form is shown.
        Dim documentNumber As String = e.HyperLink

        Dim newJournal As New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
        newJournal.Show()
        newJournal.LoadDocument(documentNumber)
    End Sub

    Private Sub frmRptPendingPOApprovals_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        showThesetupWindow()
    End Sub

    ''' <summary>
    ''' Builds a second instance of the report with the same parameters, turns off wrapping on its
    ''' text boxes and labels, hooks the page-header handler and runs it at once. The rendered
    ''' document is then ready for the Excel handlers.
    ''' </summary>
    Sub LoadReportToExport(dataSet As DataSet)

        reportPageCount = 0
        aReportDTExport = New arPendingApprovalsPO
        aReportDTExport.DataSource = dataSet
        aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportDTExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
        Dim targetJournal As New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Dim targetLabel As New GrapeCity.ActiveReports.SectionReportModel.Label()
        For sectionCount As Integer = 0 To aReportDTExport.Sections.Count() - 1
            For reportItemsCount As Integer = 0 To aReportDTExport.Sections(sectionCount).Controls.Count() - 1
                ' Matching is done on the exact runtime class name, so only controls whose type is
                ' named TextBox or Label are changed.
                If aReportDTExport.Sections(sectionCount).Controls(reportItemsCount).[GetType]().Name = "TextBox" Then
                    DirectCast(aReportDTExport.Sections(sectionCount).Controls(reportItemsCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportDTExport.Sections(sectionCount).Controls(reportItemsCount).[GetType]().Name = "Label" Then
                    DirectCast(aReportDTExport.Sections(sectionCount).Controls(reportItemsCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

            Next
        Next
        ' A new report instance is created on each call, so this handler is attached only once per
        ' instance.
        AddHandler aReportDTExport.PageStart, New System.EventHandler(AddressOf RemovePageHeader)
        ' Running the report renders every page now and raises PageStart once per page, which
        ' advances reportPageCount.
        aReportDTExport.Run()
    End Sub

    ''' <summary>
    ''' On page 1 the count becomes 1 and Section2 stays visible; on page 3 the count is 3, so
    ''' Section2 is hidden. Section5 and the ReportInfo1 control inside Section2 are hidden on every
    ''' page.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arPendingApprovalsPO).Sections("Section2").Visible = False
        End If
        TryCast(sender, arPendingApprovalsPO).Sections("Section5").Visible = False
        TryCast(sender, arPendingApprovalsPO).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub


End Class
End Namespace
