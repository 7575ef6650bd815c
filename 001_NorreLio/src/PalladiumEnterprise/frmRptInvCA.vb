' Builds and displays an inventory cost-analysis report from SQL Server. It uses either current
' on-hand figures or figures rebuilt as at a chosen date from opening balances plus tracking
' journal lines. Opening the form calls RefreshForm, which first runs the setup dialog through
' btnRedo when no options exist yet, then builds a SELECT from the dialog's grouping, item,
' location and active-status choices, reads each row into a dsInvCostAnalysis table and derives
' average, last and standard cost extensions. The filled dataset is merged into aReport, which the
' viewer shows, and through LoadReportToExport into a second non-wrapping report run with a
' PageStart handler that hides repeated headers. PDF and Word output take the viewer's document
' while Excel output takes the second report's document; the shared connection cn is opened on
' demand and closed in a Finally block, and any failure, including an empty result, shows an error
' and reopens the setup dialog.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Export.Pdf.Section

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvCA
    ''' <summary>
    ''' Last setup dialog accepted with OK. It stays Nothing until then, and RefreshForm treats
    ''' Nothing as the signal to ask for options before building anything.
    ''' </summary>
    Dim OptionsForm As frmRptInvCASetup
    ''' <summary>
    ''' Report instance loaded into Viewer1; a new instance is created on each refresh.
    ''' </summary>
    Dim aReport As arInvCostAnalysis
    ''' <summary>
    ''' Counts PageStart events while the export copy runs. LoadReportToExport resets it to zero so
    ''' RemovePageHeader can tell the first page from later ones.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Second report built from the same data with text wrapping turned off; in the code shown only
    ''' the Excel handlers read its document.
    ''' </summary>
    Dim aReportExport As arInvCostAnalysis

#Region " Public Methods "

    ''' <summary>
    ''' Brings the main window forward, restoring it first if minimised, while leaving this report
    ''' form open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog and either rebuilds the report on OK or, on cancel, closes this form
    ''' when nothing has been shown yet.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Options As frmRptInvCASetup

        ' The dialog instance is kept and reused, so a later visit opens the same form object with
        ' the choices made last time; a new one is built only when none has been accepted yet.
        If OptionsForm Is Nothing Then
            Options = New frmRptInvCASetup
        Else
            Options = OptionsForm
        End If

        ' OptionsForm is set only on OK, so on a first-time cancel it is still Nothing and the
        ' form closes. RefreshForm's error path also lands here, which repeats dialog and rebuild
        ' until a report builds or the user cancels.
        If Options.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'Save these answers to the form object
            OptionsForm = Options
            ' Called after OptionsForm is assigned so the rebuild reads the choices just accepted.
            Call RefreshForm()
        Else    '//   If we've cancelled the options screen, then exit this form
            'See if the rpt form has been loaded with a report, if not, the cancel should cause us to exit out
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                '//   Form has never been loaded getting options
                Me.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Loading the form starts the whole cycle; with OptionsForm still Nothing, RefreshForm hands
    ''' off to the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds both report instances from the database using the current choices in OptionsForm.
    ''' The optCurrent branch reads the stored on-hand columns, while the other branch recomputes
    ''' quantity and value as at dtpAsAt.
    ''' </summary>
    Public Sub RefreshForm()
        ' Without options the dialog is shown through the button handler, which calls back into
        ' this method on OK. The Exit Sub stops this call from going on to build with Nothing
        ' options.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()  '//   Redisplays the screen, code in button here
            Exit Sub
        End If

        Try
            ' cn is a shared connection; it is opened only if not already open and is closed again
            ' in the Finally block whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Current-figures path: quantity and value come straight from tblInvExt rows whose
            ' decOnHand is not zero.
            If OptionsForm.optCurrent.Checked = True Then
                aReport = New arInvCostAnalysis
                Dim dsCA As New dsInvCostAnalysis
                Dim cmdCA As New SqlCommand
                ' The command timeout is taken from system settings instead of the SqlCommand
                ' default.
                cmdCA.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmdCA.Connection = cn

                Dim SQstr As String = ""

                With OptionsForm
                    ' Grouping by account set: both the eighth column and OrderByCol are
                    ' strAcctSet, so rows come back ordered by account set.
                    If .optAcctSets.Checked = True Then
                        SQstr = "SELECT tblInv.strPartNumber , tblInv.strDesc , tblInvExt.decAvail , tblInvExt.decAlloc , " &
                            "tblInvExt.decOnHand , tblInvExt.decValue , tblInvExt.strLocName , " &
                            "tblInvExt.strAcctSet, tblInv.decLastPPUnit, " &
                            "tblInv.decStandardCost, tblInvExt.strAcctSet AS OrderByCol " &
                            "FROM tblInvExt INNER JOIN tblInv ON " &
                            "tblInvExt.strPartNumber = tblInv.strPartNumber " &
                            "WHERE ( tblInv.intType = 1 ) AND ( tblInvExt.decOnHand <> 0 ) AND " &
                            "( tblInvExt.strAcctSet IN ( SELECT * FROM " &
                            "fnSplitStringAsTable(@SQstrAcctSet, ',') ) )"

                        ' Selected list texts are joined with commas into one parameter and
                        ' matched with IN against fnSplitStringAsTable(..., ','), so the SQL text
                        ' stays the same whatever the number of selections. For example, selecting
                        ' A and B sends "A,B".
                        Dim strAcctSet As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            strAcctSet.Add(itm.Text)
                        Next itm
                        ' Each grouping branch adds exactly one item parameter, named to match the
                        ' placeholder in its own SQL text.
                        cmdCA.Parameters.AddWithValue("@SQstrAcctSet", String.Join(",", strAcctSet.ToArray))

                    ' Grouping by asset GL account: each row's account set is joined to
                    ' tblAccountSets and its intGLAsset account. The group label is the GL number,
                    ' a space and the account description.
                    ElseIf .optAssets.Checked = True Then
                        SQstr = "SELECT tblInv.strPartNumber , tblInv.strDesc , tblInvExt.decAvail , " &
                            "tblInvExt.decAlloc , tblInvExt.decOnHand , tblInvExt.decValue , " &
                            "tblInvExt.strLocName , " &
                            "CAST(tblAccounts.intGLNumber AS VARCHAR(50)) + ' ' + tblAccounts.strDesc, " &
                            "tblInv.decLastPPUnit, tblInv.decStandardCost, " &
                            "CAST(tblAccounts.intGLNumber AS VARCHAR(50)) + ' ' + " &
                            "tblAccounts.strDesc AS OrderByCol " &
                            "FROM tblInvExt INNER JOIN tblInv ON " &
                            "tblInvExt.strPartNumber = tblInv.strPartNumber INNER JOIN " &
                            "tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet " &
                            "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = " &
                            "tblAccounts.intGLNumber " &
                            "WHERE ( tblInv.intType = 1 ) AND ( tblInvExt.decOnHand <> 0 ) AND " &
                            "( tblAccounts.intGLNumber IN " &
                            "( SELECT * FROM fnSplitStringAsTable(@SQintGLNumber, ',') ) )"

                        Dim intAssets As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            intAssets.Add(itm.Text)
                        Next itm
                        ' The selected texts here are GL numbers, compared with
                        ' tblAccounts.intGLNumber.
                        cmdCA.Parameters.AddWithValue("@SQintGLNumber",
                                                                   String.Join(",", intAssets.ToArray))

                    ' Grouping by item category, taken from tblInv.strCategory.
                    ElseIf .optCategory.Checked = True Then
                        SQstr = "SELECT tblInv.strPartNumber , tblInv.strDesc , " &
                            "tblInvExt.decAvail , tblInvExt.decAlloc , tblInvExt.decOnHand , " &
                            "tblInvExt.decValue , tblInvExt.strLocName , tblInv.strCategory, " &
                            "tblInv.decLastPPUnit, tblInv.decStandardCost, " &
                            "tblInv.strCategory AS OrderByCol " &
                            "FROM tblInvExt INNER JOIN tblInv ON " &
                            "tblInvExt.strPartNumber = tblInv.strPartNumber " &
                            "WHERE ( tblInv.intType = 1 ) AND " &
                            "( tblInvExt.decOnHand <> 0 ) AND " &
                            "( strCategory IN ( SELECT * FROM " &
                            "fnSplitStringAsTable(@SQstrCategory, ',') ) )"

                        Dim strCategory As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            strCategory.Add(itm.Text)
                        Next itm
                        cmdCA.Parameters.AddWithValue("@SQstrCategory",
                                                                   String.Join(",", strCategory.ToArray))

                    Else '//    optInventory Selected (Single Inventory Item)
                        ' Individual part numbers: the group label and OrderByCol are empty
                        ' strings, so ordering falls through to location and then part number or
                        ' description.
                        SQstr = "SELECT tblInv.strPartNumber , " &
                            "tblInv.strDesc , tblInvExt.decAvail , tblInvExt.decAlloc , tblInvExt.decOnHand , " &
                            "tblInvExt.decValue , tblInvExt.strLocName , '', tblInv.decLastPPUnit, " &
                            "tblInv.decStandardCost, '' AS OrderByCol " &
                            "FROM tblInvExt INNER JOIN tblInv ON " &
                            "tblInvExt.strPartNumber = tblInv.strPartNumber " &
                            "WHERE ( tblInv.intType = 1 ) AND " &
                            "( tblInvExt.decOnHand <> 0 ) AND ( tblInv.strPartNumber IN ( " &
                            "SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',') ) )"

                        Dim strItemCode As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            strItemCode.Add(itm.Text)
                        Next itm
                        cmdCA.Parameters.AddWithValue("@SQstrPartNumber",
                                                                   String.Join(",", strItemCode.ToArray))
                    End If
                    ' The location filter is added only when the all-locations option is off,
                    ' using the same comma-joined parameter scheme with the selections in
                    ' lvwLocations.
                    If Not .optAll.Checked Then
                        SQstr &= " AND (tblInvExt.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQstrLocName,',')))"

                        Dim strLocNames As New List(Of String)
                        For Each itm As ListViewItem In .lvwLocations.SelectedItems
                            strLocNames.Add(itm.Text)
                        Next itm
                        cmdCA.Parameters.AddWithValue("@SQstrLocName",
                                                                   String.Join(",", strLocNames))
                    End If

                End With

                With OptionsForm
                    ' If neither active nor inactive is checked, no status filter is added and
                    ' both kinds appear.
                    If .optActiveItems.Checked = True Then
                        SQstr &= " AND tblInv.bitInactive = 0"
                    ElseIf .optInactiveItems.Checked = True Then
                        SQstr &= " AND tblInv.bitInactive = 1"
                    End If
                End With


                ' OrderByCol comes first so rows arrive in group order. The setting picks part
                ' number or description as the last sort key.
                If mSystemVariables.PL_InvSortDescription = False Then
                    SQstr &= " ORDER BY OrderByCol, tblInvExt.strLocName, tblInv.strPartNumber"
                Else
                    SQstr &= " ORDER BY OrderByCol, tblInvExt.strLocName,  tblInv.strDesc"
                End If

                cmdCA.CommandText = SQstr

                ' Current query column order: 0 part, 1 description, 2 available, 3 allocated, 4
                ' on hand, 5 value, 6 location, 7 group label, 8 last purchase unit price, 9
                ' standard cost, 10 OrderByCol. The reader is indexed by these positions.
                Using rdr As SqlDataReader = cmdCA.ExecuteReader()
                    Do While rdr.Read = True
                        Dim drCA As DataRow
                        drCA = dsCA.tblInvCostAnalysis.Rows.Add

                        ' Dataset columns are filled by position: 0 part, 1 description, 2
                        ' quantity, 3 average cost, 4 value, 5 last cost, 6 last cost extension, 7
                        ' standard cost, 8 standard extension, 9 location, 10 group label.
                        drCA.Item(0) = CStr(rdr.Item(0))
                        drCA.Item(1) = CStr(rdr.Item(1))
                        ' The quantity shown is on hand (reader column 4), not the available or
                        ' allocated columns.
                        drCA.Item(2) = CDec(rdr.Item(4))

                        ' Average unit cost is value over on-hand quantity, rounded to two places.
                        ' Zero quantity leaves it 0 instead of dividing. For example, value 100
                        ' and quantity 3 give 33.333…, stored as 33.33.
                        Dim decTotalCost As Decimal = CDec(rdr.Item(5))
                        Dim decTotalQty As Decimal = CDec(rdr.Item(4))
                        Dim decStandardCost As Decimal = 0
                        If decTotalQty <> 0 Then decStandardCost = decTotalCost / decTotalQty
                        decStandardCost = Math.Round(decStandardCost, 2)

                        drCA.Item(3) = decStandardCost
                        drCA.Item(4) = CDec(rdr.Item(5))
                        ' The last cost extension is the last purchase unit price times on-hand
                        ' quantity. It is left unrounded in this branch and is 0 when the quantity
                        ' is zero.
                        Dim decLastCost As Decimal = CDec(rdr.Item(8))
                        Dim decLastCostPer As Decimal = 0

                        If decTotalQty <> 0 Then decLastCostPer = decLastCost * decTotalQty

                        ' A negative unit price is stored as positive, and its extension is
                        ' negated with it. For example, price -2.50 with quantity 4 gives
                        ' extension -10, stored as 2.50 and 10. Price 2.50 with quantity -4 keeps
                        ' -10, because only the price's sign is tested.
                        If decLastCost < 0 Then
                            drCA.Item(5) = decLastCost * -1
                            decLastCostPer = decLastCostPer * -1
                        Else
                            drCA.Item(5) = decLastCost
                        End If

                        ' Written after the sign test so the stored extension matches the sign
                        ' handling applied to the unit price.
                        drCA.Item(6) = decLastCostPer

                        ' Standard cost and its extension follow the same rule as the last cost:
                        ' the extension is unit times quantity, and a negative unit flips the sign
                        ' of both.
                        Dim decStandCost As Decimal = CDec(rdr.Item(9))
                        Dim decStandCostPer As Decimal = 0

                        If decTotalQty <> 0 Then decStandCostPer = decStandCost * decTotalQty

                        If decStandCost < 0 Then
                            drCA.Item(7) = decStandCost * -1
                            decStandCostPer = decStandCostPer * -1
                        Else
                            drCA.Item(7) = decStandCost
                        End If
                        drCA.Item(8) = decStandCostPer

                        ' Location and group label go last. A NULL in any column read here makes
                        ' CStr or CDec throw, and the whole build falls into the Catch.
                        drCA.Item(9) = CStr(rdr.Item(6))
                        drCA.Item(10) = CStr(rdr.Item(7))
                    Loop

                    rdr.Close()
                End Using

                ' An empty result is raised as NoDataFoundException so it goes through the same
                ' Catch as other errors: the message is shown and the dialog reopens.
                If dsCA.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' The export copy is built before the viewer report from the same dataset, and
                ' this call also resets the page counter.
                Call LoadReportToExport(dsCA)

                'Pull the main report in with its Grouped Table for Header data (if used)
                aReport.DsInvCostAnalysis1.Merge(dsCA)

                'strocity Footer information
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' The as-at date from the dialog is printed on the report in both branches; only
                ' the other branch also passes it to its query.
                aReport.StartDate.Value = CStr(OptionsForm.dtpAsAt.Value)

                ' aReport now holds the merged dataset and is handed to the viewer, whose document
                ' the PDF and Word handlers export.
                Viewer1.LoadDocument(aReport)
            Else
                ' As-at path: quantity and value are rebuilt per item and location from the
                ' tblInvExt opening figures plus tracking lines dated on or before @SQAsAtDate.
                aReport = New arInvCostAnalysis
                Dim dsCA As New dsInvCostAnalysis
                Dim cmdCA As New SqlCommand
                cmdCA.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmdCA.Connection = cn

                Dim SQstr As String = ""

                With OptionsForm
                    If .optAcctSets.Checked = True Then
                        ' Each figure is decOpenQty or decOpenValue plus ISNULL(SUM(...),0) of
                        ' tblInvTrackingDT lines that are joined to tblInvTracking, have
                        ' dteJournalDate <= @SQAsAtDate, and match the same part and location.
                        ' ISNULL keeps the total at the opening figure when no lines match. A row
                        ' is kept when as-at quantity plus as-at value is not zero; for example,
                        ' quantity 5 and value 20 sum to 25 and the row stays.
                        SQstr = "SELECT MasterTable.strPartNumber , MasterTable.strDesc , " &
                          "SlaveTable.decOpenQty + ( SELECT ISNULL(SUM(tblInvTrackingDT.decQty), 0) " &
                          "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                          "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                          "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                          "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                          "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) , " &
                          "SlaveTable.decOpenValue + ( SELECT " &
                          "ISNULL(SUM(tblInvTrackingDT.decValue), 0) " &
                          "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                          "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                          "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                          "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                          "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) , " &
                          "SlaveTable.strLocName , SlaveTable.strAcctSet, MasterTable.decLastPPUnit, " &
                          "MasterTable.decStandardCost, SlaveTable.strAcctSet AS OrderByCol FROM " &
                          "tblInv AS MasterTable INNER JOIN tblInvExt AS SlaveTable ON " &
                          "MasterTable.strPartNumber = SlaveTable.strPartNumber " &
                          "WHERE ( MasterTable.intType = 1 ) AND " &
                          "( SlaveTable.decOpenQty + ( SELECT " &
                          "ISNULL(SUM(tblInvTrackingDT.decQty), 0) " &
                          "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                          "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                          "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                          "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                          "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) + " &
                          "SlaveTable.decOpenValue + ( SELECT ISNULL(SUM(tblInvTrackingDT.decValue), 0) " &
                          "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                          "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                          "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                          "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                          "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) <> 0 ) AND " &
                          "( SlaveTable.strAcctSet IN ( " &
                          "SELECT * FROM fnSplitStringAsTable(@SQstrAcctSet, ',') ) )"
                        Dim strAcctSet As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            strAcctSet.Add(itm.Text)
                        Next itm
                        cmdCA.Parameters.AddWithValue("@SQstrAcctSet", String.Join(",", strAcctSet.ToArray))

                    ElseIf .optAssets.Checked = True Then
                        ' Same as-at arithmetic grouped by asset GL account. It starts from
                        ' tblInvExt and reaches tblInv and the account tables through joins, and
                        ' the WHERE clause still requires intType = 1.
                        SQstr = "SELECT MasterTable.strPartNumber , MasterTable.strDesc , " &
                            "SlaveTable.decOpenQty + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decQty), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) , " &
                            "SlaveTable.decOpenValue + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decValue), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) , " &
                            "SlaveTable.strLocName , " &
                            "CAST(tblAccounts.intGLNumber AS VARCHAR(50)) + ' ' + " &
                            "tblAccounts.strDesc, MasterTable.decLastPPUnit, " &
                            "MasterTable.decStandardCost, CAST(tblAccounts.intGLNumber AS VARCHAR(50)) + " &
                            "' ' + tblAccounts.strDesc AS OrderByCol FROM tblInvExt SlaveTable " &
                            "LEFT JOIN tblInv AS MasterTable ON " &
                            "MasterTable.strPartNumber = SlaveTable.strPartNumber " &
                            "INNER JOIN tblAccountSets ON " &
                            "SlaveTable.strAcctSet = tblAccountSets.strAcctSet " &
                            "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = " &
                            "tblAccounts.intGLNumber " &
                            "WHERE ( MasterTable.intType = 1 ) AND " &
                            "( SlaveTable.decOpenQty + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decQty), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) + " &
                            "SlaveTable.decOpenValue + " &
                            "( SELECT ISNULL(SUM(tblInvTrackingDT.decValue), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) <> 0 ) " &
                            "AND ( tblAccounts.intGLNumber IN " &
                            "( SELECT * FROM fnSplitStringAsTable(@SQintGLNumber, ',') ) )"
                        Dim strAssets As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            strAssets.Add(itm.Text)
                        Next itm
                        cmdCA.Parameters.AddWithValue("@SQintGLNumber",
                                                                   String.Join(",", strAssets.ToArray))
                    ElseIf .optCategory.Checked = True Then
                        ' Same as-at arithmetic, grouped by category.
                        SQstr = "SELECT MasterTable.strPartNumber , MasterTable.strDesc , " &
                            "SlaveTable.decOpenQty + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decQty), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) , " &
                            "SlaveTable.decOpenValue + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decValue), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) , " &
                            "SlaveTable.strLocName , MasterTable.strCategory, MasterTable.decLastPPUnit, " &
                            "MasterTable.decStandardCost, MasterTable.strCategory AS OrderByCol " &
                            "FROM tblInv AS MasterTable INNER JOIN tblInvExt AS SlaveTable ON " &
                            "MasterTable.strPartNumber = SlaveTable.strPartNumber " &
                            "WHERE ( MasterTable.intType = 1 ) AND " &
                            "( SlaveTable.decOpenQty + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decQty), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) + " &
                            "SlaveTable.decOpenValue + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decValue), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) <> 0 )" &
                            " AND ( MasterTable.strCategory IN ( SELECT * FROM fnSplitStringAsTable" &
                            "(@SQstrCategory, ',') ) )"
                        Dim strCategory As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            strCategory.Add(itm.Text)
                        Next itm
                        cmdCA.Parameters.AddWithValue("@SQstrCategory",
                                                                   String.Join(",", strCategory.ToArray))
                    Else
                        ' Same as-at arithmetic for individually selected part numbers, with an
                        ' empty group label and OrderByCol.
                        SQstr = "SELECT MasterTable.strPartNumber , MasterTable.strDesc , " &
                            "SlaveTable.decOpenQty + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decQty), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) , " &
                            "SlaveTable.decOpenValue + " &
                            "( SELECT ISNULL(SUM(tblInvTrackingDT.decValue), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) , " &
                            "SlaveTable.strLocName , '' , MasterTable.decLastPPUnit, " &
                            "MasterTable.decStandardCost, '' AS OrderByCol " &
                            "FROM tblInv AS MasterTable INNER JOIN tblInvExt AS SlaveTable ON " &
                            "MasterTable.strPartNumber = SlaveTable.strPartNumber " &
                            "WHERE ( MasterTable.intType = 1 ) AND " &
                            "( SlaveTable.decOpenQty + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decQty), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) + " &
                            "SlaveTable.decOpenValue + ( SELECT " &
                            "ISNULL(SUM(tblInvTrackingDT.decValue), 0) " &
                            "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON " &
                            "tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                            "WHERE ( tblInvTracking.dteJournalDate <= @SQAsAtDate ) AND " &
                            "( tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber ) AND " &
                            "( tblInvTrackingDT.strLocName = SlaveTable.strLocName ) ) <> 0 ) " &
                            "AND ( MasterTable.strPartNumber IN " &
                            "( SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',') ) )"
                        Dim strPartNumber As New List(Of String)
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            strPartNumber.Add(itm.Text)
                        Next itm
                        cmdCA.Parameters.AddWithValue("@SQstrPartNumber",
                                                                   String.Join(",", strPartNumber.ToArray))
                    End If

                    ' The as-at location filter names SlaveTable because tblInvExt is aliased in
                    ' these queries.
                    If Not .optAll.Checked Then
                        SQstr &= " AND (SlaveTable.strLocName IN (SELECT * FROM fnSplitStringAsTable(@SQstrLocName,',')))"

                        Dim strLocNames As New List(Of String)
                        For Each itm As ListViewItem In .lvwLocations.SelectedItems
                            strLocNames.Add(itm.Text)
                        Next itm

                        cmdCA.Parameters.AddWithValue("@SQstrLocName",
                                                                   String.Join(",", strLocNames))
                    End If

                    ' The status filter goes through the MasterTable alias for the same reason.
                    If .optActiveItems.Checked = True Then
                        SQstr &= " AND MasterTable.bitInactive = 0"
                    ElseIf .optInactiveItems.Checked = True Then
                        SQstr &= " AND MasterTable.bitInactive = 1"
                    End If
                End With
                ' Same ordering rule as the current path, written against the aliases.
                If mSystemVariables.PL_InvSortDescription = False Then
                    SQstr &= " ORDER BY OrderByCol, SlaveTable.strLocName, MasterTable.strPartNumber"
                Else
                    SQstr &= " ORDER BY OrderByCol, SlaveTable.strLocName, MasterTable.strDesc"
                End If

                cmdCA.CommandText = SQstr
                ' The as-at date parameter is added once, and every correlated subquery that names
                ' it reads that single value.
                cmdCA.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

                Using rdr As SqlDataReader = cmdCA.ExecuteReader()
                    Do While rdr.Read = True
                        Dim drCA As DataRow
                        drCA = dsCA.tblInvCostAnalysis.Rows.Add

                        drCA.Item(0) = CStr(rdr.Item(0))
                        drCA.Item(1) = CStr(rdr.Item(1))
                        ' As-at column order: 0 part, 1 description, 2 quantity, 3 value, 4
                        ' location, 5 group label, 6 last purchase unit price, 7 standard cost, 8
                        ' OrderByCol.
                        drCA.Item(2) = CDec(rdr.Item(2))

                        Dim decTotalCost As Decimal = CDec(rdr.Item(3))
                        Dim decTotalQty As Decimal = CDec(rdr.Item(2))
                        Dim decStandardCost As Decimal = 0
                        ' Same rounded average as the current path; for example, value 50 and
                        ' quantity 4 give 12.50.
                        If decTotalQty <> 0 Then decStandardCost = decTotalCost / decTotalQty
                        decStandardCost = Math.Round(decStandardCost, 2)

                        drCA.Item(3) = decStandardCost
                        drCA.Item(4) = CDec(rdr.Item(3))
                        Dim decLastCost As Decimal = CDec(rdr.Item(6))
                        Dim decLastCostPer As Decimal = 0

                        ' Here the extension is rounded to two places and signs are kept as read.
                        ' For example, price -1.234 and quantity 3 give -3.702, stored as -3.70,
                        ' and the price stays -1.234.
                        If decTotalQty <> 0 Then decLastCostPer = decLastCost * decTotalQty
                        decLastCostPer = Math.Round(decLastCostPer, 2)

                        drCA.Item(5) = decLastCost
                        drCA.Item(6) = decLastCostPer


                        Dim decStandCost As Decimal = CDec(rdr.Item(7))
                        Dim decStandCostPer As Decimal = 0

                        ' The standard cost extension is handled the same way: unit times
                        ' quantity, rounded to two places, signs kept.
                        If decTotalQty <> 0 Then decStandCostPer = decStandCost * decTotalQty
                        decStandCostPer = Math.Round(decStandCostPer, 2)
                        drCA.Item(7) = decStandCost
                        drCA.Item(8) = decStandCostPer

                        drCA.Item(9) = CStr(rdr.Item(4))
                        drCA.Item(10) = CStr(rdr.Item(5))
                    Loop

                    rdr.Close()
                End Using

                ' Same empty-result handling as the current path.
                If dsCA.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                Call LoadReportToExport(dsCA)

                'Pull the main report in with its Grouped Table for Header data (if used)
                aReport.DsInvCostAnalysis1.Merge(dsCA)

                'strocity Footer information
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = CStr(OptionsForm.dtpAsAt.Value)

                Viewer1.LoadDocument(aReport)
            End If

        Catch ex As Exception
            ' Any failure, including a cast error on a NULL column or the no-data exception, is
            ' reported with the error dialog and the form stays open.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Reopening the dialog lets the user change options. On OK it re-enters RefreshForm;
            ' on cancel the form closes only if OptionsForm is Nothing or the viewer has no pages.
            btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                ' Errors while closing are swallowed so they cannot replace an exception already
                ' being handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Builds the Excel-bound copy of the report with the same data and footer values as aReport.
    ''' Each TextBox and Label is set to NoWrap, and the copy is run with RemovePageHeader attached
    ''' to PageStart.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Must be zeroed before Run, since RemovePageHeader counts from here to treat page one
        ' differently.
        reportPageCount = 0
        If OptionsForm.optCurrent.Checked = True Then
            aReportExport = New arInvCostAnalysis
            aReportExport.DsInvCostAnalysis1.Merge(dataSet)

            'strocity Footer information
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = CStr(OptionsForm.dtpAsAt.Value)

            Dim ExportTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim ExportLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            ' Controls are matched by their runtime type's simple name, so only controls whose
            ' type is named exactly TextBox or Label are changed.
            For a As Integer = 0 To aReportExport.Sections.Count - 1
                For b As Integer = 0 To aReportExport.Sections(a).Controls.Count - 1
                    If (aReportExport.Sections(a).Controls(b)).GetType.Name = "TextBox" Then
                        CType(aReportExport.Sections(a).Controls(b), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If (aReportExport.Sections(a).Controls(b)).GetType.Name = "Label" Then
                        CType(aReportExport.Sections(a).Controls(b), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            ' The handler is attached before Run so it sees every page, including the first.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            ' Running produces the export document that the Excel handlers read through
            ' aReportExport.Document.
            aReportExport.Run()

        Else
            ' The as-at case prepares the export copy in the same way.
            aReportExport = New arInvCostAnalysis
            aReportExport.DsInvCostAnalysis1.Merge(dataSet)

            'strocity Footer information
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = CStr(OptionsForm.dtpAsAt.Value)

            Dim ExportTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim ExportLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            For a As Integer = 0 To aReportExport.Sections.Count - 1
                For b As Integer = 0 To aReportExport.Sections(a).Controls.Count - 1
                    If (aReportExport.Sections(a).Controls(b)).GetType.Name = "TextBox" Then
                        CType(aReportExport.Sections(a).Controls(b), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If (aReportExport.Sections(a).Controls(b)).GetType.Name = "Label" Then
                        CType(aReportExport.Sections(a).Controls(b), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()

        End If

    End Sub

#Region " Email the Report "
    ''' <summary>
    ''' PageStart handler for the export copy. From the second page on it hides the page header and
    ''' group headers 1 to 3; on every page it hides the page footer and ReportInfo1 in group header
    ''' 1.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If OptionsForm.optCurrent.Checked = True Then
            reportPageCount += 1
            ' The counter lives on the form, so the first-page test holds only because
            ' LoadReportToExport resets it before each run.
            If reportPageCount > 1 Then
                TryCast(sender, arInvCostAnalysis).Sections("PageHeader1").Visible = False
                TryCast(sender, arInvCostAnalysis).Sections("GroupHeader1").Visible = False
                TryCast(sender, arInvCostAnalysis).Sections("GroupHeader2").Visible = False
                TryCast(sender, arInvCostAnalysis).Sections("GroupHeader3").Visible = False
            End If
            ' Hidden on every page, including the first, unlike the headers above.
            TryCast(sender, arInvCostAnalysis).Sections("PageFooter1").Visible = False
            TryCast(sender, arInvCostAnalysis).Sections("GroupHeader1").Controls("ReportInfo1").Visible = False
        Else
            reportPageCount += 1
            If reportPageCount > 1 Then
                TryCast(sender, arInvCostAnalysis).Sections("PageHeader1").Visible = False
                TryCast(sender, arInvCostAnalysis).Sections("GroupHeader1").Visible = False
                TryCast(sender, arInvCostAnalysis).Sections("GroupHeader2").Visible = False
                TryCast(sender, arInvCostAnalysis).Sections("GroupHeader3").Visible = False
            End If
            TryCast(sender, arInvCostAnalysis).Sections("PageFooter1").Visible = False
            TryCast(sender, arInvCostAnalysis).Sections("GroupHeader1").Controls("ReportInfo1").Visible = False
        End If

    End Sub


    ''' <summary>
    ''' The PDF email uses the viewer's document, titled from the company name and form caption. The
    ''' third argument is True in each email handler and False in each export handler.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Excel output takes aReportExport rather than the viewer, so the workbook gets the
        ' no-wrap layout with headers only on the first page.
        Dim bookName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text)
        If OptionsForm.optCurrent.Checked = True Then
            clExportReports.arSectionExportToExcel(bookName, aReportExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(bookName, aReportExport.Document, True, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#End Region

#Region " Export the Report "
    ''' <summary>
    ''' PDF export from the viewer's document, with the same title as the email version.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel export, like the email version, uses the no-wrap copy prepared by LoadReportToExport.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim bookName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text)
        If OptionsForm.optCurrent.Checked = True Then
            clExportReports.arSectionExportToExcel(bookName, aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(bookName, aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Word export from the viewer's document.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

#End Region

#Region " Public Structures "
    ''' <summary>
    ''' Centres the form after designer setup; the report itself is built later, in the Load
    ''' handler.
    ''' </summary>
    Public Sub New()
        '//    This call is required by the Windows Form Designer.
        InitializeComponent()
        '//     Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub

#End Region
End Class
End Namespace
