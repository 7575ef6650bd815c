' Produces an inventory valuation report in a report viewer. The report is either current stock or
' stock rebuilt as at a chosen date, in a summary layout (one row per part within each grouping
' value) or a detail layout (one row per part and location), filtered and ordered by account set,
' GL asset account, category or part number. Loading the form calls RefreshForm, which goes
' through btnRedo to show the setup dialog when no options exist yet. After an OK, RefreshForm
' builds the SQL for the chosen combination, reads the rows into a typed dataset and computes a
' rounded unit cost. It then passes the dataset to LoadReportToExport before loading the on-screen
' report. LoadReportToExport runs a second, no-wrap copy of the report that the Excel menu items
' use, and its PageStart events go to RemovePageHeader. The setup form, report objects, page
' counter and export flag stay in fields across runs, and RefreshForm opens and closes the shared
' connection around each run.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.clExportReports

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Every query choice is read from the controls of the setup form kept in OptionsForm, both while
''' building SQL and later while the export copy pages, so that form instance must outlive each run.
''' </summary>
Public Class frmRptInvSyn

    'Report Options
    Dim OptionsForm As frmRptInvSynSetup

    'Report Objects
    Dim aReportDT As arInvSyn
    ''' <summary>
    ''' These two fields are set only by the current-valuation branches of RefreshForm. The as-at
    ''' branches build local report objects instead, so after an as-at run these fields stay
    ''' Nothing, or keep whatever the closing and redo paths left.
    ''' </summary>
    Dim aReport As arInvSynSum

    ''' <summary>
    ''' Reset to 0 by LoadReportToExport and raised by one on each PageStart of the export copy.
    ''' RemovePageHeader uses it to tell the first page from the rest.
    ''' </summary>
    Dim reportPageCount As Integer = 0

    'Report Export
    Public aReportDTExport As arInvSyn
    ''' <summary>
    ''' Hold the export copies built by LoadReportToExport. Each is replaced on every run of its own
    ''' layout and is otherwise left as it was, so the summary copy can survive a later detail run.
    ''' </summary>
    Public aReportExport As arInvSynSum
    ''' <summary>
    ''' Copied from optSummary when the export copy is built, so the Excel handlers pick the copy
    ''' that matches the last successful build even if the setup controls change afterwards.
    ''' </summary>
    Private blnExportSummary As Boolean

    ''' <summary>
    ''' Drops the report references, disposes the viewer and forces a collection on close. Any
    ''' exception is swallowed, so a failure here never stops the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            'Clean up Report Objects
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            If aReportDT IsNot Nothing Then
                aReportDT = Nothing
            End If

            Viewer1.Dispose()

            ' Waiting for pending finalizers before collecting lets objects released by earlier
            ' finalizers be reclaimed in the same Collect call.
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Restores the main window from minimized if needed and brings it forward, leaving this report
    ''' window open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog and, on OK, discards the current report objects and calls RefreshForm
    ''' again. The form load path reaches it through RefreshForm when no options exist yet, and
    ''' RefreshForm's error handler reaches it after a failed run.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Options As frmRptInvSynSetup
        ' Once a setup form exists, the same instance is shown again. Its controls keep the last
        ' choices, including ones changed before a Cancel, and RemovePageHeader reads those
        ' controls.
        If OptionsForm Is Nothing Then
            Options = New frmRptInvSynSetup
        Else
            Options = OptionsForm
        End If
        ' On any result other than OK, the form closes if no setup was ever accepted or the viewer
        ' holds no pages; otherwise the last report stays on screen. For example, on first open an
        ' OK that returns no rows raises an error, the dialog reopens, and a Cancel then closes
        ' the form because the viewer has 0 pages.
        If Options.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        End If

        ' The old objects are released only after the dialog returns OK, so a Cancel keeps the
        ' displayed report and its references intact.
        Try
            'Clean up Report Objects
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            If aReportDT IsNot Nothing Then
                aReportDT = Nothing
            End If

            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch ex As Exception

        End Try

        ' OptionsForm is assigned only after an OK. This lets RefreshForm's Nothing check send a
        ' first call to the dialog, and stops a cancelled first dialog from being treated as a
        ' valid setup.
        OptionsForm = Options

        RefreshForm()

    End Sub

    ''' <summary>
    ''' The viewer's own toolbars are recoloured first, and any error in that loop is ignored so it
    ''' cannot block the report. RefreshForm then runs, and on first load it opens the setup dialog.
    ''' </summary>
    Private Sub frmRptInvSyn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            For Each oControl As Control In Viewer1.Controls
                If TypeOf oControl Is ToolStrip Then
                    ' Each ToolStrip found directly in the viewer's Controls collection gets the
                    ' fixed colour built from the three byte values given here; other child
                    ' controls keep their colours.
                    oControl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch

        End Try

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Builds and runs one of four query families: current or as at a date, crossed with summary or
    ''' detail. It copies the rows into a typed dataset, adds a unit cost, builds the export copy
    ''' and loads the visible report. If neither summary nor detail is checked, nothing is queried
    ''' or loaded. Any exception, including an empty result, is shown in the error dialog and the
    ''' setup dialog is reopened.
    ''' </summary>
    Public Sub RefreshForm()

        ' With no accepted setup yet, control passes to btnRedo, which shows the dialog, stores
        ' OptionsForm on OK and calls back into this method; exiting here stops a run with no
        ' options.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened only when it is not already open. The Finally block
            ' below closes it again, so each run leaves it closed.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' The current branches read the stored totals in tblInv and tblInvExt. The as-at
            ' branches rebuild quantity and value from opening figures plus tracking lines dated
            ' up to the chosen date.
            If OptionsForm.optCurrent.Checked = True Then

                If OptionsForm.optSummary.Checked = True Then

                    ' The report object is created before the query runs; if the query fails or
                    ' returns nothing, this field still points at the new, unloaded report.
                    aReport = New arInvSynSum
                    Dim _dsInv As New dsInvSynSum
                    Dim cm0 As New SqlCommand

                    cm0.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cm0.Connection = mSystemVariables.cn

                    Dim sSQL As String = ""

                    With OptionsForm
                        ' The grouping option picks the query and the single parameter. The
                        ' selected list items' texts are joined with commas, for example items A
                        ' and B give "A,B", and fnSplitStringAsTable turns that back into a set
                        ' for the IN test. This keeps user text out of the SQL string.
                        If .optAcctSets.Checked Then
                            ' Sums each part's tblInvExt rows per account set; the matching GROUP
                            ' BY is appended further down, after the active/inactive filter,
                            ' because WHERE conditions must come before GROUP BY.
                            sSQL = sSQL & "SELECT tblInv.strPartNumber, strDesc, SUM(tblInvExt.decAvail) As decSumAvail, " & _
                                "SUM(tblInvExt.decAlloc) As decSumAlloc, SUM(tblInvExt.decOnHand) As decSumOnHand, SUM(tblInvExt.decValue) As decSumValue," & _
                                " tblInvExt.strAcctSet AS OrderbyCol, SUM(tblInvExt.decManuf) As decSumManuf" & _
                                " FROM tblInvExt LEFT JOIN  tblInv ON tblInvExt.strPartNumber =  tblInv.strPartNumber" & _
                                " WHERE (tblInv.intType = 1)" & _
                                " AND (tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQstrAcctSet,',')))"

                            Dim acctList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                acctList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQstrAcctSet", String.Join(",", acctList.ToArray))

                        ' The grouping value joins the GL asset account number and its description
                        ' with a space, for example account 1200 described as Stock gives "1200
                        ' Stock". The same expression is repeated in the GROUP BY below.
                        ElseIf .optAssets.Checked Then
                            sSQL = sSQL & "SELECT tblInv.strPartNumber, tblInv.strDesc, SUM(tblInvExt.decAvail) As decSumAvail, " & _
                                "SUM(tblInvExt.decAlloc) As decSumAlloc, SUM(tblInvExt.decOnHand) As decSumOnHand, SUM(tblInvExt.decValue) As decSumValue, " & _
                                "CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol, SUM(tblInvExt.decManuf) As decSumManuf" & _
                                " FROM tblInvExt" & _
                                " LEFT JOIN tblInv ON tblInv.strPartNumber = tblInvExt.strPartNumber" & _
                                " JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet" & _
                                " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber" & _
                                " WHERE (tblInv.intType = 1)" & _
                                " AND ((decSumOnHand + decSumValue) <> 0)" & _
                                " AND (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQintGLNumber,',')))"

                            Dim acctList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                acctList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQintGLNumber", String.Join(",", acctList.ToArray))

                        ' Category and part-number summaries read the totals already held on each
                        ' tblInv row, so they need no join or GROUP BY. They also leave out rows
                        ' flagged bitOtherCmp, and rows whose on-hand plus value is zero.
                        ElseIf .optCategory.Checked Then
                            sSQL = sSQL & "SELECT strPartNumber, strDesc, decSumAvail, " & _
                                "decSumAlloc, decSumOnHand, decSumValue, " & _
                                "strCategory AS OrderbyCol, decSumManuf" & _
                                " FROM tblInv" & _
                                " WHERE (tblInv.intType = 1)" & _
                                " AND tblInv.bitOtherCmp = 0" & _
                                " AND ((decSumOnHand + decSumValue) <> 0)" & _
                                " AND (strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQstrCategory,',')))"

                            Dim acctList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                acctList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQstrCategory", String.Join(",", acctList.ToArray))
                        Else
                            ' The part-number grouping uses an empty OrderbyCol, so the ORDER BY
                            ' falls through to the part number or description alone.
                            sSQL = sSQL & "SELECT strPartNumber, strDesc, decSumAvail, " & _
                                "decSumAlloc, decSumOnHand, decSumValue, " & _
                                "'' AS OrderbyCol, decSumManuf" & _
                                " FROM tblInv" & _
                                " WHERE (tblInv.intType = 1)" & _
                                " AND tblInv.bitOtherCmp = 0" & _
                                " AND ((decSumOnHand + decSumValue) <> 0)" & _
                                " AND (strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber,',')))"

                            Dim acctList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                acctList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQstrPartNumber", String.Join(",", acctList.ToArray))
                        End If
                        ' The active/inactive filter is ANDed onto whichever WHERE clause was
                        ' built above; when neither option is checked, both active and inactive
                        ' parts are included.
                        If .optActiveItems.Checked Then
                            sSQL = sSQL & " AND tblInv.bitInactive = 0"
                        ElseIf .optInactiveItems.Checked Then
                            sSQL = sSQL & " AND tblInv.bitInactive = 1"
                        End If
                        ' Only the two branches that sum tblInvExt rows need grouping; the grouped
                        ' columns must match the non-aggregated SELECT columns exactly, or SQL
                        ' Server rejects the query.
                        If .optAcctSets.Checked Then
                            sSQL = sSQL & " GROUP BY tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strAcctSet"
                        ElseIf .optAssets.Checked Then
                            sSQL = sSQL & " GROUP BY tblInv.strPartNumber, tblInv.strDesc, CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc"
                        ' Category and part-number summaries already have one tblInv row per part,
                        ' so no GROUP BY is appended for them.
                        ElseIf .optCategory.Checked Then
                        Else
                        End If
                        ' OrderbyCol comes first so each account set, GL account or category forms
                        ' one contiguous block. The PL_InvSortDescription setting only picks the
                        ' order inside a block.
                        If PL_InvSortDescription = False Then
                            sSQL = sSQL & " ORDER BY OrderbyCol,strPartNumber"
                        Else
                            sSQL = sSQL & " ORDER BY OrderbyCol,strDesc"
                        End If
                    End With

                    cm0.CommandText = sSQL

                    ' Summary reader columns arrive as part, description, available, allocated, on
                    ' hand, value, grouping value and manufactured. Table columns 0 to 4 take the
                    ' first five, column 5 gets the computed unit cost, 6 the value, 7 an empty
                    ' string, 8 the grouping value and 10 the manufactured figure. Column 9 is
                    ' left at its default.
                    Using dr As SqlDataReader = cm0.ExecuteReader
                        Dim dr0 As DataRow
                        Dim decSumOnHand As Decimal
                        Dim decSumValue As Decimal
                        Dim decCumCost As Decimal
                        Do While dr.Read
                            ' Rows.Add with no values appends a row with default column values and
                            ' returns it, so the row is filled after it is already in the table.
                            dr0 = _dsInv.tblInvSyn.Rows.Add()
                            dr0(0) = CStr(dr(0))
                            dr0(1) = CStr(dr(1))
                            For i As Integer = 2 To 4
                                dr0(i) = CDec(dr(i))
                            Next
                            ' These assignments convert the reader's Object to Decimal implicitly.
                            ' A NULL in these columns, like one in the CStr and CDec calls, throws
                            ' here, and the exception ends in the Catch block of this method.
                            decSumValue = dr(5)
                            decSumOnHand = dr(4)
                            decCumCost = 0
                            ' The unit cost is value divided by quantity, rounded to 2 places with
                            ' Math.Round's default round-half-to-even. For example, 125 over 8
                            ' gives 15.625, which rounds to 15.62. Zero on-hand gives a cost of 0
                            ' instead of a Decimal divide-by-zero exception.
                            If decSumOnHand <> 0 Then
                                decCumCost = decSumValue / decSumOnHand
                                decCumCost = Math.Round(decCumCost, 2)
                            End If
                            dr0(5) = decCumCost
                            dr0(6) = CDec(dr(5))
                            dr0(7) = ""
                            dr0(8) = CStr(dr(6))
                            dr0(10) = CDec(dr(7))
                        Loop
                        dr.Close()
                    End Using

                    ' An empty dataset is treated as an error. The throw skips the export copy and
                    ' the viewer load, so the viewer keeps whatever document it showed before, and
                    ' the Catch block reopens the setup dialog.
                    If _dsInv.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                    ' The export copy is built from the same dataset before the visible report is
                    ' loaded, so a failure while building it also lands in the Catch block, and
                    ' the viewer is not updated.
                    Me.LoadReportToExport(_dsInv)

                    ' Merging copies the rows into the report's own dataset instance, which is
                    ' what the report binds to.
                    aReport.DsInvSynSum1.Merge(_dsInv)

                    ' Company name, caption and footer come from shared settings and are set on
                    ' every run, because the report object is new each time.
                    aReport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReport.ReportPara.Value = "Inventory Valuation (Current)"
                    aReport.ReportFooter.Value = PL_ReportFooter
                    Viewer1.LoadDocument(aReport)

                ElseIf OptionsForm.optDetail.Checked = True Then

                    ' The detail layout keeps one row per part and location, so the reader and
                    ' table carry an extra location column and every later column index is one
                    ' higher than in the summary.
                    aReportDT = New arInvSyn
                    Dim _dsInv As New dsInvSyn
                    Dim cm0 As New SqlCommand

                    cm0.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cm0.Connection = mSystemVariables.cn

                    Dim sSQL As String = ""

                    With OptionsForm
                        ' fnTblInvForLocJoin is joined to tblInvExt on both part number and
                        ' location, so each output row is one location of one part. Rows where
                        ' on-hand plus value is zero are dropped, so on-hand 5 with value -5 is
                        ' left out.
                        If .optAcctSets.Checked Then
                            sSQL = sSQL & "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, tblInvExt.decAvail," & _
                                    " tblInvExt.decAlloc, tblInvExt.decOnHand, tblInvExt.decValue," & _
                                    " tblInvExt.strAcctSet AS OrderbyCol, tblInvExt.decManuf" & _
                                    " FROM dbo.fnTblInvForLocJoin() tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName" & _
                                    " WHERE (tblInv.intType = 1)" & _
                                    " AND ((tblInvExt.decOnHand + tblInvExt.decValue) <> 0)" & _
                                    " AND (tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQstrAcctSet,',')))"

                            Dim acctList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                acctList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQstrAcctSet", String.Join(",", acctList.ToArray))

                        ' The asset grouping here joins through the account set of the
                        ' fnTblInvForLocJoin row rather than the tblInvExt row, and casts the GL
                        ' number to varchar(50) instead of 20.
                        ElseIf .optAssets.Checked Then
                            sSQL = sSQL & "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, tblInvExt.decAvail," & _
                                    " tblInvExt.decAlloc, tblInvExt.decOnHand, tblInvExt.decValue," & _
                                    " CAST(tblAccounts.intGLNumber AS varchar(50)) + ' ' + tblAccounts.strDesc AS OrderbyCol, tblInvExt.decManuf" & _
                                    " FROM dbo.fnTblInvForLocJoin() tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName" & _
                                    " WHERE (tblInv.intType = 1)" & _
                                    " AND ((tblInvExt.decOnHand + tblInvExt.decValue) <> 0)" & _
                                    " AND (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQintGLNumber,',')))"

                            Dim acctList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                acctList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQintGLNumber", String.Join(",", acctList.ToArray))

                        ' Category and part-number details join tblInv directly rather than
                        ' through fnTblInvForLocJoin, matching only on part number, and exclude
                        ' rows flagged bitOtherCmp.
                        ElseIf .optCategory.Checked Then
                            sSQL = sSQL & "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, tblInvExt.decAvail," & _
                                    " tblInvExt.decAlloc, tblInvExt.decOnHand, tblInvExt.decValue," & _
                                    " tblInv.strCategory AS OrderbyCol, tblInvExt.decManuf" & _
                                    " FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber" & _
                                    " WHERE (tblInv.intType = 1)" & _
                                    " AND tblInv.bitOtherCmp = 0" & _
                                    " AND ((tblInvExt.decOnHand + tblInvExt.decValue) <> 0)" & _
                                    " AND (tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQstrCategory,',')))"

                            Dim acctList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                acctList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQstrCategory", String.Join(",", acctList.ToArray))
                        Else
                            sSQL = sSQL & "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, tblInvExt.decAvail," & _
                                    " tblInvExt.decAlloc, tblInvExt.decOnHand, tblInvExt.decValue," & _
                                    " '' AS OrderbyCol, tblInvExt.decManuf" & _
                                    " FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber" & _
                                    " WHERE (tblInv.intType = 1)" & _
                                    " AND tblInv.bitOtherCmp = 0" & _
                                    " AND ((tblInvExt.decOnHand + tblInvExt.decValue) <> 0)" & _
                                    " AND (tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber,',')))"

                            Dim acctList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                acctList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQstrPartNumber", String.Join(",", acctList.ToArray))
                        End If
                        ' The same active/inactive filter as the summary; detail queries have no
                        ' GROUP BY, so appending to the end of the WHERE is enough.
                        If .optActiveItems.Checked Then
                            sSQL = sSQL & " AND tblInv.bitInactive = 0"
                        ElseIf .optInactiveItems.Checked Then
                            sSQL = sSQL & " AND tblInv.bitInactive = 1"
                        End If
                        ' Location is the last sort key, so one part's locations stay together
                        ' under each grouping value.
                        If PL_InvSortDescription = False Then
                            sSQL = sSQL & " ORDER BY OrderbyCol,tblInv.strPartNumber, tblInvExt.strLocName"
                        Else
                            sSQL = sSQL & " ORDER BY OrderbyCol,tblInv.strDesc, tblInv.strPartNumber, tblInvExt.strLocName"
                        End If
                    End With

                    cm0.CommandText = sSQL
                    ' Detail reader columns arrive as part, description, location, available,
                    ' allocated, on hand, value, grouping value and manufactured. They go to table
                    ' columns 0 to 5, then the unit cost to 6, the value to 7, the grouping value
                    ' to 8 and the manufactured figure to 9 through CStr.
                    Using dr As SqlDataReader = cm0.ExecuteReader
                        Dim dr0 As DataRow
                        Dim decSumOnHand As Decimal
                        Dim decSumValue As Decimal
                        Dim decCumCost As Decimal
                        Do While dr.Read
                            dr0 = _dsInv.tblInvSyn.Rows.Add()
                            dr0(0) = CStr(dr(0))
                            dr0(1) = CStr(dr(1))
                            dr0(2) = CStr(dr(2))
                            For i As Integer = 3 To 5
                                dr0(i) = CDec(dr(i))
                            Next
                            decSumValue = dr(6)
                            decSumOnHand = dr(5)
                            decCumCost = 0
                            ' Same cost rule as the summary, applied per location: on-hand from
                            ' reader column 5 and value from column 6. A zero quantity gives 0.
                            If decSumOnHand <> 0 Then
                                decCumCost = decSumValue / decSumOnHand
                                decCumCost = Math.Round(decCumCost, 2)
                            End If
                            dr0(6) = decCumCost
                            dr0(7) = CDec(dr(6))
                            dr0(8) = CStr(dr(7))
                            dr0(9) = CStr(dr(8))
                        Loop
                        dr.Close()
                    End Using

                    If _dsInv.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                    Me.LoadReportToExport(_dsInv)

                    aReportDT.DsInvSyn1.Merge(_dsInv)

                    aReportDT.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    aReportDT.ReportPara.Value = "(Current)"
                    aReportDT.ReportFooter.Value = PL_ReportFooter
                    Viewer1.LoadDocument(aReportDT)

                End If

            Else

                ' The as-at quantity and value are each opening figure plus ISNULL(SUM) of
                ' tracking lines with a journal date on or before the chosen date. A part with no
                ' such lines keeps its opening figures. For example, opening 10 with lines +5 and
                ' -3 before the date and +4 after it gives 12.
                If OptionsForm.optSummary.Checked = True Then

                    Dim oReport As New arInvSynSum
                    Dim _dsInv As New dsInvSynSum
                    Dim cm0 As New SqlCommand

                    cm0.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cm0.Connection = mSystemVariables.cn

                    Dim sSQL As String = String.Empty
                    'Main Select Includes Details
                    'Main select output columns are PartNo, Desc, Quantity, Value and Order sequence
                    'Main Select Ends
                    With OptionsForm
                        ' The inner query gives one row per part and location. The outer query Z
                        ' then sums those rows per part and account set. The WHERE repeats the
                        ' quantity and value subqueries in full, because SQL Server does not allow
                        ' a SELECT alias such as decQty in the WHERE of the same query.
                        If .optAcctSets.Checked Then
                            '-------------------------------------------------------------BY account set as ordering
                            '//////////Quantity = tblInv.Openquantity + SUM(transaction lines (tblInvTrackDT.decQty  
                            '//////////Value = tblInv.Openvalue + SUM(transaction lines (tblInvTrackDT.decValue
                            sSQL = sSQL & "SELECT Z.strPartNumber, Z.strDesc, SUM(Z.decQty), SUM(Z.decValue), Z.OrderbyCol FROM " & _
                                   "(SELECT MasterTable.strPartNumber, MasterTable.strDesc, " & _
                                       "ExtTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND" & _
                                                " (tblInvTrackingDT.strLocName = ExtTable.strLocName)) AS decQty, " & _
                                        "ExtTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)" & _
                                                " AND (tblInvTrackingDT.strLocName = ExtTable.strLocName)) AS decValue, " & _
                                        "ExtTable.strAcctSet AS OrderbyCol " & _
                                    "FROM tblInv AS MasterTable INNER JOIN tblInvExt AS ExtTable ON MasterTable.strPartNumber = ExtTable.strPartNumber " & _
                                    "WHERE (intType = 1) AND " & _
                                            "(ExtTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND" & _
                                                " (tblInvTrackingDT.strLocName = ExtTable.strLocName)) + ExtTable.decOpenValue " & _
                                                "+ (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND" & _
                                                " (tblInvTrackingDT.strLocName = ExtTable.strLocName)) <> 0) AND"
                            ' The long condition above ends in a trailing AND, so this IN test
                            ' must always follow it or the SQL is left incomplete.
                            sSQL = sSQL & " (ExtTable.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"
                            If .optActiveItems.Checked = True Then
                                sSQL = sSQL & " AND (MasterTable.bitInactive = 0)"
                            ElseIf .optInactiveItems.Checked Then
                                sSQL = sSQL & " AND (MasterTable.bitInactive = 1)"
                            End If
                            ' The active/inactive filter refers to MasterTable, which is visible
                            ' only inside the derived table, so it has to be appended before the
                            ' closing parenthesis and the Z alias.
                            sSQL = sSQL & " ) Z GROUP BY Z.strPartNumber, Z.strDesc, Z.OrderbyCol"
                            '---------------------------------------------------PStringAsTable compatable
                            Dim parList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                parList.Add(lItem.Text)
                            Next
                            ' Only the grouping list is added here. The date parameter is added
                            ' once after the With block, and it serves every @SQAsAtDate reference
                            ' in the text.
                            cm0.Parameters.AddWithValue("@SQAcctSet", String.Join(",", parList.ToArray))

                        ElseIf .optAssets.Checked Then
                            '-------------------------------------------------------------BY GL number as ordering
                            '//////////Quantity = tblInv.Openquantity + SUM(transaction lines (tblInvTrackDT.decQty  
                            '//////////Value = tblInv.Openvalue + SUM(transaction lines (tblInvTrackDT.decValue
                            sSQL = sSQL & "SELECT Z.strPartNumber, Z.strDesc, SUM(Z.decQty), SUM(Z.decValue), Z.OrderbyCol FROM " & _
                                            "(SELECT MasterTable.strPartNumber, MasterTable.strDesc, " & _
                                                "ExtTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                        "FROM tblInvTrackingDT INNER JOIN " & _
                                                                          "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                        "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND" & _
                                                        " (tblInvTrackingDT.strLocName = ExtTable.strLocName)) AS decQty, " & _
                                                "ExtTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                        "FROM tblInvTrackingDT INNER JOIN " & _
                                                                          "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                        "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND (tblInvTrackingDT.strLocName = ExtTable.strLocName)) AS decValue, " & _
                                                "CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol " & _
                                            "FROM tblInv AS MasterTable INNER JOIN tblInvExt AS ExtTable ON MasterTable.strPartNumber = ExtTable.strPartNumber" & _
                                            " INNER JOIN tblAccountSets AS AccTable ON ExtTable.strAcctSet = AccTable.strAcctSet" & _
                                            " INNER JOIN tblAccounts ON AccTable.intGLAsset = tblAccounts.intGLNumber" & _
                                            " WHERE (intType = 1) AND " & _
                                            "(ExtTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND" & _
                                                " (tblInvTrackingDT.strLocName = ExtTable.strLocName)) + ExtTable.decOpenValue " & _
                                                "+ (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)" & _
                                                " AND (tblInvTrackingDT.strLocName = ExtTable.strLocName)) <> 0) AND"
                            sSQL = sSQL & " (AccTable.intGLAsset IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"
                            If .optActiveItems.Checked = True Then
                                sSQL = sSQL & " AND (MasterTable.bitInactive = 0)"
                            ElseIf .optInactiveItems.Checked Then
                                sSQL = sSQL & " AND (MasterTable.bitInactive = 1)"
                            End If

                            ' As with account sets, the inactive test must stay inside the derived
                            ' table, before Z is closed and grouped.
                            sSQL = sSQL & " ) Z GROUP BY Z.strPartNumber, Z.strDesc, Z.OrderbyCol"

                            Dim parList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                parList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQGLNumber", String.Join(",", parList.ToArray))


                        ' Category and part-number as-at queries work per part over all locations:
                        ' tblInv's summed opening figures plus tracking lines matched on part
                        ' number only. They use no derived table or GROUP BY, so filters can be
                        ' appended directly to the end.
                        ElseIf .optCategory.Checked Then
                            '-------------------------------------------------------------BY category as ordering
                            '//////////Quantity = tblInv.Openquantity + SUM(transaction lines (tblInvTrackDT.decQty  
                            '//////////Value = tblInv.Openvalue + SUM(transaction lines (tblInvTrackDT.decValue
                            sSQL = sSQL & "SELECT MasterTable.strPartNumber, MasterTable.strDesc, " & _
                                        "MasterTable.decSumOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), " & _
                                        "MasterTable.decSumOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), " & _
                                        "MasterTable.strCategory AS OrderbyCol " & _
                                    "FROM tblInv AS MasterTable WHERE (intType = 1) AND " & _
                                            "(MasterTable.decSumOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) + MasterTable.decSumOpenValue " & _
                                                "+ (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) <> 0) AND"
                            sSQL = sSQL & " (MasterTable.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"

                            Dim parList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                parList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQCategory", String.Join(",", parList.ToArray))

                            ' The filter text is appended after the parameter is added, which is
                            ' harmless because CommandText is assigned only once the string is
                            ' complete.
                            If .optActiveItems.Checked = True Then
                                sSQL = sSQL & " AND MasterTable.bitInactive = 0"
                            ElseIf .optInactiveItems.Checked Then
                                sSQL = sSQL & " AND MasterTable.bitInactive = 1"
                            End If
                        Else
                            '-------------------------------------------------------------BY Part number as ordering
                            '//////////Quantity = tblInv.Openquantity + SUM(transaction lines (tblInvTrackDT.decQty  
                            '//////////Value = tblInv.Openvalue + SUM(transaction lines (tblInvTrackDT.decValue
                            sSQL = sSQL & "SELECT MasterTable.strPartNumber, MasterTable.strDesc, " & _
                                       "MasterTable.decSumOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), " & _
                                        "MasterTable.decSumOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), " & _
                                        "'' AS OrderbyCol " & _
                                    "FROM tblInv AS MasterTable WHERE (intType = 1) AND " & _
                                     "(MasterTable.decSumOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) + MasterTable.decSumOpenValue " & _
                                                "+ (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                                  "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                                "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) <> 0) AND"
                            sSQL = sSQL & " (MasterTable.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"

                            Dim parList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                parList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQPartNumber", String.Join(",", parList.ToArray))

                            If .optActiveItems.Checked = True Then
                                sSQL = sSQL & " AND MasterTable.bitInactive = 0"
                            ElseIf .optInactiveItems.Checked Then
                                sSQL = sSQL & " AND MasterTable.bitInactive = 1"
                            End If

                        End If

                    End With

                    ' This ORDER BY is shared by all four as-at summary shapes. For the grouped
                    ' queries it applies to the outer Z select, whose column names strPartNumber,
                    ' strDesc and OrderbyCol resolve without a table prefix.
                    If PL_InvSortDescription = False Then
                        sSQL = sSQL & " ORDER BY OrderbyCol,strPartNumber"
                    Else
                        sSQL = sSQL & " ORDER BY OrderbyCol,strDesc"
                    End If

                    cm0.CommandText = sSQL

                    ' Added after the text is final. The one named parameter supplies every
                    ' repeated @SQAsAtDate reference in whichever query was built, and the
                    ' picker's Value is passed as it is.
                    cm0.Parameters.AddWithValue("@SQAsAtDate",
                                                OptionsForm.dtpAsAt.Value)

                    ' The as-at summary reader returns part, description, quantity, value and
                    ' grouping value by position, so the unnamed SUM columns of the grouped
                    ' queries need no alias. Available, allocated and manufactured are not rebuilt
                    ' for a past date, so they are written as zero.
                    Using dr As SqlDataReader = cm0.ExecuteReader
                        Dim dr0 As DataRow, decNow As Decimal, decWas As Decimal, decNowCost As Decimal
                        Do While dr.Read
                            dr0 = _dsInv.tblInvSyn.Rows.Add()
                            dr0(0) = CStr(dr(0)) 'PartNumber
                            dr0(1) = CStr(dr(1)) 'Description
                            dr0(2) = 0D 'Available
                            dr0(3) = 0D 'Allocated
                            dr0(4) = CDec(dr(2)) 'Qty
                            decNow = dr(3) 'Value
                            decWas = dr(2) 'Qty
                            decNowCost = 0
                            ' The unit cost is the rebuilt value over the rebuilt quantity,
                            ' rounded to 2 places. For example, value 30 over quantity 12 gives
                            ' 2.50, and a quantity of 0 leaves the cost at 0.
                            If decWas <> 0 Then
                                decNowCost = decNow / decWas
                                decNowCost = Math.Round(decNowCost, 2)
                            End If
                            dr0(5) = decNowCost
                            dr0(6) = CDec(dr(3)) 'value
                            dr0(7) = ""
                            dr0(8) = CStr(dr(4)) 'Order by
                            dr0(10) = 0D
                        Loop
                        dr.Close()
                    End Using

                    If _dsInv.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                    Me.LoadReportToExport(_dsInv)

                    ' A local report object is used here, so aReport is not updated by an as-at
                    ' run, and the form-level cleanup does not see this object.
                    oReport.DsInvSynSum1.Merge(_dsInv)

                    oReport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    ' The caption formats the chosen date with the short date pattern and says
                    ' which figures are left out, because columns 2, 3 and 10 were filled with
                    ' zero above.
                    oReport.ReportPara.Value = "Inventory Valuation (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ") - Available / Allocated / Manufacture Not Shown"
                    oReport.ReportFooter.Value = PL_ReportFooter
                    Viewer1.LoadDocument(oReport)

                ElseIf OptionsForm.optDetail.Checked Then

                    ' The as-at detail layout gives one row per part and location; each query
                    ' below assigns sSQL rather than appending to it.
                    Dim oReportDT As New arInvSyn
                    Dim _dsInv As New dsInvSyn
                    Dim cm0 As New SqlCommand

                    cm0.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cm0.Connection = mSystemVariables.cn

                    Dim sSQL As String = ""

                    'Main Select Includes Details
                    'Main select output columns are PartNo, Desc, Location, Quantity, Value and Order sequence
                    'Main Select Ends

                    With OptionsForm

                        If .optAcctSets.Checked Then
                            ' The tracking-line subqueries match both MasterTable and SlaveTable
                            ' locations, and the join makes those equal, so each total belongs to
                            ' one part at one location.
                            sSQL = "SELECT MasterTable.strPartNumber, MasterTable.strDesc, SlaveTable.strLocName," & _
                                            " SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0)" & _
                                                    " FROM tblInvTrackingDT INNER JOIN" & _
                                                                      " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                                    " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))," & _
                                            " SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0)" & _
                                                    " FROM tblInvTrackingDT INNER JOIN" & _
                                                                      " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                                    " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))," & _
                                        " MasterTable.strAcctSet AS OrderbyCol" & _
                                            " FROM dbo.fnTblInvForLocJoin() as MasterTable INNER JOIN tblInvExt as SlaveTable" & _
                                            " ON MasterTable.strPartNumber = SlaveTable.strPartNumber AND MasterTable.strLocName = SlaveTable.strLocName" & _
                                            " WHERE (MasterTable.intType = 1) AND (SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0)" & _
                                                    " FROM tblInvTrackingDT INNER JOIN" & _
                                                                      " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                                    " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + SlaveTable.decOpenValue" & _
                                                        " + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0)" & _
                                                            " FROM tblInvTrackingDT INNER JOIN" & _
                                                                                " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                                            " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                                " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                                " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0) AND"
                            ' As in the other as-at queries, the trailing AND from the big
                            ' condition requires this IN test to follow immediately.
                            sSQL = sSQL & " (SlaveTable.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"

                            Dim parList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                parList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQAcctSet", String.Join(",", parList.ToArray))

                        ElseIf .optAssets.Checked Then
                            sSQL = "SELECT MasterTable.strPartNumber, MasterTable.strDesc, SlaveTable.strLocName," & _
                                            " SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0)" & _
                                            " FROM tblInvTrackingDT INNER JOIN" & _
                                                              " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                            " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))," & _
                                            " SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0)" & _
                                            " FROM tblInvTrackingDT INNER JOIN" & _
                                                              " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                            " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))," & _
                                            " CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol" & _
                                            " FROM dbo.fnTblInvForLocJoin() as MasterTable INNER JOIN tblInvExt as SlaveTable" & _
                                            " ON MasterTable.strPartNumber = SlaveTable.strPartNumber AND MasterTable.strLocName = SlaveTable.strLocName" & _
                                            " INNER JOIN tblAccountSets AS AccTable ON SlaveTable.strAcctSet = AccTable.strAcctSet" & _
                                            " INNER JOIN tblAccounts ON AccTable.intGLAsset = tblAccounts.intGLNumber" & _
                                            " WHERE (MasterTable.intType = 1) AND (SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0)" & _
                                            " FROM tblInvTrackingDT INNER JOIN" & _
                                                              " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                            " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + SlaveTable.decOpenValue" & _
                                                        " + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0)" & _
                                                            " FROM tblInvTrackingDT INNER JOIN" & _
                                                                                " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                                            " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                                " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                                " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0) AND"
                            ' The selected values are tested against the account set's GL asset
                            ' number, while the grouping value shown adds the account description.
                            sSQL = sSQL & " (AccTable.intGLAsset IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"

                            Dim parList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                parList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQGLNumber", String.Join(",", parList.ToArray))

                        ElseIf .optCategory.Checked Then
                            sSQL = "SELECT MasterTable.strPartNumber, MasterTable.strDesc, SlaveTable.strLocName," & _
                                        " SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0)" & _
                                        " FROM tblInvTrackingDT INNER JOIN" & _
                                                              " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))," & _
                                        " SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0)" & _
                                        " FROM tblInvTrackingDT INNER JOIN" & _
                                                              " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))," & _
                                        " MasterTable.strCategory AS OrderbyCol" & _
                                        " FROM dbo.fnTblInvForLocJoin() as MasterTable INNER JOIN tblInvExt as SlaveTable" & _
                                        " ON MasterTable.strPartNumber = SlaveTable.strPartNumber AND MasterTable.strLocName = SlaveTable.strLocName" & _
                                        " WHERE (MasterTable.intType = 1) AND (SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0)" & _
                                        " FROM tblInvTrackingDT INNER JOIN" & _
                                                              " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + SlaveTable.decOpenValue" & _
                                                        " + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0)" & _
                                                            " FROM tblInvTrackingDT INNER JOIN" & _
                                                                                " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                                            " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                                " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                                " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0) AND"
                            sSQL = sSQL & " (MasterTable.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"

                            Dim parList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                parList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQCategory", String.Join(",", parList.ToArray))

                        Else
                            sSQL = "SELECT MasterTable.strPartNumber, MasterTable.strDesc, SlaveTable.strLocName," & _
                                            " SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0)" & _
                                            " FROM tblInvTrackingDT INNER JOIN" & _
                                                              " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                            " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))," & _
                                            " SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0)" & _
                                            " FROM tblInvTrackingDT INNER JOIN" & _
                                                              " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                            " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                        " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))," & _
                                            " '' AS OrderbyCol" & _
                                            " FROM dbo.fnTblInvForLocJoin() as MasterTable INNER JOIN tblInvExt as SlaveTable" & _
                                            " ON MasterTable.strPartNumber = SlaveTable.strPartNumber AND MasterTable.strLocName = SlaveTable.strLocName" & _
                                            " WHERE (MasterTable.intType = 1) AND (SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0)" & _
                                        " FROM tblInvTrackingDT INNER JOIN" & _
                                                          " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                    " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                    " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + SlaveTable.decOpenValue" & _
                                                    " + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0)" & _
                                                        " FROM tblInvTrackingDT INNER JOIN" & _
                                                                            " tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                                                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND" & _
                                                            " (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName)" & _
                                                            " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0) AND"
                            sSQL = sSQL & " (MasterTable.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"

                            Dim parList As New List(Of String)
                            For Each lItem As ListViewItem In .lvwItems.SelectedItems
                                parList.Add(lItem.Text)
                            Next
                            cm0.Parameters.AddWithValue("@SQPartNumber", String.Join(",", parList.ToArray))

                        End If

                        ' The detail as-at queries have no derived table or GROUP BY, so one
                        ' active/inactive filter after the branches covers all four.
                        If .optActiveItems.Checked = True Then
                            sSQL = sSQL & " AND MasterTable.bitInactive = 0"
                        ElseIf .optInactiveItems.Checked Then
                            sSQL = sSQL & " AND MasterTable.bitInactive = 1"
                        End If
                    End With

                    ' Location is the last sort key, keeping one part's locations together within
                    ' each grouping value.
                    If PL_InvSortDescription = False Then
                        sSQL = sSQL & " ORDER BY OrderbyCol, MasterTable.strPartNumber, SlaveTable.strLocName"
                    Else
                        sSQL = sSQL & " ORDER BY OrderbyCol, MasterTable.strDesc, MasterTable.strPartNumber, SlaveTable.strLocName"
                    End If

                    cm0.CommandText = sSQL
                    cm0.Parameters.AddWithValue("@SQAsAtDate",
                                                OptionsForm.dtpAsAt.Value)

                    ' Reader columns are part, description, location, quantity, value and grouping
                    ' value. Available and allocated (columns 3 and 4) and column 9 are written as
                    ' zero, quantity goes to column 5, the cost to 6 and the value to 7.
                    Using dr As SqlDataReader = cm0.ExecuteReader
                        Dim dr0 As DataRow, decNow As Decimal, decWas As Decimal, decNowCost As Decimal
                        Do While dr.Read
                            dr0 = _dsInv.tblInvSyn.Rows.Add()
                            dr0(0) = CStr(dr(0))
                            dr0(1) = CStr(dr(1))
                            dr0(2) = CStr(dr(2))
                            dr0(3) = 0D
                            dr0(4) = 0D
                            dr0(5) = CDec(dr(3))
                            decNow = dr(4)
                            decWas = dr(3)
                            decNowCost = 0
                            ' Per-location cost is the value over the quantity, rounded to 2
                            ' places; a location with zero quantity but non-zero value gets a cost
                            ' of 0.
                            If decWas <> 0 Then
                                decNowCost = decNow / decWas
                                decNowCost = Math.Round(decNowCost, 2)
                            End If
                            dr0(6) = decNowCost
                            dr0(7) = CDec(dr(4))
                            dr0(8) = CStr(dr(5))
                            dr0(9) = 0D
                        Loop
                        dr.Close()
                    End Using

                    If _dsInv.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                    Me.LoadReportToExport(_dsInv)

                    ' The result goes to a local object; aReportDT keeps its earlier value after
                    ' an as-at detail run.
                    oReportDT.DsInvSyn1.Merge(_dsInv)

                    oReportDT.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                    oReportDT.ReportPara.Value = "(As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ") - Available / Allocated / Manufacture Not Shown"
                    oReportDT.ReportFooter.Value = PL_ReportFooter
                    Viewer1.LoadDocument(oReportDT)
                End If
            End If

        Catch ex As Exception
            ' The error dialog is shown, then the setup dialog reopens so the user can change
            ' choices. That nested run happens inside this Catch, so this call's Finally runs
            ' after it and finds the connection already closed by the nested call's own Finally.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closing is attempted whenever the connection is not already closed, and any
                ' error from Close is ignored so it cannot hide the original outcome.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' The file title is the company name and the form caption joined by " - ". The viewer's
    ''' current document is passed, so this sends whichever report is on screen. It differs from the
    ''' PDF export item only in the third argument.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Uses the same title as the other items, but passes the export copy's document instead of the
    ''' viewer's, chosen by blnExportSummary.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim oText As String = String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text)
        If blnExportSummary Then
            ' Excel uses the separately run export copy; PDF and Word send the report shown in the
            ' viewer.
            arSectionExportToExcel(oText, aReportExport.Document, True, Nothing, "", False, "", False, EnumPasswordType.None)
        Else
            arSectionExportToExcel(oText, aReportDTExport.Document, True, Nothing, "", False, "", False, EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Sends the viewer's document as Word, with the same title rule and True as the third
    ''' argument, like the other e-mail items.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same as the e-mail PDF item but with False as the third argument; the viewer's current
    ''' document is exported.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same selection as the e-mail Excel item with False as the third argument; the title uses the
    ''' company name and form caption.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim oText As String = String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text)
        If blnExportSummary Then
            ' aReportExport and aReportDTExport exist only after a successful run of the matching
            ' type, so the choice follows the type that LoadReportToExport last built.
            arSectionExportToExcel(oText, aReportExport.Document, False, Nothing, "", False, "", False, EnumPasswordType.None)
        Else
            arSectionExportToExcel(oText, aReportDTExport.Document, False, Nothing, "", False, "", False, EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Exports the viewer's document as Word with False as the third argument, matching the other
    ''' export items.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Builds a second report of the same type and caption from the dataset RefreshForm just
    ''' filled. It sets every TextBox and Label to no wrapping, routes each PageStart to
    ''' RemovePageHeader and runs the report. It reads the same option controls as RefreshForm, so
    ''' it must be called right after the query, before those controls can change.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' The counter restarts here because RemovePageHeader treats count 1 as the first page of
        ' this run; without the reset, a second run would hide the first page's section too.
        reportPageCount = 0
        blnExportSummary = OptionsForm.optSummary.Checked

        If OptionsForm.optCurrent.Checked = True Then

            If OptionsForm.optSummary.Checked Then

                aReportExport = New arInvSynSum

                aReportExport.DsInvSynSum1.Merge(dataSet)

                aReportExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportExport.ReportPara.Value = "Inventory Valuation (Current)"
                aReportExport.ReportFooter.Value = PL_ReportFooter

                Dim oTextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim oLabel = New GrapeCity.ActiveReports.SectionReportModel.Label

                ' Every control of every section is visited. The test compares the runtime type's
                ' simple name with "TextBox" or "Label", so a control type with a different name
                ' keeps its wrap setting.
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

                ' The handler is attached before Run, so the page events raised during Run reach
                ' RemovePageHeader.
                AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

                ' Run generates the pages now, so aReportExport.Document is ready before the Excel
                ' handlers read it.
                aReportExport.Run()

            ElseIf OptionsForm.optDetail.Checked Then

                ' The detail copy gets the same caption as the visible detail report, so the
                ' exported file reads like the screen.
                aReportDTExport = New arInvSyn

                aReportDTExport.DsInvSyn1.Merge(dataSet)
                aReportDTExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportDTExport.ReportPara.Value = "(Current)"
                aReportDTExport.ReportFooter.Value = PL_ReportFooter

                Dim oTextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim oLabel = New GrapeCity.ActiveReports.SectionReportModel.Label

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

                AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader

                aReportDTExport.Run()

            End If

        Else

            ' The as-at export copies repeat the captions RefreshForm sets, including the date
            ' formatted with the short date pattern.
            If OptionsForm.optSummary.Checked Then

                aReportExport = New arInvSynSum

                aReportExport.DsInvSynSum1.Merge(dataSet)

                aReportExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportExport.ReportPara.Value = "Inventory Valuation (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ") - Available / Allocated / Manufacture Not Shown"
                aReportExport.ReportFooter.Value = PL_ReportFooter

                Dim oTextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim oLabel = New GrapeCity.ActiveReports.SectionReportModel.Label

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

                AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

                aReportExport.Run()

            ElseIf OptionsForm.optDetail.Checked Then

                ' As with the summary copy, the dataset rows already hold zeros for the figures
                ' not rebuilt at a past date.
                aReportDTExport = New arInvSyn

                aReportDTExport.DsInvSyn1.Merge(dataSet)
                aReportDTExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReportDTExport.ReportPara.Value = "(As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ") - Available / Allocated / Manufacture Not Shown"
                aReportDTExport.ReportFooter.Value = PL_ReportFooter

                Dim oTextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim oLabel = New GrapeCity.ActiveReports.SectionReportModel.Label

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

                AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader

                aReportDTExport.Run()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles PageStart for the export copies. The sender is cast to the report type named by the
    ''' current summary/detail option. On the first page Section2 stays visible with only
    ''' ReportInfo1 hidden, and on later pages Section2 is hidden whole; Section5 is hidden on every
    ''' page. For example, a 3-page run sees counts 1, 2 and 3 and hides Section2 from page 2.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        reportPageCount = reportPageCount + 1

        ' The report type is chosen from the live option controls at event time, not from the
        ' sender's type. The summary/detail choice must therefore still match the report being
        ' run, which holds while LoadReportToExport runs synchronously.
        If OptionsForm.optSummary.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arInvSynSum).Sections("Section2").Visible = False
            End If

            TryCast(sender, arInvSynSum).Sections("Section5").Visible = False
            TryCast(sender, arInvSynSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        ElseIf OptionsForm.optDetail.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arInvSyn).Sections("Section2").Visible = False
            End If

            TryCast(sender, arInvSyn).Sections("Section5").Visible = False
            TryCast(sender, arInvSyn).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The form is centred once it is built, before Load runs and opens the setup dialog.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

End Class
End Namespace
