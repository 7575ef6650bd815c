' Builds an inventory quantity report from criteria chosen in a setup dialog, shows it in the
' viewer and exports it to PDF, Word or Excel. RefreshForm picks one of three layouts
' (per-location detail, per-part summary, or an exploded view over BOM lines). It assembles the
' SQL from the dialog's options, passing the selected values as one parameter, copies rows by
' position into a typed dataset and rounds each quantity to order up to the economic order
' quantity. In the exploded layout, CalculateManufactured first pushes parent demand down the BOM
' into component rows. Each run also builds a no-wrap copy for Excel, and btnRedo opens the dialog
' on load and after any error.
Imports System.ComponentModel
Imports GrapeCity.ActiveReports.Document.Section
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The form holds the dialog of the last accepted run and the display and export report instances
''' built by that run. RefreshForm replaces them on each run, and the Excel menu items read
''' whichever export copy the recorded flags point to.
''' </summary>
Public Class frmRptInvQty

    ' Components form is to be bound to.
    Private OptionsForm As frmRptInvQtySetup

    ' The datset and datasource
    Private aReport As arInvQtySum
    ''' <summary>
    ''' Display report for the detail layout. A new one is created on every detail run, and
    ''' FormClosing releases it together with aReport.
    ''' </summary>
    Private aReportDT As arInvQty
    ''' <summary>
    ''' Display report for the exploded layout. It is filled from myExplodedDataSet only after the
    ''' BOM pass has adjusted the component rows.
    ''' </summary>
    Private aReportMRPSum As arInvQtyMRPSum
    ''' <summary>
    ''' This is a field rather than a local because CalculateManufactured recurses over its
    ''' tblManufacturedItems and writes into its tblComponents. A new instance is created at the
    ''' start of each exploded run, so no rows carry over between runs.
    ''' </summary>
    Private myExplodedDataSet As dsInvQtyMRP

    ''' <summary>
    ''' Page counter for the export run under way. LoadReportToExport resets it to zero just before
    ''' Run, and RemovePageHeader increments it on each PageStart, so the first page of every export
    ''' copy sees 1.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Second instances of the three layouts, run only for Excel export. They get the same data as
    ''' the display reports, but with text wrapping turned off and some sections hidden by
    ''' RemovePageHeader. A run rebuilds only the copy for its own layout; the other two keep
    ''' whatever they held before.
    ''' </summary>
    Private aReportExport As arInvQtySum
    Private aReportDTExport As arInvQty
    Private aReportMRPSumExport As arInvQtyMRPSum
    ''' <summary>
    ''' Layout flags captured at the end of LoadReportToExport, after the export copy has run. The
    ''' Excel handlers choose a copy from these flags, not from the dialog, so changing the dialog
    ''' options without a new run does not change which copy is exported.
    ''' </summary>
    Private exportExplode As Boolean
    Private exportDetail As Boolean

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Apart from the designer setup, the constructor only centres the form. The report itself is
    ''' built later, from the Load event.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' CenterToScreen
        Me.CenterToScreen()
    End Sub

#End Region

    ''' <summary>
    ''' Drops the references to the summary and detail reports, disposes the viewer and forces a
    ''' collection, so report memory is given back when the window closes. Any exception here is
    ''' swallowed, so closing cannot be blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If aReport IsNot Nothing Then aReport = Nothing

            If aReportDT IsNot Nothing Then aReportDT = Nothing

            Me.Viewer1.Dispose()

            ' Waiting for pending finalizers first lets objects already queued for finalization
            ' finish before Collect runs.
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the user to the main window without closing this report.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            ' A minimised main form is restored to Normal, not Maximized, whatever state it had
            ' before being minimised.
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog modally and, on OK, rebuilds the report. This is also the entry point
    ''' on load (through RefreshForm) and after an error (through the Catch in RefreshForm), so its
    ''' cancel branch decides whether the form stays open.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, _
   ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim newForm As frmRptInvQtySetup

        ' The first time, a fresh dialog is created. Afterwards the stored one is reused, so its
        ' controls still hold the last accepted criteria.
        If OptionsForm Is Nothing Then
            newForm = New frmRptInvQtySetup
        Else
            newForm = OptionsForm
        End If

        ' On cancel, the form closes when no run has been accepted yet or when the viewer holds no
        ' pages. That covers, for example, cancelling the very first dialog or a run that failed
        ' before anything was shown. Otherwise the report already on screen stays.
        If newForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' Clean up
            Try
                ' Forces collection of the previous run's reports and datasets before new ones are
                ' built. Errors from the collector are ignored.
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

            ' Cleared to go
            OptionsForm = newForm
            ' OptionsForm must be set before RefreshForm runs. RefreshForm treats Nothing as the
            ' first showing and would open the dialog again instead of building the report.
            RefreshForm()
        End If

    End Sub


    ''' <summary>
    ''' Restyles the viewer's toolbars and then starts the first run. Because OptionsForm is still
    ''' Nothing at this point, RefreshForm opens the setup dialog rather than querying.
    ''' </summary>
    Private Sub frmRptInvQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            For Each ctl As Control In Viewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ' Only ToolStrip children of the viewer get this fixed RGB background. Any
                    ' failure while walking the viewer's controls is ignored, so the report still
                    ' loads.
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Runs the report for the criteria in OptionsForm. The detail layout gives one row per part
    ''' and location in dsInvQty, the summary one row per part in dsInvQtySum, and the exploded
    ''' layout loads component rows and BOM lines into dsInvQtyMRP. Any failure, including an empty
    ''' result, goes to the error dialog and reopens the setup dialog. The shared connection is
    ''' closed in Finally either way.
    ''' </summary>
    Public Sub RefreshForm()

        ' Nothing here means no run has been accepted yet, so the dialog is requested first. On
        ' OK, btnRedo stores the dialog and calls back into this method, which then takes the Else
        ' branch.
        If OptionsForm Is Nothing Then
            ' This should only happen when the form loads.
            Me.btnRedo.PerformClick()
        Else
            Try
                ' Ensure connection is open
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If
                ' With explode off, optDetail chooses between the detail and summary layouts. With
                ' explode on, optDetail plays no part in the query, although LoadReportToExport
                ' still records it.
                If OptionsForm.chkExplode.Checked = False Then
                    If OptionsForm.optDetail.Checked Then
                        ' Create instance of the active report and dataset
                        aReportDT = New arInvQty
                        ' The dataset is built locally and merged into the report's own dataset
                        ' only after the no-data check, so an empty result never reaches the
                        ' viewer.
                        Dim ds As dsInvQty
                        ds = New dsInvQty

                        ' Create command [to get data]
                        Dim myCmd As New SqlClient.SqlCommand
                        myCmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                        myCmd.Connection = mSystemVariables.cn
                        Dim strSQL As String = ""

                        With OptionsForm
                            ' Set selection criteria
                            ' By acct sets
                            If .optAcctSets.Checked Then
                                ' Each selection mode has a pair of queries. With
                                ' chkPreferredVendor, the part is joined to its preferred vendor
                                ' row (bitPreferred = 1) and the vendor description, and ISNULL
                                ' turns a missing vendor into empty strings. Without it, the two
                                ' vendor columns are empty literals. Both variants keep the same
                                ' column count and order, which the read loop depends on.
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    ' Column order is the contract with the read loop, which reads
                                    ' by position: 0 part, 1 description, 2 location, 3 on hand, 4
                                    ' reorder point, 5 on order, 6 allocated, 7 ToOrder, 8 vendor
                                    ' name, 9 vendor description, 10 OrderbyCol, 11 manufacturing,
                                    ' 12 MaxLevel, 13 MinQty, 14 EconomicOrderQty, 15
                                    ' MinimumOrderQuantity, 16 minimum level, 17 TransferOrder, 18
                                    ' GoodsInTransit. Adding or moving a column shifts every later
                                    ' position.
                                    strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, tblInvExt.decOnHand, tblInvExt.intReorderPoint, tblInvExt.decOnOrder, tblInvExt.decAlloc, " _
                                       & "SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder)) AS ToOrder, " _
                                       & "ISNULL(tblInvVend.strVendName,'') AS strVendName, ISNULL(tblVendors.strVendDesc,'') AS strVendDesc, tblInvExt.strAcctSet AS OrderbyCol, tblInvExt.decManuf, Sum(tblInvExt.decMaxLevel) AS MaxLevel ," _
                                       & "tblInv.decMinimumOrderQuantity AS MinQty " _
                                       & ",tblInv.decEconomicOrderQty AS EconomicOrderQty " _
                                       & ",tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity " _
                                       & ",Sum(tblInvExt.decMinimumLevel),dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName,0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName,0) as GoodsInTransit " _
                                      & "FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                      & "LEFT OUTER JOIN tblInvVend ON tblInvVend.strPartNumber = tblInv.strPartNumber AND tblInvVend.bitPreferred = 1 " _
                                      & "LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = tblInvVend.strVendName " _
                                      & "WHERE (tblInv.intType = 1) AND"
                                Else
                                    ' In this variant the per-location quantities at positions 3
                                    ' to 6 and 11 are wrapped in SUM and renamed. They keep their
                                    ' positions, so the same loop reads both variants.
                                    strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName,SUM(tblInvExt.decOnHand) decSumOnHand, SUM(tblInvExt.intReorderPoint) intReorderQty,  " _
                                     & "SUM(tblInvExt.decOnOrder) decSumOnOrder, SUM(tblInvExt.decAlloc) As decSumAlloc,SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder))  ToOrder, " _
                                     & "'' AS strVendName, '', tblInvExt.strAcctSet AS OrderbyCol, SUM(tblInvExt.decManuf) AS decSumManuf, Sum(tblInvExt.decMaxLevel) as MaxLevel, " _
                                     & "tblInv.decMinimumOrderQuantity as MinQty " _
                                     & ",tblInv.decEconomicOrderQty AS EconomicOrderQty" _
                                     & ", tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity" _
                                     & ",Sum(tblInvExt.decMinimumLevel) AS MinimumLevel" _
                                     & ",dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName,0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName,0) as GoodsInTransit " _
                                     & "FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                     & "WHERE (tblInv.intType = 1) AND"
                                End If
                                ' With chkToOrder, only rows whose available quantity (on hand -
                                ' allocated - manufacturing + on order) is below the minimum level
                                ' are kept. For example, 20 on hand, 5 allocated, 0 manufacturing
                                ' and 3 on order gives 18, which passes with a minimum of 25 and
                                ' fails with a minimum of 18.
                                If OptionsForm.chkToOrder.Checked Then
                                    strSQL &= " (((tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf) + tblInvExt.decOnOrder) < tblInvExt.decMinimumLevel) AND"
                                Else
                                    ' Without chkToOrder, a row is dropped only when on hand, on
                                    ' order, allocated and manufacturing add up to exactly zero.
                                    ' For example, 5 on hand and -5 allocated sum to zero and the
                                    ' row is dropped.
                                    strSQL &= " ((tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND"
                                End If
                                ' Every base query and filter fragment above ends in AND, so this
                                ' selection condition closes the WHERE clause before the optional
                                ' AND filters further down. The selected values travel as one
                                ' comma-joined parameter that fnSplitStringAsTable splits on the
                                ' server, so they are never spliced into the SQL text.
                                strSQL &= " (tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet,','))) "
                                Dim LocList As New List(Of String)
                                ' The same lvwItems list supplies account sets, GL numbers,
                                ' categories or part numbers, depending on the branch. Only the
                                ' parameter name and the column it is compared with change between
                                ' branches.
                                For Each i As ListViewItem In .lvwItems.SelectedItems
                                    LocList.Add(i.Text)
                                Next
                                ' With nothing selected in the list, String.Join passes an empty
                                ' string as the parameter.
                                myCmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", LocList.ToArray))
                            ' Asset mode maps each account set to its asset GL account through
                            ' tblAccountSets.intGLAsset and filters on the GL number. The INNER
                            ' JOINs drop stock rows whose account set has no matching GL account.
                            ' OrderbyCol becomes the GL number and description joined by a space.
                            ElseIf .optAssets.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    ' Like the account-set variant with vendor, this one keeps the
                                    ' per-location quantities at positions 3 to 6 and 11 unsummed.
                                    ' It relies on the GROUP BY additions below to cover those
                                    ' columns.
                                    strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, tblInvExt.decOnHand, tblInvExt.intReorderPoint, " _
                                      & " tblInvExt.decOnOrder, tblInvExt.decAlloc, " _
                                      & "SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder))  ToOrder, " _
                                      & "ISNULL(tblInvVend.strVendName,'') AS strVendName, ISNULL(tblVendors.strVendDesc,'') AS strVendDesc, " _
                                      & "CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol, tblInvExt.decManuf, Sum(tblInvExt.decMaxLevel) as MaxLevel, tblInv.decMinimumOrderQuantity as MinQty " _
                                      & ",tblInv.decEconomicOrderQty AS EconomicOrderQty, tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity" _
                                      & ",Sum(tblInvExt.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName,0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName,0) as GoodsInTransit " _
                                      & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                      & "INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet " _
                                      & "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " _
                                      & "LEFT OUTER JOIN tblInvVend ON tblInvVend.strPartNumber = tblInv.strPartNumber AND tblInvVend.bitPreferred = 1 " _
                                      & "LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = tblInvVend.strVendName " _
                                      & "WHERE (tblInv.intType = 1) AND"
                                Else
                                    strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, SUM(tblInvExt.decOnHand) As decSumOnHand, SUM(tblInvExt.intReorderPoint) As intReorderQty, " _
                                      & " SUM(tblInvExt.decOnOrder) As decSumOnOrder, SUM(tblInvExt.decAlloc) As decSumAlloc, " _
                                      & "SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder))  ToOrder, " _
                                      & "'' AS strVendName, '', CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol, " _
                                      & "SUM(tblInvExt.decManuf) As decSumManuf, Sum(tblInvExt.decMaxLevel) as MaxLevel, tblInv.decMinimumOrderQuantity as MinQty " _
                                      & ",tblInv.decEconomicOrderQty AS EconomicOrderQty, tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity" _
                                      & ",Sum(tblInvExt.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName,0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName,0) as GoodsInTransit " _
                                      & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                      & "INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet " _
                                      & "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " _
                                      & "WHERE (tblInv.intType = 1) AND"
                                End If
                                If OptionsForm.chkToOrder.Checked Then
                                    strSQL &= " (((tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf) + tblInvExt.decOnOrder) < tblInvExt.decMinimumLevel) AND"
                                Else
                                    strSQL &= " ((tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND"
                                End If
                                strSQL &= " ( tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber,','))) "
                                Dim LocList As New List(Of String)
                                For Each i As ListViewItem In .lvwItems.SelectedItems
                                    LocList.Add(i.Text)
                                Next
                                myCmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", LocList.ToArray))

                            ' Category mode filters on tblInv.strCategory. Without the preferred
                            ' vendor join, OrderbyCol is an empty literal, so rows then sort only
                            ' by the empty vendor name and the part.
                            ElseIf .optCategory.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, SUM(tblInvExt.decOnHand) As decSumOnHand, SUM(tblInvExt.intReorderPoint) intReorderQty, " _
                                      & " SUM(tblInvExt.decOnOrder) decSumOnOrder, SUM(tblInvExt.decAlloc) decSumAlloc, " _
                                      & "SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder))  ToOrder, " _
                                      & "ISNULL(tblInvVend.strVendName,'') AS strVendName, ISNULL(tblVendors.strVendDesc,'') AS strVendDesc, tblInv.strCategory AS OrderbyCol, SUM(tblInvExt.decManuf) decSumManuf, Sum(tblInvExt.decMaxLevel) as MaxLevel, tblInv.decMinimumOrderQuantity as MinQty " _
                                      & ",tblInv.decEconomicOrderQty AS EconomicOrderQty, tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity " _
                                      & ",Sum(tblInvExt.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName,0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName,0) as GoodsInTransit " _
                                      & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                      & "LEFT OUTER JOIN tblInvVend ON tblInvVend.strPartNumber = tblInv.strPartNumber AND tblInvVend.bitPreferred = 1 " _
                                      & "LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = tblInvVend.strVendName " _
                                      & "WHERE (tblInv.intType = 1) AND"
                                Else
                                    strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, SUM(tblInvExt.decOnHand) As decSumOnHand, SUM(tblInvExt.intReorderPoint) intReorderQty, " _
                                      & " SUM(tblInvExt.decOnOrder) decSumOnOrder, SUM(tblInvExt.decAlloc) decSumAlloc, " _
                                      & "SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder))  ToOrder, " _
                                      & "'' AS strVendName, '', '' AS OrderbyCol, SUM(tblInvExt.decManuf) decSumManuf, Sum(tblInvExt.decMaxLevel) as MaxLevel, tblInv.decMinimumOrderQuantity as MinQty " _
                                      & ",tblInv.decEconomicOrderQty AS EconomicOrderQty, tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity " _
                                      & ",Sum(tblInvExt.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName,0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName,0) as GoodsInTransit " _
                                      & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                      & "WHERE (tblInv.intType = 1) AND"
                                End If
                                If OptionsForm.chkToOrder.Checked Then
                                    strSQL &= " (((tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf) + tblInvExt.decOnOrder) < tblInvExt.decMinimumLevel) AND"
                                Else
                                    strSQL &= " ((tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND"
                                End If
                                strSQL &= " ( tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ','))) "
                                Dim LocList As New List(Of String)
                                For Each i As ListViewItem In .lvwItems.SelectedItems
                                    LocList.Add(i.Text)
                                Next
                                myCmd.Parameters.AddWithValue("@SQCategory", String.Join(",", LocList.ToArray))
                            Else
                                ' Only one item is considered
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    ' Any other option filters on the part number list. OrderbyCol
                                    ' is empty in both variants here.
                                    strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, SUM(tblInvExt.decOnHand) As decSumOnHand, SUM(tblInvExt.intReorderPoint) intReorderQty, " _
                                      & " SUM(tblInvExt.decOnOrder) decSumOnOrder, SUM(tblInvExt.decAlloc) decSumAlloc, " _
                                      & "SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder))  ToOrder, " _
                                      & "ISNULL(tblInvVend.strVendName,'') AS strVendName, ISNULL(tblVendors.strVendDesc,'') AS strVendDesc, '' AS OrderbyCol, SUM(tblInvExt.decManuf) decSumManuf, Sum(tblInvExt.decMaxLevel) as MaxLevel, tblInv.decMinimumOrderQuantity as MinQty " _
                                      & ",tblInv.decEconomicOrderQty AS EconomicOrderQty, tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity " _
                                      & ",Sum(tblInvExt.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName,0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName,0) as GoodsInTransit " _
                                      & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                      & "LEFT OUTER JOIN tblInvVend ON tblInvVend.strPartNumber = tblInv.strPartNumber AND tblInvVend.bitPreferred = 1 " _
                                      & "LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = tblInvVend.strVendName " _
                                      & "WHERE (tblInv.intType = 1) AND"
                                Else
                                    strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, SUM(tblInvExt.decOnHand) As decSumOnHand, SUM(tblInvExt.intReorderPoint) intReorderQty, " _
                                      & " SUM(tblInvExt.decOnOrder) decSumOnOrder, SUM(tblInvExt.decAlloc) decSumAlloc, " _
                                      & "SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder))  ToOrder, " _
                                      & "'' AS strVendName, '', '' AS OrderbyCol, SUM(tblInvExt.decManuf) decSumManuf, Sum(tblInvExt.decMaxLevel) as MaxLevel, tblInv.decMinimumOrderQuantity as MinQty " _
                                      & ",tblInv.decEconomicOrderQty AS EconomicOrderQty, tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity" _
                                      & ",Sum(tblInvExt.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(tblInv.strPartNumber,tblInvExt.strLocName,0) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,tblInvExt.strLocName,0) as GoodsInTransit " _
                                      & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                      & "WHERE (tblInv.intType = 1) AND"
                                End If
                                If OptionsForm.chkToOrder.Checked Then
                                    strSQL &= " (((tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf) + tblInvExt.decOnOrder) < tblInvExt.decMinimumLevel) AND"
                                Else
                                    strSQL &= " ((tblInvExt.decOnHand + tblInvExt.decOnOrder + tblInvExt.decAlloc + tblInvExt.decManuf) <> 0) AND"
                                End If
                                strSQL &= " ( tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) "
                                Dim LocList As New List(Of String)
                                For Each i As ListViewItem In .lvwItems.SelectedItems
                                    LocList.Add(i.Text)
                                Next
                                myCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", LocList.ToArray))
                            End If

                            ' Inactive or active only?
                            If .optActiveItems.Checked Then
                                ' When neither the active nor the inactive option is checked,
                                ' bitInactive is not filtered, so both kinds of part appear.
                                strSQL &= " AND tblInv.bitInactive = 0 "
                            ElseIf .optInactiveItems.Checked Then
                                strSQL &= " AND tblInv.bitInactive = 1 "
                            End If

                            ' Only open SO items?
                            If .chkOpenSO.Checked Then
                                ' Keeps only parts whose part-level allocated total in tblInv is
                                ' above zero, even though the rows themselves are per location.
                                strSQL &= " AND tblInv.decSumAlloc > 0 "
                            End If
                        End With
                        ' The base grouping always covers part, description, location, account set
                        ' and the two order-quantity columns. The checks below add whichever other
                        ' plain columns the chosen variant mentions.
                        strSQL &= "GROUP BY tblInv.strPartNumber, tblinv.strDesc,tblInvExt.strLocName,tblInvExt.strAcctSet,tblInv.decEconomicOrderQty,tblInv.decMinimumOrderQuantity "

                        ' Contains tests the whole statement text, including SUM expressions,
                        ' joins and the WHERE clause, so a column is appended whenever its name
                        ' appears anywhere. For example, tblInvExt.decOnHand appears inside the
                        ' ToOrder SUM in every variant, so it is always added, and
                        ' tblInvExt.strPartNumber always matches through the join.
                        If strSQL.Contains("tblAccounts.intGLNumber") Then
                            strSQL &= " ,tblAccounts.intGLNumber "
                        End If

                        If strSQL.Contains("tblAccounts.strDesc") Then
                            strSQL &= " ,tblAccounts.strDesc "
                        End If
                        ' Once appended, each such column splits groups further. Two location rows
                        ' that differ in any appended value therefore stay separate result rows.
                        If strSQL.Contains("tblInvExt.decOnHand") Then
                            strSQL &= " ,tblInvExt.decOnHand "
                        End If
                        If strSQL.Contains("tblInvExt.intReorderPoint") Then
                            strSQL &= " ,tblInvExt.intReorderPoint "
                        End If
                        If strSQL.Contains("tblInvExt.decOnOrder") Then
                            strSQL &= " ,tblInvExt.decOnOrder "
                        End If
                        If strSQL.Contains("tblInvExt.decAlloc") Then
                            strSQL &= " ,tblInvExt.decAlloc "
                        End If
                        If strSQL.Contains("tblInvExt.decManuf") Then
                            strSQL &= " ,tblInvExt.decManuf "
                        End If
                        If strSQL.Contains("tblInvVend.strVendName") Then
                            strSQL &= " ,tblInvVend.strVendName "
                        End If
                        If strSQL.Contains("tblVendors.strVendDesc") Then
                            strSQL &= " ,tblVendors.strVendDesc "
                        End If
                        If strSQL.Contains("tblInvExt.strPartNumber") Then
                            strSQL &= " ,tblInvExt.strPartNumber "
                        End If
                        If strSQL.Contains("tblInv.strCategory") Then
                            strSQL &= " ,tblInv.strCategory "
                        End If

                        ' Sort
                        If Not mSystemVariables.PL_InvSortDescription Then
                            ' ORDER BY can use the OrderbyCol and strVendName aliases because SQL
                            ' Server allows select-list aliases there. When PL_InvSortDescription
                            ' is false, rows within a group sort by part number and then location.
                            strSQL &= "ORDER BY  OrderbyCol, strVendName, tblInv.strPartNumber, tblInvExt.strLocName"

                        Else
                            ' The description sort keeps part number and location as tie-breakers,
                            ' so parts with equal descriptions still come out in a fixed order.
                            strSQL &= "ORDER BY OrderbyCol, strVendName, tblInv.strDesc, tblInv.strPartNumber, tblInvExt.strLocName"
                        End If
                        myCmd.Parameters.AddWithValue("@SQJobOpen", mEntEnums.PL_JobCloseType.Open)
                        myCmd.Parameters.AddWithValue("@SQJobWIP", mEntEnums.PL_JobCloseType.WIP)
                        myCmd.CommandText = strSQL
                        ' Loop through data and add to dataset
                        Using dr As SqlClient.SqlDataReader = myCmd.ExecuteReader()
                            ' Rows are read by position, so the SELECT list must keep its order. A
                            ' NULL in any converted column makes CStr or the Decimal assignment
                            ' throw, and that ends the run in the Catch below; the vendor columns
                            ' avoid this through ISNULL or literals.
                            Do While (dr.Read())
                                ' Rows.Add() with no values appends an empty row straight away.
                                ' Its fields are then filled in place by position.
                                Dim Row As DataRow = ds.tblInvQty.Rows.Add()
                                Dim TotalOnHand2 As Decimal = 0
                                Dim TotalOnOrder2 As Decimal = 0
                                Dim WorkInPro As Decimal = 0
                                Dim TotalRequired As Decimal = 0
                                ' By position, TotalOnHand2 takes column 6 (allocated),
                                ' TotalOnOrder2 column 5 (on order), WorkInPro column 17
                                ' (TransferOrder) and TotalRequired column 18 (GoodsInTransit).
                                TotalOnHand2 = dr.Item(6)
                                TotalOnOrder2 = dr.Item(5)
                                WorkInPro = dr.Item(17)
                                TotalRequired = dr.Item(18)
                                ' A negative WorkInPro lowers the on-hand figure and a positive
                                ' one lowers the on-order figure. For example, -4 turns 30 into
                                ' 26, while 6 turns an on-order 10 into 4. Zero changes neither.
                                If WorkInPro < 0 Then
                                    TotalOnHand2 = TotalOnHand2 + WorkInPro
                                End If
                                If WorkInPro > 0 Then
                                    TotalOnOrder2 = TotalOnOrder2 - WorkInPro
                                End If
                                ' A negative TotalRequired is clamped to zero before it is stored
                                ' in Row(16).
                                If TotalRequired < 0 Then
                                    TotalRequired = 0
                                End If
                                ' Part Number
                                Row(0) = CStr(dr.Item(0))
                                ' Part Description
                                Row(1) = CStr(dr.Item(1))
                                ' Loc Name
                                Row(2) = CStr(dr.Item(2))
                                ' Columns 3 and 4 are stored as strings through CStr, unlike the
                                ' later quantities, which go through CDec.
                                Row(3) = CStr(dr.Item(3))
                                Row(4) = CStr(dr.Item(4))
                                ' Total On Order
                                Row(5) = TotalOnOrder2
                                ' On Hand
                                Row(6) = TotalOnHand2
                                Dim ReqBeforeEco As Decimal
                                ' Column 7 is the SQL ToOrder. Negatives become zero, so the
                                ' rounding below never yields a negative order.
                                ReqBeforeEco = dr.Item(7)
                                If ReqBeforeEco < 0 Then
                                    ReqBeforeEco = 0
                                End If
                                Dim MinOrderQty As Decimal = dr.Item(12)
                                Dim EcoOrderQty As Decimal = dr.Item(14)
                                ' A zero economic order quantity becomes 1. This avoids dividing
                                ' by zero and makes the rounding go up to the next whole unit.
                                If EcoOrderQty = 0 Then
                                    EcoOrderQty = 1
                                End If
                                Dim finalEco As Decimal
                                ' Rounds up to a whole multiple of the economic order quantity.
                                ' ToOrder 23 with EOQ 10 gives 23 Mod 10 = 3, so 10 *
                                ' (Truncate(2.3) + 1) = 30. ToOrder 20 gives 20 Mod 10 = 0 and
                                ' stays 20. ToOrder 23.4 with EOQ 0 (treated as 1) gives 24.
                                ' ToOrder 0 stays 0.
                                If (ReqBeforeEco Mod EcoOrderQty) > 0 Then
                                    finalEco = EcoOrderQty * (Math.Truncate(ReqBeforeEco / EcoOrderQty) + 1)
                                Else
                                    finalEco = EcoOrderQty * (Math.Truncate(ReqBeforeEco / EcoOrderQty))
                                End If
                                ' To Order
                                Row(7) = finalEco
                                ' With the vendor join, the vendor name and description are joined
                                ' by a space, so a part without a vendor gets a single space.
                                ' Otherwise this field holds OrderbyCol from position 10.
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    ' Vendor
                                    Row(8) = CStr(dr.Item(8)) & " " & CStr(dr.Item(9))
                                Else
                                    Row(8) = CStr(dr.Item(10))
                                End If
                                ' Positions 11 to 16 (manufacturing, MaxLevel, MinQty,
                                ' EconomicOrderQty, MinimumOrderQuantity, minimum level) go
                                ' unchanged into Row(9) to Row(14). The stored EOQ is the raw
                                ' value, including 0, not the 1 used for rounding.
                                Row(9) = CDec(dr.Item(11))
                                Row(10) = CDec(dr.Item(12))
                                Row(11) = CDec(dr.Item(13))
                                Row(12) = CDec(dr.Item(14))
                                Row(13) = CDec(dr.Item(15))
                                Row(14) = CDec(dr.Item(16))

                                ' Row(15) stores WorkInPro as read, even though its effect has
                                ' already been applied to on hand or on order. Row(16) stores the
                                ' clamped TotalRequired.
                                Row(15) = WorkInPro

                                Row(16) = TotalRequired

                            Loop

                            ' Close the reader
                            dr.Close()

                        End Using

                        ' Check for no rows
                        If ds.Tables(0).Rows.Count = 0 Then
                            ' Zero rows throw NoDataFoundException, which the Catch reports before
                            ' reopening the dialog. Nothing has been loaded into the viewer yet,
                            ' so the previous document stays on screen.
                            Throw New NoDataFoundException("The report requested was blank And therefore cancelled.")
                        End If
                        ' The export copy is built and run from the same local dataset before the
                        ' display report gets it. LoadReportToExport reads the layout from
                        ' OptionsForm, which still matches this branch.
                        Me.LoadReportToExport(ds)
                        ' Merging into the dataset instance owned by the report binds the rows to
                        ' it. CoName and ReportFooter are filled before the viewer runs the
                        ' report.
                        aReportDT.DsInvQty1.Merge(ds)
                        aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                        aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                        ' LoadDocument hands the filled report to the viewer in place of the
                        ' previous run's document.
                        Viewer1.LoadDocument(aReportDT)

                    Else

                        ' Create instance of the active report and dataset
                        aReport = New arInvQtySum
                        ' Summary layout: rows are grouped per part and per the grouping columns
                        ' chosen below, loaded into dsInvQtySum and shown with arInvQtySum.
                        Dim ds As dsInvQtySum
                        ds = New dsInvQtySum

                        ' Create command [to get data]
                        Dim myCmd As New SqlClient.SqlCommand
                        myCmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                        myCmd.Connection = mSystemVariables.cn
                        Dim strSQL As String = ""

                        With OptionsForm
                            ' Set selection criteria
                            ' By acct sets
                            If .optAcctSets.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    ' For account sets, the quantity columns are sums over
                                    ' tblInvExt, but ToOrder and the filters use the part totals
                                    ' stored on tblInv. Positions: 0 part, 1 description, 2 on
                                    ' hand, 3 reorder, 4 on order, 5 allocated, 6 ToOrder, 7
                                    ' vendor name, 8 vendor description, 9 OrderbyCol, 10
                                    ' manufacturing, 11 MaxLevel, 12 MinQty, 13 EconomicOrderQty,
                                    ' 14 MinimumOrderQuantity, 15 minimum level, 16 TransferOrder,
                                    ' 17 GoodsInTransit.
                                    strSQL = "Select INV.strPartNumber, Inv.strDesc, SUM(tblInvExt.decOnHand) decSumOnHand, SUM(tblInvExt.intReorderPoint) intReorderQty, SUM(tblInvExt.decOnOrder) decSumOnOrder, SUM(tblInvExt.decAlloc) decSumAlloc, Inv.decMaxLevel - (Inv.decSumOnHand - Inv.decSumAlloc - Inv.decSumManuf + Inv.decSumOnOrder) ToOrder, ISNULL(VEND.strVendName, '') as strVendName, ISNULL(tblVendors.strVendDesc, ''), tblInvExt.strAcctSet AS OrderbyCol, SUM(tblInvExt.decManuf) decSumManuf, (INV .decMaxLevel) AS MaxLevel, Sum(INV.decMinimumOrderQuantity) as MinQty " _
                                      & ",Sum(INV.decEconomicOrderQty) AS EconomicOrderQty, Sum(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity" _
                                      & ",(INV.decMinimumLevel) AS MinimumLevel ,dbo.GetTransferOrders(INV.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(INV.strPartNumber,NULL,1) as GoodsInTransit " _
                                      & " FROM tblInvExt LEFT JOIN tblInv INV ON tblInvExt.strPartNumber = INV.strPartNumber LEFT OUTER JOIN tblInvVend VEND ON VEND.strPartNumber = INV.strPartNumber AND VEND.bitPreferred = 1 LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = VEND.strVendName WHERE (intType = 1) AND"
                                Else
                                    ' Here TransferOrder and GoodsInTransit receive a NULL
                                    ' location and 1 as the last argument, where the detail query
                                    ' passes the row's location and 0.
                                    strSQL = "SELECT INV.strPartNumber, INV.strDesc, SUM(tblInvExt.decOnHand) decSumOnHand, SUM(tblInvExt.intReorderPoint) intReorderQty, SUM(tblInvExt.decOnOrder) decSumOnOrder, SUM(tblInvExt.decAlloc) decSumAlloc, INV.decMaxLevel - (INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf + INV.decSumOnOrder) ToOrder, '' as strVendName, '', tblInvExt.strAcctSet AS OrderbyCol, " _
                                      & "SUM(tblInvExt.decManuf) decSumManuf, (INV .decMaxLevel) AS MaxLevel, Sum(INV.decMinimumOrderQuantity) as MinQty " _
                                      & ",Sum(INV.decEconomicOrderQty) AS EconomicOrderQty, Sum(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity,(INV.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(INV.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(INV.strPartNumber,NULL,1) as GoodsInTransit FROM tblInvExt LEFT JOIN tblInv INV ON tblInvExt.strPartNumber = INV.strPartNumber WHERE (intType = 1) AND"
                                End If

                                ' This is the same test as in the detail query, applied to the
                                ' part totals. For example, decSumOnHand 50, decSumAlloc 10,
                                ' decSumManuf 5 and decSumOnOrder 0 give 35, and the part is kept
                                ' only when decMinimumLevel is above 35.
                                If OptionsForm.chkToOrder.Checked Then
                                    strSQL &= " (((INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf) + INV.decSumOnOrder) < INV.decMinimumLevel) AND"
                                Else
                                    ' The zero-sum test also reads the tblInv totals, not the
                                    ' per-location sums in the select list.
                                    strSQL &= " ((INV.decSumOnHand + INV.decSumOnOrder + INV.decSumAlloc + INV.decSumManuf) <> 0) AND"
                                End If

                                strSQL &= " ( tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ','))) "
                                Dim LocList As New List(Of String)
                                For Each i As ListViewItem In .lvwItems.SelectedItems
                                    LocList.Add(i.Text)
                                Next
                                myCmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", LocList.ToArray))

                            ElseIf .optAssets.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    ' As in the detail layout, the GL joins drop parts whose
                                    ' account set has no asset account. The GROUP BY below repeats
                                    ' the OrderbyCol expression exactly as written here.
                                    strSQL = "SELECT INV.strPartNumber, INV.strDesc, SUM(tblInvExt.decOnHand) decSumOnHand, SUM(tblInvExt.intReorderPoint) intReorderQty,  " _
                                      & "SUM(tblInvExt.decOnOrder) decSumOnOrder, SUM(tblInvExt.decAlloc) decSumAlloc, INV.decMaxLevel - (INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf + INV.decSumOnOrder) ToOrder, " _
                                      & "ISNULL(VEND.strVendName, '') as strVendName, ISNULL(tblVendors.strVendDesc, ''), CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol, " _
                                      & "SUM(tblInvExt.decManuf) decSumManuf, (INV .decMaxLevel) AS MaxLevel, Sum(INV.decMinimumOrderQuantity) as MinQty " _
                                      & ",Sum(INV.decEconomicOrderQty) AS EconomicOrderQty, Sum(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity" _
                                      & ",(INV.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(INV.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(INV.strPartNumber,NULL,1) as GoodsInTransit " _
                                      & "FROM tblInvExt LEFT JOIN tblInv INV ON tblInvExt.strPartNumber = INV.strPartNumber " _
                                      & "INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet " _
                                      & "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " _
                                      & "LEFT OUTER JOIN tblInvVend VEND ON VEND.strPartNumber = INV.strPartNumber AND VEND.bitPreferred = 1 " _
                                      & "LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = VEND.strVendName " _
                                      & "WHERE (intType = 1) AND"
                                Else
                                    strSQL = "SELECT INV.strPartNumber, INV.strDesc, SUM(tblInvExt.decOnHand) decSumOnHand, SUM(tblInvExt.intReorderPoint) intReorderQty,  " _
                                      & "SUM(tblInvExt.decOnOrder) decSumOnOrder, SUM(tblInvExt.decAlloc) decSumAlloc, INV.decMaxLevel - (INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf + INV.decSumOnOrder) ToOrder, " _
                                      & "'' as strVendName, '', CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol, " _
                                      & "SUM(tblInvExt.decManuf) decSumManuf, (INV .decMaxLevel) AS MaxLevel, Sum(INV.decMinimumOrderQuantity) as MinQty " _
                                      & ",Sum(INV.decEconomicOrderQty) AS EconomicOrderQty, Sum(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity" _
                                      & ",(INV.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(INV.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(INV.strPartNumber,NULL,1) as GoodsInTransit " _
                                      & "FROM tblInvExt LEFT JOIN tblInv INV ON tblInvExt.strPartNumber = INV.strPartNumber " _
                                      & "INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet " _
                                      & "INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " _
                                      & "WHERE (intType = 1) AND"
                                End If
                                If OptionsForm.chkToOrder.Checked Then
                                    strSQL &= " (((INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf) + INV.decSumOnOrder) < INV.decMinimumLevel) AND"
                                Else
                                    strSQL &= " ((INV.decSumOnHand + INV.decSumOnOrder + INV.decSumAlloc + INV.decSumManuf) <> 0) AND"
                                End If
                                strSQL &= " ( tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ','))) "
                                Dim LocList As New List(Of String)
                                For Each i As ListViewItem In .lvwItems.SelectedItems
                                    LocList.Add(i.Text)
                                Next
                                myCmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", LocList.ToArray))


                            ElseIf .optCategory.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    ' Category and part modes read tblInv alone, without
                                    ' tblInvExt, so the quantities are the stored part totals and
                                    ' bitOtherCmp = 0 is required. MinQty, EconomicOrderQty and
                                    ' MinimumOrderQuantity are still wrapped in Sum, so the GROUP
                                    ' BY below must list every other plain column.
                                    strSQL = "SELECT INV.strPartNumber " _
                              & ",INV.strDesc " _
                              & ",INV.decSumOnHand " _
                              & ",INV.intReorderQty " _
                              & ",INV.decSumOnOrder " _
                              & ",INV.decSumAlloc " _
                              & ",SUM(INV.decMaxLevel - (INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf + INV.decSumOnOrder))  ToOrder " _
                              & ",ISNULL(VEND.strVendName, '') AS strVendName " _
                              & ",ISNULL(tblVendors.strVendDesc, '') " _
                              & ",INV.strCategory AS OrderbyCol " _
                              & ",INV.decSumManuf " _
                              & ",(INV .decMaxLevel) AS MaxLevel" _
                              & ",Sum(INV.decMinimumOrderQuantity) AS MinQty " _
                              & ",Sum(INV.decEconomicOrderQty) AS EconomicOrderQty " _
                              & ",Sum(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity " _
                              & ",(INV.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(INV.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(INV.strPartNumber,NULL,1) as GoodsInTransit " _
                              & "FROM tblInv INV " _
                              & "LEFT JOIN tblInvVend VEND ON VEND.strPartNumber = INV.strPartNumber AND VEND.bitPreferred = 1 " _
                              & "LEFT JOIN tblVendors ON tblVendors.strVendName = VEND.strVendName " _
                              & "WHERE (intType = 1) AND Inv.bitOtherCmp = 0 AND"
                                Else
                                    strSQL = "SELECT INV.strPartNumber " _
                              & ",INV.strDesc " _
                              & ",INV.decSumOnHand " _
                              & ",INV.intReorderQty " _
                              & ",INV.decSumOnOrder " _
                              & ",INV.decSumAlloc " _
                              & ",SUM(INV.decMaxLevel - (INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf + INV.decSumOnOrder))  ToOrder " _
                              & ",'' AS strVendName " _
                              & ",'' " _
                              & ",INV.strCategory AS OrderbyCol " _
                              & ",INV.decSumManuf " _
                              & ",(INV .decMaxLevel) AS MaxLevel" _
                              & ",Sum(INV.decMinimumOrderQuantity) AS MinQty " _
                              & ",Sum(INV.decEconomicOrderQty) AS EconomicOrderQty " _
                              & ",Sum(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity " _
                              & ",(INV.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(INV.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(INV.strPartNumber,NULL,1) as GoodsInTransit " _
                              & "FROM tblInv INV " _
                              & "WHERE (intType = 1) AND Inv.bitOtherCmp = 0 AND"

                                End If
                                If OptionsForm.chkToOrder.Checked Then
                                    strSQL &= " (((INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf) + INV.decSumOnOrder) < INV.decMinimumLevel) AND"
                                Else
                                    strSQL &= " ((INV.decSumOnHand + INV.decSumOnOrder + INV.decSumAlloc + INV.decSumManuf) <> 0) AND"
                                End If
                                ' In this layout the category filter uses INV.strCategory, because
                                ' tblInvExt is not in the FROM clause.
                                strSQL &= " ( INV.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ','))) "
                                Dim LocList As New List(Of String)
                                For Each i As ListViewItem In .lvwItems.SelectedItems
                                    LocList.Add(i.Text)
                                Next
                                myCmd.Parameters.AddWithValue("@SQCategory", String.Join(",", LocList.ToArray))
                            Else
                                ' Only one item is considered
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    ' In part mode with the vendor join, OrderbyCol is
                                    ' tblInv.strCategory. The variant without the vendor join
                                    ' leaves OrderbyCol empty.
                                    strSQL = "SELECT INV.strPartNumber " _
                              & ",INV.strDesc " _
                              & ",INV.decSumOnHand " _
                              & ",INV.intReorderQty " _
                              & ",INV.decSumOnOrder " _
                              & ",INV.decSumAlloc " _
                              & ",SUM(INV.decMaxLevel - (INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf + INV.decSumOnOrder))  ToOrder" _
                              & ",ISNULL(VEND.strVendName, '') AS strVendName, ISNULL(tblVendors.strVendDesc, '')" _
                              & ",INV.strCategory AS OrderbyCol " _
                              & ",INV.decSumManuf " _
                              & ",(INV .decMaxLevel) AS MaxLevel " _
                              & ",Sum(INV.decMinimumOrderQuantity) AS MinQty " _
                              & ",Sum(INV.decEconomicOrderQty) AS EconomicOrderQty " _
                              & ",Sum(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity " _
                              & ",(INV.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(INV.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(INV.strPartNumber,NULL,1) as GoodsInTransit " _
                              & "FROM tblInv INV " _
                              & "LEFT JOIN tblInvVend VEND ON VEND.strPartNumber = INV.strPartNumber AND VEND.bitPreferred = 1 " _
                              & "LEFT JOIN tblVendors ON tblVendors.strVendName = VEND.strVendName " _
                              & "WHERE (intType = 1) AND Inv.bitOtherCmp = 0 AND"
                                Else
                                    strSQL = "SELECT INV.strPartNumber " _
                              & ",INV.strDesc " _
                              & ",INV.decSumOnHand " _
                              & ",INV.intReorderQty " _
                              & ",INV.decSumOnOrder " _
                              & ",INV.decSumAlloc " _
                              & ",SUM(INV.decMaxLevel - (INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf + INV.decSumOnOrder))  ToOrder " _
                              & ",'' AS strVendName " _
                              & ",'' " _
                              & ",'' AS OrderbyCol " _
                              & ",INV.decSumManuf " _
                              & ",(INV .decMaxLevel) AS MaxLevel " _
                              & ",Sum(INV.decMinimumOrderQuantity) AS MinQty " _
                              & ",Sum(INV.decEconomicOrderQty) AS EconomicOrderQty " _
                              & ",Sum(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity " _
                              & ",(INV.decMinimumLevel) AS MinimumLevel,dbo.GetTransferOrders(INV.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(INV.strPartNumber,NULL,1) as GoodsInTransit " _
                              & "FROM tblInv INV " _
                              & "WHERE (intType = 1) AND Inv.bitOtherCmp = 0 AND"
                                End If
                                If OptionsForm.chkToOrder.Checked Then
                                    strSQL &= " (((INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf) + INV.decSumOnOrder) < INV.decMinimumLevel) AND"
                                Else
                                    strSQL &= " ((INV.decSumOnHand + INV.decSumOnOrder + INV.decSumAlloc + INV.decSumManuf) <> 0) AND"
                                End If
                                strSQL &= " (INV.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) "
                                Dim LocList As New List(Of String)
                                For Each i As ListViewItem In .lvwItems.SelectedItems
                                    LocList.Add(i.Text)
                                Next
                                myCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", LocList.ToArray))
                            End If

                            ' Inactive or active only?
                            If .optActiveItems.Checked Then
                                strSQL &= " AND INV.bitInactive = 0 "
                            ElseIf .optInactiveItems.Checked Then
                                strSQL &= " AND INV.bitInactive = 1 "
                            End If

                            ' Only open SO items?
                            If .chkOpenSO.Checked Then
                                strSQL &= " AND INV.decSumAlloc > 0 "
                            End If

                            ' Unlike the detail query, the GROUP BY here is chosen per option. It
                            ' must name every non-aggregated SELECT column of the matching
                            ' variant, including the ISNULL vendor expressions and the full
                            ' OrderbyCol expression. If none of the five options listed here is
                            ' checked, no GROUP BY is appended.
                            If .optAcctSets.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    strSQL &= "GROUP BY INV.strPartNumber,INV.strDesc, ISNULL(VEND.strVendName, '') , ISNULL(tblVendors.strVendDesc, ''), tblInvExt.strAcctSet, Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumOnHand, INV.decSumAlloc, INV.decSumOnOrder, INV.decSumManuf "
                                Else
                                    ' Without the vendor join, the ISNULL vendor expressions are
                                    ' left out of the grouping, because the vendor columns are
                                    ' literals in that variant.
                                    strSQL &= "GROUP BY INV.strPartNumber,INV.strDesc, tblInvExt.strAcctSet, Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumOnHand, INV.decSumAlloc, INV.decSumOnOrder, INV.decSumManuf "
                                End If
                            ElseIf .optAssets.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    strSQL &= "GROUP BY INV.strPartNumber, INV.strDesc, ISNULL(VEND.strVendName, ''), ISNULL(tblVendors.strVendDesc, ''), CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc, Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumOnHand, INV.decSumAlloc, INV.decSumOnOrder, INV.decSumManuf "
                                Else
                                    strSQL &= "GROUP BY INV.strPartNumber, INV.strDesc, CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc , Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumOnHand, INV.decSumAlloc, INV.decSumOnOrder, INV.decSumManuf "
                                End If
                            ' optItems and optManufactured both group the part-number queries.
                            ' Their lists differ in INV.strCategory, which optItems names only
                            ' with the vendor join, where it is OrderbyCol.
                            ElseIf .optItems.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    strSQL &= "GROUP BY INV.strPartNumber, INV.strDesc, INV.decSumOnHand, INV.intReorderQty, INV.decSumOnOrder, INV.decSumAlloc ,INV.decMaxLevel , INV.strCategory  , Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumManuf, ISNULL(VEND.strVendName, ''), ISNULL(tblVendors.strVendDesc, '') "
                                Else
                                    strSQL &= "GROUP BY INV.strPartNumber, INV.strDesc, INV.decSumOnHand, INV.intReorderQty, INV.decSumOnOrder, INV.decSumAlloc ,INV.decMaxLevel , Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumManuf "
                                End If
                            ElseIf .optCategory.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    strSQL &= "GROUP BY INV.strPartNumber " _
                              & ",INV.strDesc " _
                              & ",INV.decSumOnHand " _
                              & ",INV.intReorderQty " _
                              & ",INV.decSumOnOrder " _
                              & ",INV.decSumAlloc,INV.decMaxLevel " _
                              & ",INV.strCategory " _
                              & ",ISNULL(VEND.strVendName, '') , ISNULL(tblVendors.strVendDesc, '') , Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumManuf "
                                Else
                                    strSQL &= "GROUP BY INV.strPartNumber " _
                              & ",INV.strDesc " _
                              & ",INV.decSumOnHand " _
                              & ",INV.intReorderQty " _
                              & ",INV.decSumOnOrder " _
                              & ",INV.decSumAlloc,INV.decMaxLevel " _
                              & ",INV.strCategory , Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumManuf "
                                End If
                            ElseIf .optManufactured.Checked Then
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    strSQL &= "GROUP BY INV.strPartNumber " _
                              & ",INV.strDesc " _
                              & ",INV.decSumOnHand " _
                              & ",INV.intReorderQty " _
                              & ",INV.decSumOnOrder " _
                              & ",INV.decSumAlloc,INV.decMaxLevel " _
                              & ",INV.strCategory  " _
                              & ",ISNULL(VEND.strVendName, '') , ISNULL(tblVendors.strVendDesc, '') , Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumManuf "
                                Else
                                    strSQL &= "GROUP BY INV.strPartNumber " _
                              & ",INV.strDesc " _
                              & ",INV.decSumOnHand " _
                              & ",INV.intReorderQty " _
                              & ",INV.decSumOnOrder " _
                              & ",INV.decSumAlloc,INV.decMaxLevel " _
                              & ",INV.strCategory , Inv.decMinimumLevel ,Inv.decMaxLevel, INV.decSumManuf "
                                End If
                            End If
                        End With

                        ' This layout has no location column, so the sort ends at part number or
                        ' description.
                        If Not mSystemVariables.PL_InvSortDescription Then
                            ' Sort by Part Number
                            strSQL &= " ORDER BY  OrderbyCol,strVendName, INV.strPartNumber"
                        Else
                            ' Sort by Part Description
                            strSQL &= " ORDER BY OrderbyCol,strVendName, INV.strDesc"
                        End If
                        myCmd.Parameters.AddWithValue("@SQJobOpen", mEntEnums.PL_JobCloseType.Open)
                        myCmd.Parameters.AddWithValue("@SQJobWIP", mEntEnums.PL_JobCloseType.WIP)
                        myCmd.CommandText = strSQL

                        ' Loop through data and add to dataset
                        Using dr As SqlClient.SqlDataReader = myCmd.ExecuteReader()
                            Do While (dr.Read())
                                Dim Row As DataRow = ds.tblInvQty.Rows.Add()
                                Dim TotalOnHand As Decimal = 0
                                Dim TotalOnOrder As Decimal = 0
                                Dim WorkInPro As Decimal = 0
                                Dim TotalRequired As Decimal = 0
                                ' Summary positions: column 5 (allocated) becomes TotalOnHand,
                                ' column 4 (on order) TotalOnOrder, column 16 (TransferOrder)
                                ' WorkInPro and column 17 (GoodsInTransit) TotalRequired. The
                                ' WorkInPro adjustments and the clamping follow the detail loop.
                                TotalOnHand = dr.Item(5)
                                TotalOnOrder = dr.Item(4)
                                WorkInPro = dr.Item(16)
                                TotalRequired = dr.Item(17)
                                If WorkInPro < 0 Then
                                    TotalOnHand = TotalOnHand + WorkInPro
                                End If
                                If WorkInPro > 0 Then
                                    TotalOnOrder = TotalOnOrder - WorkInPro
                                End If
                                If TotalRequired < 0 Then
                                    TotalRequired = 0
                                End If
                                ' Part Number
                                Row(0) = CStr(dr.Item(0))
                                ' Part Description
                                Row(1) = CStr(dr.Item(1))
                                ' Columns 2 and 3 (on hand and reorder) are stored as decimals
                                ' here, where the detail layout stores them as strings.
                                Row(2) = CDec(dr.Item(2))
                                Row(3) = CDec(dr.Item(3))
                                ' Total On Order
                                Row(4) = TotalOnOrder
                                ' On Hand
                                Row(5) = TotalOnHand
                                Dim ReqBeforeEco As Decimal
                                ' Column 6 is this query's ToOrder, and column 13 gives the
                                ' economic order quantity used for rounding. For example, ToOrder
                                ' 7 with EOQ 5 gives 7 Mod 5 = 2, so 5 * (1 + 1) = 10.
                                ReqBeforeEco = dr.Item(6)
                                If ReqBeforeEco < 0 Then
                                    ReqBeforeEco = 0
                                End If
                                Dim MinOrderQty As Decimal = dr.Item(11)
                                Dim EcoOrderQty As Decimal = dr.Item(13)
                                If EcoOrderQty = 0 Then
                                    EcoOrderQty = 1
                                End If

                                Dim MinQty2 As Decimal = 0
                                If CDec(dr.Item(14)) = 0 Then
                                    MinQty2 = 1
                                End If
                                Dim finalEco As Decimal
                                If (ReqBeforeEco Mod EcoOrderQty) > 0 Then
                                    finalEco = EcoOrderQty * (Math.Truncate(ReqBeforeEco / EcoOrderQty) + 1)
                                Else
                                    finalEco = EcoOrderQty * (Math.Truncate(ReqBeforeEco / EcoOrderQty))
                                End If
                                If ReqBeforeEco < 0 Then
                                    ReqBeforeEco = 0
                                End If
                                ' To Order
                                Row(6) = finalEco
                                ' The vendor text comes from columns 7 and 8; otherwise this field
                                ' takes OrderbyCol from column 9.
                                If OptionsForm.chkPreferredVendor.Checked Then
                                    ' Vendor
                                    Row(7) = CStr(dr.Item(7)) & " " & CStr(dr.Item(8))
                                Else
                                    Row(7) = CStr(dr.Item(9))
                                End If
                                ' Columns 10 to 15 go unchanged into Row(8) to Row(13). WorkInPro
                                ' and the clamped TotalRequired then take Row(14) and Row(15).
                                Row(8) = CDec(dr.Item(10))
                                Row(9) = CDec(dr.Item(11))
                                Row(10) = CDec(dr.Item(12))
                                Row(11) = CDec(dr.Item(13))
                                Row(12) = CDec(dr.Item(14))
                                Row(13) = CDec(dr.Item(15))

                                Row(14) = WorkInPro

                                Row(15) = TotalRequired
                            Loop
                            ' Close the reader
                            dr.Close()
                        End Using

                        ' Check for no rows
                        If ds.Tables(0).Rows.Count = 0 Then
                            ' The empty-result rule is the same as in the detail layout: the Catch
                            ' shows the exception and the dialog reopens.
                            Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                        End If
                        ' The export copy is built first, then the display report, both from this
                        ' dataset.
                        Me.LoadReportToExport(ds)
                        aReport.DsInvQtySum1.Merge(ds)
                        aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                        aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                        Viewer1.LoadDocument(aReport)

                    End If
                Else

                    ' Create instance of the active report and dataset
                    aReportMRPSum = New arInvQtyMRPSum
                    ' Exploded layout: component rows for parts that are never BOM parents, plus
                    ' every BOM line. The two are combined so that parent demand lands on the
                    ' components before ToOrder is computed.
                    Me.myExplodedDataSet = New dsInvQtyMRP

                    ' Create command [to get data]
                    Dim myCmd As New SqlClient.SqlCommand
                    myCmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    myCmd.Connection = mSystemVariables.cn
                    Dim strSQL As String = ""
                    With OptionsForm

                        ' Set selection criteria
                        ' By acct sets
                        If .optAcctSets.Checked Then
                            If OptionsForm.chkPreferredVendor.Checked Then
                                ' NOT IN tblInvBOM keeps only parts that are never a BOM parent;
                                ' parents appear only through tblManufacturedItems. No chkToOrder
                                ' filter applies in this layout. Positions: 0 part, 1 description,
                                ' 2 on hand, 3 reorder, 4 on order, 5 allocated, 6 unnamed negated
                                ' balance, 7 vendor name, 8 vendor description, 9 OrderbyCol, 10
                                ' MaxLevel, 11 EconomicOrderQty, 12 MinimumOrderQuantity, 13
                                ' minimum level, 14 manufacturing, 15 TransferOrder, 16
                                ' GoodsInTransit.
                                strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc," _
                                  & " SUM(tblInvExt.decOnHand) As decSumOnHand," _
                                  & " SUM(tblInvExt.intReorderPoint) As intReorderQty, " _
                                  & " SUM(tblInvExt.decOnOrder) As decSumOnOrder," _
                                  & " SUM(tblInvExt.decAlloc) As decSumAlloc," _
                                  & " (SUM(tblInvExt.decOnHand) + SUM(tblInvExt.decOnOrder) - SUM(tblInvExt.intReorderPoint) + SUM(tblInvExt.decAlloc) + SUM(tblInvExt.decManuf)) * -1," _
                                  & " ISNULL(tblInvVend.strVendName, '') AS strVendName," _
                                  & " ISNULL(tblVendors.strVendDesc, '') AS strVendDesc," _
                                  & " tblInvEXt.strAcctSet AS OrderbyCol" _
                                  & " ,Sum(tblInvExt.decMaxLevel) AS MaxLevel" & vbTab & "," _
                                  & "tblInv.decEconomicOrderQty AS EconomicOrderQty," _
                                  & "tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity," _
                                  & "Sum(tblInvExt.decMinimumLevel) AS MinimumLevel," _
                                  & " SUM(tblInvExt.decManuf) As decSumManuf" _
                                  & ",dbo.GetTransferOrders(tblInv.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,NULL,1) as GoodsInTransit " _
                                  & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber" _
                                  & " LEFT OUTER JOIN tblInvVend ON tblInvVend.strPartNumber = tblInv.strPartNumber AND tblInvVend.bitPreferred = 1" _
                                  & " LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = tblInvVend.strVendName" _
                                  & " WHERE (intType = 1) AND tblInv.strPartNumber NOT IN (SELECT strPartNumber FROM tblInvBOM) AND"
                            Else
                                ' Without the vendor join, the two vendor positions hold empty
                                ' literals, which keeps column 9 as OrderbyCol.
                                strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc," _
                                  & " SUM(tblInvExt.decOnHand) As decSumOnHand," _
                                  & " SUM(tblInvExt.intReorderPoint) As intReorderQty, " _
                                  & " SUM(tblInvExt.decOnOrder) As decSumOnOrder," _
                                  & " SUM(tblInvExt.decAlloc) As decSumAlloc," _
                                  & " (SUM(tblInvExt.decOnHand) + SUM(tblInvExt.decOnOrder) - SUM(tblInvExt.intReorderPoint) + SUM(tblInvExt.decAlloc) + SUM(tblInvExt.decManuf)) * -1," _
                                  & " '' AS strVendName," _
                                  & " ''," _
                                  & " tblInvExt.strAcctSet AS OrderbyCol" _
                                  & " ,Sum(tblInvExt.decMaxLevel) AS MaxLevel" & vbTab & "," _
                                  & "tblInv.decEconomicOrderQty AS EconomicOrderQty," _
                                  & "tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity," _
                                  & "Sum(tblInvExt.decMinimumLevel) AS MinimumLevel," _
                                  & " SUM(tblInvExt.decManuf) As decSumManuf" _
                                  & ",dbo.GetTransferOrders(tblInv.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,NULL,1) as GoodsInTransit " _
                                  & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber" _
                                  & " WHERE (intType = 1) AND tblInv.strPartNumber NOT IN (SELECT strPartNumber FROM tblInvBOM) AND"
                            End If
                            ' The selection list works as in the other layouts: one comma-joined
                            ' parameter split on the server.
                            strSQL &= " ( tblInvExt.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ','))) "
                            Dim LocList As New List(Of String)
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                LocList.Add(i.Text)
                            Next
                            myCmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", LocList.ToArray))
                        ' Asset mode uses the same INNER JOINs as the other layouts, so only stock
                        ' whose account set has an asset GL account is kept.
                        ElseIf .optAssets.Checked Then
                            If OptionsForm.chkPreferredVendor.Checked Then
                                strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc," _
                                  & " SUM(tblInvExt.decOnHand) As decSumOnHand," _
                                  & " SUM(tblInvExt.intReorderPoint) As intReorderQty, " _
                                  & " SUM(tblInvExt.decOnOrder) As decSumOnOrder," _
                                  & " SUM(tblInvExt.decAlloc) As decSumAlloc," _
                                  & " (SUM(tblInvExt.decOnHand) + SUM(tblInvExt.decOnOrder) - SUM(tblInvExt.intReorderPoint) + SUM(tblInvExt.decAlloc) + SUM(tblInvExt.decManuf)) * -1," _
                                  & " ISNULL(tblInvVend.strVendName, '') AS strVendName," _
                                  & " ISNULL(tblVendors.strVendDesc, '') AS strVendDesc," _
                                  & " CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol" _
                                  & " ,Sum(tblInvExt.decMaxLevel) AS MaxLevel" & vbTab & "," _
                                  & "tblInv.decEconomicOrderQty AS EconomicOrderQty," _
                                  & "tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity," _
                                  & "Sum(tblInvExt.decMinimumLevel) AS MinimumLevel," _
                                  & " SUM(tblInvExt.decManuf) As decSumManuf" _
                                  & ",dbo.GetTransferOrders(tblInv.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,NULL,1) as GoodsInTransit " _
                                  & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber" _
                                  & " INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet" _
                                  & " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber" _
                                  & " LEFT OUTER JOIN tblInvVend ON tblInvVend.strPartNumber = tblInv.strPartNumber AND tblInvVend.bitPreferred = 1" _
                                  & " LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = tblInvVend.strVendName" _
                                  & " WHERE (intType = 1) AND tblInv.strPartNumber NOT IN (SELECT strPartNumber FROM tblInvBOM) AND"
                            Else
                                strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc," _
                                  & " SUM(tblInvExt.decOnHand) As decSumOnHand," _
                                  & " SUM(tblInvExt.intReorderPoint) As intReorderQty, " _
                                  & " SUM(tblInvExt.decOnOrder) As decSumOnOrder," _
                                  & " SUM(tblInvExt.decAlloc) As decSumAlloc," _
                                  & " (SUM(tblInvExt.decOnHand) + SUM(tblInvExt.decOnOrder) - SUM(tblInvExt.intReorderPoint) + SUM(tblInvExt.decAlloc) + SUM(tblInvExt.decManuf)) * -1," _
                                  & " '' AS strVendName," _
                                  & " ''," _
                                  & " CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderbyCol " _
                                   & " ,Sum(tblInvExt.decMaxLevel) AS MaxLevel" & vbTab & "," _
                                  & "tblInv.decEconomicOrderQty AS EconomicOrderQty," _
                                  & "tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity," _
                                  & "Sum(tblInvExt.decMinimumLevel) AS MinimumLevel," _
                                  & " SUM(tblInvExt.decManuf) As decSumManuf" _
                                  & ",dbo.GetTransferOrders(tblInv.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,NULL,1) as GoodsInTransit " _
                                  & " FROM tblInvExt LEFT JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber" _
                                  & " INNER JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet" _
                                  & " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber" _
                                  & " WHERE (intType = 1) AND tblInv.strPartNumber NOT IN (SELECT strPartNumber FROM tblInvBOM) AND"
                            End If
                            strSQL &= " ( tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ','))) "
                            Dim LocList As New List(Of String)
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                LocList.Add(i.Text)
                            Next
                            myCmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", LocList.ToArray))

                        ElseIf .optCategory.Checked Then
                            If OptionsForm.chkPreferredVendor.Checked Then
                                ' Category and part modes use the stored tblInv totals but INNER
                                ' JOIN tblInvExt, so MaxLevel and the minimum level are summed
                                ' over the part's locations. A part with no tblInvExt rows is left
                                ' out.
                                strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decSumOnHand, tblInv.intReorderQty, " _
                                  & " tblInv.decSumOnOrder, tblInv.decSumAlloc," _
                                  & " ((tblInv.decSumOnHand + tblInv.decSumOnOrder) - (tblInv.intReorderQty + tblInv.decSumAlloc + tblInv.decSumManuf)) * -1," _
                                  & " ISNULL(tblInvVend.strVendName, '') AS strVendName," _
                                  & " ISNULL(tblVendors.strVendDesc, '') AS strVendDesc," _
                                  & " tblInv.strCategory AS OrderbyCol" _
                                  & " ,Sum(tblInvExt.decMaxLevel) AS MaxLevel" & vbTab & "," _
                                  & "tblInv.decEconomicOrderQty AS EconomicOrderQty," _
                                  & "tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity," _
                                  & "Sum(tblInvExt.decMinimumLevel) AS MinimumLevel," _
                                  & " tblInv.decSumManuf" _
                                  & ",dbo.GetTransferOrders(tblInv.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,NULL,1) as GoodsInTransit " _
                                  & " FROM tblInv inner JOIN tblInvExt ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                  & " LEFT OUTER JOIN tblInvVend ON tblInvVend.strPartNumber = tblInv.strPartNumber AND tblInvVend.bitPreferred = 1" _
                                  & " LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = tblInvVend.strVendName" _
                                  & " WHERE (intType = 1) AND tblInv.strPartNumber NOT IN (SELECT strPartNumber FROM tblInvBOM) AND"
                            Else
                                strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decSumOnHand, tblInv.intReorderQty, " _
                                  & " tblInv.decSumOnOrder, tblInv.decSumAlloc," _
                                  & " ((tblInv.decSumOnHand + tblInv.decSumOnOrder) - (tblInv.intReorderQty + tblInv.decSumAlloc + tblInv.decSumManuf)) * -1," _
                                  & " '' AS strVendName," _
                                  & " ''," _
                                  & " tblInv.strCategory AS OrderbyCol" _
                                  & " ,Sum(tblInvExt.decMaxLevel) AS MaxLevel" & vbTab & "," _
                                  & "tblInv.decEconomicOrderQty AS EconomicOrderQty," _
                                  & "tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity," _
                                  & "Sum(tblInvExt.decMinimumLevel) AS MinimumLevel," _
                                  & " tblInv.decSumManuf" _
                                  & ",dbo.GetTransferOrders(tblInv.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,NULL,1) as GoodsInTransit " _
                                  & " FROM tblInv inner JOIN tblInvExt ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                  & " WHERE (intType = 1) AND tblInv.strPartNumber NOT IN (SELECT strPartNumber FROM tblInvBOM) AND"
                            End If

                            ' Parts in the chosen categories that are BOM parents are still
                            ' excluded by the NOT IN condition above.
                            strSQL &= " ( tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ','))) "
                            Dim LocList As New List(Of String)
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                LocList.Add(i.Text)
                            Next
                            myCmd.Parameters.AddWithValue("@SQCategory", String.Join(",", LocList.ToArray))
                        Else
                            ' Only one item is considered
                            If OptionsForm.chkPreferredVendor.Checked Then
                                ' OrderbyCol is empty in both part-mode variants, so rows sort by
                                ' vendor name and then by part number or description.
                                strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decSumOnHand, tblInv.intReorderQty, " _
                                  & " tblInv.decSumOnOrder, tblInv.decSumAlloc," _
                                  & " ((tblInv.decSumOnHand + tblInv.decSumOnOrder) - (tblInv.intReorderQty + tblInv.decSumAlloc + tblInv.decSumManuf)) * -1," _
                                  & " ISNULL(tblInvVend.strVendName, '') AS strVendName," _
                                  & " ISNULL(tblVendors.strVendDesc, '') AS strVendDesc," _
                                  & " '' AS OrderbyCol" _
                                  & " ,Sum(tblInvExt.decMaxLevel) AS MaxLevel" & vbTab & "," _
                                  & "tblInv.decEconomicOrderQty AS EconomicOrderQty," _
                                  & "tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity," _
                                  & "Sum(tblInvExt.decMinimumLevel) AS MinimumLevel," _
                                  & " tblInv.decSumManuf" _
                                  & ",dbo.GetTransferOrders(tblInv.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,NULL,1) as GoodsInTransit " _
                                  & " FROM tblInv inner JOIN tblInvExt ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                  & "  LEFT OUTER JOIN tblInvVend ON tblInvVend.strPartNumber = tblInv.strPartNumber AND tblInvVend.bitPreferred = 1" _
                                  & " LEFT OUTER JOIN tblVendors ON tblVendors.strVendName = tblInvVend.strVendName" _
                                  & " WHERE (intType = 1) AND tblInv.strPartNumber NOT IN (SELECT strPartNumber FROM tblInvBOM) AND"
                            Else
                                strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decSumOnHand, tblInv.intReorderQty, " _
                                  & " tblInv.decSumOnOrder, tblInv.decSumAlloc," _
                                  & " ((tblInv.decSumOnHand + tblInv.decSumOnOrder) - (tblInv.intReorderQty + tblInv.decSumAlloc + tblInv.decSumManuf)) * -1," _
                                  & " '' AS strVendName," _
                                  & " ''," _
                                  & " '' AS OrderbyCol" _
                                  & " ,Sum(tblInvExt.decMaxLevel) AS MaxLevel" & vbTab & "," _
                                  & "tblInv.decEconomicOrderQty AS EconomicOrderQty," _
                                  & "tblInv.decMinimumOrderQuantity AS MinimumOrderQuantity," _
                                  & "Sum(tblInvExt.decMinimumLevel) AS MinimumLevel," _
                                  & " tblInv.decSumManuf" _
                                  & ",dbo.GetTransferOrders(tblInv.strPartNumber,NULL,1) as TransferOrder,dbo.GetGoodsInTransit(tblInv.strPartNumber,NULL,1) as GoodsInTransit " _
                                  & " FROM tblInv inner JOIN tblInvExt ON tblInvExt.strPartNumber = tblInv.strPartNumber " _
                                  & "  WHERE (intType = 1) AND tblInv.strPartNumber NOT IN (SELECT strPartNumber FROM tblInvBOM) AND"
                            End If

                            strSQL &= " (tblInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) "
                            Dim LocList As New List(Of String)
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                LocList.Add(i.Text)
                            Next
                            myCmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", LocList.ToArray))
                        End If

                        ' Inactive or active only?
                        If .optActiveItems.Checked Then
                            ' The active/inactive and open-allocation filters are the same as in
                            ' the other layouts. They apply only to the component rows; the BOM
                            ' query below is not filtered.
                            strSQL &= " AND tblInv.bitInactive = 0 "
                        ElseIf .optInactiveItems.Checked Then
                            strSQL &= " AND tblInv.bitInactive = 1 "
                        End If

                        ' Only open SO items?
                        If .chkOpenSO.Checked Then
                            strSQL &= " AND tblInv.decSumAlloc > 0 "
                        End If

                        ' In account-set and asset modes, the grouping includes the selection
                        ' column. A part in several account sets or GL accounts therefore yields
                        ' one component row for each, and CalculateManufactured updates only the
                        ' first of them.
                        If .optAcctSets.Checked Then
                            If OptionsForm.chkPreferredVendor.Checked Then
                                strSQL &= "GROUP BY tblInv.strPartNumber,tblInv.strDesc, " _
                 & " tblInvExt.strAcctSet," _
                 & " tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity," _
                 & " ISNULL(tblInvVend.strVendName, '')," _
                 & " ISNULL(tblVendors.strVendDesc, '') "
                            Else
                                strSQL &= "GROUP BY tblInv.strPartNumber,tblInv.strDesc," _
                     & " tblInvExt.strAcctSet," _
                     & " tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity "
                            End If
                        ElseIf .optAssets.Checked Then
                            If OptionsForm.chkPreferredVendor.Checked Then
                                strSQL &= "GROUP BY tblInv.strPartNumber, tblInv.strDesc, CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc, tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity, ISNULL(tblInvVend.strVendName, ''), ISNULL(tblVendors.strVendDesc, '') "
                            Else
                                strSQL &= "GROUP BY tblInv.strPartNumber, tblInv.strDesc, CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc, tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity "

                            End If
                        ' The tabs in these GROUP BY strings are only whitespace between the
                        ' listed columns.
                        ElseIf .optItems.Checked Then
                            If OptionsForm.chkPreferredVendor.Checked Then
                                strSQL &= "GROUP BY tblInv.strPartNumber" & vbTab & ",tblInv.strDesc" & vbTab & ",tblInv.decSumOnHand" & vbTab & ",tblInv.intReorderQty" & vbTab & ",tblInv.decSumOnOrder" & vbTab & ",tblInv.decSumAlloc" & vbTab & ", tblInv.decSumManuf, tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity, ISNULL(tblInvVend.strVendName, ''), ISNULL(tblVendors.strVendDesc, '') "

                            Else
                                strSQL &= "GROUP BY tblInv.strPartNumber" & vbTab & ",tblInv.strDesc" & vbTab & ",tblInv.decSumOnHand" & vbTab & ",tblInv.intReorderQty" & vbTab & ",tblInv.decSumOnOrder" & vbTab & ",tblInv.decSumAlloc" & vbTab & ", tblInv.decSumManuf, tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity "
                            End If
                        ElseIf .optCategory.Checked Then
                            If OptionsForm.chkPreferredVendor.Checked Then
                                strSQL &= "GROUP BY tblInv.strPartNumber" & vbTab & ",tblInv.strDesc" & vbTab & ",tblInv.decSumOnHand" & vbTab & ",tblInv.intReorderQty" & vbTab & ",tblInv.decSumOnOrder" & vbTab & ",tblInv.decSumAlloc" & vbTab & ", tblInv.strCategory, tblInv.decSumManuf, tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity, ISNULL(tblInvVend.strVendName, ''), ISNULL(tblVendors.strVendDesc, '') "
                            Else
                                strSQL &= "GROUP BY tblInv.strPartNumber" & vbTab & ",tblInv.strDesc" & vbTab & ",tblInv.decSumOnHand" & vbTab & ",tblInv.intReorderQty" & vbTab & ",tblInv.decSumOnOrder" & vbTab & ",tblInv.decSumAlloc" & vbTab & ", tblInv.strCategory, tblInv.decSumManuf, tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity "
                            End If
                        ElseIf .optManufactured.Checked Then
                            If OptionsForm.chkPreferredVendor.Checked Then
                                strSQL &= "GROUP BY tblInv.strPartNumber " _
                            & ",tblInv.strDesc " _
                            & ",tblInv.decSumOnHand " _
                            & ",tblInv.intReorderQty " _
                            & ",tblInv.decSumOnOrder " _
                            & ",tblInv.decSumAlloc, tblInv.strCategory, tblInv.decSumManuf, tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity, ISNULL(tblInvVend.strVendName, ''), ISNULL(tblVendors.strVendDesc, '') "
                            Else
                                strSQL &= "GROUP BY tblInv.strPartNumber " _
                          & ",tblInv.strDesc " _
                          & ",tblInv.decSumOnHand " _
                          & ",tblInv.intReorderQty " _
                          & ",tblInv.decSumOnOrder " _
                          & ",tblInv.decSumAlloc, tblInv.strCategory, tblInv.decSumManuf, tblInv.decEconomicOrderQty, tblInv.decMinimumOrderQuantity "
                            End If
                        End If
                    End With

                    ' Sort
                    If Not mSystemVariables.PL_InvSortDescription Then
                        strSQL &= " ORDER BY OrderbyCol,strVendName, tblInv.strPartNumber"
                    Else
                        strSQL &= " ORDER BY OrderbyCol,strVendName, tblInv.strDesc"
                    End If
                    myCmd.CommandText = strSQL

                    Using dr As SqlClient.SqlDataReader = myCmd.ExecuteReader()
                        Do While (dr.Read())
                            ' NewRow creates a detached row, which joins tblComponents only at
                            ' Rows.Add below, after every field is set.
                            Dim Row As DataRow = Me.myExplodedDataSet.tblComponents.NewRow
                            Dim TotalOnHand As Decimal = 0
                            Dim TotalOnOrder As Decimal = 0
                            Dim WorkInPro As Decimal = 0
                            Dim TotalRequired As Decimal = 0
                            ' Column 5 (allocated) becomes TotalOnHand, column 4 (on order)
                            ' TotalOnOrder, column 15 WorkInPro and column 16 TotalRequired. They
                            ' are adjusted and clamped as in the other layouts.
                            TotalOnHand = dr.Item(5)
                            TotalOnOrder = dr.Item(4)
                            WorkInPro = dr.Item(15)
                            TotalRequired = dr.Item(16)

                            If WorkInPro < 0 Then
                                TotalOnHand = TotalOnHand + WorkInPro
                            End If

                            If WorkInPro > 0 Then
                                TotalOnOrder = TotalOnOrder - WorkInPro
                            End If

                            If TotalRequired < 0 Then
                                TotalRequired = 0
                            End If

                            ' Part Number
                            Row(0) = CStr(dr.Item(0))
                            ' Part Description
                            Row(1) = CStr(dr.Item(1))
                            ' Columns 2 and 3 (on hand and reorder) are stored as decimals.
                            Row(2) = CDec(dr.Item(2))
                            Row(3) = CDec(dr.Item(3))
                            ' Total On Order
                            Row(4) = TotalOnOrder
                            ' On Hand
                            Row(5) = TotalOnHand
                            ' Positions 6 and 7 start at zero, and column 6 of the query is never
                            ' read. The BOM pass adds to OnSO by name, and the final pass writes
                            ' ToOrder by name.
                            Row(6) = 0D
                            Row(7) = 0D
                            If OptionsForm.chkPreferredVendor.Checked Then
                                ' Vendor
                                Row(8) = CStr(dr.Item(7)) & " " & CStr(dr.Item(8))
                            Else
                                Row(8) = CStr(dr.Item(9))
                            End If
                            ' Columns 10 to 14 (MaxLevel, EconomicOrderQty, MinimumOrderQuantity,
                            ' minimum level, manufacturing) fill Row(9) to Row(13). The final pass
                            ' reads some of them back by column name.
                            Row(9) = CDec(dr.Item(10))
                            Row(10) = CDec(dr.Item(11))
                            Row(11) = CDec(dr.Item(12))
                            Row(12) = CDec(dr.Item(13))
                            Row(13) = CDec(dr.Item(14))

                            Row(14) = WorkInPro

                            Row(15) = TotalRequired

                            myExplodedDataSet.tblComponents.Rows.Add(Row)
                        Loop
                        dr.Close()
                    End Using

                    ' Now, get a list of all the manufactured items
                    myCmd = New SqlClient.SqlCommand("SELECT tblInvBOM.strPartNumber, tblInvBOM.strPartItemNumber, tblInv.decSumAlloc, ((tblInv.decSumOnHand + tblInv.decSumOnOrder) - (tblInv.intReorderQty + tblInv.decSumAlloc + tblInv.decSumManuf)) * -1 As ToOrder, tblInvBOM.intQtyToUse, tblInv.intBOMQty " _
                       & "FROM tblInvBOM INNER JOIN tblInv ON tblInv.strPartNumber = tblInvBOM.strPartNumber ", mSystemVariables.cn)
                    ' The preceding query reads every line in tblInvBOM, not just those for the
                    ' selected items. Each line carries the parent's allocated total and the
                    ' parent's shortfall, (reorder + allocated + manufacturing) - (on hand + on
                    ' order). For example, on hand 10, on order 5, reorder 20, allocated 4 and
                    ' manufacturing 0 give 24 - 15 = 9.
                    Using dr As SqlClient.SqlDataReader = myCmd.ExecuteReader()
                        Do While (dr.Read())
                            Dim Row As DataRow = myExplodedDataSet.tblManufacturedItems.NewRow
                            Row(0) = CStr(dr.Item(0))
                            Row(1) = CStr(dr.Item(1))
                            ' Positions 0 to 2 take the parent part, the component part and the
                            ' parent's allocated total. CalculateManufactured later reads these
                            ' rows by column name.
                            Row(2) = CDec(dr.Item(2))
                            ' On SO
                            If CDec(dr.Item(3)) < 0 Then
                                ' A parent with no shortfall gets zero rather than a negative
                                ' figure, so its walk pushes no negative demand down the BOM.
                                Row(3) = 0D
                            Else
                                Row(3) = CDec(dr.Item(3))
                            End If
                            ' The quantity per BOM line and the parent's intBOMQty.
                            ' CalculateManufactured scales by their ratio, so a zero intBOMQty
                            ' there ends the whole run in the Catch.
                            Row(4) = CDec(dr.Item(4))
                            Row(5) = CDec(dr.Item(5))
                            ' tblManufacturedItems holds one row per BOM line, so a parent with
                            ' several components has several rows. That is why the distinct step
                            ' follows.
                            myExplodedDataSet.tblManufacturedItems.Rows.Add(Row)
                        Loop
                    End Using

                    ' Now loop thru all the manufactured items and unique those
                    Dim DV As New DataView(Me.myExplodedDataSet.tblManufacturedItems)
                    ' ToTable(True, ...) keeps one row per distinct parent part. Every parent is
                    ' walked once, including sub-assemblies that also appear inside another
                    ' parent's BOM; only this walk pushes a parent's own ToOrder down its BOM, and
                    ' walks through other parents pass down just their own quantity.
                    Dim distinctTable As DataTable = DV.ToTable(True, "PartNumber")
                    For Each r As DataRow In distinctTable.Rows
                        Dim manufactured As Decimal = 0
                        ' The starting quantity is always 0 at the top level, so a parent's own
                        ' ToOrder is the only demand its walk begins with.
                        CalculateManufactured(CStr(r("PartNumber")), manufactured)
                    Next

                    ' now, look thru the items to be assembled and
                    ' update the number on hand
                    For Each r As DataRow In myExplodedDataSet.tblComponents.Rows
                        ' Final pass over every component row. It works out the shortfall to
                        ' MaxLevel from the figures after the BOM pass, rounds it up to the
                        ' economic order quantity and stores it as ToOrder.
                        Dim ManufacturedAmount As Decimal = 0
                        ' ManufacturedAmount = MaxLevel - ((TotalOnHand - OnSO - OnManuf +
                        ' OnOrder) - Manufacturing). For example, MaxLevel 100, TotalOnHand 40,
                        ' OnSO 15, OnManuf 5, OnOrder 10 and Manufacturing 0 give an available 30,
                        ' so 70. OnSO already includes the demand added by CalculateManufactured,
                        ' so more parent demand raises this amount.
                        ManufacturedAmount = CDec(r("MaxLevel") - ((r("TotalOnHand") - r("OnSO") - r("OnManuf") + r("OnOrder")) - r("Manufacturing")))
                        If ManufacturedAmount < 0 Then
                            ManufacturedAmount = 0
                        End If
                        Dim MinOrderQty As Decimal = CDec(r("MaxLevel"))
                        Dim EcoOrderQty As Decimal = CDec(r("EconomicOrderQty"))
                        Dim EcoCheck As Decimal = 0
                        ' A zero economic order quantity becomes 1 here as well, so a fractional
                        ' amount rounds up to the next whole unit.
                        If EcoOrderQty = 0 Then
                            EcoOrderQty = 1
                        End If
                        If CDec(r("MinimumOrderQuantity")) = 0 Then
                            EcoCheck = 1
                        End If
                        Dim finalEco As Decimal
                        ' Same rounding as in the other layouts: 70 with EconomicOrderQty 25 gives
                        ' 25 * (2 + 1) = 75, and 0 stays 0.
                        If (ManufacturedAmount Mod EcoOrderQty) > 0 Then
                            finalEco = EcoOrderQty * (Math.Truncate(ManufacturedAmount / EcoOrderQty) + 1)
                        Else
                            finalEco = EcoOrderQty * (Math.Truncate(ManufacturedAmount / EcoOrderQty))
                        End If
                        If ManufacturedAmount < 0 Then
                            ManufacturedAmount = 0
                        End If
                        r("ToOrder") = finalEco
                    Next

                    ' Check for no rows
                    If myExplodedDataSet.Tables(0).Rows.Count = 0 Then
                        ' Checks the first table of the exploded dataset. If it is empty, nothing
                        ' is exported or shown, and the Catch reports it.
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    ' The export copy and the display report get the dataset after every
                    ' adjustment, including the recalculated ToOrder.
                    Me.LoadReportToExport(myExplodedDataSet)
                    aReportMRPSum.DsInvQtyMRP1.Merge(myExplodedDataSet)
                    aReportMRPSum.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportMRPSum.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    ' The viewer gets the report only after the export copy has run, so an
                    ' exception during the export run leaves the previous document on screen.
                    Viewer1.LoadDocument(aReportMRPSum)

                End If


            Catch ex As Exception
                ' Every failure in the run, including the no-data exceptions, is shown here.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                ' Reopening the dialog lets the user change the criteria. On OK it calls
                ' RefreshForm again from inside this Catch, and that nested run closes the shared
                ' connection in its own Finally. The State check in this method's Finally then
                ' makes the second close do nothing.
                btnRedo.PerformClick()
            Finally
                ' Close the connection
                Try
                    ' Closes the shared connection whether the run succeeded or not. An error
                    ' while closing is ignored, so it cannot hide the error already reported.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Spreads a parent's quantity to order down its bill of materials. Each BOM line of PartNo is
    ''' taken in ItemNumber order. The line's ToOrder (at the top of a walk only) plus the quantity
    ''' passed down from the level above is scaled by QtyToUse / BOMQty. A component that is itself
    ''' a parent recurses with that figure, and a leaf adds it to its tblComponents row.
    ''' decManufatured is ByVal, so nothing comes back to the caller; the only result is the change
    ''' to OnSO.
    ''' </summary>
    Private Sub CalculateManufactured(ByVal PartNo As String, ByVal decManufatured As Decimal, Optional ByVal blnOwnToOrder As Boolean = True)
        ' Apostrophes are doubled so that a part number containing one stays a valid
        ' DataTable.Select literal. Lines come back sorted by ItemNumber, so components are
        ' processed in a fixed order.
        Dim rManufFiteredRows() As DataRow = myExplodedDataSet.tblManufacturedItems.Select("PartNumber = '" & Replace(PartNo, "'", "''") & "'", "ItemNumber ASC")
        Dim Counter As Integer = 0
        For Each rManufactured As DataRow In rManufFiteredRows
            Counter += 1
            Dim QtyManuf As Decimal = 0
            ' Example: line ToOrder 8, nothing passed down, QtyToUse 3, BOMQty 2 gives 8 * (3 / 2)
            ' = 12. Every line of a parent carries that parent's ToOrder; a recursive call leaves it
            ' out, because the sub-assembly's own walk pushes it. A BOMQty of zero throws
            ' DivideByZeroException, which ends up in the Catch of RefreshForm.
            QtyManuf = ((If(blnOwnToOrder, CType(rManufactured("ToOrder"), Decimal), 0D) + decManufatured) * (CType(rManufactured("QtyToUse"), Decimal) / CType(rManufactured("BOMQty"), Decimal)))
            ' Checks whether the component has BOM lines of its own, which makes it a sub-assembly
            ' rather than a leaf.
            Dim rManufFiteredRows2() As DataRow = myExplodedDataSet.tblManufacturedItems.Select("PartNumber = '" & Replace(CStr(rManufactured("ItemNumber")), "'", "''") & "'", "ItemNumber ASC")
            If rManufFiteredRows2.Length > 0 Then
                ' A sub-assembly passes QtyManuf down without its own ToOrder. For example, 12
                ' reaching a sub-assembly line with QtyToUse 2 and BOMQty 1 gives (0 + 12) * (2 /
                ' 1) = 24 for that line's component.
                CalculateManufactured(CStr(rManufactured("ItemNumber")), QtyManuf, False)
            Else
                ' A leaf's demand goes to the first tblComponents row with the same PartNumber.
                ' When a leaf has no component row, for example a part left out by the selection,
                ' its quantity is dropped.
                For Each r As DataRow In myExplodedDataSet.tblComponents.Rows
                    If r("PartNumber") = CStr(rManufactured("ItemNumber")) Then
                        ' OnSO gains both the row's OnManuf and QtyManuf. The final pass in
                        ' RefreshForm counts OnSO as already committed stock.
                        r("OnSO") = r("OnSO") + r("OnManuf") + QtyManuf
                        ' GoTo leaves the search after the first match, so only one row per leaf
                        ' is updated, and processing moves on to the next BOM line.
                        GoTo ContinueProcess
                    End If
                Next
            End If
ContinueProcess:
        Next
    End Sub

    ''' <summary>
    ''' Emails a PDF of the document currently in the viewer. The True third argument is the only
    ''' difference from tsmExport_PDF_Click, and the first argument joins the company name and the
    ''' form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Picks the export copy by the layout flags recorded when the export copy was last built.
    ''' The copy for any other layout is stale or Nothing.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        Dim CoName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If exportExplode = False Then
            If exportDetail Then
                clExportReports.arSectionExportToExcel(CoName, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(CoName, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else
            ' The exploded layout always uses its own export copy, whatever exportDetail holds.
            clExportReports.arSectionExportToExcel(CoName, aReportMRPSumExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Word output uses the viewer's document, so it keeps every page section; only the Excel
    ''' handlers use the no-wrap copies.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same call as the email PDF handler, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Mirrors the email Excel handler: it picks the export copy from exportExplode and
    ''' exportDetail and passes False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Dim CoName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If exportExplode = False Then
            If exportDetail Then
                clExportReports.arSectionExportToExcel(CoName, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(CoName, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else
            clExportReports.arSectionExportToExcel(CoName, aReportMRPSumExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Same call as the email Word handler, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Builds and runs a second copy of the current layout from the run's dataset, for Excel
    ''' export. The layout is read from OptionsForm, so the dataset passed in is expected to be the
    ''' one that layout uses: dsInvQty, dsInvQtySum or dsInvQtyMRP.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        ' Reset before Run, so RemovePageHeader counts this copy's pages from 1.
        reportPageCount = 0
        If OptionsForm.chkExplode.Checked = False Then
            If OptionsForm.optDetail.Checked Then
                ' A fresh instance on each call, so the PageStart handler below is attached to it
                ' only once.
                aReportDTExport = New arInvQty
                aReportDTExport.DsInvQty1.Merge(dataSet)
                aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                ' Every TextBox and Label in every section is switched to NoWrap, so long values
                ' stay on one line in the exported copy.
                For sect As Integer = 0 To aReportDTExport.Sections.Count - 1
                    For ctrl As Integer = 0 To aReportDTExport.Sections(sect).Controls.Count - 1
                        Dim sectionReportControl As GrapeCity.ActiveReports.SectionReportModel.ARControl = aReportDTExport.Sections(sect).Controls(ctrl)
                        Dim sxr As GrapeCity.ActiveReports.SectionReportModel.TextBox
                        Dim sxr2 As GrapeCity.ActiveReports.SectionReportModel.Label
                        ' Controls are matched by exact type name, so a control whose class has
                        ' any other name, even a subclass, keeps its wrap mode.
                        If sectionReportControl.GetType().Name = "TextBox" Then
                            sxr = sectionReportControl
                            sxr.WrapMode = WrapMode.NoWrap
                        End If

                        If sectionReportControl.GetType().Name = "Label" Then
                            sxr2 = sectionReportControl
                            sxr2.WrapMode = WrapMode.NoWrap
                        End If


                    Next
                Next

                ' Attached before Run, so it also fires for the first page.
                AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
                ' Run renders the whole copy here. Its Document is then ready for the Excel
                ' handlers, and reportPageCount ends at this copy's page count.
                aReportDTExport.Run()

            Else
                ' Same steps for the summary layout, with arInvQtySum.
                aReportExport = New arInvQtySum
                aReportExport.DsInvQtySum1.Merge(dataSet)
                aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                For sect As Integer = 0 To aReportExport.Sections.Count - 1
                    For ctrl As Integer = 0 To aReportExport.Sections(sect).Controls.Count - 1
                        Dim sectionReportControl As GrapeCity.ActiveReports.SectionReportModel.ARControl = aReportExport.Sections(sect).Controls(ctrl)
                        Dim sxr As GrapeCity.ActiveReports.SectionReportModel.TextBox
                        Dim sxr2 As GrapeCity.ActiveReports.SectionReportModel.Label
                        If sectionReportControl.GetType().Name = "TextBox" Then
                            sxr = sectionReportControl
                            sxr.WrapMode = WrapMode.NoWrap
                        End If

                        If sectionReportControl.GetType().Name = "Label" Then
                            sxr2 = sectionReportControl
                            sxr2.WrapMode = WrapMode.NoWrap
                        End If


                    Next
                Next

                AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
                aReportExport.Run()
            End If
        Else
            ' Exploded layout: the explode flag decides here, regardless of optDetail.
            aReportMRPSumExport = New arInvQtyMRPSum
            aReportMRPSumExport.DsInvQtyMRP1.Merge(dataSet)
            aReportMRPSumExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportMRPSumExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            For sect As Integer = 0 To aReportMRPSumExport.Sections.Count - 1
                For ctrl As Integer = 0 To aReportMRPSumExport.Sections(sect).Controls.Count - 1
                    Dim sectionReportControl As GrapeCity.ActiveReports.SectionReportModel.ARControl = aReportMRPSumExport.Sections(sect).Controls(ctrl)
                    Dim sxr As GrapeCity.ActiveReports.SectionReportModel.TextBox
                    Dim sxr2 As GrapeCity.ActiveReports.SectionReportModel.Label
                    If sectionReportControl.GetType().Name = "TextBox" Then
                        sxr = sectionReportControl
                        sxr.WrapMode = WrapMode.NoWrap
                    End If

                    If sectionReportControl.GetType().Name = "Label" Then
                        sxr2 = sectionReportControl
                        sxr2.WrapMode = WrapMode.NoWrap
                    End If


                Next
            Next

            AddHandler aReportMRPSumExport.PageStart, AddressOf RemovePageHeader
            aReportMRPSumExport.Run()

        End If
        ' Recorded only after Run returns, so the flags change only once the new copy has finished
        ' rendering.
        exportExplode = OptionsForm.chkExplode.Checked
        exportDetail = OptionsForm.optDetail.Checked
    End Sub

    ''' <summary>
    ''' PageStart handler for the export copies. reportPageCount gives the page number within the
    ''' current copy. The layout flags choose the type to cast the sender to, and they match the
    ''' copy being run because Run reads the same OptionsForm synchronously.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If OptionsForm.chkExplode.Checked = False Then
            If OptionsForm.optDetail.Checked Then
                ' From the second page on, Section2 is hidden. Section5 is hidden on every page,
                ' and ReportInfo1 inside Section2 is hidden too, which matters only on the first
                ' page, where Section2 itself stays visible.
                If reportPageCount > 1 Then TryCast(sender, arInvQty).Sections.Item("Section2").Visible = False
                TryCast(sender, arInvQty).Sections.Item("Section5").Visible = False
                TryCast(sender, arInvQty).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
            Else
                ' Summary copy: the same rules applied to the sections of the same names in
                ' arInvQtySum.
                If reportPageCount > 1 Then TryCast(sender, arInvQtySum).Sections.Item("Section2").Visible = False
                TryCast(sender, arInvQtySum).Sections.Item("Section5").Visible = False
                TryCast(sender, arInvQtySum).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
            End If
        Else
            ' Exploded copy: the same rules applied to arInvQtyMRPSum.
            If reportPageCount > 1 Then TryCast(sender, arInvQtyMRPSum).Sections.Item("Section2").Visible = False
            TryCast(sender, arInvQtyMRPSum).Sections.Item("Section5").Visible = False
            TryCast(sender, arInvQtyMRPSum).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False

        End If
    End Sub
End Class
End Namespace
