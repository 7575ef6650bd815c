' Shows an inventory ledger report in a viewer, in either a summary or a detailed transaction
' layout chosen on a setup dialog. On load, RefreshForm runs first; if no options have been
' accepted yet, it opens the dialog through btnRedo. An accepted dialog leads back to RefreshForm,
' which calls a stored procedure over the shared connection and fills a typed dataset. It builds a
' reformatted export copy from that dataset, then loads the displayed report into the viewer. The
' export copy hides headers page by page through RemovePageHeader and a page counter shared with
' LoadReportToExport.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvLedger

    ''' <summary>
    ''' Setup dialog last accepted with OK. It is reused so earlier choices reappear on the next
    ''' Redo. It stays Nothing until the first OK, and RefreshForm treats Nothing as "ask for
    ''' options first".
    ''' </summary>
    Private OptionsForm As frmRptInvLedgerSetup
    ''' <summary>
    ''' Summary report shown in the viewer. A refresh builds either this or aReportDT, depending on
    ''' optSummary.
    ''' </summary>
    Private aReport As arInvLedgerSum
    Private aReportDT As arInvLedger    'Detailed transaction report
    ''' <summary>
    ''' Counts PageStart events while the export copy runs. LoadReportToExport resets it to 0, so
    ''' the first page of each run is 1.
    ''' </summary>
    Private reportPageCount As Integer = 0

#Region " Members "

    ''' <summary>
    ''' Separate instances from the viewed reports, built with no-wrap controls and trimmed headers
    ''' for export.
    ''' </summary>
    Public aReportExport As arInvLedgerSum
    Public aReportDTExport As arInvLedger
    ''' <summary>
    ''' Records which of the two export copies was built last, so export handlers pick the matching
    ''' one.
    ''' </summary>
    Private exportIsSummary As Boolean = False

#End Region

    ''' <summary>
    ''' Drops the report references, disposes the viewer and forces a collection. Every exception is
    ''' swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If Not aReport Is Nothing Then
                aReport = Nothing
            End If
            If Not aReportDT Is Nothing Then
                aReportDT = Nothing
            End If
            Viewer1.Dispose()

            ' Pending finalizers run before the full collection is requested.
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Leaves this form open and only restores the main form if minimized, then raises it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the accepted dialog when there is one, so a Redo starts from the previous settings.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Form As frmRptInvLedgerSetup
        If OptionsForm Is Nothing Then
            Form = New frmRptInvLedgerSetup
        Else
            Form = OptionsForm
        End If

        ' On OK the old reports are released before RefreshForm builds new ones. OptionsForm is
        ' assigned only here, so a dialog cancelled on its first showing is never kept.
        If Form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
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

            OptionsForm = Form
            RefreshForm()
        Else
            ' On Cancel the form closes if no options were ever accepted or the viewer holds no
            ' pages; otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tints the viewer's toolstrips, ignoring any failure, before the first RefreshForm.
    ''' </summary>
    Private Sub frmRptInvLedger_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            For Each Control As Control In Viewer1.Controls
                If TypeOf Control Is ToolStrip Then
                    Control.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch

        End Try

        RefreshForm()
    End Sub

    ''' <summary>
    ''' With no options it defers to btnRedo, whose OK path calls back here. Otherwise one stored
    ''' procedure fills a dataset for the chosen layout, and the export copy is built before the
    ''' viewed report gets the same data.
    ''' </summary>
    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened here only if needed, and the Finally below closes it
            ' whatever the outcome.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Summary layout: one row per item with two text columns, eight decimal columns and a
            ' trailing text column.
            If OptionsForm.optSummary.Checked Then
                aReport = New arInvLedgerSum
                Dim ds As New dsInvLedgerSum
                Dim cmd As New SqlCommand
                cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmd.Connection = mSystemVariables.cn
                Dim strSQL As String = String.Empty

                ' The option choice sets @Filter: 0 for assets, 1 for category, 2 for account
                ' sets, 3 otherwise. In every case the texts of the selected list items are
                ' collected the same way.
                Dim ItemList As New List(Of String)
                Dim ItemFilter As Integer
                With OptionsForm
                    If .optAssets.Checked Then
                        ItemFilter = 0
                        For Each li As ListViewItem In .lvwItems.SelectedItems
                            ItemList.Add(li.Text)
                        Next
                    ElseIf .optCategory.Checked Then
                        ItemFilter = 1
                        For Each li As ListViewItem In .lvwItems.SelectedItems
                            ItemList.Add(li.Text)
                        Next
                    ElseIf .optAcctSets.Checked Then
                        ItemFilter = 2
                        For Each li As ListViewItem In .lvwItems.SelectedItems
                            ItemList.Add(li.Text)
                        Next
                    Else
                        ItemFilter = 3
                        For Each li As ListViewItem In .lvwItems.SelectedItems
                            ItemList.Add(li.Text)
                        Next
                    End If
                End With

                strSQL = "GeRptInvLedgerSetupReportData"
                cmd.CommandText = strSQL
                cmd.CommandType = CommandType.StoredProcedure

                ' Selections are sent as one comma-joined string; for example, items A and B under
                ' Category give @ItemList "A,B" and @Filter 1. With nothing selected, it is an
                ' empty string.
                cmd.Parameters.AddWithValue("@ItemList", String.Join(",", ItemList.ToArray))
                cmd.Parameters.AddWithValue("@Filter", ItemFilter)
                cmd.Parameters.AddWithValue("@IsActive", OptionsForm.optActiveItems.Checked)
                cmd.Parameters.AddWithValue("@IsInActive", OptionsForm.optInactiveItems.Checked)
                cmd.Parameters.AddWithValue("@Start", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@Finish", OptionsForm.dtpFinish.Value)
                cmd.Parameters.AddWithValue("@SortDescription", mSystemVariables.PL_InvSortDescription)

                ' Rows.Add() with no arguments appends a blank row and returns it. Columns are
                ' filled by position, so the procedure's column order must match tblInvLedger.
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Do While dr.Read
                        Dim row As DataRow = ds.tblInvLedger.Rows.Add()
                        row(0) = CType(dr(0), String)
                        row(1) = CType(dr(1), String)
                        row(2) = CType(dr(2), Decimal)
                        row(3) = CType(dr(3), Decimal)
                        row(4) = CType(dr(4), Decimal)
                        row(5) = CType(dr(5), Decimal)
                        row(6) = CType(dr(6), Decimal)
                        row(7) = CType(dr(7), Decimal)
                        row(8) = CType(dr(8), Decimal)
                        row(9) = CType(dr(9), Decimal)
                        row(10) = CType(dr(10), String)
                    Loop
                    dr.Close()
                End Using


                ' An empty result raises NoDataFoundException; the Catch below reports it and
                ' reopens the setup dialog, and no report is loaded.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New Global.NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    'Build a copy of the report for exporting
                    LoadReportToExport(ds)
                    ' The export copy is built from ds first; the displayed report then merges the
                    ' same rows into its own dataset.
                    aReport.DsInvLedgerSum1.Merge(ds)
                    aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReport.StartDate.Value = OptionsForm.dtpStart.Value
                    aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
                    Viewer1.LoadDocument(aReport)
                End If
            Else
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If
                ' Detailed layout: one row per transaction, with running quantity and value
                ' balances computed here instead of read from the procedure.
                aReportDT = New arInvLedger
                Dim ds As New dsInvLedger
                Dim cmd As New SqlCommand
                cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmd.Connection = mSystemVariables.cn
                Dim strSQL As String = ""

                Dim ItemList As New List(Of String)
                Dim ItemFilter As Integer
                With OptionsForm
                    If .optAssets.Checked Then
                        ItemFilter = 0
                        For Each li As ListViewItem In .lvwItems.SelectedItems
                            ItemList.Add(li.Text)
                        Next
                    ElseIf .optCategory.Checked Then
                        ItemFilter = 1
                        For Each li As ListViewItem In .lvwItems.SelectedItems
                            ItemList.Add(li.Text)
                        Next
                    ElseIf .optAcctSets.Checked Then
                        ItemFilter = 2
                        For Each li As ListViewItem In .lvwItems.SelectedItems
                            ItemList.Add(li.Text)
                        Next
                    Else
                        ItemFilter = 3
                        For Each li As ListViewItem In .lvwItems.SelectedItems
                            ItemList.Add(li.Text)
                        Next
                    End If
                End With

                'Balance brought forward
                Dim dblGroupBalBF As Decimal = 0
                ' Running totals for the current group; strGroupName holds the group seen on the
                ' previous row.
                Dim dblGroupQtyBF As Decimal = 0
                Dim strGroupName As String = ""

                strSQL = "GeRptInvLedgerSetupDetailsReportData"
                cmd.CommandText = strSQL
                cmd.CommandType = CommandType.StoredProcedure

                cmd.Parameters.AddWithValue("@ItemList", String.Join(",", ItemList.ToArray))
                cmd.Parameters.AddWithValue("@Filter", ItemFilter)
                cmd.Parameters.AddWithValue("@IsActive", OptionsForm.optActiveItems.Checked)
                cmd.Parameters.AddWithValue("@IsInActive", OptionsForm.optInactiveItems.Checked)
                cmd.Parameters.AddWithValue("@Start", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@Finish", OptionsForm.dtpFinish.Value)
                cmd.Parameters.AddWithValue("@SortDescription", mSystemVariables.PL_InvSortDescription)
                cmd.Parameters.AddWithValue("@Omit", OptionsForm.chkOmit.Checked)
                cmd.Parameters.AddWithValue("@SortChrono", OptionsForm.optSortChrono.Checked)

                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Do While dr.Read
                        Dim row As DataRow = ds.tblInvLedger.Rows.Add()
                        'Restart the running balance for each new group
                        If strGroupName <> CType(dr(0), String) Then
                            ' A change in column 0 starts a new group, so both totals reset to
                            ' zero before this row is applied.
                            strGroupName = CType(dr(0), String)
                            dblGroupBalBF = 0
                            dblGroupQtyBF = 0
                        End If
                        row(0) = CType(dr(0), String)
                        row(1) = CType(dr(1), String)
                        row(2) = CType(dr(2), Date)
                        row(3) = CType(dr(3), String)
                        row(4) = CType(dr(4), Long)
                        row(5) = CType(dr(5), Decimal)

                        ' Column 13 is only read here and never stored. A zero marks the
                        ' opening-position row: its columns 6 and 8 seed the totals directly.
                        ' Other rows add their quantity (column 5) and value (column 7). Example:
                        ' an opening row of 10 and 100, then 5 and 50, gives 15 and 150; a later
                        ' -3 and -30 gives 12 and 120.
                        If CType(dr(13), Integer) = 0 Then
                            dblGroupQtyBF = CType(dr(6), Decimal)
                            dblGroupBalBF = CType(dr(8), Decimal)
                        Else
                            dblGroupQtyBF = dblGroupQtyBF + CType(dr(5), Decimal)
                            dblGroupBalBF = dblGroupBalBF + CType(dr(7), Decimal)
                        End If
                        ' The procedure's own columns 6 and 8 are replaced by the computed running
                        ' totals; column 7 is passed through unchanged.
                        row(6) = dblGroupQtyBF 'assign calculated carry forward qty values
                        row(7) = CType(dr(7), Decimal)
                        row(8) = dblGroupBalBF 'assign calculated carry forward values
                        row(9) = CType(dr(9), String)
                        row(10) = CType(dr(10), Decimal)
                        row(11) = CType(dr(11), Decimal)
                        row(12) = CType(dr(12), String)
                    Loop
                    dr.Close()
                End Using


                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New Global.NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    'Build a copy of the report for exporting
                    LoadReportToExport(ds)
                    aReportDT.DsInvLedger1.Merge(ds)
                    aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDT.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDT.FinishDate.Value = OptionsForm.dtpFinish.Value
                    aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    Viewer1.LoadDocument(aReportDT)
                End If
            End If
        Catch ex As Exception
            ' Every failure, including the no-data case, is shown and then the setup dialog
            ' reopens. Cancelling there closes the form only when the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Close failures are ignored so they cannot hide the original error or break the form.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The Email and Export handlers make the same call apart from the third argument, which is
    ''' True in the Email handlers and False in the Export handlers.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                             Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Excel uses the export copy built in LoadReportToExport, whereas PDF and Word send the
        ' document shown in the viewer. exportIsSummary records the layout of the copy last built.
        If exportIsSummary = True Then
            clExportReports.arSectionExportToExcel(strTitle, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strTitle, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                              Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' PDF and Word export take the document shown in the viewer, not the export copy.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                             Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim strTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If exportIsSummary = True Then
            clExportReports.arSectionExportToExcel(strTitle, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(strTitle, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
                                              Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Builds a second report from the same dataset with every TextBox and Label set to NoWrap. It
    ''' hooks RemovePageHeader and runs the report so its pages exist for the Excel handlers. An
    ''' exception here reaches RefreshForm's Catch before exportIsSummary is updated.
    ''' </summary>
    Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset before Run so RemovePageHeader numbers this run's pages from 1.
        reportPageCount = 0
        If OptionsForm.optSummary.Checked = True Then
            aReportExport = New arInvLedgerSum
            aReportExport.DsInvLedgerSum1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value

            Dim txtControl As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lblControl As New GrapeCity.ActiveReports.SectionReportModel.Label
            For x As Integer = 0 To aReportExport.Sections.Count - 1
                For c As Integer = 0 To aReportExport.Sections.Item(x).Controls.Count - 1
                    ' Matches on the exact runtime type name, so only controls whose type is named
                    ' TextBox or Label are changed.
                    If aReportExport.Sections.Item(x).Controls.Item(c).[GetType]().Name = "TextBox" Then
                        txtControl = CType(aReportExport.Sections.Item(x).Controls.Item(c), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                        txtControl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections.Item(x).Controls.Item(c).[GetType]().Name = "Label" Then
                        lblControl = CType(aReportExport.Sections.Item(x).Controls.Item(c), GrapeCity.ActiveReports.SectionReportModel.Label)
                        lblControl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                Next
            Next
            ' Must be attached before Run, because PageStart fires while the pages are being
            ' generated.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        Else
            aReportDTExport = New arInvLedger
            aReportDTExport.DsInvLedger1.Merge(dataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportDTExport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim txtControl As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lblControl As New GrapeCity.ActiveReports.SectionReportModel.Label
            For x As Integer = 0 To aReportDTExport.Sections.Count - 1
                For c As Integer = 0 To aReportDTExport.Sections.Item(x).Controls.Count - 1
                    If aReportDTExport.Sections.Item(x).Controls.Item(c).[GetType]().Name = "TextBox" Then
                        txtControl = CType(aReportDTExport.Sections.Item(x).Controls.Item(c), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                        txtControl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportDTExport.Sections.Item(x).Controls.Item(c).[GetType]().Name = "Label" Then
                        lblControl = CType(aReportDTExport.Sections.Item(x).Controls.Item(c), GrapeCity.ActiveReports.SectionReportModel.Label)
                        lblControl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If

                Next
            Next
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        End If
        ' Set only after Run finishes, from the same optSummary value the branch above used.
        exportIsSummary = OptionsForm.optSummary.Checked

    End Sub

    ''' <summary>
    ''' Handles PageStart of the export copy. Section5 and the ReportInfo1 control in Section2 are
    ''' hidden on every page, and Section2 itself is hidden from page 2 on. For a three-page run,
    ''' page 1 keeps Section2 without ReportInfo1, and pages 2 and 3 lose Section2. The cast follows
    ''' the current optSummary state, matching the layout LoadReportToExport built.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If OptionsForm.optSummary.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arInvLedgerSum).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvLedgerSum).Sections("Section5").Visible = False

            TryCast(sender, arInvLedgerSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arInvLedger).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvLedger).Sections("Section5").Visible = False

            TryCast(sender, arInvLedger).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Centers the form after the designer has created its controls.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub

    'Detailed transaction report
    Friend Class clInvDetail
        Inherits CollectionBase

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Wraps CollectionBase's inner list. Add appends in order and the indexer casts back to
        ''' clInvDetailItem.
        ''' </summary>
        Public Sub Add(ByVal Entry As clInvDetailItem)
            InnerList.Add(Entry)
        End Sub

        ''' <summary>
        ''' Declared Default, so an instance can be indexed directly as list(i); an index outside
        ''' the list throws from InnerList.
        ''' </summary>
        Default Public ReadOnly Property Entry(ByVal Index As Integer) As clInvDetailItem
            Get
                Return CType(Me.InnerList(Index), clInvDetailItem)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds one item's opening quantity and value, plus the list item it was grouped under.
    ''' </summary>
    Friend Class clInvDetailItem
        Public PartNumber As String
        Public Description As String
        Public OpenQty As Decimal
        Public OpenValue As Decimal
        Public Grouping As String 'grouping based on selected list view item
    End Class
End Class
End Namespace
