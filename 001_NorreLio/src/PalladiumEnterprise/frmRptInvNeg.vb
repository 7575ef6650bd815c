' Shows an inventory report in a viewer, either summarised per part or as detail lines, and sends
' it on as PDF, Word or Excel. On load, RefreshForm runs; if no options have been accepted yet, it
' clicks btnRedo, which shows the options dialog and, on OK, calls RefreshForm again. RefreshForm
' builds a SQL query from the dialog's choices on the shared connection cn. It copies the rows
' into a typed dataset and merges them into a report for Viewer1. It also calls
' LoadReportToExport, which builds and runs a second, word-wrapped copy that only the Excel
' handlers use. The flags reportPageCount and exportIsSummary tie that copy to the
' RemovePageHeader page handler and to the Excel export.
Option Explicit On

Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Report viewer form; OptionsForm holds the accepted options dialog and is reused on each redo, so
''' earlier selections carry over.
''' </summary>
Public Class frmRptInvNeg
    ''' <summary>
    ''' Stays Nothing until the options dialog is first accepted; RefreshForm treats Nothing as "ask
    ''' the user first".
    ''' </summary>
    Private OptionsForm As frmRptInvNegSet
    ''' <summary>
    ''' Summary report shown in Viewer1; rebuilt on each refresh while optSummary is checked.
    ''' </summary>
    Private aReport As arInvNeg
    ''' <summary>
    ''' Detail report shown in Viewer1; rebuilt on each refresh while optSummary is unchecked.
    ''' </summary>
    Private aReportDT As arInvNegDT
    ''' <summary>
    ''' Pages seen by RemovePageHeader in the current export run; reset to 0 in LoadReportToExport
    ''' before each run so page 1 counts as 1.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Set at the end of LoadReportToExport to the layout of the export copy just built, so a later
    ''' change in the dialog does not redirect Excel to the other copy.
    ''' </summary>
    Private exportIsSummary As Boolean = False
    ''' <summary>
    ''' Word-wrapped summary copy used only by the Excel export handlers.
    ''' </summary>
    Public aReportExport As arInvNeg
    ''' <summary>
    ''' Word-wrapped detail copy used only by the Excel export handlers.
    ''' </summary>
    Public aReportDTExport As arInvNegDT
    ''' <summary>
    ''' Typed list over CollectionBase holding clInvDetailItem entries.
    ''' </summary>
    Friend Class clInvDetail
        Inherits CollectionBase

        ''' <summary>
        ''' Appends to the inner list; duplicates are kept and no check is made.
        ''' </summary>
        Sub Add(ByVal Entry As clInvDetailItem)
            InnerList.Add(Entry)
        End Sub

        ''' <summary>
        ''' Casts the stored entry back to clInvDetailItem; an index outside the list raises the
        ''' usual out-of-range exception from InnerList.
        ''' </summary>
        Default ReadOnly Property Entry(ByVal Index As Integer) As clInvDetailItem
            Get
                Return (CType(InnerList.Item(Index), clInvDetailItem))
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Plain holder for one part's number, description, open quantity and open value.
    ''' </summary>
    Friend Class clInvDetailItem

        Public PartNumber As String
        Public Description As String
        Public OpenQty As Decimal
        Public OpenValue As Decimal

    End Class

    ''' <summary>
    ''' Drops both report references, disposes the viewer and forces a collection; any error here is
    ''' swallowed so closing always goes ahead.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            'clean up of object 
            If Not (aReport Is Nothing) Then aReport = Nothing
            If Not (aReportDT Is Nothing) Then aReportDT = Nothing

            ' Viewer1 is disposed here, so nothing after this handler may use it.
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores MainForm if it is minimised and brings it to the front, leaving this report open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the options dialog and, on OK, rebuilds the report; RefreshForm also calls this
    ''' handler when no options exist or when a run fails.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim newOptions As frmRptInvNegSet

        ' A dialog is created only on the first run; later runs reopen the same instance so its
        ' selections persist.
        If OptionsForm Is Nothing Then
            newOptions = New frmRptInvNegSet
        Else
            newOptions = OptionsForm
        End If
        ' Cancel closes the form when no options were ever accepted or the viewer shows no pages;
        ' otherwise the current report stays as it was.
        If newOptions.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            Else
                Exit Sub
            End If
        Else
            ' Before rebuilding, the old report objects are released so the previous document is
            ' not kept alive alongside the new one.
            Try
                'clean up of object 
                If Not (aReport Is Nothing) Then aReport = Nothing
                If Not (aReportDT Is Nothing) Then aReportDT = Nothing

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            ' OptionsForm must be set before RefreshForm, which exits back to this dialog while it
            ' is Nothing.
            OptionsForm = newOptions
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Tints the viewer's built-in tool strips, ignoring any failure, and then builds the first
    ''' report.
    ''' </summary>
    Private Sub frmRptInvNeg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only direct child controls of Viewer1 are checked, so nested tool strips keep their
            ' colour.
            For Each ctl As Control In Viewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    CType(ctl, ToolStrip).BackColor = Color.FromArgb(CType(207, Byte), CType(219, Byte), CType(224, Byte))
                End If
            Next
        Catch : End Try
        ' On first load OptionsForm is Nothing, so this opens the options dialog rather than
        ' querying.
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Centres the form once after the designer has created its controls.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' Runs the query chosen in OptionsForm, fills the matching typed dataset, loads it into
    ''' Viewer1 and builds the Excel copy. Any failure, including an empty result, is shown in the
    ''' error dialog and the options dialog is reopened. The connection is closed in Finally whether
    ''' or not the run succeeded.
    ''' </summary>
    Sub RefreshForm()
        ' With no options yet, the dialog is shown; on OK the redo handler calls this method
        ' again, so this call does not go on to query.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' cn is shared, so it is opened only when not already open and is closed again in
            ' Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Summary mode: one row per part (and grouping value) with summed quantity in, value
            ' in and COGS.
            If OptionsForm.optSummary.Checked Then

                aReport = New arInvNeg
                Dim aDataSet As New dsInvNeg
                Dim aCmd As New System.Data.SqlClient.SqlCommand

                ' PL_ReportTimeout is in seconds, as SqlCommand.CommandTimeout expects.
                aCmd.CommandTimeout() = PL_ReportTimeout
                aCmd.Connection = cn
                Dim sql As String = String.Empty

                With OptionsForm
                    ' Exactly one branch is taken: account set, asset account, category, or (the
                    ' Else) individual part numbers. Each branch filters on the items selected in
                    ' lvwItems.
                    If .optAcctSets.Checked Then
                        ' The shared WHERE clause keeps lines whose intModule is not 2, 7 or 8,
                        ' whose COGS is non-zero and whose service flag is 0, within the dialog's
                        ' dates. BETWEEN includes both end dates. ISNULL turns an empty sum into
                        ' 0. The query ends in AND so that the next line's IN test completes it.
                        sql = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                                "ISNULL(SUM(tblInvTrackingDT.decQtyIn),0),ISNULL(SUM(tblInvTrackingDT.decValueIn),0), " & _
                                                "ISNULL(SUM(tblInvTrackingDT.decCOGS),0), tblInv.strAcctSet AS OrderbyCol " & _
                                                "FROM tblInvTracking " & _
                                                "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                                "INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber AND tblInvTrackingDT.strLocName = tblInv.strLocName " & _
                                                "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND (tblInvTracking.intModule <> 8) " & _
                                                "AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) " & _
                                                "AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"
                        ' The selected values arrive as one comma-joined parameter and are split
                        ' on the server by fnSplitStringAsTable, so the list is never spliced into
                        ' the SQL text.
                        sql &= " (tblInv.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"

                        'Options
                        Dim paramList As New List(Of String)
                        ' Uses each selected item's Text; for example, selecting "A" and "B" gives
                        ' "A,B" as the parameter value.
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            paramList.Add(itm.Text)
                        Next
                        ' The parameter name must match the one written into the IN clause of this
                        ' branch's SQL.
                        aCmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", paramList.ToArray))
                        ' When neither active nor inactive is chosen, no bitInactive filter is
                        ' added, so both kinds are included.
                        If OptionsForm.optActiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 0 "
                        ElseIf OptionsForm.optInactiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 1 "
                        End If
                        ' Grouping by part and account set gives one row per pair; a part found
                        ' under two account sets yields two rows.
                        sql &= " GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strAcctSet"
                        ' PL_InvSortDescription puts description ahead of part number within each
                        ' group; the group column always sorts first.
                        If PL_InvSortDescription = False Then
                            sql &= " ORDER BY OrderbyCol,tblInvTrackingDT.strPartNumber"
                        Else
                            sql &= " ORDER BY OrderbyCol,INVDESC, tblInvTrackingDT.strPartNumber"
                        End If
                    ' Asset mode groups by the asset GL account of each item's account set,
                    ' reached through tblAccountSets.intGLAsset.
                    ElseIf .optAssets.Checked Then
                        ' OrderbyCol is the GL number and account description joined by a space.
                        ' For example, number 1200 with description "Stock" gives "1200 Stock".
                        ' The IN filter below compares against the number only.
                        sql = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                                 "ISNULL(SUM(tblInvTrackingDT.decQtyIn),0),ISNULL(SUM(tblInvTrackingDT.decValueIn),0), " & _
                                                 "ISNULL(SUM(tblInvTrackingDT.decCOGS),0), (CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc) AS OrderbyCol " & _
                                                 "FROM tblInvTracking " & _
                                                 "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                                 "INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber AND tblInvTrackingDT.strLocName = tblInv.strLocName " & _
                                                 "INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet " & _
                                                 "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " & _
                                                 "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND (tblInvTracking.intModule <> 8) " & _
                                                 "AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) " & _
                                                 "AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"
                        ' Selected items are matched against intGLNumber, so their Text must be
                        ' the bare account number.
                        sql &= " (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"

                        'Options
                        Dim paramList As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            paramList.Add(itm.Text)
                        Next
                        aCmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", paramList.ToArray))
                        If OptionsForm.optActiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 0 "
                        ElseIf OptionsForm.optInactiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 1 "
                        End If
                        ' The GROUP BY repeats the full OrderbyCol expression because SQL Server
                        ' does not allow the column alias there.
                        sql &= " GROUP BY tblInvTrackingDT.strPartNumber, (CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc)"
                        If PL_InvSortDescription = False Then
                            sql &= " ORDER BY OrderbyCol, tblInvTrackingDT.strPartNumber"
                        Else
                            sql &= " ORDER BY OrderbyCol,  INVDESC, tblInvTrackingDT.strPartNumber"
                        End If
                    ' Category mode joins tblInv on part number alone, unlike the two modes above,
                    ' which also match on location through fnTblInvForLocJoin.
                    ElseIf .optCategory.Checked Then
                        ' As with the other modes, column order here fixes the positions read into
                        ' tblInvCorrections below.
                        sql = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                               "ISNULL(SUM(tblInvTrackingDT.decQtyIn),0),ISNULL(SUM(tblInvTrackingDT.decValueIn),0), " & _
                                               "ISNULL(SUM(tblInvTrackingDT.decCOGS),0), tblInv.strCategory AS OrderbyCol " & _
                                               "FROM tblInvTracking " & _
                                               "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                               "INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber " & _
                                               "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND (tblInvTracking.intModule <> 8) " & _
                                               "AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) " & _
                                               "AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"
                        sql &= " (tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"

                        'Options
                        Dim paramList As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            paramList.Add(itm.Text)
                        Next
                        aCmd.Parameters.AddWithValue("@SQCategory", String.Join(",", paramList.ToArray))
                        If OptionsForm.optActiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 0 "
                        ElseIf OptionsForm.optInactiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 1 "
                        End If
                        sql &= " GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strCategory"
                        If PL_InvSortDescription = False Then
                            sql &= " ORDER BY OrderbyCol,tblInvTrackingDT.strPartNumber"
                        Else
                            sql &= " ORDER BY OrderbyCol,INVDESC, tblInvTrackingDT.strPartNumber"
                        End If
                    Else
                        ' Part mode has no join to tblInv apart from the description subquery and
                        ' an empty OrderbyCol, so all rows fall into one group.
                        sql = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                               "ISNULL(SUM(tblInvTrackingDT.decQtyIn),0),ISNULL(SUM(tblInvTrackingDT.decValueIn),0), " & _
                                               "ISNULL(SUM(tblInvTrackingDT.decCOGS),0), '' AS OrderbyCol " & _
                                               "FROM tblInvTracking " & _
                                               "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                               "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND (tblInvTracking.intModule <> 8) " & _
                                               "AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) " & _
                                               "AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"
                        ' Selected items are part numbers matched directly against the tracking
                        ' detail lines.
                        sql &= " (tblInvTrackingDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"

                        'Options
                        Dim paramList As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            paramList.Add(itm.Text)
                        Next
                        aCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", paramList.ToArray))
                        ' Part mode has no active/inactive filter, because tblInv is not joined
                        ' here.
                        sql &= " GROUP BY tblInvTrackingDT.strPartNumber"
                        If PL_InvSortDescription = False Then
                            sql &= " ORDER BY OrderbyCol,tblInvTrackingDT.strPartNumber"
                        Else
                            sql &= " ORDER BY OrderbyCol,INVDESC, tblInvTrackingDT.strPartNumber"
                        End If
                    End If
                End With

                ' Parameters may be added after the text is set; SqlCommand binds them by name
                ' when the command runs.
                aCmd.CommandText = sql

                'Parameters
                With OptionsForm
                    ' Both dates are passed with their time part as the pickers hold it, and
                    ' BETWEEN compares with that time.
                    aCmd.Parameters.AddWithValue("@SQStart", .dtpStart.Value)
                    aCmd.Parameters.AddWithValue("@SQEnd", .dtpFinish.Value)
                End With

                ' Columns are read by position into the typed table, so the SELECT order above
                ' must match the dataset's column order.
                Using aDr As SqlDataReader = aCmd.ExecuteReader()
                    With aDataSet
                        Dim aRow As DataRow

                        While aDr.Read
                            aRow = .tblInvCorrections.Rows.Add()
                            ' CStr and CDec raise an exception on a database NULL, for example a
                            ' description with no matching tblInv row; the Catch below reports it.
                            aRow.Item(0) = CStr(aDr(0))
                            aRow.Item(1) = CStr(aDr(1))
                            aRow.Item(2) = CDec(aDr(2))
                            aRow.Item(3) = CDec(aDr(3))
                            aRow.Item(4) = CDec(aDr(4))
                            aRow.Item(5) = CStr(aDr(5))
                        End While
                        aDr.Close()
                    End With
                End Using

                ' An empty result is raised as NoDataFoundException, so the user sees a message
                ' and the options dialog reopens instead of a blank report.
                If aDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The export copy is built from the same dataset before it is merged into the
                ' viewer's report.
                LoadReportToExport(aDataSet)
                ' Merging into the report's own dataset instance gives the viewer report its data.
                aReport.DsInvNeg1.Merge(aDataSet)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = PL_ReportFooter
                aReport.StartDate.Value = OptionsForm.dtpStart.Value
                aReport.FinishDate.Value = OptionsForm.dtpFinish.Value

                ' The viewer receives the report object itself, so PDF and Word exports send
                ' whatever the viewer holds.
                Viewer1.LoadDocument(aReport)

            Else
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Detail mode: one row per tracking line, with journal date, source and location,
                ' and no summing.
                aReportDT = New arInvNegDT
                Dim aDataSet As New dsInvNegDT
                Dim aCmd As New System.Data.SqlClient.SqlCommand

                aCmd.CommandTimeout() = PL_ReportTimeout
                aCmd.Connection = cn
                Dim sql As String = String.Empty

                With OptionsForm
                    ' The four branches mirror the summary ones but neither group nor sort,
                    ' because ordering is added once after the With block.
                    If .optAcctSets.Checked Then
                        ' The same WHERE rules as the summary query apply, so both layouts cover
                        ' the same set of lines.
                        sql = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                "tblInvTracking.dteJournalDate, tblInvTracking.strSource, " & _
                                "tblInvTrackingDT.strLocName, " & _
                                "tblInvTrackingDT.decQtyIn, " & _
                                "tblInvTrackingDT.decValueIn, " & _
                                "tblInvTrackingDT.decCOGS, tblInv.strAcctSet AS OrderbyCol " & _
                                "FROM tblInvTracking " & _
                                "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                "INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber AND tblInvTrackingDT.strLocName = tblInv.strLocName " & _
                                "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND (tblInvTracking.intModule <> 8) " & _
                                "AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) " & _
                                "AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"
                        sql &= " (tblInv.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"

                        'Options
                        Dim paramList As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            paramList.Add(itm.Text)
                        Next
                        aCmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", paramList.ToArray))
                        If OptionsForm.optActiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 0"
                        ElseIf OptionsForm.optInactiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 1"
                        End If
                    ' The asset branch joins through tblAccountSets to tblAccounts to obtain the
                    ' asset GL account of each item.
                    ElseIf .optAssets.Checked Then
                        sql = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                "tblInvTracking.dteJournalDate, tblInvTracking.strSource, " & _
                                "tblInvTrackingDT.strLocName, " & _
                                "tblInvTrackingDT.decQtyIn, " & _
                                "tblInvTrackingDT.decValueIn, " & _
                                "tblInvTrackingDT.decCOGS, (CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc) AS OrderbyCol " & _
                                "FROM tblInvTracking " & _
                                "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                "INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInv.strPartNumber = tblInvTrackingDT.strPartNumber AND tblInvTrackingDT.strLocName = tblInv.strLocName " & _
                                "INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet " & _
                                "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " & _
                                "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND (tblInvTracking.intModule <> 8) " & _
                                "AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) " & _
                                "AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"
                        sql &= " (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"

                        'Options
                        Dim paramList As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            paramList.Add(itm.Text)
                        Next
                        aCmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", paramList.ToArray))
                        If OptionsForm.optActiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 0 "
                        ElseIf OptionsForm.optInactiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 1 "
                        End If
                    ' As in summary mode, category matching ignores location.
                    ElseIf .optCategory.Checked Then
                        sql = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                "tblInvTracking.dteJournalDate, tblInvTracking.strSource, " & _
                                "tblInvTrackingDT.strLocName, " & _
                                "tblInvTrackingDT.decQtyIn, " & _
                                "tblInvTrackingDT.decValueIn, " & _
                                "tblInvTrackingDT.decCOGS, tblInv.strCategory AS OrderbyCol " & _
                                "FROM tblInvTracking " & _
                                "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                "INNER JOIN tblInv ON tblInv.strPartNumber = tblInvTrackingDT.strPartNumber " & _
                                "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND (tblInvTracking.intModule <> 8) " & _
                                "AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) " & _
                                "AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"
                        sql &= " (tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"

                        'Options
                        Dim paramList As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            paramList.Add(itm.Text)
                        Next
                        aCmd.Parameters.AddWithValue("@SQCategory", String.Join(",", paramList.ToArray))
                        If OptionsForm.optActiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 0 "
                        ElseIf OptionsForm.optInactiveItems.Checked = True Then
                            sql &= " AND tblInv.bitInactive = 1 "
                        End If
                    Else
                        ' Part-number detail, with an empty OrderbyCol, so the lines sort by part,
                        ' date and source alone.
                        sql = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                "tblInvTracking.dteJournalDate, tblInvTracking.strSource, " & _
                                "tblInvTrackingDT.strLocName, " & _
                                "tblInvTrackingDT.decQtyIn, " & _
                                "tblInvTrackingDT.decValueIn, " & _
                                "tblInvTrackingDT.decCOGS, '' AS OrderbyCol " & _
                                "FROM tblInvTracking " & _
                                "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND (tblInvTracking.intModule <> 8) " & _
                                "AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) " & _
                                "AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"
                        sql &= " (tblInvTrackingDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"

                        'Options
                        Dim paramList As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            paramList.Add(itm.Text)
                        Next
                        aCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", paramList.ToArray))
                    End If
                End With

                ' Detail rows always sort by group, part, journal date and source;
                ' PL_InvSortDescription is not applied in this layout.
                sql &= " ORDER BY OrderbyCol,tblInvTrackingDT.strPartNumber, tblInvTracking.dteJournalDate, tblInvTracking.strSource"

                aCmd.CommandText = sql

                'Parameters
                With OptionsForm
                    aCmd.Parameters.AddWithValue("@SQStart", .dtpStart.Value)
                    aCmd.Parameters.AddWithValue("@SQEnd", .dtpFinish.Value)

                End With

                ' Nine columns are copied by position; column 2 is the journal date and column 8
                ' is OrderbyCol.
                Using aDr As SqlDataReader = aCmd.ExecuteReader()
                    With aDataSet
                        Dim aRow As DataRow

                        While aDr.Read
                            aRow = .tblInvCorrections.Rows.Add()
                            aRow.Item(0) = CStr(aDr(0))
                            aRow.Item(1) = CStr(aDr(1))
                            aRow.Item(2) = CDate(aDr(2))
                            aRow.Item(3) = CStr(aDr(3))
                            aRow.Item(4) = CStr(aDr(4))
                            aRow.Item(5) = CDec(aDr(5))
                            aRow.Item(6) = CDec(aDr(6))
                            aRow.Item(7) = CDec(aDr(7))
                            aRow.Item(8) = CStr(aDr(8))
                        End While
                        aDr.Close()
                    End With
                End Using

                ' Same empty-result rule as the summary path.
                If aDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' Builds the detail export copy, because optSummary is unchecked in this branch.
                LoadReportToExport(aDataSet)
                aReportDT.DsInvNegDT1.Merge(aDataSet)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.ReportFooter.Value = PL_ReportFooter
                aReportDT.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDT.FinishDate.Value = OptionsForm.dtpFinish.Value

                Viewer1.LoadDocument(aReportDT)
            End If

        Catch ex As Exception
            ' Shows the exception text, including the NoDataFoundException message, before
            ' offering the options again.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Reopening the dialog lets the user change the options; cancelling it closes the form
            ' if the viewer has no pages.
            btnRedo.PerformClick()
        Finally
            Try
                ' Closing is skipped when cn is already closed, and any close error is ignored so
                ' it cannot hide the original outcome.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same call as the PDF export handler except that the third argument is True.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same as the Excel export handler except that the third argument is True.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim reportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' Excel uses the word-wrapped export copy built in RefreshForm, while PDF and Word send
        ' the viewer's document. exportIsSummary records the layout of the copy last built.
        If exportIsSummary Then
            arSectionExportToExcel(reportTitle, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            arSectionExportToExcel(reportTitle, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Sends the viewer's document to the Word routine with the third argument True.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Exports Viewer1's current document as PDF, titled with the company name and the form
    ''' caption.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Chooses the export copy by exportIsSummary, so it matches the layout built on the last
    ''' successful refresh.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim reportTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)

        If exportIsSummary Then
            arSectionExportToExcel(reportTitle, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            arSectionExportToExcel(reportTitle, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Exports the viewer's document as Word with the third argument False.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text),
            Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Builds a second report from the same dataset, sets every TextBox and Label to word wrap, and
    ''' runs it at once so its Document has pages.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Must be reset before Run so that RemovePageHeader counts this run's pages from 1.
        reportPageCount = 0
        ' Which copy is built follows optSummary. The Excel handlers read exportIsSummary, set
        ' after the copy is built, to choose between aReportExport and aReportDTExport.
        If Me.OptionsForm.optSummary.Checked Then
            aReportExport = New arInvNeg
            aReportExport.DsInvNeg1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.ReportFooter.Value = PL_ReportFooter
            aReportExport.StartDate.Value = Me.OptionsForm.dtpStart.Value
            aReportExport.FinishDate.Value = Me.OptionsForm.dtpFinish.Value

            Dim aTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim aLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
            ' Walks every control in every section; only those whose runtime type name is exactly
            ' "TextBox" or "Label" are changed.
            For i As Integer = 0 To aReportExport.Sections.Count - 1
                For c As Integer = 0 To aReportExport.Sections.Item(i).Controls.Count - 1
                    If aReportExport.Sections.Item(i).Controls(c).GetType().Name = "TextBox" Then CType(aReportExport.Sections.Item(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    If aReportExport.Sections.Item(i).Controls(c).GetType().Name = "Label" Then CType(aReportExport.Sections.Item(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                Next
            Next

            ' The handler is attached to this new copy only, so the viewer's report keeps all its
            ' headers.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            ' Run renders the pages here, firing PageStart once per page into RemovePageHeader.
            aReportExport.Run()
        Else
            aReportDTExport = New arInvNegDT
            aReportDTExport.DsInvNegDT1.Merge(dataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.ReportFooter.Value = PL_ReportFooter
            aReportDTExport.StartDate.Value = Me.OptionsForm.dtpStart.Value
            aReportDTExport.FinishDate.Value = Me.OptionsForm.dtpFinish.Value

            Dim aTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim aLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
            For i As Integer = 0 To aReportDTExport.Sections.Count - 1
                For c As Integer = 0 To aReportDTExport.Sections.Item(i).Controls.Count - 1
                    If aReportDTExport.Sections.Item(i).Controls(c).GetType().Name = "TextBox" Then CType(aReportDTExport.Sections.Item(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    If aReportDTExport.Sections.Item(i).Controls(c).GetType().Name = "Label" Then CType(aReportDTExport.Sections.Item(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                Next
            Next

            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        End If
        ' Set after the copy is built, so if building or running throws, the flag still describes
        ' the previous copy.
        exportIsSummary = Me.OptionsForm.optSummary.Checked

    End Sub

    ''' <summary>
    ''' PageStart handler for the export copy. It hides Section5 and the ReportInfo1 control on
    ''' every page and hides Section2 from the second page on. It reads optSummary again to pick the
    ''' report type, so that option must not change between building and running the copy.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Counts the page about to render; for example, the first page makes it 1 and Section2
        ' stays visible.
        reportPageCount += 1
        If Me.OptionsForm.optSummary.Checked Then
            ' On page 2 the count becomes 2, so Section2 is hidden there and on every later page.
            If reportPageCount > 1 Then
                TryCast(sender, arInvNeg).Sections("Section2").Visible = False
            End If
            ' Section5 is hidden on every page, including the first.
            TryCast(sender, arInvNeg).Sections("Section5").Visible = False
            ' ReportInfo1 inside Section2 is hidden even on page 1, where Section2 itself stays
            ' visible.
            TryCast(sender, arInvNeg).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arInvNegDT).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvNegDT).Sections("Section5").Visible = False
            TryCast(sender, arInvNegDT).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub

End Class
End Namespace
