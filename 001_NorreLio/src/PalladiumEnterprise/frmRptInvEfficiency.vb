' Builds an inventory efficiency report from choices made in a setup dialog: a grouping (account
' set, asset GL account, category or single parts), the selected list items, an active or inactive
' filter, a sort and a date range. RefreshForm turns these into one parameterized SQL query, reads
' each row into a typed dataset while deriving a daily sales rate and day counts, and loads the
' result into the viewer. The same dataset also feeds a second report instance built by
' LoadReportToExport, which the Excel menu items use, while PDF and Word use the viewer's
' document. The dialog is kept in OptionsForm and reused, so Redo reopens it with the earlier
' choices; RefreshForm calls Redo when no options exist yet, and Redo calls RefreshForm back on
' OK. The shared connection cn is opened for the query and closed again after each attempt.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel
Imports C1.C1Excel
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Enumerations
Imports NorreLio.Palladium.Common.PublicFunctions

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvEfficiency

    ''' <summary>
    ''' Stays Nothing until the user first confirms the setup dialog; RefreshForm and the Redo
    ''' cancel path both test it to tell a first open from a later refresh.
    ''' </summary>
    Private OptionsForm As frmRptInvEfficiencySetup
    Private aReport As arInvEfficiency
    ''' <summary>
    ''' Reset to zero in LoadReportToExport before each run, then raised once per page by
    ''' RemovePageHeader, so page 1 is the only page that keeps its header.
    ''' </summary>
    Private reportPageCount As Integer = 0 'Used to suppress Header Repetition and Header Repetition only.
    ''' <summary>
    ''' A separate report instance from aReport, with wrapping turned off and repeated headers
    ''' hidden; only the Excel export and email handlers read it.
    ''' </summary>
    Public aReportExport As arInvEfficiency 'Used in Export and Emailing

    ''' <summary>
    ''' Reuses the existing dialog when there is one, so its controls still hold the previous
    ''' selections; a new dialog is made only on first use.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim f As frmRptInvEfficiencySetup
        If Me.OptionsForm Is Nothing Then
            f = New frmRptInvEfficiencySetup
        Else
            f = Me.OptionsForm
        End If

        ' On cancel the form closes when it has nothing to show, either because options were never
        ' set or because the viewer holds no document; otherwise the current report stays on
        ' screen.
        If f.ShowDialog(Me) <> DialogResult.OK Then
            'If the report was waiting for the user to click redo and the user clicks cancel
            'close the reporting form.
            If Me.OptionsForm Is Nothing Or Me.Viewer1.Document Is Nothing Then
                Me.Close()
            End If
            Return
        End If

        ' Drops the old report and forces a collection before a new one is built; any error here
        ' is ignored so it cannot block the refresh.
        Try
            If Not Me.aReport Is Nothing Then
                Me.aReport = Nothing
            End If

            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

        ' Assigned only after OK, so cancelling the very first dialog leaves OptionsForm as
        ' Nothing.
        Me.OptionsForm = f
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Restores MainForm first if it is minimized, because bringing a minimized window to the front
    ''' would not show it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' On first open OptionsForm is Nothing, so this call goes straight to the setup dialog.
    ''' </summary>
    Private Sub frmRptInvEfficiency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds and shows the report from the current options; it is called on load, after Redo
    ''' confirms, and again through Redo after an error.
    ''' </summary>
    Public Sub RefreshForm()
        'I add Options form because this form is non modal.  Once opened, will check each time to see if open already
        'Since I cannot resend the options data, ask user to fill out again
        If Me.OptionsForm Is Nothing Then
            ' PerformClick runs btnRedo_Click at once; on OK that sets OptionsForm and calls
            ' RefreshForm again, so this outer call must return without building anything.
            btnRedo.PerformClick()
            Return
        End If

        Dim dsInvEfficiency As dsInvEfficiency
        Dim cmdSelect As SqlCommand
        Dim strSQL As String

        Try
            ' cn is shared; it is opened only when not already open and is closed again in
            ' Finally.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' A fresh report and dataset are made on every refresh so rows from an earlier run are
            ' never merged twice.
            Me.aReport = New arInvEfficiency
            dsInvEfficiency = New dsInvEfficiency
            cmdSelect = New SqlCommand()
            cmdSelect.CommandTimeout = PL_ReportTimeout
            cmdSelect.Connection = cn

            strSQL = String.Empty

            With Me.OptionsForm

                ' Account-set grouping: the inner query makes one row per part, location and
                ' account set, where QtyOpen adds tracking quantities dated before the start, and
                ' Sales negates tracking quantities in the date range for module 2 entries. The
                ' outer query Z then sums these per part and account set across locations.
                If .optAcctSets.Checked Then
                    strSQL &= "SELECT Z.Number, " & _
                            "Z.[Description], " & _
                            "SUM(Z.QtyOpen) AS QtyOpen, " & _
                            "SUM(Z.decSumOnOrder) AS decSumOnOrder, " & _
                            "SUM(Z.decSumOnHand) AS decSumOnHand, " & _
                            "SUM(Z.Sales) AS Sales, " & _
                            "SUM(Z.intReorderQty) AS intReorderQty, " & _
                            "SUM(Z.decSumValue) AS decSumValue, " & _
                            "Z.OrderbyCol " & _
                            "FROM (SELECT MasterTable.strPartNumber AS Number, " & _
                            "MasterTable.strDesc AS [Description], " & _
                            "SUM(tblInvExt.decOpenQty) + " & _
                            "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = tblInvExt.strLocName) AS QtyOpen, " & _
                            "SUM(tblInvExt.decOnOrder) As decSumOnOrder, " & _
                            "SUM(tblInvExt.decOnHand) As decSumOnHand, " & _
                            "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * -1 FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (tblInvTracking.intModule = 2) AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = tblInvExt.strLocName)) AS Sales, " & _
                            "SUM(tblInvExt.intReorderPoint) As intReorderQty, " & _
                            "SUM(tblInvExt.decValue) AS decSumValue, " & _
                            "tblInvExt.strAcctSet AS OrderbyCol " & _
                            "FROM tblInv as MasterTable " & _
                                "INNER JOIN tblInvExt ON MasterTable.strPartNumber = tblInvExt.strPartNumber " & _
                            "WHERE (intType = 1) AND MasterTable.bitOtherCmp = 0 AND"

                    ' The selected list items travel as one comma-joined parameter that
                    ' fnSplitStringAsTable splits on the server, so the SQL text stays the same
                    ' however many items are chosen; selecting "A" and "B" sends "A,B".
                    strSQL &= " (tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"

                    Dim items As New List(Of String)()
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        items.Add(item.Text)
                    Next
                    cmdSelect.Parameters.AddWithValue("@SQAcctSet", String.Join(",", items.ToArray()))

                    ' When neither the active nor the inactive option is checked, no filter is
                    ' added and both kinds of item are included.
                    If .optActiveItems.Checked Then
                        strSQL &= " AND MasterTable.bitInactive = 0 "
                    ElseIf .optInactiveItems.Checked Then
                        strSQL &= " AND MasterTable.bitInactive = 1 "
                    End If
                ' Asset grouping has the same shape as the account-set branch, but it reaches the
                ' GL asset account through tblAccountSets and groups and filters on that GL number
                ' instead.
                ElseIf .optAssets.Checked Then

                    strSQL &= "SELECT Z.Number, " & _
                            "Z.[Description], " & _
                            "SUM(Z.QtyOpen) AS QtyOpen, " & _
                            "SUM(Z.decSumOnOrder) AS decSumOnOrder, " & _
                            "SUM(Z.decSumOnHand) AS decSumOnHand, " & _
                            "SUM(Z.Sales) AS Sales, " & _
                            "SUM(Z.intReorderQty) AS intReorderQty, " & _
                            "SUM(Z.decSumValue) AS decSumValue, " & _
                            "Z.OrderbyCol " & _
                            "FROM (SELECT MasterTable.strPartNumber AS Number, " & _
                            "MasterTable.strDesc AS [Description], " & _
                            "SUM(tblInvExt.decOpenQty) + " & _
                            "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = tblInvExt.strLocName) AS QtyOpen, " & _
                            "SUM(tblInvExt.decOnOrder) As decSumOnOrder, " & _
                            "SUM(tblInvExt.decOnHand) As decSumOnHand, " & _
                            "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * -1 FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (tblInvTracking.intModule = 2) AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = tblInvExt.strLocName)) AS Sales, " & _
                              "SUM(tblInvExt.intReorderPoint) As intReorderQty, " & _
                              "SUM(tblInvExt.decValue) AS decSumValue, " & _
                              "tblAccounts.intGLNumber AS OrderbyCol " & _
                              "FROM tblInv as MasterTable " & _
                                "INNER JOIN tblInvExt ON MasterTable.strPartNumber = tblInvExt.strPartNumber " & _
                                "INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet " & _
                                "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " & _
                            "WHERE (intType = 1) AND MasterTable.bitOtherCmp = 0 AND"

                    strSQL &= " (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"
                    Dim items As New List(Of String)()
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        items.Add(item.Text)
                    Next
                    cmdSelect.Parameters.AddWithValue("@SQGLNumber", String.Join(",", items.ToArray()))
                    If .optActiveItems.Checked Then
                        strSQL &= " AND MasterTable.bitInactive = 0"
                    ElseIf .optInactiveItems.Checked Then
                        strSQL &= " AND MasterTable.bitInactive = 1"
                    End If
                ' Category grouping reads the part totals stored on tblInv itself, so there is no
                ' per-location split and no outer grouping; its tracking sums cover every location
                ' of the part.
                ElseIf .optCategory.Checked Then
                    strSQL &= "SELECT MasterTable.strPartNumber AS Number, " & _
                            "MasterTable.strDesc AS [Description], " & _
                        "MasterTable.decSumOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AS QtyOpen, " & _
                        "MasterTable.decSumOnOrder, " & _
                        "MasterTable.decSumOnHand, " & _
                        "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * -1 FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (tblInvTracking.intModule = 2) AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)) AS Sales," & _
                        "MasterTable.intReorderQty, " & _
                        "MasterTable.decSumValue, " & _
                            "MasterTable.strCategory AS OrderbyCol " & _
                            "FROM tblInv as MasterTable " & _
                            "WHERE (intType = 1) AND MasterTable.bitOtherCmp = 0 AND"

                    strSQL &= " (MasterTable.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"
                    Dim items As New List(Of String)()
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        items.Add(item.Text)
                    Next
                    cmdSelect.Parameters.AddWithValue("@SQCategory", String.Join(",", items.ToArray()))
                    If .optActiveItems.Checked Then
                        strSQL &= " AND MasterTable.bitInactive = 0 "
                    ElseIf .optInactiveItems.Checked Then
                        strSQL &= " AND MasterTable.bitInactive = 1 "
                    End If
                Else

                    ' Single-part grouping: OrderbyCol is an empty string, so every row lands in
                    ' one group, and this branch adds no active or inactive filter.
                    strSQL &= "SELECT MasterTable.strPartNumber AS Number, " & _
                            "MasterTable.strDesc AS [Description], " & _
                        "MasterTable.decSumOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AS QtyOpen, " & _
                            "MasterTable.decSumOnOrder, " & _
                            "MasterTable.decSumOnHand, " & _
                            "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * -1 FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (tblInvTracking.intModule = 2) AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)) AS Sales," & _
                            "MasterTable.intReorderQty, " & _
                            "MasterTable.decSumValue, " & _
                   "'' AS OrderbyCol " & _
                            "FROM tblInv as MasterTable " & _
                            "WHERE (intType = 1) AND MasterTable.bitOtherCmp = 0 AND"
                    strSQL &= " (MasterTable.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                    Dim items As New List(Of String)()
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        items.Add(item.Text)
                    Next
                    cmdSelect.Parameters.AddWithValue("@SQPartNumber", String.Join(",", items.ToArray()))


                End If

                ' Closes the inner query as Z for the two grouped branches; the inner GROUP BY
                ' keeps strLocName because the correlated subqueries match tracking rows on
                ' tblInvExt.strLocName.
                If .optAcctSets.Checked Then
                    strSQL &= " GROUP BY MasterTable.strPartNumber, MasterTable.strDesc, tblInvExt.strLocName, tblInvExt.strAcctSet) Z " & _
                        "GROUP BY Z.Number, Z.[Description], Z.OrderbyCol "
                    ' Rows are ordered by group first, then ascending by total value or by on-hand
                    ' quantity, depending on the sort option.
                    If Me.OptionsForm.optSortValue.Checked Then
                        strSQL &= " ORDER BY Z.OrderbyCol, SUM(Z.decSumValue)"
                    Else
                        strSQL &= " ORDER BY Z.OrderbyCol, SUM(Z.decSumOnHand)"
                    End If
                ElseIf .optAssets.Checked Then
                    strSQL &= " GROUP BY MasterTable.strPartNumber, MasterTable.strDesc, tblInvExt.strLocName, tblAccounts.intGLNumber) Z " & _
                        "GROUP BY Z.Number, Z.[Description], Z.OrderbyCol "
                    If Me.OptionsForm.optSortValue.Checked Then
                        strSQL &= " ORDER BY Z.OrderbyCol, SUM(Z.decSumValue)"
                    Else
                        strSQL &= " ORDER BY Z. OrderbyCol, SUM(Z.decSumOnHand)"
                    End If

                ElseIf Me.OptionsForm.optSortValue.Checked Then
                    strSQL &= " ORDER BY OrderbyCol,MasterTable.decSumValue"
                Else
                    strSQL &= " ORDER BY OrderbyCol,MasterTable.decSumOnHand"
                End If
            End With


            cmdSelect.CommandText = strSQL
            ' The date parameters are added after the branch because every branch's subqueries use
            ' @SQStart, and the sales subqueries also use @SQFinish.
            cmdSelect.Parameters.AddWithValue("@SQStart", Me.OptionsForm.dtpStart.Value)
            cmdSelect.Parameters.AddWithValue("@SQFinish", Me.OptionsForm.dtpFinish.Value)

            ' Column positions follow the SELECT list: 0 number, 1 description, 2 open quantity, 3
            ' on order, 4 on hand, 5 sales, 6 reorder quantity, 7 value, 8 group key. The dataset
            ' columns hold copies of 0 to 4, then rate, reorder, reorder days, on-hand days, value
            ' and key at 5 to 10.
            Using drSelect As SqlDataReader = cmdSelect.ExecuteReader()

                Dim drNew As DataRow

                Do While drSelect.Read()
                    drNew = dsInvEfficiency.tblInvEfficiency.NewRow
                    ' CStr and CDec raise an exception on a NULL value; it is caught below, which
                    ' shows the error and reopens the setup dialog.
                    drNew(0) = CStr(drSelect.Item(0))
                    drNew(1) = CStr(drSelect.Item(1))
                    drNew(2) = CDec(drSelect.Item(2))
                    drNew(3) = CDec(drSelect.Item(3))
                    drNew(4) = CDec(drSelect.Item(4))

                    ' The day count is the same for every row and counts both end days, so a start
                    ' and finish on the same day give 1. A count of 0 is raised to 1 so the rate
                    ' below never divides by zero. A start on the 1st and finish on the 10th gives 10.
                    Dim interval As Integer = CInt(DateDiff(DateInterval.Day, OptionsForm.dtpStart.Value, OptionsForm.dtpFinish.Value)) + 1
                    'Cannot have a zero in the formulas below which would divide by zero.
                    If interval = 0 Then interval = 1
                    ' Sales per day over the range: 50 units sold in a 10-day range gives a rate
                    ' of 5.
                    Dim dec5 As Decimal = CDec(CDec(drSelect.Item(5)) / CDec(interval))

                    drNew(5) = dec5
                    drNew(6) = CDec(drSelect.Item(6))  'Reorder Needed

                    ' Reorder quantity expressed in days of sales, so 20 units at 5 a day gives 4.
                    ' When the rate is 0 the division is by 1, and the result equals the raw
                    ' quantity.
                    drNew(7) = CDec(drSelect.Item(6)) / IIf(dec5 = 0, 1, dec5)
                    ' On-hand quantity expressed in days of sales, so 30 on hand at 5 a day gives
                    ' 6. The same divide-by-1 rule applies when nothing sold.
                    drNew(8) = CDec(drSelect.Item(4)) / IIf(dec5 = 0, 1, dec5)  'Days Until Reorder
                    drNew(9) = CDec(drSelect.Item(7))


                    ' Group key (account set, GL number, category or empty) that the report groups
                    ' and sorts on.
                    drNew(10) = CStr(drSelect.Item(8))

                    dsInvEfficiency.tblInvEfficiency.Rows.Add(drNew)
                Loop

                drSelect.Close()
            End Using

            ' An empty result raises NoDataFoundException, so the catch path shows the message and
            ' reopens the dialog instead of showing a blank report.
            If dsInvEfficiency.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run from the same dataset before the on-screen report
            ' receives it.
            Call LoadReportToExport(dsInvEfficiency)

            Me.aReport.DsInvEfficiency1.Merge(dsInvEfficiency)

            ' Company name, date range, decimal places and footer are passed to the report as its
            ' parameters, matching what LoadReportToExport sets on the export copy.
            Me.aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            Me.aReport.StartDate.Value = Me.OptionsForm.dtpStart.Value
            Me.aReport.FinishDate.Value = Me.OptionsForm.dtpFinish.Value
            Me.aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            Me.aReport.ReportFooter.Value = PL_ReportFooter

            ' The report is handed to the viewer, which shows it and supplies the Document used by
            ' the PDF and Word handlers.
            Me.Viewer1.LoadDocument(Me.aReport)

        Catch ex As Exception
            ' Any failure, including an empty result, shows the error dialog and then Redo. If the
            ' user cancels there, the form stays open only when the viewer already holds a
            ' document.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
            Return
        Finally
            Try

                ' Runs after success or failure alike; any error from closing the connection is
                ' ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Centers the form after its controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' The title is the company name and the form caption; True sends the file by email, while the
    ''' tsmExport handlers make the same calls with False.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        Call clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Excel uses aReportExport rather than the viewer's document, so the sheet gets the copy
        ' with wrapping turned off and headers on the first page only.
        Call clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same calls as the email handlers but with the email flag False, so the file is exported
    ''' rather than sent.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        Call clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Call clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Call clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Text, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Rebuilds aReportExport from a dataset and the current options, so OptionsForm must already
    ''' be set. The page counter is reset first because RemovePageHeader depends on it starting at
    ''' zero.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As System.Data.DataSet)
        Me.reportPageCount = 0
        Me.aReportExport = New arInvEfficiency
        Me.aReportExport.DsInvEfficiency1.Merge(dataSet)
        Me.aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        Me.aReportExport.StartDate.Value = Me.OptionsForm.dtpStart.Value
        Me.aReportExport.FinishDate.Value = Me.OptionsForm.dtpFinish.Value
        Me.aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        Me.aReportExport.ReportFooter.Value = PL_ReportFooter
        Dim txtField As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblField As New GrapeCity.ActiveReports.SectionReportModel.Label
        ' Visits every control in every section and sets NoWrap on each TextBox and Label, matched
        ' by type name, so each value stays on one line.
        For i As Integer = 0 To Me.aReportExport.Sections.Count - 1
            For j As Integer = 0 To Me.aReportExport.Sections(i).Controls.Count - 1
                If Me.aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                    CType(Me.aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If Me.aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                    CType(Me.aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' The handler is attached before Run so it fires for every page; Run then lays out the
        ' whole report at once.
        AddHandler Me.aReportExport.PageStart, AddressOf Me.RemovePageHeader
        Me.aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Page 1 keeps its header (count 1), and every page from 2 on hides it (count 2 and up). The
    ''' page footer and the ReportInfo1 control in the header are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        Me.reportPageCount += 1

        If Me.reportPageCount > 1 Then
            TryCast(sender, arInvEfficiency).Sections("PageHeader1").Visible = False
        End If
        TryCast(sender, arInvEfficiency).Sections("PageFooter1").Visible = False
        TryCast(sender, arInvEfficiency).Sections("PageHeader1").Controls("ReportInfo1").Visible = False
    End Sub

End Class
End Namespace
