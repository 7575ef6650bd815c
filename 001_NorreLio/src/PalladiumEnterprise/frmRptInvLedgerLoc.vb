' Runs an inventory ledger report for one location and shows it in Viewer1, either as a per-part
' summary or as a detailed ledger of each part's transactions. The options dialog kept in
' OptionsForm supplies the mode, date range, location, grouping and selected items. RefreshForm
' reads those settings, builds SQL for the connection cn, fills a typed DataSet and loads the
' matching report. While OptionsForm is still Nothing, RefreshForm first opens the dialog through
' btnRedo, which stores it and calls RefreshForm again. Each successful run also builds a separate
' Excel copy through LoadReportToExport, whose PageStart handler RemovePageHeader hides header
' sections, and lastLoadedSummary tells the Excel menu items which copy to send.
Imports System.ComponentModel
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvLedgerLoc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Options dialog kept between runs, so a later Redo reopens it with the previous choices still
    ''' filled in. It stays Nothing until the user first confirms the dialog with OK, and
    ''' RefreshForm uses that Nothing as its cue to open the dialog.
    ''' </summary>
    Private OptionsForm As frmRptInvLedgerLocSet
    ''' <summary>
    ''' Summary report shown in Viewer1. It is replaced on each summary run and released on Redo and
    ''' when the form closes.
    ''' </summary>
    Private aReport As arInvLedgerLocSum
    ''' <summary>
    ''' Detail ledger report shown in Viewer1, created and released the same way as aReport.
    ''' </summary>
    Private aReportDT As arInvLedgerLoc
    ''' <summary>
    ''' Number of pages started so far by the export copy being run. LoadReportToExport sets it to 0
    ''' and RemovePageHeader adds one per page, so the first page can be told apart from later ones.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Copy of the summary report built only for Excel output, with wrapping turned off and header
    ''' sections hidden. The Excel items read it only when lastLoadedSummary is True.
    ''' </summary>
    Public aReportExport As arInvLedgerLocSum
    ''' <summary>
    ''' Copy of the detail report built only for Excel output, prepared the same way as
    ''' aReportExport and read when lastLoadedSummary is False.
    ''' </summary>
    Public aReportDTExport As arInvLedgerLoc
    ''' <summary>
    ''' True when the report last loaded into the viewer is the summary.
    ''' </summary>
    Private lastLoadedSummary As Boolean = False

    ''' <summary>
    ''' Drops both viewer report references, disposes the viewer and forces a garbage collection so
    ''' the report documents' memory can be reclaimed. Any exception in this clean-up is swallowed,
    ''' so an error here does not stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            If aReportDT IsNot Nothing Then
                aReportDT = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main window back into view, restoring it first when it is minimized. This report
    ''' form stays open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the options dialog, reusing the stored instance so earlier choices stay filled in. OK
    ''' discards the current reports and runs RefreshForm again. Cancel closes this form only when
    ''' no options were ever confirmed or the viewer holds no pages, so cancelling a rerun keeps the
    ''' current report on screen.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim OForm As frmRptInvLedgerLocSet
        If OptionsForm Is Nothing Then
            OForm = New frmRptInvLedgerLocSet
        Else
            OForm = OptionsForm
        End If
        If OForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If
                If aReportDT IsNot Nothing Then
                    aReportDT = Nothing
                End If
                ' The old reports are released before the new run so their documents can be
                ' collected before the next query fills new ones.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' This is stored before RefreshForm runs because RefreshForm reads every setting from
            ' OptionsForm and would otherwise open the dialog again.
            OptionsForm = OForm
            RefreshForm()
        Else
            ' On the first showing, Cancel leaves OptionsForm as Nothing, so the form closes
            ' instead of staying open with an empty viewer.
            If (OptionsForm Is Nothing) Or (Viewer1.Document.Pages.Count = 0) Then
                Me.Close()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tints the viewer's toolbars and then starts the first run. OptionsForm is still Nothing at
    ''' this point, so RefreshForm opens the options dialog before any query runs.
    ''' </summary>
    Private Sub frmRptInvLedgerLoc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Toolbars are found by type among the viewer's child controls. Any error is ignored
            ' so that colouring never blocks the first run.
            For Each ctrl As Control In Viewer1.Controls
                If TypeOf ctrl Is ToolStrip Then
                    ctrl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch ex As Exception
        End Try
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds and shows the report chosen in OptionsForm. The summary branch runs one grouped
    ''' query. The detail branch runs one query for opening balances and then one query per part for
    ''' its transactions in the period. Any exception, including NoDataFoundException for an empty
    ''' result, is shown through ErrorDialog, after which the options dialog opens again. Finally
    ''' closes the connection.
    ''' </summary>
    Public Sub RefreshForm()
        ' On the first call from Load there are no options yet, so this opens the dialog instead.
        ' On OK, btnRedo stores the dialog and calls RefreshForm again, and this outer call simply
        ' returns.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            ' cn is opened only when it is not already open, and Finally closes it again, so each
            ' run leaves it closed.
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
            If OptionsForm.optSummary.Checked = True Then
                aReport = New arInvLedgerLocSum
                Dim ds As New dsInvLedgerSum
                ' Each run gets a fresh command and DataSet, so no parameters or rows carry over
                ' from a previous run.
                Dim oCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
                oCmd.CommandTimeout = PL_ReportTimeout
                oCmd.Connection = cn
                Dim sSQL As String = ""
                With OptionsForm
                    ' Every summary variant returns nine columns in the same order: part number,
                    ' description, opening quantity, quantity in, quantity out, opening value,
                    ' value in, value out and OrderByCol. The read loop below depends on these
                    ' positions. Opening figures add tblInvExt opening amounts to tracking rows
                    ' from fnGetInvTrackingPreValueAsTable(@SQStart). The in and out figures use
                    ' fnGetInvTrackingAsTable(@SQStart,@SQFinish). Every subquery is tied to the
                    ' same part and location as the outer row.
                    If .optAcctSets.Checked = True Then
                        sSQL &= "SELECT MasterTable.strPartNumber " &
                                ",MasterTable.strDesc AS DESCR " &
                                ",SUM(tblInvExt.decOpenQty) +" &
                                "( SELECT ISNULL(SUM(tblInvTrackingDT.decQty), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName)" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decQtyIn), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decQtyOut), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,SUM(tblInvExt.decOpenValue) +" &
                                " ( SELECT ISNULL(SUM(tblInvTrackingDT.decValue), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decValueIn), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decValueOut), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,tblInvExt.strAcctSet AS OrderByCol" &
                                " FROM tblInvExt AS tblInvExt" &
                                " INNER JOIN tblInv AS MasterTable ON tblInvExt.strPartNumber = MasterTable.strPartNumber" &
                                " WHERE MasterTable.intType = 1" &
                                " AND tblInvExt.strLocName = @SQLocation" &
                                " AND"
                        ' The selected list items are sent as one comma-joined parameter and split
                        ' on the server by fnSplitStringAsTable, so the IN list needs no parameter
                        ' per item. For example, selecting items A1 and B2 sends A1,B2.
                        sSQL &= " (tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"
                        Dim cList As New List(Of String)
                        For Each lvItem As ListViewItem In .lvwItems.SelectedItems
                            cList.Add(lvItem.Text)
                        Next
                        oCmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", cList.ToArray()))
                        ' The active option adds bitInactive = 0 and the inactive option adds
                        ' bitInactive = 1. If neither is checked, no activity filter is added and
                        ' both kinds of part appear.
                        If .optActiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 0 "
                        ElseIf .optInactiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 1 "
                        End If
                    ' Asset grouping reaches the GL account through the account set's intGLAsset.
                    ' OrderByCol becomes the GL number, a space and the account description; for
                    ' example, GL number 1200 with description Stock gives 1200 Stock.
                    ElseIf .optAssets.Checked = True Then
                        sSQL &= "SELECT MasterTable.strPartNumber " &
                                ",MasterTable.strDesc AS DESCR " &
                                ",SUM(tblInvExt.decOpenQty) +" &
                                "( SELECT ISNULL(SUM(tblInvTrackingDT.decQty), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName)" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decQtyIn), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decQtyOut), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,SUM(tblInvExt.decOpenValue) +" &
                                " ( SELECT ISNULL(SUM(tblInvTrackingDT.decValue), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decValueIn), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decValueOut), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,(CAST(tblAccounts.intGLNumber AS VARCHAR(20)) + ' ' + tblAccounts.strDesc) AS OrderByCol" &
                                " FROM tblInvExt" &
                                " INNER JOIN tblInv AS MasterTable ON tblInvExt.strPartNumber = MasterTable.strPartNumber" &
                                " INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet" &
                                " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber" &
                                " WHERE MasterTable.intType = 1" &
                                " AND tblInvExt.strLocName = @SQLocation" &
                                " AND"
                        ' In this mode the selected items are GL numbers and are compared with
                        ' tblAccounts.intGLNumber.
                        sSQL &= " (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"
                        Dim cList As New List(Of String)
                        For Each lvItem As ListViewItem In .lvwItems.SelectedItems
                            cList.Add(lvItem.Text)
                        Next
                        oCmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", cList.ToArray()))
                        If .optActiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 0 "
                        ElseIf .optInactiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 1 "
                        End If
                    ' Category grouping filters on, and sorts by, MasterTable.strCategory. The
                    ' WHERE test on MasterTable.intType discards rows with no tblInv match, so
                    ' this LEFT JOIN returns the same rows an inner join would.
                    ElseIf .optCategory.Checked = True Then
                        sSQL &= "SELECT MasterTable.strPartNumber " &
                                ",MasterTable.strDesc AS DESCR " &
                                ",SUM(tblInvExt.decOpenQty) +" &
                                "( SELECT ISNULL(SUM(tblInvTrackingDT.decQty), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName)" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decQtyIn), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decQtyOut), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,SUM(tblInvExt.decOpenValue) +" &
                                " ( SELECT ISNULL(SUM(tblInvTrackingDT.decValue), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decValueIn), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decValueOut), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,MasterTable.strCategory AS OrderByCol" &
                                " FROM tblInvExt" &
                                " LEFT JOIN tblInv AS MasterTable ON tblInvExt.strPartNumber = MasterTable.strPartNumber" &
                                " WHERE MasterTable.intType = 1" &
                                " AND tblInvExt.strLocName = @SQLocation" &
                                " AND"
                        sSQL &= " (MasterTable.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"
                        Dim cList As New List(Of String)
                        For Each lvItem As ListViewItem In .lvwItems.SelectedItems
                            cList.Add(lvItem.Text)
                        Next
                        oCmd.Parameters.AddWithValue("@SQCategory", String.Join(",", cList.ToArray()))
                        If .optActiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive =   0 "
                        ElseIf .optInactiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 1 "
                        End If
                    Else
                        ' Default mode filters by the selected part numbers and returns an empty
                        ' OrderByCol. Ordering therefore falls to the part number, or to the
                        ' description when sorting by description.
                        sSQL &= "SELECT MasterTable.strPartNumber " &
                                ",MasterTable.strDesc AS DESCR " &
                                ",SUM(tblInvExt.decOpenQty) +" &
                                "( SELECT ISNULL(SUM(tblInvTrackingDT.decQty), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName)" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decQtyIn), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decQtyOut), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,SUM(tblInvExt.decOpenValue) +" &
                                " ( SELECT ISNULL(SUM(tblInvTrackingDT.decValue), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decValueIn), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,( SELECT ISNULL(SUM(tblInvTrackingDT.decValueOut), 0) FROM tblInvTrackingDT" &
                                " INNER JOIN dbo.fnGetInvTrackingAsTable(@SQStart,@SQFinish) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID" &
                                " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber" &
                                " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName" &
                                " )" &
                                " ,'' AS OrderByCol" &
                                " FROM tblInvExt" &
                                " LEFT JOIN tblInv AS MasterTable ON tblInvExt.strPartNumber = MasterTable.strPartNumber" &
                                " WHERE MasterTable.intType = 1" &
                                " AND tblInvExt.strLocName = @SQLocation" &
                                " AND"
                        sSQL &= " (MasterTable.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                        Dim cList As New List(Of String)
                        For Each lvItem As ListViewItem In .lvwItems.SelectedItems
                            cList.Add(lvItem.Text)
                        Next
                        oCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", cList.ToArray()))
                    End If
                    ' GROUP BY must list every non-aggregated column that the SELECT reads. That
                    ' includes tblInvExt.strLocName, used inside the correlated subqueries, and
                    ' the columns behind OrderByCol. Each mode therefore needs a list that matches
                    ' its own SELECT, and a change to one must be made to the other.
                    If .optAcctSets.Checked = True Then
                        sSQL &= " GROUP BY MasterTable.strPartNumber,"
                        sSQL &= " MasterTable.strDesc,"
                        sSQL &= " tblInvExt.strAcctSet, tblInvExt.strLocName "
                    ElseIf .optAssets.Checked = True Then
                        sSQL &= " GROUP BY MasterTable.strPartNumber,"
                        sSQL &= " MasterTable.strDesc,"
                        sSQL &= " tblAccounts.strDesc, tblInvExt.strLocName,tblAccounts.intGLNumber "
                    ElseIf .optCategory.Checked = True Then
                        sSQL &= " GROUP BY MasterTable.strPartNumber,"
                        sSQL &= " MasterTable.strDesc,"
                        sSQL &= " MasterTable.strCategory, tblInvExt.strLocName "
                    Else
                        sSQL &= " GROUP BY MasterTable.strPartNumber,"
                        sSQL &= " MasterTable.strDesc, tblInvExt.strLocName "
                    End If
                End With
                ' With PL_InvSortDescription set, parts within each group sort by description
                ' before part number. OrderByCol leads in both forms, so the rows of one group
                ' stay together.
                If PL_InvSortDescription = False Then
                    sSQL &= " ORDER BY OrderByCol,MasterTable.strPartNumber"
                Else
                    sSQL &= " ORDER BY OrderByCol,DESCR, MasterTable.strPartNumber"
                End If

                oCmd.CommandText = sSQL
                ' The shared parameters are added after the mode-specific ones. SqlClient matches
                ' parameters by name, so the order in which they are added does not matter.
                oCmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                oCmd.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                oCmd.Parameters.AddWithValue("@SQLocation", OptionsForm.cboLocation.Text)
                Using Reader1 As SqlDataReader = oCmd.ExecuteReader()
                    Dim mTransactions As Decimal
                    With Reader1
                        Do While .Read()
                            mTransactions = 0
                            'If the transaction, value or revenue columns have a value then include the line item in Summary report
                            For xCount As Integer = 2 To 7
                                ' Reader columns 2 to 7 are the six numeric figures; columns 0, 1
                                ' and 8 are text and are left out of this total.
                                mTransactions += CDec(.Item(xCount))
                            Next
                            ' A part is listed only when its six figures add up to a non-zero
                            ' total. A part with nothing opening and no movement adds to 0 and is
                            ' left out.
                            If mTransactions <> 0 Then
                                Dim newRow As DataRow = ds.tblInvLedger.Rows.Add()
                                newRow(0) = CStr(Reader1.Item(0))
                                newRow(1) = CStr(Reader1.Item(1))
                                newRow(2) = CDec(Reader1.Item(2))
                                newRow(3) = CDec(Reader1.Item(3))
                                newRow(4) = CDec(Reader1.Item(4))
                                ' Closing quantity is opening plus in minus out; for example, 10 +
                                ' 5 - 3 = 12.
                                newRow(5) = CDec(Reader1.Item(2)) + CDec(Reader1.Item(3)) - CDec(Reader1.Item(4))
                                newRow(6) = CDec(Reader1.Item(5))
                                newRow(7) = CDec(Reader1.Item(6))
                                newRow(8) = CDec(Reader1.Item(7))
                                ' Closing value is found the same way; for example, 100.00 + 50.00
                                ' - 30.00 = 120.00.
                                newRow(9) = CDec(Reader1.Item(5)) + CDec(Reader1.Item(6)) - CDec(Reader1.Item(7))
                                ' Column 10 holds the grouping text from OrderByCol.
                                newRow(10) = CStr(Reader1.Item(8))
                            End If
                        Loop
                        .Close()
                    End With
                End Using
                ' Throwing here sends control to the Catch block, which shows the message and
                ' reopens the options dialog instead of loading an empty report.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                'Export
                LoadReportToExport(ds)
                ' LoadReportToExport above has already built the Excel copy from this same ds. The
                ' viewer report gets its own merge, so the two documents are laid out separately.
                aReport.DsInvLedgerSum1.Merge(ds)
                aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = PL_ReportFooter
                ' Dates are turned into text with CStr, so their format follows the current
                ' culture's settings.
                aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReport.Location.Value = OptionsForm.cboLocation.Text
                ' Only this report is shown in the viewer. The export copy is never loaded here.
                Viewer1.LoadDocument(aReport)
                ' This tells the Excel export items to use aReportExport.
                lastLoadedSummary = True
            Else
                If (cn.State <> ConnectionState.Open) Then
                    cn.Open()
                End If
                ' In detail mode, the ledger lists each part's opening balance row followed by one
                ' row per grouped transaction in the period.
                aReportDT = New arInvLedgerLoc
                Dim ds As New dsInvLedger
                Dim oCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
                oCmd.CommandTimeout = PL_ReportTimeout
                oCmd.Connection = cn
                Dim sSQL As String = ""
                With OptionsForm
                    ' The detail opening query returns five columns: part number, description,
                    ' opening quantity, opening value and OrderByCol. These are read by position
                    ' into clInvDetailItem below. The modes differ only in the grouping column,
                    ' the joins and the filter, as in the summary query.
                    If .optAcctSets.Checked = True Then
                        sSQL &= "SELECT MasterTable.strPartNumber, MasterTable.strDesc AS DESCR, SUM(tblInvExt.decOpenQty) +"
                        sSQL &= " (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT"
                        sSQL &= " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID"
                        sSQL &= " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName),"
                        sSQL &= " SUM(tblInvExt.decOpenValue) +"
                        sSQL &= " (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT"
                        sSQL &= " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID"
                        sSQL &= " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName),"
                        sSQL &= " tblInvExt.strAcctSet AS OrderByCol"
                        sSQL &= " FROM tblInvExt"
                        sSQL &= " LEFT JOIN tblInv As MasterTable On tblInvExt.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " WHERE MasterTable.intType = 1"
                        sSQL &= " AND tblInvExt.strLocName = @SQLocation"
                        sSQL &= " AND"
                        sSQL &= " (tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"
                        Dim cList As New List(Of String)
                        For Each lvItem As ListViewItem In .lvwItems.SelectedItems
                            cList.Add(lvItem.Text)
                        Next
                        oCmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", cList.ToArray()))
                        If .optActiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 0 "
                        ElseIf .optInactiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 1 "
                        End If
                    ElseIf .optAssets.Checked = True Then
                        sSQL &= "SELECT MasterTable.strPartNumber, MasterTable.strDesc AS DESCR, SUM(tblInvExt.decOpenQty) +"
                        sSQL &= " (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT"
                        sSQL &= " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID"
                        sSQL &= " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName),"
                        sSQL &= " SUM(tblInvExt.decOpenValue) +"
                        sSQL &= " (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT"
                        sSQL &= " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID"
                        sSQL &= " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName),"
                        sSQL &= " (CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc) AS OrderByCol"
                        sSQL &= " FROM tblInvExt"
                        sSQL &= " LEFT JOIN tblInv As MasterTable On tblInvExt.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet"
                        sSQL &= " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber"
                        sSQL &= " WHERE MasterTable.intType = 1"
                        sSQL &= " AND tblInvExt.strLocName = @SQLocation"
                        sSQL &= " AND"
                        sSQL &= " (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"
                        Dim cList As New List(Of String)
                        For Each lvItem As ListViewItem In .lvwItems.SelectedItems
                            cList.Add(lvItem.Text)
                        Next
                        oCmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", cList.ToArray()))
                        If .optActiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 0 "
                        ElseIf .optInactiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 1 "
                        End If
                    ElseIf .optCategory.Checked = True Then
                        sSQL &= "SELECT MasterTable.strPartNumber, MasterTable.strDesc AS DESCR, SUM(tblInvExt.decOpenQty) +"
                        sSQL &= " (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT"
                        sSQL &= " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID"
                        sSQL &= " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName),"
                        sSQL &= " SUM(tblInvExt.decOpenValue) +"
                        sSQL &= " (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT"
                        sSQL &= " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID"
                        sSQL &= " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName),"
                        sSQL &= " MasterTable.strCategory AS OrderByCol"
                        sSQL &= " FROM tblInvExt"
                        sSQL &= " LEFT JOIN tblInv As MasterTable On tblInvExt.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " WHERE MasterTable.intType = 1"
                        sSQL &= " AND tblInvExt.strLocName = @SQLocation"
                        sSQL &= " AND"
                        sSQL &= " (MasterTable.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"
                        Dim cList As New List(Of String)
                        For Each lvItem As ListViewItem In .lvwItems.SelectedItems
                            cList.Add(lvItem.Text)
                        Next
                        oCmd.Parameters.AddWithValue("@SQCategory", String.Join(",", cList.ToArray()))
                        If .optActiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 0 "
                        ElseIf .optInactiveItems.Checked = True Then
                            sSQL &= " AND MasterTable.bitInactive = 1 "
                        End If
                    Else
                        sSQL &= "SELECT MasterTable.strPartNumber, MasterTable.strDesc AS DESCR, SUM(tblInvExt.decOpenQty) +"
                        sSQL &= " (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT"
                        sSQL &= " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID"
                        sSQL &= " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName),"
                        sSQL &= " SUM(tblInvExt.decOpenValue) +"
                        sSQL &= " (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT"
                        sSQL &= " INNER JOIN dbo.fnGetInvTrackingPreValueAsTable(@SQStart) AS Result1 ON tblInvTrackingDT.lngInvTrackID = Result1.lngInvTrackID"
                        sSQL &= " WHERE tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " AND tblInvTrackingDT.strLocName = tblInvExt.strLocName),"
                        sSQL &= " '' AS OrderByCol"
                        sSQL &= " FROM tblInvExt"
                        sSQL &= " LEFT JOIN tblInv As MasterTable On tblInvExt.strPartNumber = MasterTable.strPartNumber"
                        sSQL &= " WHERE MasterTable.intType = 1"
                        sSQL &= " AND tblInvExt.strLocName = @SQLocation"
                        sSQL &= " AND"
                        sSQL &= " (MasterTable.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"

                        Dim cList As New List(Of String)
                        For Each lvItem As ListViewItem In .lvwItems.SelectedItems
                            cList.Add(lvItem.Text)
                        Next
                        oCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", cList.ToArray()))
                    End If
                    If .optAcctSets.Checked = True Then
                        sSQL &= " GROUP BY MasterTable.strPartNumber,"
                        sSQL &= " MasterTable.strDesc,"
                        sSQL &= " tblInvExt.strAcctSet, tblInvExt.strLocName "
                    ElseIf .optAssets.Checked = True Then
                        sSQL &= " GROUP BY MasterTable.strPartNumber,"
                        sSQL &= " MasterTable.strDesc,"
                        sSQL &= " tblAccounts.strDesc, tblAccounts.intGLNumber, tblInvExt.strLocName "
                    ElseIf .optCategory.Checked = True Then
                        sSQL &= " GROUP BY MasterTable.strPartNumber,"
                        sSQL &= " MasterTable.strDesc,"
                        sSQL &= " MasterTable.strCategory, tblInvExt.strLocName "
                    Else
                        sSQL &= " GROUP BY MasterTable.strPartNumber,"
                        sSQL &= " MasterTable.strDesc, tblInvExt.strLocName "
                    End If
                End With
                If PL_InvSortDescription = False Then
                    sSQL &= " ORDER BY OrderByCol,MasterTable.strPartNumber"
                Else
                    sSQL &= " ORDER BY OrderByCol,DESCR, MasterTable.strPartNumber"
                End If


                oCmd.CommandText = sSQL

                ' Only @SQStart and @SQLocation are added because this query does not use
                ' @SQFinish. The end of the period is applied in the per-part query.
                oCmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                oCmd.Parameters.AddWithValue("@SQLocation", OptionsForm.cboLocation.Text)
                ' Results are copied into uList first so the reader is closed before the per-part
                ' commands run on the same connection. A SqlConnection cannot run a second command
                ' while a reader is open, unless multiple active result sets are enabled.
                Dim uList As New clInvDetail
                Using Reader1 As SqlDataReader = oCmd.ExecuteReader()
                    With Reader1
                        Do While .Read()
                            Dim objItem As New clInvDetailItem
                            objItem.PartNumber = Reader1.Item(0)
                            objItem.Description = Reader1.Item(1)
                            objItem.OpenQty = Reader1.Item(2)
                            objItem.OpenValue = Reader1.Item(3)
                            objItem.Grouping = Reader1.Item(4)
                            uList.Add(objItem)
                        Loop
                        .Close()
                    End With
                End Using
                ' pCost is recalculated for every transaction row, so no value carries over
                ' between rows or parts.
                Dim pCost As Decimal = 0
                For xCount As Integer = 0 To uList.Count - 1
                    ' This is the opening row for the part. It is dated at the start of the
                    ' period, described as Opening Balances, and given journal number 0. Its
                    ' movement column and running column both hold the opening figures.
                    Dim newRow As DataRow = ds.tblInvLedger.Rows.Add()
                    newRow(0) = uList.Entry(xCount).PartNumber
                    newRow(1) = uList.Entry(xCount).Description
                    newRow(2) = OptionsForm.dtpStart.Value
                    newRow(3) = "Opening Balances"
                    newRow(4) = 0
                    newRow(5) = uList.Entry(xCount).OpenQty
                    newRow(6) = uList.Entry(xCount).OpenQty
                    newRow(7) = uList.Entry(xCount).OpenValue
                    newRow(8) = uList.Entry(xCount).OpenValue
                    newRow(9) = uList.Entry(xCount).Grouping
                    ' The running totals start from the opening figures, and each transaction row
                    ' below adds to them.
                    Dim iLedgerQty As Decimal = uList.Entry(xCount).OpenQty
                    Dim iLedgerValue As Decimal = uList.Entry(xCount).OpenValue
                    Dim mExtRev As Decimal = 0.0
                    Dim sSQL2 As String
                    Dim oCmd2 As SqlCommand
                    ' Per-part transaction query for the period and location, returning one row
                    ' per tracking header. Its columns are journal date, source, journal ID,
                    ' summed quantity, summed value, summed revenue and the customer or vendor
                    ' name. A Stock Count source is shown as SC/ plus the adjustment document ID
                    ' when a matching tblInvAdjDoc row exists. Modules 2 and 8 look up the
                    ' customer on tblInvoiceDoc, modules 1 and 7 look up the vendor on
                    ' tblInvoiceDocP, and other modules give NULL.
                    sSQL2 = "SELECT INV.dteJournalDate " &
                            ",(CASE WHEN INV.strSource = 'Stock Count' THEN(CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) = 0 THEN INV.strSource ELSE (SELECT ISNULL(CONCAT('SC/', strAdjDocID), INV.strSource) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) END) ELSE INV.strSource END) AS strSource " &
                            ",INV.lngJourID " &
                            ",SUM(ISNULL(tblInvTrackingDT.decQty, 0)) AS Expr1 " &
                            ",SUM(ISNULL(tblInvTrackingDT.decValue, 0)) AS Expr2 " &
                            ",SUM(dbo.tblInvTrackingDT.decRevenue) SellingPrice " &
                            ",CASE WHEN INV.intModule = 2 OR INV.intModule = 8 THEN " &
                                "ISNULL(( SELECT TOP 1 tblInvoiceDoc.strCustName FROM dbo.tblInvoiceDoc WHERE dbo.tblInvoiceDoc.strInvDocID = INV.strSource ), '') " &
                            "WHEN INV.intModule = 1 OR INV.intModule = 7 THEN " &
                                "ISNULL(( SELECT TOP 1 tblInvoiceDocP.strVendName FROM dbo.tblInvoiceDocP WHERE dbo.tblInvoiceDocP.strInvPDocID = INV.strSource ), '') " &
                            "END strCustVend " &
                           "FROM tblInvTracking INV " &
                           "INNER JOIN tblInvTrackingDT ON INV.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " &
                           "WHERE (tblInvTrackingDT.strPartNumber = @SQPart) AND (" &
                                " INV.dteJournalDate BETWEEN @SQStart AND @SQFinish" &
                           " ) AND (strLocName = @SQLocation) " &
                            "GROUP BY INV.dteJournalDate ,INV.strSource ,INV.lngJourID ,INV.lngInvTrackID ,INV.intModule "
                    ' Chronological order sorts by lngInvTrackID first, and journal-date order
                    ' sorts by dteJournalDate first. If neither option is checked, no ORDER BY is
                    ' added and SQL Server chooses the row order.
                    If OptionsForm.optSortChrono.Checked = True Then
                        sSQL2 &= "ORDER BY INV.lngInvTrackID, INV.dteJournalDate, INV.lngJourID"
                    ElseIf OptionsForm.optSortJDate.Checked = True Then
                        sSQL2 &= "ORDER BY INV.dteJournalDate, INV.lngJourID, INV.lngInvTrackID"
                    End If
                    ' A new command is built for each part, with that part's number and the period
                    ' and location values as parameters.
                    oCmd2 = New SqlCommand(sSQL2, cn)
                    oCmd2.Parameters.AddWithValue("@SQPart", uList.Entry(xCount).PartNumber)
                    oCmd2.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    oCmd2.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                    oCmd2.Parameters.AddWithValue("@SQLocation", OptionsForm.cboLocation.Text)
                    Using Reader2 As SqlDataReader = oCmd2.ExecuteReader()
                        ' A part with no movement in the period is dropped when Omit is checked
                        ' and its opening quantity and opening value are both zero. Its opening
                        ' row is removed and GoTo 10 moves on to the next part. Leaving the Using
                        ' block this way still disposes Reader2.
                        If Reader2.HasRows = False Then
                            'If omit selected remove row
                            If OptionsForm.chkOmit.Checked = True Then
                                If uList.Entry(xCount).OpenQty = 0 And uList.Entry(xCount).OpenValue = 0 Then
                                    ds.tblInvLedger.Rows.Remove(newRow)
                                    GoTo 10
                                End If
                            End If
                        End If
                        With Reader2
                            ' Each transaction adds to the running balances. For example, an
                            ' opening quantity of 10 followed by rows of +5 and -3 gives running
                            ' quantities of 15 and 12.
                            Do While .Read()
                                Dim nwRow As DataRow = ds.tblInvLedger.Rows.Add()
                                nwRow(0) = uList.Entry(xCount).PartNumber
                                nwRow(1) = uList.Entry(xCount).Description
                                ' Reader columns 0 to 2 are journal date, source and journal ID,
                                ' in the order sSQL2 selects them.
                                nwRow(2) = CDate(Reader2.Item(0))
                                nwRow(3) = CStr(Reader2.Item(1))
                                nwRow(4) = CLng(Reader2.Item(2))
                                nwRow(5) = CDec(Reader2.Item(3))
                                iLedgerQty += CDec(Reader2.Item(3))
                                nwRow(6) = iLedgerQty
                                nwRow(7) = CDec(Reader2.Item(4))
                                iLedgerValue += CDec(Reader2.Item(4))
                                nwRow(8) = iLedgerValue
                                nwRow(9) = uList.Entry(xCount).Grouping
                                'Selling price and unit cost
                                Dim oPurity As Decimal
                                ' The quantity's sign is kept so that the unit cost can be negated
                                ' for rows with a negative quantity.
                                oPurity = CDec(Reader2.Item(3))
                                ' Unit cost is value divided by quantity, or 0 when either is
                                ' zero, which avoids dividing by zero. A negative quantity then
                                ' negates the result: quantity -4 and value -20.00 give 5.00 and
                                ' then -5.00, while quantity 4 and value 20.00 give 5.00.
                                If CDec(Reader2.Item(3)) = 0 Or CDec(Reader2.Item(4)) = 0 Then
                                    pCost = 0
                                Else : pCost = CDec(Reader2.Item(4)) / CDec(Reader2.Item(3))
                                End If

                                If oPurity < 0 Then
                                    pCost = pCost * -1
                                End If
                                ' Column 10 takes the SellingPrice revenue sum and column 11 the
                                ' unit cost worked out above.
                                mExtRev = CDec(Reader2.Item(5))
                                nwRow(10) = mExtRev
                                nwRow(11) = pCost
                                ' strCustVend is NULL for modules other than 1, 2, 7 and 8, so
                                ' DBNull becomes an empty string here.
                                If IsDBNull(Reader2.Item(6)) Then
                                    nwRow(12) = String.Empty
                                Else
                                    nwRow(12) = CStr(Reader2.Item(6))
                                End If
                            Loop
                            .Close()
                        End With
                    End Using
10:
                Next

                ' Rows are removed only by the Omit rule, so an empty table here means either that
                ' no part matched the filters or that every part was omitted.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                'Export
                LoadReportToExport(ds)
                aReportDT.DsInvLedger1.Merge(ds)
                aReportDT.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportDT.ReportFooter.Value = PL_ReportFooter
                aReportDT.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReportDT.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                aReportDT.Location.Value = OptionsForm.cboLocation.Text
                Viewer1.LoadDocument(aReportDT)
                ' This tells the Excel export items to use aReportDTExport.
                lastLoadedSummary = False
            End If
        Catch ex As Exception
            ' After the error is shown, the options dialog opens again so the settings can be
            ' changed. Cancelling it closes the form only when the viewer has no pages.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' The connection is closed whether the run succeeded or failed. An error while
                ' closing is ignored.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' PDF email uses the viewer's own document, so it matches what is on screen, header sections
    ''' included. The Email items pass True as the third argument and the Export items pass False;
    ''' otherwise the calls are the same.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The report last loaded into the viewer picks which export copy is sent.
    ''' The PDF and Word items use the viewer's document instead.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        If lastLoadedSummary = True Then
            clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Word email also uses the viewer's document rather than an export copy.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' This makes the same choice between copies as the Excel email item, passing False as the
    ''' third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        If lastLoadedSummary = True Then
            clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Builds a second, separately run copy of the report from dataSet for Excel output. The copy
    ''' follows optSummary, which must match the DataSet passed in: dsInvLedgerSum for the summary
    ''' and dsInvLedger for the detail. Every TextBox and Label control is set to no wrapping, and
    ''' RemovePageHeader is attached before Run so that it sees every page start.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)

        ' This is reset before Run so RemovePageHeader counts only this copy's pages. Without it,
        ' a later run would treat its first page as a later page and hide its header.
        reportPageCount = 0
        If OptionsForm.optSummary.Checked = True Then
            aReportExport = New arInvLedgerLocSum
            aReportExport.DsInvLedgerSum1.Merge(dataSet)
            aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReportExport.ReportFooter.Value = PL_ReportFooter
            aReportExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReportExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReportExport.Location.Value = OptionsForm.cboLocation.Text


            Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label
            ' Controls in every section are matched by type name and set to NoWrap, so each field
            ' stays on one line in the export.
            For sectionCount As Integer = 0 To aReportExport.Sections.Count - 1
                For controlIndex As Integer = 0 To aReportExport.Sections(sectionCount).Controls.Count - 1
                    If aReportExport.Sections(sectionCount).Controls(controlIndex).GetType().Name = "TextBox" Then
                        CType(aReportExport.Sections(sectionCount).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(sectionCount).Controls(controlIndex).GetType().Name = "Label" Then
                        CType(aReportExport.Sections(sectionCount).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' A new report instance is created on each call, so the handler is attached once to
            ' each copy.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        Else
            aReportDTExport = New arInvLedgerLoc
            aReportDTExport.DsInvLedger1.Merge(dataSet)
            aReportDTExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReportDTExport.ReportFooter.Value = PL_ReportFooter
            aReportDTExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReportDTExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReportDTExport.Location.Value = OptionsForm.cboLocation.Text

            Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label
            For sectionCount As Integer = 0 To aReportDTExport.Sections.Count - 1
                For controlIndex As Integer = 0 To aReportDTExport.Sections(sectionCount).Controls.Count - 1
                    If aReportDTExport.Sections(sectionCount).Controls(controlIndex).GetType().Name = "TextBox" Then
                        CType(aReportDTExport.Sections(sectionCount).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportDTExport.Sections(sectionCount).Controls(controlIndex).GetType().Name = "Label" Then
                        CType(aReportDTExport.Sections(sectionCount).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' PageStart handler for the export copies. On every page it hides Section5 and the ReportInfo1
    ''' control in Section2, and from the second page on it hides all of Section2. For example, in a
    ''' three-page copy, page 1 keeps Section2 without ReportInfo1, and pages 2 and 3 show no
    ''' Section2. The cast follows optSummary, so the sender must be the type that
    ''' LoadReportToExport created for the same setting.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If OptionsForm.optSummary.Checked = True Then
            If reportPageCount > 1 Then
                ' Sections and controls are looked up by name, so renaming Section2, Section5 or
                ' ReportInfo1 in the report designs would break this handler.
                TryCast(sender, arInvLedgerLocSum).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvLedgerLocSum).Sections("Section5").Visible = False
            TryCast(sender, arInvLedgerLocSum).Sections("Section2").Controls.Item("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arInvLedgerLoc).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvLedgerLoc).Sections("Section5").Visible = False
            TryCast(sender, arInvLedgerLoc).Sections("Section2").Controls.Item("ReportInfo1").Visible = False
        End If
    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Centres the form after the designer has created its controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Typed list of opening-balance rows for the detail report. Entry is the default property, so
    ''' an item read by index comes back as a clInvDetailItem. Indexes run from 0 to Count - 1, as
    ''' the loop in RefreshForm uses them.
    ''' </summary>
    Friend Class clInvDetail
        Inherits CollectionBase
        Public Sub Add(ByVal Entry As clInvDetailItem)
            Me.InnerList.Add(Entry)
        End Sub
        Default Public ReadOnly Property Entry(ByVal Index As Integer) As clInvDetailItem
            Get
                Return CType(Me.InnerList.Item(Index), clInvDetailItem)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' One row from the detail opening query: part number, description, opening quantity, opening
    ''' value and the grouping text from OrderByCol.
    ''' </summary>
    Friend Class clInvDetailItem
        Public PartNumber As String
        Public Description As String
        Public OpenQty As Decimal
        Public OpenValue As Decimal
        Public Grouping As String
    End Class
End Class
End Namespace
