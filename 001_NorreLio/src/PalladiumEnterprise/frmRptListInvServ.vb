' Lets the user pick which inventory records go into an inventory and service listing report, then
' builds, runs and shows that report. The mode option buttons, the search box and chkInactiveItems
' all call RefreshFormItems, which reloads lvwItems from the lookup table for the current mode.
' cmdOK_Click turns the selected list texts into one comma-joined SQL parameter and builds the
' report query around that mode. It fills a typed dataset, makes a separate export copy through
' LoadReportToExport, and loads the report into an RptReportViewer. Every query opens cn first
' when it is not open and closes it in a Finally block. IsRedo decides whether Cancel hides or
' closes the form and whether a new viewer is built.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Document.Section
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptListInvServ

    ''' <summary>
    ''' Holds the report SQL while cmdOK_Click builds it. It is reassigned rather than appended at
    ''' the start of each run, so filters from an earlier run cannot carry over.
    ''' </summary>
    Dim strQu1 As String = ""
    ''' <summary>
    ''' Callers set this. When True, Cancel only hides the form and cmdOK_Click reuses the existing
    ''' rptReportViewer instead of making a new one.
    ''' </summary>
    Public IsRedo As Boolean = False
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        If IsRedo = True Then
            Me.Hide()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' In Items, Services and All modes the active/inactive option buttons are disabled, so this
    ''' checkbox drives them: checked selects All items and unchecked selects Active only. The list
    ''' is then reloaded because every lookup query branches on this checkbox.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactiveItems.CheckedChanged
        If optItems.Checked = True Or optServices.Checked = True Or optAll.Checked = True Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Created only on a run where IsRedo is False. Later runs load their new document into the
    ''' same viewer.
    ''' </summary>
    Private rptReportViewer As RptReportViewer

    ''' <summary>
    ''' Builds the report query from the mode and the selected list rows, fills the dataset, and
    ''' hands the report to the viewer. Any failure, including an empty result, is reported and
    ''' closes the form.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim objReportForm As frmCrystalViewer = New frmCrystalViewer()
        Dim areport As arListInventory = New arListInventory()
        Try
            ' Verify Connection to Database
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Declare new dataset
            Dim datSet As New dsListInventory

            'create cmd object with the create query
            Dim cmd As SqlCommand = New SqlCommand
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn

            ' Quantity and value columns are summed over the tblInvExt rows that match each part
            ' on both part number and location name. Every non-summed column here must also appear
            ' in the GROUP BY added below, or SQL Server rejects the query.
            Me.strQu1 = "SELECT tblInv.strPartNumber, tblInv.strDesc, intType, strCategory, tblInvExt.strAcctSet, intExpAcct, " &
            "decCostOnPO, bitUseLPPOnPO, SUM(tblInvExt.intReorderPoint) AS intReorderQty, strBuyUnit, strStockUnit, decBuyToStock, " &
            "bitAllowPriceChg, dteDateLastSale, dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, " &
            "strAddInfo, tblInv.bitInactive, " &
            "SUM(tblInvExt.decAvail) AS decSumAvail, " &
            "SUM(tblInvExt.decAlloc) AS decSumAlloc, " &
            "SUM(tblInvExt.decOnHand) AS decSumOnHand, " &
            "SUM(tblInvExt.decValue) AS decSumValue, " &
            "SUM(tblInvExt.decOnOrder) AS decSumOnOrder, " &
            "SUM(tblInvExt.decOpenQty) AS decSumOpenQty," &
            vbTab & "SUM(tblInvExt.decOpenValue) AS decSumOpenValue, " &
            "decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, decSumAmtSoldLY, " &
            "decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, " &
            "intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, " &
            "tblInv.strField1, tblInv.strField2, tblInv.strField3, tblInv.strField4, " &
            "tblInv.strField5, tblInv.strField6, strBarCode, decStandardCost, bitItemNumConvUsed, strSellUnit, " &
            "strSellStockUnit, decSellFromStock, strItemSegment1, strItemSegment2, strItemSegment3, strItemSegment4, " &
            "strInvNumConv, bitInvSerialType, strInvSerialType, decRepairCharge, strBarCode2, " &
            "bitVoucherEnabled, strVoucherCode, decDefSaleQty, strExtendedDesc, bitInvExtDescOnSI, " &
            "bitInvExtDescOnSO, bitInvExtDescOnSQ, bitInvExtDescOnSFHQ, bitInvExtDescOnCR, " &
            "bitInvExtDescOnPI, bitInvExtDescOnPO, bitInvExtDescOnPQ, bitWebstoreItem, " &
            "SUM(tblInvExt.decManuf) AS decSumManuf " &
            "FROM dbo.fnTblInvForLocJoin() tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " & _
            "AND tblInv.strLocName = tblInvExt.strLocname"


            ' Each mode adds a WHERE that tests the key column against fnSplitStringAsTable,
            ' called with ',' as its separator. The selected texts are passed as one parameter, so
            ' selecting A1 and B2 sends "A1,B2".
            If optAcctSets.Checked = True Then
                strQu1 &= " WHERE (tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"
                Dim listItems As New List(Of String)
                For Each objItem As ListViewItem In lvwItems.SelectedItems
                    listItems.Add(objItem.Text)
                Next
                cmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", listItems.ToArray()))
            ElseIf optAssets.Checked = True Then
                ' Account sets are linked to accounts through the set's intGLAsset column. The
                ' selected GL numbers are matched against tblAccounts.intGLNumber. The joins must
                ' come before the WHERE.
                strQu1 &= " INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber"
                strQu1 &= " WHERE (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"
                Dim listItems As New List(Of String)
                For Each objItem As ListViewItem In lvwItems.SelectedItems
                    listItems.Add(objItem.Text)
                Next
                cmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", listItems.ToArray()))
            ElseIf optCategory.Checked = True Then
                ' Category mode also leaves out rows with intType 11.
                strQu1 &= " WHERE (tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))" & _
                          " AND (tblInv.intType <> 11)"
                Dim listItems As New List(Of String)
                For Each objItem As ListViewItem In lvwItems.SelectedItems
                    listItems.Add(objItem.Text)
                Next
                cmd.Parameters.AddWithValue("@SQCategory", String.Join(",", listItems.ToArray()))
            ElseIf optItems.Checked = True Then
                ' Items, Services and All share this filter by part number. Their type limits were
                ' already applied when RefreshFormItems loaded the list, so only the chosen part
                ' numbers matter here.
                strQu1 &= " WHERE (tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                Dim listItems As New List(Of String)
                For Each objItem As ListViewItem In lvwItems.SelectedItems
                    listItems.Add(objItem.Text)
                Next
                cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", listItems.ToArray()))
            ElseIf optServices.Checked = True Then
                strQu1 &= " WHERE (tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                Dim listItems As New List(Of String)
                For Each objItem As ListViewItem In lvwItems.SelectedItems
                    listItems.Add(objItem.Text)
                Next
                cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", listItems.ToArray()))
            ElseIf optAll.Checked = True Then
                strQu1 &= " WHERE (tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                Dim listItems As New List(Of String)
                For Each objItem As ListViewItem In lvwItems.SelectedItems
                    listItems.Add(objItem.Text)
                Next
                cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", listItems.ToArray()))
            End If

            ' The category security check is added here only for account-set and asset modes,
            ' because the other modes apply it when loading the selectable list. A category with
            ' no tblInvCatSec rows is visible to everyone. A category with such rows is visible
            ' only when one of them carries the current user's name. The check is skipped when
            ' MainForm.blnBPToolsMode is True.
            If (optAcctSets.Checked = True Or optAssets.Checked = True) And MainForm.blnBPToolsMode = False Then
                strQu1 &= " AND tblInv.strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            ' All items adds no condition. In Items, Services and All modes these buttons mirror
            ' chkInactiveItems.
            If optActiveItems.Checked = True Then
                strQu1 &= " AND (tblInv.bitInactive = 0)"
            ElseIf optInactiveItems.Checked = True Then
                strQu1 &= " AND (tblInv.bitInactive = 1)"
            End If

            ' Starts with AND, so it relies on one of the mode branches above having already added
            ' a WHERE. tblInvExt rows marked inactive are always left out of the sums, whatever
            ' the item-level choice.
            strQu1 &= " AND (tblInvExt.bitInactive = 0) " & _
                      "GROUP BY tblInv.strPartNumber, tblInv.strDesc, intType, strCategory, tblInvExt.strAcctSet, intExpAcct, " &
                       "decCostOnPO, bitUseLPPOnPO, strBuyUnit, strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, " &
                       "dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, strAddInfo, " &
                       "tblInv.bitInactive, decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, " &
                       "decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, " &
                       "intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, tblInv.strField1, tblInv.strField2, " &
                       "tblInv.strField3, tblInv.strField4, tblInv.strField5, tblInv.strField6, strBarCode, decStandardCost, " &
                       "bitItemNumConvUsed, strSellUnit, strSellStockUnit, decSellFromStock, strItemSegment1, strItemSegment2, " &
                       "strItemSegment3, strItemSegment4, strInvNumConv, bitInvSerialType, strInvSerialType, " &
                       "decRepairCharge, strBarCode2, bitVoucherEnabled, strVoucherCode, " &
            "decDefSaleQty, strExtendedDesc, bitInvExtDescOnSI, bitInvExtDescOnSO, bitInvExtDescOnSQ, " &
            "bitInvExtDescOnSFHQ, bitInvExtDescOnCR, bitInvExtDescOnPI, bitInvExtDescOnPO, bitInvExtDescOnPQ, bitWebstoreItem"

            ' Sorting by description breaks ties by part number. For example, two parts both
            ' described "Bolt" are listed in part-number order.
            If PL_InvSortDescription = False Then
                strQu1 += " ORDER BY tblInv.strPartNumber"
            Else
                strQu1 += " ORDER BY tblInv.strDesc, tblInv.strPartNumber"
            End If
            cmd.CommandText = strQu1

            Dim adapter As New SqlDataAdapter(cmd)
            ' Rows go into the dataset's "tblInv" table. The report reads from its own
            ' DsListInventory1 after the Merge below.
            adapter.Fill(datSet, "tblInv")

            ' An empty result throws. The Catch below shows the message and closes the form, so no
            ' viewer opens.
            If datSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' Builds and runs a second report instance from the same data for export. The instance
            ' shown in the viewer is a different object.
            LoadReportToExport(datSet)
            areport.DsListInventory1.Merge(datSet)

            areport.CoName.Value = PL_CurrentCompanyName

            ' The viewer is set up only once. Its Closed event closes this form through
            ' RptReportViewerClosed, and its Redo button is made visible.
            If IsRedo = False Then
                rptReportViewer = New RptReportViewer(Nothing)
                rptReportViewer.objUserControl = Me
                rptReportViewer.strReportFilterName = strListInvService
                rptReportViewer.btnRedo.Visibility = Windows.Visibility.Visible
                rptReportViewer.Title = Me.Text
                AddHandler rptReportViewer.Closed, AddressOf RptReportViewerClosed
            End If

            rptReportViewer.vvReport.LoadDocument(areport)
            rptReportViewer.Show()
            Me.Hide()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub

        Finally
            ' Errors from closing the connection are swallowed so they cannot replace the error
            ' already being reported.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try


        ' Waits for pending finalizers and forces a garbage collection after the report objects
        ' are built; any error from this step is ignored.
        Try
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try

        ' A successful run ends the same way as a failed one, with DialogResult OK and the form
        ' closed, after the viewer has been shown.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs when the report viewer closes, so this dialog closes along with it.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' When none of the five listed modes is checked, the form defaults to Assets with Active
    ''' items. Setting optAssets.Checked raises optAssets_CheckedChanged, which loads the list.
    ''' optAll is not in this test, so a checked optAll keeps its state.
    ''' </summary>
    Private Sub frmRptListInvServ_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If optAcctSets.Checked = False And optAssets.Checked = False And optCategory.Checked = False _
        And optItems.Checked = False And optServices.Checked = False Then
            optAssets.Checked = True
            optActiveItems.Checked = True
        End If

        Dim DpiX As Integer
        Dim DpiY As Integer
        Using g As Graphics = Me.CreateGraphics()
            DpiX = CInt(g.DpiX)
            DpiY = CInt(g.DpiY)
        End Using
        ' Only a DPI from 101 to 124 triggers FontResize.ChangeFontSize, with an empty control
        ' list. For example, 120 DPI does, while 96 and 144 do not.
        If 100 < DpiX And 125 > DpiX Then
            Dim ctrlsMain As New List(Of String)
            Dim obj As New FontResize
            FontResize.ChangeFontSize(Me, ctrlsMain)
        End If
    End Sub

    ''' <summary>
    ''' Clears and refills lvwItems for the current mode. Column 0 becomes the item text that
    ''' cmdOK_Click later sends as filter values, and column 1 the description. BeginUpdate is
    ''' paired with EndUpdate in Finally so the list is never left frozen.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            Dim QuCategories As String = ""
            Dim cmd As SqlCommand = New SqlCommand
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn

            ' Buyout account sets are always left out. With chkInactiveItems cleared, inactive
            ' sets are left out as well. The search text is passed as a parameter wrapped in %
            ' wildcards, so "tool" matches any code or description containing it.
            If optAcctSets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    QuCategories = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnBuyout = 0)"
                    If txtSearch.Text.Length > 0 Then
                        QuCategories += " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    QuCategories = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnBuyout = 0)"
                    If txtSearch.Text.Length > 0 Then
                        QuCategories += " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                QuCategories += " ORDER BY strAcctSet"
            ElseIf optAssets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    QuCategories = "SELECT intGLNumber, strDesc " _
                    & "FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) AND " _
                    & "(intGLNumber NOT IN " _
                    & "(SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1))"
                Else
                    QuCategories = "SELECT intGLNumber, strDesc " _
                    & "FROM tblAccounts WHERE (bitInventory = 1) AND " _
                    & "(intGLNumber NOT IN " _
                    & "(SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1))"
                End If
                ' The NOT IN clause above always creates a WHERE, so the search is joined with
                ' AND.
                If txtSearch.Text.Length > 0 Then
                    QuCategories += " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                QuCategories += " ORDER BY intGLNumber"
            ElseIf optCategory.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    QuCategories = "SELECT strCategory, strDesc" _
                    & " FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        QuCategories += " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    QuCategories = "SELECT strCategory, strDesc" _
                    & " FROM tblInvCat"
                    If txtSearch.Text.Length > 0 Then
                        QuCategories += " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If

                If MainForm.blnBPToolsMode = False Then
                    ' IIf picks AND or WHERE by looking for " WHERE " in the text built so far.
                    ' The security subquery's own WHERE is added only after that test, so it does
                    ' not affect the choice. The visibility rule is the same as in cmdOK_Click.
                    QuCategories += IIf(QuCategories.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                QuCategories += " ORDER BY strCategory"
            ElseIf optItems.Checked = True Then
                ' Items mode lists intType 1, Services intType 4, and All everything except
                ' intType 5 and 11. All three modes require bitOtherCmp = 0, so these queries
                ' always already have a WHERE.
                If chkInactiveItems.Checked = False Then
                    QuCategories = "SELECT strPartNumber, strDesc, intType" _
                    & " FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    QuCategories = "SELECT strPartNumber, strDesc, intType" _
                    & " FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearch.Text.Length > 0 Then
                    QuCategories += " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                If MainForm.blnBPToolsMode = False Then
                    QuCategories += IIf(QuCategories.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' Unlike the report query, a description sort here has no part-number tiebreak.
                If PL_InvSortDescription = False Then
                    QuCategories += " ORDER BY strPartNumber"
                Else
                    QuCategories += " ORDER BY strDesc"
                End If
            ElseIf optServices.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    QuCategories = "SELECT strPartNumber, strDesc, intType" _
                        & " FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    QuCategories = "SELECT strPartNumber, strDesc, intType" _
                        & " FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearch.Text.Length > 0 Then
                    QuCategories += " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                If MainForm.blnBPToolsMode = False Then
                    QuCategories += IIf(QuCategories.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                If PL_InvSortDescription = False Then
                    QuCategories += " ORDER BY strPartNumber"
                Else
                    QuCategories += " ORDER BY strDesc"
                End If
            ElseIf optAll.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    QuCategories = "SELECT strPartNumber, strDesc, intType" _
                    & " FROM tblInv WHERE (bitInactive = 0) AND (intType NOT IN (5, 11)) AND tblInv.bitOtherCmp = 0"
                Else
                    QuCategories = "SELECT strPartNumber, strDesc, intType" _
                        & " FROM tblInv WHERE (intType NOT IN (5, 11)) AND tblInv.bitOtherCmp = 0"
                End If

                If txtSearch.Text.Length > 0 Then
                    QuCategories += " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                If MainForm.blnBPToolsMode = False Then
                    QuCategories += IIf(QuCategories.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                If PL_InvSortDescription = False Then
                    QuCategories += " ORDER BY strPartNumber"
                Else
                    QuCategories += " ORDER BY strDesc"
                End If
            End If

            cmd.CommandText = QuCategories
            ' Each row adds one ListViewItem, with the first column as its text and the second as
            ' a subitem. The intType column is selected but not shown.
            Using datReader As SqlDataReader = cmd.ExecuteReader
                While datReader.Read()
                    lvwItems.Items.Add(CStr(datReader(0))).SubItems.Add(CStr(datReader(1)))
                End While
                datReader.Close()
            End Using

            ' Clearing the list drops any selection, so OK is disabled again until the user picks
            ' rows.
            GoodToGo()

        Catch ex As Exception
            ' Errors are only shown. The list keeps whatever rows were added before the failure.
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the selection. If every row is selected, all are cleared. Otherwise all are
    ''' selected, so with 3 of 5 selected, clicking selects all 5.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(sender As Object, e As EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each lst As ListViewItem In lvwItems.Items
                lst.Selected = False
            Next
        Else
            For Each lst As ListViewItem In lvwItems.Items
                lst.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Keeps OK disabled while nothing is selected, so the report query is not built with an empty
    ''' selection through this button.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            cmdOK.Enabled = False
        Else
            cmdOK.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Account-set, asset and category modes let the user choose active, inactive or all items.
    ''' Clearing txtSearch raises TextChanged, which reloads the list when the text actually
    ''' changed, and the explicit call reloads it again.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(sender As Object, e As EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(sender As Object, e As EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(sender As Object, e As EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Handles optItems. The item-status buttons are disabled and set from chkInactiveItems,
    ''' because the lookup list already applies that choice.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(sender As Object, e As EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Same handling as Items mode, for services.
    ''' </summary>
    Private Sub optService_CheckedChanged(sender As Object, e As EventArgs) Handles optServices.CheckedChanged
        If optServices.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Same handling as Items mode, for the All list.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Every change to the text, including each keystroke and the programmatic clears above,
    ''' requeries the database.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshFormItems()
    End Sub

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The form is centred on screen after the designer controls are created.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Center the form
        Me.CenterToScreen()
    End Sub

#End Region

    ''' <summary>
    ''' Export copy of the report, filled and run by LoadReportToExport. It is public so code
    ''' outside this form can reach it.
    ''' </summary>
    Public aReportExport As arListInventory
    ''' <summary>
    ''' The page counter is reset first because RemovePageHeader counts pages during Run. Every
    ''' TextBox and Label in every section is set to no wrap. The PageStart handler is attached
    ''' before Run so it fires for each page. Run generates the pages before this method returns.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arListInventory
        aReportExport.DsListInventory1.Merge(dataSet)

        aReportExport.CoName.Value = PL_CurrentCompanyName

        Dim columnText As SectionReportModel.TextBox = New SectionReportModel.TextBox()
        Dim columnLabel As SectionReportModel.Label = New SectionReportModel.Label

        For i = 0 To (aReportExport.Sections.Count - 1)
            For j As Integer = 0 To (aReportExport.Sections(i).Controls.Count - 1)

                ' Matches by exact type name, so only controls whose class is named TextBox or
                ' Label are changed.
                If aReportExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then

                    DirectCast(aReportExport.Sections(i).Controls(j), SectionReportModel.TextBox).WrapMode = WrapMode.NoWrap

                End If
                If aReportExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then
                    DirectCast(aReportExport.Sections(i).Controls(j), SectionReportModel.Label).WrapMode = WrapMode.NoWrap
                End If

            Next
        Next

        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Counts PageStart events for the current export run. Only LoadReportToExport resets it.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Dim parentForm As Form = Nothing

    ''' <summary>
    ''' Changes what the export copy shows on each page. Section2 stays on page 1 only, Section5 is
    ''' hidden on every page, and ReportInfo1 in Section2 is always hidden. For a three-page report,
    ''' Section2 appears only on page 1.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arListInventory).Sections("Section2").Visible = False
        End If
        TryCast(sender, arListInventory).Sections("Section5").Visible = False
        TryCast(sender, arListInventory).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
End Namespace
