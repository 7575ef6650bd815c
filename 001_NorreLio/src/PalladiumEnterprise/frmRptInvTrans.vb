' Shows an inventory transaction report for items picked in an options dialog and a journal-date
' range, either summarised per part and module or listed line by line. Load calls RefreshForm,
' which defers to btnRedo_Click until a dialog has been accepted; that handler shows the dialog
' and, on OK, stores it in OptionsForm and calls RefreshForm again. RefreshForm builds one
' parameterised SQL query from the checked filter option, reads the rows into a typed dataset, has
' LoadReportToExport build and run a second export copy, then loads the viewer report. Any error,
' an empty result included, shows an error dialog and reopens the options dialog. PDF and Word
' output use the viewer document, while Excel uses the export copy, whose headers RemovePageHeader
' trims page by page.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvTrans

#Region "Form Level Declaration"
    ''' <summary>
    ''' The options dialog last accepted with OK, and Nothing until then, which RefreshForm reads as
    ''' "ask first". Keeping the same instance lets Redo reopen it with the previous selections
    ''' still set.
    ''' </summary>
    Private OptionsForm As frmRptInvTransSetup
    ''' <summary>
    ''' Report shown in the viewer for the summary layout; each refresh rebuilds only one of this
    ''' and aReportDT, chosen by optSummary.
    ''' </summary>
    Dim aReport As arInvTransSummary
    Dim aReportDT As arInvTrans
    ''' <summary>
    ''' Counts PageStart events while an export copy runs, so RemovePageHeader can tell the first
    ''' page from later ones; LoadReportToExport resets it to zero before each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Second copies of the report, built by LoadReportToExport from the same dataset as the viewer
    ''' report but with word-wrapped controls and trimmed headers; the Excel handlers read their
    ''' Document.
    ''' </summary>
    Public aReportExport As arInvTransSummary
    Public aReportDTExport As arInvTrans
    ''' <summary>
    ''' Records which export copy the last successful refresh built, so the Excel handlers choose
    ''' between aReportExport and aReportDTExport without rereading the options dialog.
    ''' </summary>
    Private blnExportSummary As Boolean

#End Region

#Region "Form Variable Setup"

    ''' <summary>
    ''' Drops the report references, disposes the viewer and forces a collection. Every exception is
    ''' swallowed, so a cleanup failure never stops the form from closing.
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

            ' Waiting for pending finalizers before Collect lets objects whose finalizers have
            ' just run be reclaimed in the same pass.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

#End Region

#Region "Toolstrip Events"

    ''' <summary>
    ''' Restores the main window first when it is minimized, because BringToFront by itself does not
    ''' un-minimize a window.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the options dialog and, on OK, regenerates the report. RefreshForm clicks this button
    ''' when no options have been accepted yet and again after any failure, so this handler is also
    ''' the path for the very first run.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim frmO As frmRptInvTransSetup

        ' On the first use a fresh dialog is shown but not stored; it becomes OptionsForm only
        ' after OK, so a cancel at this point leaves OptionsForm Nothing.
        If OptionsForm Is Nothing Then
            frmO = New frmRptInvTransSetup
        Else
            frmO = OptionsForm
        End If

        ' Modal with this form as owner, so the report form is blocked until the dialog closes.
        Dim r As DialogResult = frmO.ShowDialog(Me)

        If r <> Windows.Forms.DialogResult.OK Then
            ' A cancel closes the report form when there is nothing to show: no options were ever
            ' accepted, or the viewer holds no pages, as after a failed refresh. Otherwise the
            ' report already on screen stays as it is.
            If OptionsForm Is Nothing Or (Viewer1.Document.Pages.Count = 0) Then
                Me.Close()
            End If
            Exit Sub
        End If

        ' Releases the old report objects before new ones are built; RefreshForm assigns fresh
        ' instances anyway, so this only lets the old ones be collected sooner. Exceptions here
        ' are ignored.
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

        ' Must be stored before RefreshForm runs, because RefreshForm reads every filter choice
        ' from OptionsForm and, finding Nothing, would click Redo again.
        OptionsForm = frmO
        '/ Let's show the report
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Tints the viewer's built-in toolstrips to match the form, ignoring any error, then starts
    ''' the first refresh. Because OptionsForm is still Nothing, that refresh opens the options
    ''' dialog.
    ''' </summary>
    Private Sub frmRptInvTrans_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            For Each ctl As Control In Viewer1.Controls
                If TypeOf ctl Is ToolStrip Then ctl.BackColor = Color.FromArgb(207, 219, 224)
            Next ctl
        Catch
        End Try

        RefreshForm()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Builds and runs the query for the current options, fills a typed dataset and shows the
    ''' report. The summary branch returns one aggregated row per part, module and group value; the
    ''' detail branch returns one row per tracking line. Any exception, including
    ''' NoDataFoundException for an empty result, is shown to the user and the options dialog is
    ''' reopened through btnRedo, which calls back here on OK.
    ''' </summary>
    Public Sub RefreshForm()

        'If Me.OptionsForm is nothing then open options window
        If OptionsForm Is Nothing Then
            ' PerformClick runs btnRedo_Click synchronously. If the user accepts, that handler
            ' calls RefreshForm again with OptionsForm set, so this call must exit instead of
            ' carrying on with a Nothing OptionsForm.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Dim cmd As SqlClient.SqlCommand
        Dim SQL As String

        ' Uses the shared connection cn, opening it only if it is not already open; the Finally
        ' block closes it on every path, success or failure.
        Try
            'OpenConnection
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Summary path: COUNT of tracking lines and SUMs of quantity and value in and out for
            ' each part number, journal module and group value (OrderbyCol).
            If OptionsForm.optSummary.Checked = True Then
                'create a new report instance
                aReport = New arInvTransSummary
                Dim ds As New dsInvTransSum
                Dim dr As DataRow

                'create a new Sql command object
                cmd = New SqlClient.SqlCommand
                ' The timeout comes from a program setting instead of the SqlCommand default of 30
                ' seconds.
                cmd.CommandTimeout = PL_ReportTimeout
                'assign the connection to the sql connection object
                cmd.Connection = cn

                'Assemble SQL query
                SQL = ""

                ' Every option branch emits the same nine columns in the same order and differs
                ' only in joins, the IN filter and what OrderbyCol holds. The reader loop below
                ' maps the columns by position, so their order must not change. GROUP BY must also
                ' list every non-aggregated column, including the OrderbyCol expression, or SQL
                ' Server rejects the query.
                With OptionsForm
                    'Check if Account Set is selected
                    If .optAcctSets.Checked Then
                        'QUERY FOR ACCOUNTS SET SELECTED

                        '/ Sql Query for Account Set option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, COUNT(tblInvTrackingDT.strPartNumber), SUM(tblInvTrackingDT.decQtyIn), SUM(tblInvTrackingDT.decQtyOut), SUM(tblInvTrackingDT.decValueIn), SUM(tblInvTrackingDT.decValueOut), tblInv.strAcctSet AS OrderbyCol "
                        SQL &= "FROM tblInvTrackingDT INNER JOIN "
                        SQL &= "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber AND tblInvTrackingDT.strLocName = tblInv.strLocName "

                        ' The selected list texts arrive as one comma-joined parameter: selecting
                        ' "A1" and "B2" sends "A1,B2", which fnSplitStringAsTable turns into rows
                        ' for IN. This keeps user text out of the SQL string itself.
                        SQL &= "WHERE (tblInv.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ','))) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String) ' from selected query list. Code will be same for Assets, Category, part, service, all

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        ' Added before the SQL text is complete; parameters and CommandText are
                        ' independent until ExecuteReader runs.
                        cmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", itemList.ToArray))

                        'Active item
                        If OptionsForm.optActiveItems.Checked Then
                            ' Added only when one of the two status options is checked; with
                            ' neither checked, active and inactive items both pass.
                            SQL &= "AND tblInv.bitInactive = 0 "
                            'Inactive item
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 1 "
                        End If

                        'Add groupBy clause
                        '/  ~ Added groupby strDesc
                        SQL &= " GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, tblInv.strAcctSet"


                    ElseIf .optAssets.Checked Then
                        'QUERY FOR ASSETS SELECTED

                        '/ Sql Query for Assets option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, COUNT(tblInvTrackingDT.strPartNumber), SUM(tblInvTrackingDT.decQtyIn), SUM(tblInvTrackingDT.decQtyOut), SUM(tblInvTrackingDT.decValueIn), SUM(tblInvTrackingDT.decValueOut), (CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc) AS OrderbyCol  "
                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber AND tblInvTrackingDT.strLocName = tblInv.strLocName INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber "

                        ' Here the selected list texts are compared with intGLNumber, so they must
                        ' be GL numbers rather than part numbers.
                        SQL &= " WHERE (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ','))) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String) ' from selected query list. Code will be same for Assets, Category, part, service, all

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", itemList.ToArray))

                        'Active item
                        If OptionsForm.optActiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 0 "
                            'Inactive item
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 1 "
                        End If

                        'Add groupBy clause
                        '/  ~ Added groupby strDesc
                        SQL &= " GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, (CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc)"

                    ElseIf .optCategory.Checked Then
                        'QUERY FOR CATEGORY SELECTED

                        '/ Sql Query for Category option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, COUNT(tblInvTrackingDT.strPartNumber), SUM(tblInvTrackingDT.decQtyIn), SUM(tblInvTrackingDT.decQtyOut), SUM(tblInvTrackingDT.decValueIn), SUM(tblInvTrackingDT.decValueOut), tblInv.strCategory AS OrderbyCol "
                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber "

                        SQL &= " WHERE (tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ','))) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                        Dim itemList As New List(Of String) ' from selected query list. Code will be same for Assets, Category, part, service, all

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQCategory", String.Join(",", itemList.ToArray))

                        'Active item
                        If OptionsForm.optActiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 0 "
                            'Inactive item
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 1 "
                        End If

                        'Add groupBy clause
                        '/  ~ Added groupby strDesc
                        SQL &= " GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, tblInv.strCategory"

                    ElseIf .optItem.Checked Then

                        '/ Sql Query for Item option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, COUNT(tblInvTrackingDT.strPartNumber), SUM(tblInvTrackingDT.decQtyIn), SUM(tblInvTrackingDT.decQtyOut), SUM(tblInvTrackingDT.decValueIn), SUM(tblInvTrackingDT.decValueOut), '' AS OrderbyCol "
                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber "

                        SQL &= " WHERE (tblInvTrackingDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String) ' from selected query list. Code will be same for Assets, Category, part, service, all

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", itemList.ToArray))

                        'Active item
                        If OptionsForm.optActiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 0 "
                            'Inactive item
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 1 "
                        End If

                        'Add groupBy clause
                        '/  ~ Added groupby strDesc
                        SQL &= " GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, strCategory"

                    ' Builds the same SQL text as the item branch; only the selected list items
                    ' sent in @SQPartNumber tell the two apart.
                    ElseIf .optService.Checked Then

                        '/ Sql Query for Service option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, COUNT(tblInvTrackingDT.strPartNumber), SUM(tblInvTrackingDT.decQtyIn), SUM(tblInvTrackingDT.decQtyOut), SUM(tblInvTrackingDT.decValueIn), SUM(tblInvTrackingDT.decValueOut), '' AS OrderbyCol "
                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber "

                        SQL &= "WHERE (tblInvTrackingDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String) ' from selected query list. Code will be same for Assets, Category, part, service, all

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", itemList.ToArray))

                        'Active item
                        If OptionsForm.optActiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 0 "
                            'Inactive item
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 1 "
                        End If

                        'Add groupBy clause
                        '/  ~ Added groupby strDesc
                        SQL &= " GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, strCategory"

                    ' Also identical in SQL to the item branch; the result set is limited to the
                    ' part numbers the user selected in the list.
                    ElseIf .optAll.Checked Then
                        '/ Sql Query for All option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, COUNT(tblInvTrackingDT.strPartNumber), SUM(tblInvTrackingDT.decQtyIn), SUM(tblInvTrackingDT.decQtyOut), SUM(tblInvTrackingDT.decValueIn), SUM(tblInvTrackingDT.decValueOut), '' AS OrderbyCol "
                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber "

                        SQL &= "WHERE (tblInvTrackingDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String) ' from selected query list. Code will be same for Assets, Category, part, service, all

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", itemList.ToArray))

                        'Active item
                        If OptionsForm.optActiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 0 "
                            'Inactive item
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQL &= "AND tblInv.bitInactive = 1 "
                        End If

                        'Add groupBy clause
                        '/  ~ Added groupby strDesc
                        SQL &= " GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, strCategory"

                    End If

                    'Order by clause
                    If PL_InvSortDescription = False Then
                        ' OrderbyCol comes first so each group stays together in the report.
                        ' PL_InvSortDescription then decides whether description sorts ahead of
                        ' part number inside a group.
                        SQL &= " ORDER BY OrderbyCol,tblInvTrackingDT.strPartNumber, tblInvTracking.intModule"
                    Else
                        SQL &= " ORDER BY OrderbyCol,tblInv.strDesc, tblInvTrackingDT.strPartNumber, tblInvTracking.intModule"
                    End If

                End With

                'pass the query to the sql command object
                cmd.CommandText = SQL

                'add some parameters
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                ' BETWEEN includes both ends, so rows dated exactly at the start or finish value
                ' are included. The picker values are passed as they are, including any time of
                ' day they carry.
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                'create the data reader object and passing the command object with it
                Using dataReader As SqlClient.SqlDataReader = cmd.ExecuteReader

                    'Fill small table
                    Do While dataReader.Read()
                        'fill datatable with sql data through datareader object
                        dr = ds.tblInvTrans.Rows.Add()
                        ' Positions 0 to 8 follow the SELECT list: part, description, module, line
                        ' count, four sums, OrderbyCol. CStr, CInt and CDec throw
                        ' InvalidCastException on a DBNull value, which sends control to the Catch
                        ' below and reopens the options dialog.
                        dr(0) = CStr(dataReader(0))
                        dr(1) = CStr(dataReader(1))
                        dr(2) = CInt(dataReader(2))
                        dr(3) = CInt(dataReader(3))
                        For Count As Integer = 4 To 7
                            dr(Count) = CDec(dataReader(Count))
                        Next
                        dr(8) = CStr(dataReader(8))
                    Loop

                    'Close datareader
                    dataReader.Close()

                End Using

                'check weather dataset is empty or not and apply logic
                If ds.Tables(0).Rows.Count = 0 Then
                    ' An empty result is raised as an error so the user is sent back to the
                    ' options dialog instead of seeing a blank report. LoadReportToExport is then
                    ' skipped, so the export copies and blnExportSummary keep their values from
                    ' the last successful refresh.
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built and fully run from this dataset before the viewer
                ' report is filled, so both show the same rows.
                LoadReportToExport(ds)
                'merge the data
                aReport.DsInvTransSum1.Merge(ds)
                'set description header
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' The header shows the raw picker values, the same ones sent as @SQStart and
                ' @SQEnd.
                aReport.StartDate.Value = OptionsForm.dtpStart.Value
                aReport.FinishDate.Value = OptionsForm.dtpFinish.Value

                '/ Show new report in Viewer
                Me.Viewer1.LoadDocument(aReport)

            Else
                '/ Open Connection
                If cn.State <> ConnectionState.Open Then cn.Open()

                'create a new report instance
                aReportDT = New arInvTrans

                ' Detail path: one row per tracking line, carrying its journal date, module,
                ' journal ID and a source label, with no aggregation.
                Dim ds As New dsInvTrans
                Dim dr As DataRow

                'create a new Sql command object
                cmd = New SqlClient.SqlCommand
                ' Each option branch sets this after writing its own WHERE, so the date filter
                ' appended after the branches is joined with AND.
                Dim initialWhereClause As Boolean = False

                ' Same setting-driven timeout as the summary query.
                cmd.CommandTimeout = PL_ReportTimeout

                'assign the connection to the sql connection object
                cmd.Connection = cn

                'Assemble SQL query
                SQL = ""

                With OptionsForm
                    'Check if Account Set is selected
                    If .optAcctSets.Checked Then
                        'QUERY FOR ACCOUNTS SET SELECTED
                        initialWhereClause = True

                        'sql query for Account Set option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, INV.dteJournalDate, INV.intModule, INV.lngJourID, "

                        ' For 'Stock Count' entries the source label becomes "SC/" followed by the
                        ' matching adjustment document ID from tblInvAdjDoc, so document ID 15
                        ' gives "SC/15". When no document matches the journal ID and tracking ID,
                        ' the original source is kept. The inner SELECT is used as a single value,
                        ' so it expects at most one matching document per pair.
                        SQL &= "(CASE WHEN INV.strSource = 'Stock Count' THEN"
                        SQL &= "(CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) = 0 THEN INV.strSource "
                        SQL &= "ELSE "
                        SQL &= "(SELECT ISNULL(CONCAT('SC/', strAdjDocID), INV.strSource) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) "
                        SQL &= "END) "
                        SQL &= "ELSE "
                        SQL &= "INV.strSource "
                        SQL &= "END) AS strSource, "

                        ' In every branch the eleven columns come in the same order; the reader
                        ' loop maps positions 0 to 10.
                        SQL &= "tblInvTrackingDT.decQtyIn, tblInvTrackingDT.decQtyOut, tblInvTrackingDT.decValueIn, tblInvTrackingDT.decValueOut, tblInv.strAcctSet AS OrderbyCol "

                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking INV ON tblInvTrackingDT.lngInvTrackID = INV.lngInvTrackID INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber AND tblInvTrackingDT.strLocName = tblInv.strLocName "

                        ' Mirrors the summary account-set filter, including the location-aware
                        ' join through fnTblInvForLocJoin.
                        SQL &= "WHERE (tblInv.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ','))) AND (INV.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String) ' from selected query list. Code will be same for Assets, Category, part, service, all

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", itemList.ToArray))

                        'Active item
                        If .optActiveItems.Checked Then
                            SQL &= " AND tblInv.bitInactive = 0 "
                            'Inactive item
                        ElseIf .optInactiveItems.Checked Then
                            SQL &= " AND tblInv.bitInactive = 1 "
                        End If

                    ElseIf .optAssets.Checked Then
                        'QUERY FOR ASSETS SELECTED
                        initialWhereClause = True

                        'sql query for Assets option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, INV.dteJournalDate, INV.intModule, INV.lngJourID, "

                        ' The same source-label CASE is repeated in all six detail branches, so
                        ' any change to it has to be made in each one.
                        SQL &= "(CASE WHEN INV.strSource = 'Stock Count' THEN"
                        SQL &= "(CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) = 0 THEN INV.strSource "
                        SQL &= "ELSE "
                        SQL &= "(SELECT ISNULL(CONCAT('SC/', strAdjDocID), INV.strSource) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) "
                        SQL &= "END) "
                        SQL &= "ELSE "
                        SQL &= "INV.strSource "
                        SQL &= "END) AS strSource, "

                        ' The group value is the GL number and account description joined by a
                        ' space, the same expression the summary asset branch uses.
                        SQL &= "tblInvTrackingDT.decQtyIn, tblInvTrackingDT.decQtyOut, tblInvTrackingDT.decValueIn, tblInvTrackingDT.decValueOut, (CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc) AS OrderbyCol "

                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking INV ON tblInvTrackingDT.lngInvTrackID = INV.lngInvTrackID INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber AND tblInvTrackingDT.strLocName = tblInv.strLocName INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber "

                        ' Selected texts are compared with the asset GL number, as in the summary
                        ' query.
                        SQL &= " WHERE (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ','))) AND (INV.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String)

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", itemList.ToArray))

                        'Active item
                        If .optActiveItems.Checked Then
                            SQL &= " AND tblInv.bitInactive = 0 "
                            'Inactive item
                        ElseIf .optInactiveItems.Checked Then
                            SQL &= " AND tblInv.bitInactive = 1 "
                        End If

                    ElseIf .optCategory.Checked Then
                        'QUERY FOR CATEGORY SELECTED
                        initialWhereClause = True

                        'sql query for Category option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, INV.dteJournalDate, INV.intModule, INV.lngJourID, "

                        SQL &= "(CASE WHEN INV.strSource = 'Stock Count' THEN"
                        SQL &= "(CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) = 0 THEN INV.strSource "
                        SQL &= "ELSE "
                        SQL &= "(SELECT ISNULL(CONCAT('SC/', strAdjDocID), INV.strSource) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) "
                        SQL &= "END) "
                        SQL &= "ELSE "
                        SQL &= "INV.strSource "
                        SQL &= "END) AS strSource, "

                        SQL &= "tblInvTrackingDT.decQtyIn, tblInvTrackingDT.decQtyOut, tblInvTrackingDT.decValueIn, tblInvTrackingDT.decValueOut, tblInv.strCategory AS OrderbyCol "
                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking INV ON tblInvTrackingDT.lngInvTrackID = INV.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber "

                        ' Category filter on tblInv joined by part number alone, like the summary
                        ' category branch.
                        SQL &= " WHERE (tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ','))) AND (INV.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String)

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQCategory", String.Join(",", itemList.ToArray))

                        'Active item
                        If .optActiveItems.Checked Then
                            SQL &= " AND tblInv.bitInactive = 0 "
                            'Inactive item
                        ElseIf .optInactiveItems.Checked Then
                            SQL &= " AND tblInv.bitInactive = 1 "
                        End If

                    ElseIf .optItem.Checked Then
                        'QUERY FOR PART SELECTED
                        initialWhereClause = True

                        'sql query for Item option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, INV.dteJournalDate, INV.intModule, INV.lngJourID, "

                        SQL &= "(CASE WHEN INV.strSource = 'Stock Count' THEN"
                        SQL &= "(CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) = 0 THEN INV.strSource "
                        SQL &= "ELSE "
                        SQL &= "(SELECT ISNULL(CONCAT('SC/', strAdjDocID), INV.strSource) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) "
                        SQL &= "END) "
                        SQL &= "ELSE "
                        SQL &= "INV.strSource "
                        SQL &= "END) AS strSource, "

                        SQL &= "tblInvTrackingDT.decQtyIn, tblInvTrackingDT.decQtyOut, tblInvTrackingDT.decValueIn, tblInvTrackingDT.decValueOut, '' AS OrderbyCol "

                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking INV ON tblInvTrackingDT.lngInvTrackID = INV.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber "

                        ' Filters on the selected part numbers; the service and all branches below
                        ' build the same text.
                        SQL &= " WHERE (tblInvTrackingDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) AND (INV.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String)

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", itemList.ToArray))

                    ElseIf .optService.Checked Then
                        'QUERY FOR SERVICE SELECTED
                        initialWhereClause = True

                        'sql query for Service option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, INV.dteJournalDate, INV.intModule, INV.lngJourID, "

                        SQL &= "(CASE WHEN INV.strSource = 'Stock Count' THEN"
                        SQL &= "(CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) = 0 THEN INV.strSource "
                        SQL &= "ELSE "
                        SQL &= "(SELECT ISNULL(CONCAT('SC/', strAdjDocID), INV.strSource) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) "
                        SQL &= "END) "
                        SQL &= "ELSE "
                        SQL &= "INV.strSource "
                        SQL &= "END) AS strSource, "

                        SQL &= "tblInvTrackingDT.decQtyIn, tblInvTrackingDT.decQtyOut, tblInvTrackingDT.decValueIn, tblInvTrackingDT.decValueOut, '' AS OrderbyCol "

                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking INV ON tblInvTrackingDT.lngInvTrackID = INV.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber "

                        SQL &= "WHERE (tblInvTrackingDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) AND (INV.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String)

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", itemList.ToArray))

                    ElseIf .optAll.Checked Then
                        'QUERY FOR EVERYTHING SELECTED
                        initialWhereClause = True

                        'sql query for All option
                        SQL &= "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, INV.dteJournalDate, INV.intModule, INV.lngJourID, "

                        SQL &= "(CASE WHEN INV.strSource = 'Stock Count' THEN"
                        SQL &= "(CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) = 0 THEN INV.strSource "
                        SQL &= "ELSE "
                        SQL &= "(SELECT ISNULL(CONCAT('SC/', strAdjDocID), INV.strSource) FROM tblInvAdjDoc WHERE INV.lngJourID = tblInvAdjDoc.lngJourID AND INV.lngInvTrackID = tblInvAdjDoc.lngInvTrackID) "
                        SQL &= "END) "
                        SQL &= "ELSE "
                        SQL &= "INV.strSource "
                        SQL &= "END) AS strSource, "

                        SQL &= "tblInvTrackingDT.decQtyIn, tblInvTrackingDT.decQtyOut, tblInvTrackingDT.decValueIn, tblInvTrackingDT.decValueOut, '' AS OrderbyCol "

                        SQL &= "FROM tblInvTrackingDT INNER JOIN tblInvTracking INV ON tblInvTrackingDT.lngInvTrackID = INV.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber "

                        SQL &= "WHERE (tblInvTrackingDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) AND (INV.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        Dim itemList As New List(Of String)

                        For Each lvwItem As ListViewItem In .lvwItems.SelectedItems
                            itemList.Add(lvwItem.Text)
                        Next

                        cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", itemList.ToArray))

                    End If

                    ' Every branch above has already written a WHERE and set the flag, so this
                    ' adds the date range again with AND to the existing conditions.
                    If initialWhereClause = True Then
                        SQL &= "AND "
                    Else
                        SQL &= "WHERE "
                    End If

                    SQL &= "(INV.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                    'Add orderBy for part Selected
                    If PL_InvSortDescription = False Then
                        ' Within a group, rows go by part, then journal date, then tracking ID, so
                        ' a part's movements read in date order with same-date lines kept in
                        ' tracking-ID order.
                        SQL &= " ORDER BY OrderbyCol,tblInvTrackingDT.strPartNumber, INV.dteJournalDate, tblInvTrackingDT.lngInvTrackID"
                    Else
                        SQL &= " ORDER BY OrderbyCol,tblInv.strDesc, tblInvTrackingDT.strPartNumber, INV.dteJournalDate, tblInvTrackingDT.lngInvTrackID"
                    End If

                End With

                'pass the query to the sql command object
                cmd.CommandText = SQL

                'add some parameters
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                ' Both date parameters are added after CommandText is set; the order of parameters
                ' and text does not matter before execution.
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                'create the data reader object and passing the command object with it
                Using dataReader As SqlClient.SqlDataReader = cmd.ExecuteReader

                    'Fill small table
                    Do While dataReader.Read()
                        'fill datatable with sql data through datareader object
                        dr = ds.tblInvTrans.Rows.Add()
                        ' Positions 0 to 10: part, description, journal date, module, journal ID,
                        ' source label, four quantity and value columns, OrderbyCol. The
                        ' dsInvTrans table columns must follow the same order, and a DBNull in any
                        ' position makes its conversion throw.
                        dr(0) = CStr(dataReader(0))
                        dr(1) = CStr(dataReader(1))
                        dr(2) = CDate(dataReader(2))
                        dr(3) = CInt(dataReader(3))
                        dr(4) = CLng(dataReader(4))
                        dr(5) = CStr(dataReader(5))
                        For Count As Integer = 6 To 9
                            dr(Count) = CDec(dataReader(Count))
                        Next
                        dr(10) = CStr(dataReader(10))
                    Loop

                    'close datareader
                    dataReader.Close()

                End Using

                'check weather dataset is empty or not and apply logic
                If ds.Tables(0).Rows.Count = 0 Then
                    ' Same empty-result handling as the summary path: the error dialog is shown
                    ' and the options dialog reopens.
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' Builds and runs the detail export copy before the viewer report is filled.
                LoadReportToExport(ds)
                'merge the data
                aReportDT.DsInvTrans1.Merge(ds)
                'set description header
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDT.FinishDate.Value = OptionsForm.dtpFinish.Value

                '/ Show new report in Viewer
                Me.Viewer1.LoadDocument(aReportDT)

            End If


        Catch ex As Exception
            ' Shows the error, then reopens the options dialog. Cancelling there closes the form
            ' only when the viewer has no pages; otherwise the earlier report stays visible.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' ConnectionState converts to a number here: Closed is 0 and so False, while Open
                ' or any other state is nonzero and leads to Close. Any exception from closing is
                ' ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region "Menu Strip Events"

    ''' <summary>
    ''' The PDF and Word handlers pass the viewer's document under a subject of "company name - form
    ''' title". Each email handler differs from its export counterpart only in the third argument,
    ''' True here and False there.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Uses the same subject format as the other handlers.
        Dim subj As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Excel takes the word-wrapped export copy, not the viewer document. The type built by the
        ' last successful refresh picks which copy.
        If blnExportSummary Then
            clExportReports.arSectionExportToExcel(subj, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(subj, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same choice between export copies as the email Excel handler, with the third argument False.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim subj As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If blnExportSummary Then
            clExportReports.arSectionExportToExcel(subj, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(subj, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#End Region


    ''' <summary>
    ''' CenterToScreen follows InitializeComponent, which sets the form size that the centring uses.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Builds a second report instance from the dataset for Excel output, separate from the viewer
    ''' report. Every TextBox and Label in it is set to word wrap, and RemovePageHeader trims header
    ''' sections as each page starts. It reads optSummary and the date pickers, so OptionsForm must
    ''' already be set, and it records the chosen type in blnExportSummary for the Excel handlers.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset before Run so RemovePageHeader's count starts again at the first page of this run.
        reportPageCount = 0
        blnExportSummary = OptionsForm.optSummary.Checked

        If OptionsForm.optSummary.Checked Then
            ' If the report is the summary type
            aReportExport = New arInvTransSummary

            ' Merge copies the rows into the report's own dataset instance, so the viewer report
            ' and the export copy each hold their own data.
            aReportExport.DsInvTransSum1.Merge(dataSet)
            'set description header
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value

            Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label

            For sectionIndex As Integer = 0 To aReportExport.Sections.Count - 1
                For controlIndex As Integer = 0 To aReportExport.Sections(sectionIndex).Controls.Count - 1
                    ' Controls are matched by the simple name of their runtime type, so only
                    ' controls whose class is named exactly TextBox or Label are changed.
                    If aReportExport.Sections(sectionIndex).Controls(controlIndex).GetType.Name = "TextBox" Then
                        CType(aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                    '/ Fix to show multi-line Label in rpt
                    If aReportExport.Sections(sectionIndex).Controls(controlIndex).GetType.Name = "Label" Then
                        CType(aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                Next
            Next

            ' The handler is attached to a newly created instance, so each export run has exactly
            ' one PageStart subscription. Run generates the pages, raising PageStart for each one,
            ' before the viewer report is loaded.
            AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader
            ' Start report generation.
            aReportExport.Run()
        Else

            '/ If the report is the details (all other) type
            aReportDTExport = New arInvTrans

            ' The detail export branch mirrors the summary branch with the detail report type and
            ' its dataset.
            aReportDTExport.DsInvTrans1.Merge(dataSet)
            'set description header
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportDTExport.FinishDate.Value = OptionsForm.dtpFinish.Value
            Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label

            For sectionIndex As Integer = 0 To aReportDTExport.Sections.Count - 1
                For controlIndex As Integer = 0 To aReportDTExport.Sections(sectionIndex).Controls.Count - 1
                    If aReportDTExport.Sections(sectionIndex).Controls(controlIndex).GetType.Name = "TextBox" Then
                        CType(aReportDTExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                    '/ Fix to show multi-line Label in rpt
                    If aReportDTExport.Sections(sectionIndex).Controls(controlIndex).GetType.Name = "Label" Then
                        CType(aReportDTExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                Next
            Next

            ' As in the summary branch, the handler goes on the new instance only, and Run
            ' generates the pages immediately.
            AddHandler aReportDTExport.PageStart, AddressOf Me.RemovePageHeader
            ' Start report generation.
            aReportDTExport.Run()
        End If

    End Sub

    ''' <summary>
    ''' PageStart handler for the export copies. Section2 stays on page 1 and is hidden from page 2
    ''' on, so a three-page export shows it only once; Section5 and the ReportInfo1 control in
    ''' Section2 are hidden on every page. The sender is cast according to optSummary, which matches
    ''' the type LoadReportToExport built because both read the same checkbox.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        ' LoadReportToExport resets the counter, so the first PageStart of each run sees 1 and
        ' keeps its header.
        reportPageCount += 1

        If OptionsForm.optSummary.Checked Then
            If (reportPageCount > 1) Then
                TryCast(sender, arInvTransSummary).Sections("Section2").Visible = False
            End If

            ' Hidden on every page, including the first, unlike Section2.
            TryCast(sender, arInvTransSummary).Sections("Section5").Visible = False
            TryCast(sender, arInvTransSummary).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If (reportPageCount > 1) Then
                TryCast(sender, arInvTrans).Sections("Section2").Visible = False
            End If

            TryCast(sender, arInvTrans).Sections("Section5").Visible = False
            TryCast(sender, arInvTrans).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If

    End Sub
End Class
End Namespace
