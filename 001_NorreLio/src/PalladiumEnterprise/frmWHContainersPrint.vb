' Lists warehouse container documents that are neither printed nor history, optionally narrowed to
' one delivery vehicle code and one driver code, and lets the user print, preview or email a
' manifest report for each checked row. RefreshForm fills lvwPrintBatch from tblContainers; each
' of the three output handlers then builds a dsManifest dataset per checked document, binds it to
' the report file named by clFormsSets.MS, sets company parameters from tblCompany, and can add a
' batch list built from the checked rows by uFillDataBatchList. Each output run ends by invoking
' btnRemove, which asks before marking every checked document as printed in one transaction. All
' database work shares the connection cn, which each routine opens if needed and closes in its
' Finally. blnSuspendRefresh keeps RefreshForm from running while an output loop is using that
' connection and the checked-item list.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Subitem positions in lvwPrintBatch follow the column order of RefreshForm's SELECT: 0 document
''' id, 1 journal date, 2 required date, 3 user name, 4 customer name or &lt;MULTIPLE&gt;, 5
''' reference, 6 type, 7 vehicle description, 8 driver description. The output handlers read
''' SubItems(4) and uFillDataBatchList reads SubItems(1) to SubItems(5) by these positions, so
''' changing the query's column order changes what they read.
''' </summary>
Public Class frmWHContainersPrint

    ''' <summary>
    ''' While True, RefreshForm does nothing. The output handlers set it for the length of their
    ''' loops. RefreshForm is public, clears the list and closes cn in its Finally, so a refresh
    ''' arriving mid-batch would empty the CheckedItems being enumerated and close the connection
    ''' the loop still needs.
    ''' </summary>
    Dim blnSuspendRefresh As Boolean = False

    Private Sub frmWHContainersPrint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub btnHome_Click(sender As Object, e As System.EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Puts the current company name on the status strip and the configured customer label on
    ''' ColumnHeader7 before the first load of the list.
    ''' </summary>
    Private Sub frmWHContainersPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set Company Name on Status Bar
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ColumnHeader7.Text = mSystemVariables.PL_NameCustomer
        ' blnSuspendRefresh starts False, so this first call always queries the database.
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Rebuilds lvwPrintBatch from scratch on every call, using the two filter text boxes as
    ''' optional criteria. It is called on load, after either picker or the reset button, and after
    ''' marking documents printed in VPN mode.
    ''' </summary>
    Public Sub RefreshForm()

        ' When the flag is set, the call returns without touching the list or the connection.
        If blnSuspendRefresh = False Then
            'Populate List
            Try
                ' cn may already be open if the caller opened it; it is opened here only when it
                ' is in any other state, and it is closed again in the Finally either way.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' BeginUpdate suspends redrawing while rows are added; the matching EndUpdate sits
                ' in the Finally so drawing resumes even after a query or conversion error.
                Me.lvwPrintBatch.BeginUpdate()
                Me.lvwPrintBatch.Items.Clear()

                Dim sqCmd As New SqlCommand
                sqCmd.Connection = cn

                Dim strSQL As String
                ' Only documents with bitPrinted = 0 and bitHistoryTrans = 0 are listed. The LEFT
                ' JOINs keep containers that have no vehicle or driver code, and ISNULL turns
                ' their missing descriptions into empty strings. A container flagged with
                ' bitCustMultiple shows <MULTIPLE> instead of its customer name, and the output
                ' handlers test for that exact text.
                strSQL = "SELECT strCntDocID, dteJournalDate, dteRequired, strUserName, " & _
                       "CASE WHEN bitCustMultiple = 1 THEN '<MULTIPLE>' " & _
                       "ELSE strCustName END AS strCustName, " & _
                       "strReference, strType, ISNULL(strDelVehicleDesc,''), " & _
                       "ISNULL(strDelDriverDesc,'') " & _
                       "FROM tblContainers LEFT JOIN tblDeliveryVehicles ON tblContainers.strDelVehicleCode = tblDeliveryVehicles.strDelVehicleCode LEFT JOIN tblDeliveryDrivers ON tblContainers.strDelDriverCode = tblDeliveryDrivers.strDelDriverCode " & _
                       "WHERE (bitPrinted = 0) AND (bitHistoryTrans = 0) "

                ' An empty text box adds no condition and no parameter, so with both boxes empty
                ' every unprinted, non-history container is listed. The filter compares codes, not
                ' the descriptions shown in the list.
                If Len(txtDeliveryVehicle.Text) > 0 Then
                    strSQL = strSQL & " AND (tblContainers.strDelVehicleCode = @SQstrDelVehicleCode) "
                    sqCmd.Parameters.AddWithValue("@SQstrDelVehicleCode", txtDeliveryVehicle.Text)
                End If

                ' Same rule for the driver code; with both boxes filled the two conditions are
                ' ANDed, so a document must match both codes.
                If Len(txtDeliveryDriver.Text) > 0 Then
                    strSQL = strSQL & " AND (tblContainers.strDelDriverCode = @SQstrDelDriverCode) "
                    sqCmd.Parameters.AddWithValue("@SQstrDelDriverCode", txtDeliveryDriver.Text)
                End If

                sqCmd.CommandText = strSQL

                ' The reader is disposed by the Using block even if a conversion below throws.
                Using rdeHead As SqlDataReader = sqCmd.ExecuteReader()

                    While rdeHead.Read()
                        ' The document id becomes the item text, which is SubItems(0) and is later
                        ' used as the @SQDocID and @SQDocNumber parameter value.
                        Dim itmX As ListViewItem = lvwPrintBatch.Items.Add(CStr(rdeHead(0)))
                        ' CDate then the named format SHORT DATE renders the date in the current
                        ' culture's short date pattern. A NULL journal or required date makes
                        ' CDate throw, which sends control to the Catch.
                        itmX.SubItems.Add(Format(CDate(rdeHead(1)), "SHORT DATE"))
                        itmX.SubItems.Add(Format(CDate(rdeHead(2)), "SHORT DATE"))
                        ' Columns 3 to 8 fill subitems 3 to 8. Columns 7 and 8 are wrapped in
                        ' ISNULL, but a NULL user name, customer name, reference or type makes
                        ' CStr throw and ends the load in the Catch.
                        For intCol As Integer = 3 To 8
                            itmX.SubItems.Add(CStr(rdeHead(intCol)))
                        Next
                    End While

                    rdeHead.Close()

                End Using

            Catch ex As Exception
                ' Any failure leaves an empty list rather than a partial one, then reports the
                ' exception.
                lvwPrintBatch.Items.Clear()
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Me.lvwPrintBatch.EndUpdate()
                Try
                    ' The ConnectionState value is converted to Boolean: Closed is 0 and gives
                    ' False, any other state gives True, so Close is called only when the
                    ' connection is not closed. Errors from closing are ignored.
                    If (cn.State) Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Checks every listed row; the check state is what the print, preview, email and remove
    ''' actions work on.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As System.EventArgs) Handles btnSelectAll.Click
        Try
            For Each itmX As ListViewItem In lvwPrintBatch.Items
                itmX.Checked = True
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Marks every checked document as printed so it drops out of the list on the next refresh. It
    ''' is also invoked by the three output handlers after their loops finish.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As System.EventArgs) Handles btnRemove.Click

        ' With nothing checked it returns silently, so a call through PerformClick after an empty
        ' run shows no prompt.
        If lvwPrintBatch.CheckedItems.Count = 0 Then
            Exit Sub
        End If
        ' Button2 makes No the default answer, so pressing Enter leaves the documents unmarked.
        If MessageBox.Show("Do you wish to set all selected documents as printed?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        Else

            Dim sqTRN As SqlTransaction = Nothing

            Try

                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' All updates run in one transaction: either every checked document is marked or,
                ' on any error, none is.
                sqTRN = cn.BeginTransaction

                Dim sqCmd1 As SqlCommand

                ' One command per checked row, each enlisted in the transaction. A document id
                ' that no longer exists updates zero rows and raises no error.
                For Each itmX As ListViewItem In lvwPrintBatch.CheckedItems
                    sqCmd1 = New SqlCommand("UPDATE tblContainers SET bitPrinted = 1 WHERE strCntDocID = @SQDocID", cn, sqTRN)
                    sqCmd1.Parameters.AddWithValue("@SQDocID", itmX.Text)
                    sqCmd1.ExecuteNonQuery()
                Next

                ' Commit happens only after every update succeeded; the refresh calls that follow
                ' are outside the transaction.
                sqTRN.Commit()

                'refresh forms 
                MainForm.RefreshAllForms()
                ' In VPN mode this form's list is also rebuilt directly after the general refresh.
                ' RefreshForm closes cn in its own Finally, so the Finally below then finds it
                ' closed.
                If mSysVariables.PL_VPNModeOn Then
                    RefreshForm()
                End If

            Catch ex As Exception
                ' The rollback is guarded separately so a failure while rolling back does not
                ' replace the original exception shown to the user.
                Try
                    If sqTRN IsNot Nothing Then
                        sqTRN.Rollback()
                    End If
                Catch
                End Try
                ' After an error the list keeps its current rows, and no document has been marked.
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If (cn.State) Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Prints one manifest per checked document, then optionally a batch list, then offers to mark
    ''' the documents printed. Both the menu item and the split button's main part run this handler.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As System.EventArgs) Handles bmnuPrint.Click, bmnuPrintMain.ButtonClick

        ' Nothing happens when the list is empty or no row is checked.
        If lvwPrintBatch.Items.Count = 0 Then
            Exit Sub
        End If

        If lvwPrintBatch.CheckedItems.Count = 0 Then
            Exit Sub
        End If

        Dim blnBatchPrint As Boolean

        ' Cancel aborts before any database work. Yes and No only decide whether the batch list
        ' report follows the manifests.
        Dim ansBatch As System.Windows.Forms.DialogResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If ansBatch = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        ElseIf ansBatch = System.Windows.Forms.DialogResult.Yes Then
            blnBatchPrint = True
        ElseIf ansBatch = System.Windows.Forms.DialogResult.No Then
            blnBatchPrint = False
        End If

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Set after the connection is open and before the loop starts; both the normal path
            ' and the Finally clear it again.
            blnSuspendRefresh = True

            ' clFormsSets supplies the manifest report file path (MS), an optional printer name
            ' (PrinterMS) and, for email, the sender-side addresses used below.
            Dim frmSets As New clFormsSets
            Dim strRptPath As String = frmSets.MS

            ' Each checked document gets its own report instance and dataset. An exception in any
            ' one of them leaves this loop and goes to the outer Catch, so the documents after it
            ' are not printed and btnRemove is not invoked.
            For Each itmX As ListViewItem In lvwPrintBatch.CheckedItems

                ' A new ReportDocument per document keeps one document's data and parameters from
                ' carrying over to the next.
                Dim rptGeneric As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                Try
                ' OpenReportByTempCopy makes the engine work on a temporary copy of the report
                ' file rather than the file itself.
                rptGeneric.Load(strRptPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                Dim dsReport As New dsManifest

                'Datasource
                Dim MultiCust As Boolean = False
                ' Checks the display text written by RefreshForm; a real customer whose name is
                ' exactly <MULTIPLE> would also take the multi-customer branch.
                If itmX.SubItems(4).Text = "<MULTIPLE>" Then
                    MultiCust = True
                End If

                Dim sqHeadAdapt As SqlDataAdapter
                Dim sqDetAdapt As SqlDataAdapter
                Dim sqCustAdapt As SqlDataAdapter
                Dim sqShipHeadAdapt As SqlDataAdapter
                Dim sqShipDetAdapt As SqlDataAdapter
                Dim sqRoutesAdapt As SqlDataAdapter
                Dim sqVehiclesAdapt As SqlDataAdapter
                Dim sqDriversAdapt As SqlDataAdapter
                Dim sqInvAdapt As SqlDataAdapter

                Dim sqCommand1 As New SqlCommand
                sqCommand1.Connection = cn

                ' The header query returns the container row and the detail query its lines,
                ' ordered by shipment id. Every query in this block takes the document id from the
                ' item text.
                Dim sqHead As New SqlCommand("SELECT * FROM tblContainers WHERE strCntDocID = @SQDocNumber", cn)
                sqHead.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqDet As New SqlCommand("SELECT * FROM tblContainersDT WHERE strCntDocID = @SQDocNumber ORDER BY strShpDocID", cn)
                sqDet.Parameters.AddWithValue("@SQDocNumber", itmX.Text)

                ' For a multi-customer container the customers are every distinct strCustName
                ' found on shipment detail lines of shipments in this container. Otherwise the
                ' single name shown in the list is looked up directly, so a customer renamed since
                ' the list was loaded returns no row.
                If MultiCust Then
                    sqCommand1.CommandText = "SELECT * FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblContainersDT INNER JOIN tblShipmentsDT ON tblContainersDT.strShpDocID = tblShipmentsDT.strShpDocID WHERE strCntDocID = @SQDocNumber)"
                    sqCommand1.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Else
                    sqCommand1.CommandText = "SELECT * FROM tblCustomers WHERE strCustName = @SQCustomer"
                    sqCommand1.Parameters.AddWithValue("@SQCustomer", itmX.SubItems(4).Text)
                End If

                ' Shipment headers and shipment detail lines are limited to shipments referenced
                ' by this container's detail rows; details are ordered by shipment, then
                ' strInvDocID, then line number.
                Dim sqShipHead As New SqlCommand("SELECT * FROM tblShipments WHERE strShpDocID IN (SELECT strShpDocID FROM tblContainersDT WHERE strCntDocID =  @SQDocNumber) ORDER BY strShpDocID", cn)
                sqShipHead.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqShipDet As New SqlCommand("SELECT * FROM tblShipmentsDT WHERE strShpDocID IN (SELECT strShpDocID FROM tblContainersDT WHERE strCntDocID =  @SQDocNumber) ORDER BY strShpDocID,strInvDocID,intLineNo", cn)
                sqShipDet.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                ' Routes, vehicles and drivers are taken from the shipment headers of this
                ' container's shipments, not from the container's own vehicle and driver codes.
                Dim sqRoutes As New SqlCommand("SELECT * FROM tblDeliveryRoutes WHERE strDelRouteCode IN (SELECT DISTINCT strDelRouteCode FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE strCntDocID = @SQDocNumber)", cn)
                sqRoutes.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqVehicles As New SqlCommand("SELECT * FROM tblDeliveryVehicles WHERE strDelVehicleCode IN (SELECT DISTINCT strDelVehicleCode FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE strCntDocID = @SQDocNumber)", cn)
                sqVehicles.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqDrivers As New SqlCommand("SELECT * FROM tblDeliveryDrivers WHERE strDelDriverCode IN (SELECT DISTINCT strDelDriverCode FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE strCntDocID = @SQDocNumber)", cn)
                sqDrivers.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqCmdInv As New SqlCommand("", cn)
                ' Inventory rows are limited to part numbers on this container's shipment detail
                ' lines, and only where bitOtherCmp = 0. The column list is explicit, with two
                ' empty-string literals among the columns.
                sqCmdInv.CommandText = "SELECT t1.strPartNumber,t1.strDesc,t1.intType,t1.strCategory,'' , t1.intExpAcct,t1.decCostOnPO,t1.bitUseLPPOnPO,t1.intReorderQty,t1.strBuyUnit,t1.strStockUnit,t1.decBuyToStock,t1.bitAllowPriceChg,t1.dteDateLastSale,t1.dteLastPurchase,t1.decLastPPUnit,t1.dteLastUpdated,t1.bitUseBOM,t1.intBOMQty,t1.strAddInfo,t1.bitInactive,t1.decSumAvail,t1.decSumAlloc,t1.decSumOnHand,t1.decSumValue,t1.decSumOnOrder,t1.decSumOpenQty,t1.decSumOpenValue,t1.decSumValYearStart,t1.decSumQtyYearStart,t1.decSumAmtSoldYTD,t1.decSumAmtSoldLY,t1.decSumQtySoldYTD,t1.decSumQtySoldLY,t1.decSumCOGSYTD,t1.decSumCOGSLY,t1.intSumNumTransYTD,t1.intSumNumTransLY,t1.bitAutoBuild,t1.strField1,t1.strField2,t1.strField3,t1.strField4,t1.strField5,t1.strField6,t1.strBarCode,t1.decStandardCost,'' ,t1.bitItemNumConvUsed,t1.strSellUnit,t1.strSellStockUnit,t1.decSellFromStock,t1.strItemSegment1,t1.strItemSegment2,t1.strItemSegment3,t1.strItemSegment4,t1.strInvNumConv,t1.bitInvSerialType,t1.strInvSerialType,t1.decRepairCharge,t1.strBarCode2,t1.bitVoucherEnabled,t1.strVoucherCode,t1.decDefSaleQty,t1.strExtendedDesc,t1.bitInvExtDescOnSI,t1.bitInvExtDescOnSO,t1.bitInvExtDescOnSQ,t1.bitInvExtDescOnSFHQ,t1.bitInvExtDescOnCR,t1.bitInvExtDescOnPI,t1.bitInvExtDescOnPO,t1.bitInvExtDescOnPQ,t1.bitWebstoreItem,t1.strDimProCode,t1.strRSTTerminalSync,t1.intDecimalQuantity,t1.decSumManuf FROM tblInv t1 WHERE t1.strPartNumber IN (SELECT DISTINCT t2.strPartNumber FROM tblShipmentsDT t2 WHERE t2.strShpDocID IN (SELECT t3.strShpDocID FROM tblContainersDT t3 WHERE t3.strCntDocID =  @SQDocNumber)) AND t1.bitOtherCmp = 0"
                sqCmdInv.Parameters.AddWithValue("@SQDocNumber", itmX.Text)

                sqHeadAdapt = New SqlDataAdapter(sqHead)
                sqDetAdapt = New SqlDataAdapter(sqDet)
                sqCustAdapt = New SqlDataAdapter(sqCommand1)
                sqShipHeadAdapt = New SqlDataAdapter(sqShipHead)
                sqShipDetAdapt = New SqlDataAdapter(sqShipDet)
                sqRoutesAdapt = New SqlDataAdapter(sqRoutes)
                sqVehiclesAdapt = New SqlDataAdapter(sqVehicles)
                sqDriversAdapt = New SqlDataAdapter(sqDrivers)
                sqInvAdapt = New SqlDataAdapter(sqCmdInv)

                ' Each Fill adds rows to the table of that name in dsManifest; the names must
                ' match the dataset's tables for the report to see the data. All commands run one
                ' after another on the already open cn.
                sqCustAdapt.Fill(dsReport, "tblCustomers")
                sqRoutesAdapt.Fill(dsReport, "tblDeliveryRoutes")
                sqVehiclesAdapt.Fill(dsReport, "tblDeliveryVehicles")
                sqDriversAdapt.Fill(dsReport, "tblDeliveryDrivers")
                sqHeadAdapt.Fill(dsReport, "tblContainers")
                sqShipHeadAdapt.Fill(dsReport, "tblShipments")
                sqDetAdapt.Fill(dsReport, "tblContainersDT")
                sqShipDetAdapt.Fill(dsReport, "tblShipmentsDT")
                sqInvAdapt.Fill(dsReport, "tblInv")

                'Check if Data
                If dsReport.Tables(0).Rows.Count = 0 Then
                    ' Only the first table of the dsManifest schema is checked; the others may be
                    ' empty without stopping the report. Throwing here ends the whole loop through
                    ' the outer Catch.
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                'Set datasource
                rptGeneric.SetDataSource(dsReport)

                'Parameters
                Dim sqCmdCompany As New SqlCommand("SELECT * FROM tblCompany", cn)
                ' The company details are read by column position from the first tblCompany row,
                ' so the report parameters depend on that table's column order. Columns 6 and 8
                ' are not used.
                Using rdrComp As SqlDataReader = sqCmdCompany.ExecuteReader()
                    If Not rdrComp.HasRows Then
                        ' With no company row the document is not printed, and the exception ends
                        ' the whole loop.
                        Throw New NoDataFoundException("Company Info is Missing.")
                    End If
                    rdrComp.Read()
                    Dim CompName As New CrystalDecisions.Shared.ParameterValues
                    ' CStr throws on a NULL column, so every company column read here must hold a
                    ' value; a NULL in any of them ends the loop the same way.
                    CompName.AddValue(CStr(rdrComp(0)))
                    rptGeneric.ParameterFields("CoName").CurrentValues = CompName

                    Dim Address1 As New CrystalDecisions.Shared.ParameterValues
                    Address1.AddValue(CStr(rdrComp(1)))
                    rptGeneric.ParameterFields("CoAddress1").CurrentValues = Address1

                    Dim Address2 As New CrystalDecisions.Shared.ParameterValues
                    Address2.AddValue(CStr(rdrComp(2)))
                    rptGeneric.ParameterFields("CoAddress2").CurrentValues = Address2

                    Dim City As New CrystalDecisions.Shared.ParameterValues
                    City.AddValue(CStr(rdrComp(3)))
                    rptGeneric.ParameterFields("CoCity").CurrentValues = City

                    Dim Province As New CrystalDecisions.Shared.ParameterValues
                    Province.AddValue(CStr(rdrComp(4)))
                    rptGeneric.ParameterFields("CoProvince").CurrentValues = Province

                    Dim Postal As New CrystalDecisions.Shared.ParameterValues
                    Postal.AddValue(CStr(rdrComp(5)))
                    rptGeneric.ParameterFields("CoPostal").CurrentValues = Postal

                    Dim Phone1 As New CrystalDecisions.Shared.ParameterValues
                    ' The phone parameter comes from column 7 and the fax parameter from column 9,
                    ' skipping columns 6 and 8.
                    Phone1.AddValue(CStr(rdrComp(7)))
                    rptGeneric.ParameterFields("CoPhone1").CurrentValues = Phone1

                    Dim Fax As New CrystalDecisions.Shared.ParameterValues
                    Fax.AddValue(CStr(rdrComp(9)))
                    rptGeneric.ParameterFields("CoFax").CurrentValues = Fax

                    Dim CoEmail As New CrystalDecisions.Shared.ParameterValues
                    CoEmail.AddValue(CStr(rdrComp(10)))
                    rptGeneric.ParameterFields("CoEmail").CurrentValues = CoEmail

                    Dim CoCK As New CrystalDecisions.Shared.ParameterValues
                    CoCK.AddValue(CStr(rdrComp(11)))
                    rptGeneric.ParameterFields("CoCK").CurrentValues = CoCK

                    Dim CoVAT As New CrystalDecisions.Shared.ParameterValues
                    CoVAT.AddValue(CStr(rdrComp(12)))
                    rptGeneric.ParameterFields("CoVAT").CurrentValues = CoVAT

                    rdrComp.Close()
                End Using

                'Print
                If Len(frmSets.PrinterMS) > 0 Then
                    ' When PrinterMS is blank the report keeps its own printer setting. A name the
                    ' engine rejects is rethrown as InvalidPrinterException carrying that name,
                    ' which ends the loop.
                    Try
                        rptGeneric.PrintOptions.PrinterName = frmSets.PrinterMS
                    Catch ex As Exception
                        Throw New InvalidPrinterException(frmSets.PrinterMS)
                    End Try
                End If
                ' One copy, collated, with start and end page 0, which prints all pages.
                rptGeneric.PrintToPrinter(1, True, 0, 0)

                Finally
                'Close PDF
                Try
                    ' Runs in the Finally, so the report is closed for every document whether it
                    ' printed or threw.
                    If rptGeneric IsNot Nothing Then
                        rptGeneric.Close()
                    End If
                    ' Waits for pending finalizers, then forces a full collection, once for each
                    ' document; any error from closing or collecting is swallowed so cleanup does
                    ' not replace the exception being handled.
                    GC.WaitForPendingFinalizers()
                    GC.Collect() 'Fix strange .net issue
                Catch
                End Try
                End Try

            Next itmX

            ' The batch list is printed only after every manifest printed without an exception.
            If blnBatchPrint = True Then

                ' crPrintBatches is bound to a dataset built from the checked rows, so it lists
                ' the same documents whose manifests were just printed.
                Dim rptNew As New crPrintBatches
                Dim dsReport As dsPrintBatches = uFillDataBatchList()
                rptNew.SetDataSource(dsReport)

                'Parameters
                Dim ComName As New CrystalDecisions.Shared.ParameterValues
                ' Unlike the manifests, the batch list takes the company name from the current
                ' company variable rather than from tblCompany.
                ComName.AddValue(mSysVariables.PL_CurrentCompanyName)
                rptNew.ParameterFields("CoName").CurrentValues = ComName

                'Print
                rptNew.PrintToPrinter(1, True, 0, 0)

                'Close PDF
                Try
                    If rptNew IsNot Nothing Then
                        rptNew.Close()
                    End If
                    GC.WaitForPendingFinalizers()
                    GC.Collect() 'Fix strange .net issue
                Catch
                End Try

            End If

            ' The flag is cleared before btnRemove runs so that RefreshForm, which btnRemove may
            ' call in VPN mode, is not skipped.
            blnSuspendRefresh = False
            ' Runs the remove handler as if clicked: the user is asked whether to mark all checked
            ' documents as printed. btnRemove closes cn in its own Finally.
            btnRemove.PerformClick()

        Catch ex As Exception
            ' An error anywhere in the run, including in a single document, skips the batch list
            ' and the mark-as-printed prompt.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If (cn.State) Then
                    cn.Close()
                End If
            Catch
            End Try
            ' Cleared again here because an exception skips the assignment in the Try.
            blnSuspendRefresh = False
        End Try

    End Sub

    ''' <summary>
    ''' Shows each checked document's manifest in a modal viewer, one after another, records what
    ''' the user did in the viewer, optionally previews the batch list, and then offers to mark the
    ''' documents printed.
    ''' </summary>
    Private Sub bmnuPreview_Click(sender As Object, e As System.EventArgs) Handles bmnuPreview.Click

        ' Nothing happens when the list is empty or no row is checked.
        If lvwPrintBatch.Items.Count = 0 Then
            Exit Sub
        End If

        If lvwPrintBatch.CheckedItems.Count = 0 Then
            Exit Sub
        End If

        Dim blnBatchPrint As Boolean

        ' Cancel aborts; Yes adds a preview of the batch list after the manifests.
        Dim ansBatch As System.Windows.Forms.DialogResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If ansBatch = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        ElseIf ansBatch = System.Windows.Forms.DialogResult.Yes Then
            blnBatchPrint = True
        ElseIf ansBatch = System.Windows.Forms.DialogResult.No Then
            blnBatchPrint = False
        End If

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Keeps RefreshForm inactive while the modal viewers below are open.
            blnSuspendRefresh = True

            ' The same report file path is used as for printing.
            Dim frmSets As New clFormsSets
            Dim strRptPath As String = frmSets.MS

            ' Each document is built exactly as in the print handler; only the last step differs.
            ' An exception for one document ends the loop through the outer Catch.
            For Each itmX As ListViewItem In lvwPrintBatch.CheckedItems

                Dim rptGeneric As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                ' Declared before the Try so the Finally can dispose a viewer that was created,
                ' and skip one that was not.
                Dim ViewReport As frmCrystalViewerCR = Nothing
                Try
                ' Opened from a temporary copy, as in the print handler.
                rptGeneric.Load(strRptPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                Dim dsReport As New dsManifest

                'Datasource
                Dim MultiCust As Boolean = False
                ' Same <MULTIPLE> check as in the print handler, against the customer subitem.
                If itmX.SubItems(4).Text = "<MULTIPLE>" Then
                    MultiCust = True
                End If

                Dim sqHeadAdapt As SqlDataAdapter
                Dim sqDetAdapt As SqlDataAdapter
                Dim sqCustAdapt As SqlDataAdapter
                Dim sqShipHeadAdapt As SqlDataAdapter
                Dim sqShipDetAdapt As SqlDataAdapter
                Dim sqRoutesAdapt As SqlDataAdapter
                Dim sqVehiclesAdapt As SqlDataAdapter
                Dim sqDriversAdapt As SqlDataAdapter
                Dim sqInvAdapt As SqlDataAdapter

                Dim sqCommand1 As New SqlCommand
                sqCommand1.Connection = cn

                ' Container header and detail queries, keyed by the item text.
                Dim sqHead As New SqlCommand("SELECT * FROM tblContainers WHERE strCntDocID = @SQDocNumber", cn)
                sqHead.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqDet As New SqlCommand("SELECT * FROM tblContainersDT WHERE strCntDocID = @SQDocNumber ORDER BY strShpDocID", cn)
                sqDet.Parameters.AddWithValue("@SQDocNumber", itmX.Text)

                ' Multi-customer containers collect customer names from their shipment detail
                ' lines; others look up the single listed name.
                If MultiCust Then
                    sqCommand1.CommandText = "SELECT * FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblContainersDT INNER JOIN tblShipmentsDT ON tblContainersDT.strShpDocID = tblShipmentsDT.strShpDocID WHERE strCntDocID = @SQDocNumber)"
                    sqCommand1.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Else
                    sqCommand1.CommandText = "SELECT * FROM tblCustomers WHERE strCustName = @SQCustomer"
                    sqCommand1.Parameters.AddWithValue("@SQCustomer", itmX.SubItems(4).Text)
                End If

                ' Shipment, route, vehicle and driver queries are the same as in the print
                ' handler.
                Dim sqShipHead As New SqlCommand("SELECT * FROM tblShipments WHERE strShpDocID IN (SELECT strShpDocID FROM tblContainersDT WHERE strCntDocID =  @SQDocNumber) ORDER BY strShpDocID", cn)
                sqShipHead.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqShipDet As New SqlCommand("SELECT * FROM tblShipmentsDT WHERE strShpDocID IN (SELECT strShpDocID FROM tblContainersDT WHERE strCntDocID =  @SQDocNumber) ORDER BY strShpDocID,strInvDocID,intLineNo", cn)
                sqShipDet.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqRoutes As New SqlCommand("SELECT * FROM tblDeliveryRoutes WHERE strDelRouteCode IN (SELECT DISTINCT strDelRouteCode FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE strCntDocID = @SQDocNumber)", cn)
                sqRoutes.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqVehicles As New SqlCommand("SELECT * FROM tblDeliveryVehicles WHERE strDelVehicleCode IN (SELECT DISTINCT strDelVehicleCode FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE strCntDocID = @SQDocNumber)", cn)
                sqVehicles.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqDrivers As New SqlCommand("SELECT * FROM tblDeliveryDrivers WHERE strDelDriverCode IN (SELECT DISTINCT strDelDriverCode FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE strCntDocID = @SQDocNumber)", cn)
                sqDrivers.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqCmdInv As New SqlCommand("", cn)
                ' Same inventory query as the print handler, limited to part numbers on this
                ' container's shipments and bitOtherCmp = 0.
                sqCmdInv.CommandText = "SELECT t1.strPartNumber,t1.strDesc,t1.intType,t1.strCategory,'' , t1.intExpAcct,t1.decCostOnPO,t1.bitUseLPPOnPO,t1.intReorderQty,t1.strBuyUnit,t1.strStockUnit,t1.decBuyToStock,t1.bitAllowPriceChg,t1.dteDateLastSale,t1.dteLastPurchase,t1.decLastPPUnit,t1.dteLastUpdated,t1.bitUseBOM,t1.intBOMQty,t1.strAddInfo,t1.bitInactive,t1.decSumAvail,t1.decSumAlloc,t1.decSumOnHand,t1.decSumValue,t1.decSumOnOrder,t1.decSumOpenQty,t1.decSumOpenValue,t1.decSumValYearStart,t1.decSumQtyYearStart,t1.decSumAmtSoldYTD,t1.decSumAmtSoldLY,t1.decSumQtySoldYTD,t1.decSumQtySoldLY,t1.decSumCOGSYTD,t1.decSumCOGSLY,t1.intSumNumTransYTD,t1.intSumNumTransLY,t1.bitAutoBuild,t1.strField1,t1.strField2,t1.strField3,t1.strField4,t1.strField5,t1.strField6,t1.strBarCode,t1.decStandardCost,'' ,t1.bitItemNumConvUsed,t1.strSellUnit,t1.strSellStockUnit,t1.decSellFromStock,t1.strItemSegment1,t1.strItemSegment2,t1.strItemSegment3,t1.strItemSegment4,t1.strInvNumConv,t1.bitInvSerialType,t1.strInvSerialType,t1.decRepairCharge,t1.strBarCode2,t1.bitVoucherEnabled,t1.strVoucherCode,t1.decDefSaleQty,t1.strExtendedDesc,t1.bitInvExtDescOnSI,t1.bitInvExtDescOnSO,t1.bitInvExtDescOnSQ,t1.bitInvExtDescOnSFHQ,t1.bitInvExtDescOnCR,t1.bitInvExtDescOnPI,t1.bitInvExtDescOnPO,t1.bitInvExtDescOnPQ,t1.bitWebstoreItem,t1.strDimProCode,t1.strRSTTerminalSync,t1.intDecimalQuantity,t1.decSumManuf FROM tblInv t1 WHERE t1.strPartNumber IN (SELECT DISTINCT t2.strPartNumber FROM tblShipmentsDT t2 WHERE t2.strShpDocID IN (SELECT t3.strShpDocID FROM tblContainersDT t3 WHERE t3.strCntDocID =  @SQDocNumber)) AND t1.bitOtherCmp = 0"
                sqCmdInv.Parameters.AddWithValue("@SQDocNumber", itmX.Text)

                sqHeadAdapt = New SqlDataAdapter(sqHead)
                sqDetAdapt = New SqlDataAdapter(sqDet)
                sqCustAdapt = New SqlDataAdapter(sqCommand1)
                sqShipHeadAdapt = New SqlDataAdapter(sqShipHead)
                sqShipDetAdapt = New SqlDataAdapter(sqShipDet)
                sqRoutesAdapt = New SqlDataAdapter(sqRoutes)
                sqVehiclesAdapt = New SqlDataAdapter(sqVehicles)
                sqDriversAdapt = New SqlDataAdapter(sqDrivers)
                sqInvAdapt = New SqlDataAdapter(sqCmdInv)

                ' Fills each named dsManifest table in the same order as the print handler.
                sqCustAdapt.Fill(dsReport, "tblCustomers")
                sqRoutesAdapt.Fill(dsReport, "tblDeliveryRoutes")
                sqVehiclesAdapt.Fill(dsReport, "tblDeliveryVehicles")
                sqDriversAdapt.Fill(dsReport, "tblDeliveryDrivers")
                sqHeadAdapt.Fill(dsReport, "tblContainers")
                sqShipHeadAdapt.Fill(dsReport, "tblShipments")
                sqDetAdapt.Fill(dsReport, "tblContainersDT")
                sqShipDetAdapt.Fill(dsReport, "tblShipmentsDT")
                sqInvAdapt.Fill(dsReport, "tblInv")

                'Check if Data
                If dsReport.Tables(0).Rows.Count = 0 Then
                    ' A blank first table stops the whole preview run, not just this document.
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                'Set datasource
                rptGeneric.SetDataSource(dsReport)

                'Parameters
                Dim sqCmdCompany As New SqlCommand("SELECT * FROM tblCompany", cn)
                ' Company parameters come by column position from the first tblCompany row, as in
                ' the print handler.
                Using rdrComp As SqlDataReader = sqCmdCompany.ExecuteReader()
                    If Not rdrComp.HasRows Then
                        ' With no company row no document is previewed.
                        Throw New NoDataFoundException("Company Info is Missing.")
                    End If
                    rdrComp.Read()
                    Dim CompName As New CrystalDecisions.Shared.ParameterValues
                    ' A NULL company column makes CStr throw and ends the run.
                    CompName.AddValue(CStr(rdrComp(0)))
                    rptGeneric.ParameterFields("CoName").CurrentValues = CompName

                    Dim Address1 As New CrystalDecisions.Shared.ParameterValues
                    Address1.AddValue(CStr(rdrComp(1)))
                    rptGeneric.ParameterFields("CoAddress1").CurrentValues = Address1

                    Dim Address2 As New CrystalDecisions.Shared.ParameterValues
                    Address2.AddValue(CStr(rdrComp(2)))
                    rptGeneric.ParameterFields("CoAddress2").CurrentValues = Address2

                    Dim City As New CrystalDecisions.Shared.ParameterValues
                    City.AddValue(CStr(rdrComp(3)))
                    rptGeneric.ParameterFields("CoCity").CurrentValues = City

                    Dim Province As New CrystalDecisions.Shared.ParameterValues
                    Province.AddValue(CStr(rdrComp(4)))
                    rptGeneric.ParameterFields("CoProvince").CurrentValues = Province

                    Dim Postal As New CrystalDecisions.Shared.ParameterValues
                    Postal.AddValue(CStr(rdrComp(5)))
                    rptGeneric.ParameterFields("CoPostal").CurrentValues = Postal

                    Dim Phone1 As New CrystalDecisions.Shared.ParameterValues
                    ' Phone and fax again use columns 7 and 9.
                    Phone1.AddValue(CStr(rdrComp(7)))
                    rptGeneric.ParameterFields("CoPhone1").CurrentValues = Phone1

                    Dim Fax As New CrystalDecisions.Shared.ParameterValues
                    Fax.AddValue(CStr(rdrComp(9)))
                    rptGeneric.ParameterFields("CoFax").CurrentValues = Fax

                    Dim CoEmail As New CrystalDecisions.Shared.ParameterValues
                    CoEmail.AddValue(CStr(rdrComp(10)))
                    rptGeneric.ParameterFields("CoEmail").CurrentValues = CoEmail

                    Dim CoCK As New CrystalDecisions.Shared.ParameterValues
                    CoCK.AddValue(CStr(rdrComp(11)))
                    rptGeneric.ParameterFields("CoCK").CurrentValues = CoCK

                    Dim CoVAT As New CrystalDecisions.Shared.ParameterValues
                    CoVAT.AddValue(CStr(rdrComp(12)))
                    rptGeneric.ParameterFields("CoVAT").CurrentValues = CoVAT

                    rdrComp.Close()
                End Using

                'Preview
                ViewReport = New frmCrystalViewerCR(rptGeneric, Nothing)
                ' The window title joins this form's title and the document id so consecutive
                ' viewers can be told apart.
                ViewReport.Text = Me.Text & " " & itmX.Text
                ViewReport.cvrReportView.ReportSource = rptGeneric
                ' ShowDialog blocks until the user closes the viewer, so the next document's
                ' viewer opens only after this one is closed.
                ViewReport.ShowDialog(Me)

                'Mark as printed
                If ViewReport.IsPrinted Then
                    ' bitPrinted is set at once when the viewer reports it printed; a failure of
                    ' this update is ignored and the preview run continues.
                    Try
                        Dim sqCom As New SqlClient.SqlCommand("UPDATE tblContainers SET bitPrinted = 1 WHERE strCntDocID = @SQDocID", cn)
                        sqCom.Parameters.AddWithValue("@SQDocID", itmX.Text)
                        sqCom.ExecuteNonQuery()
                    Catch
                    End Try
                End If
                ' bitEmailed is recorded independently of bitPrinted, again ignoring errors.
                If ViewReport.IsEmailed Then
                    Try
                        Dim sqCom As New SqlClient.SqlCommand("UPDATE tblContainers SET bitEmailed = 1 WHERE strCntDocID = @SQDocID", cn)
                        sqCom.Parameters.AddWithValue("@SQDocID", itmX.Text)
                        sqCom.ExecuteNonQuery()
                    Catch
                    End Try
                End If

                Finally
                'Close PDF
                Try
                    If rptGeneric IsNot Nothing Then
                        rptGeneric.Close()
                    End If
                    ' The viewer's report control is disposed before the viewer itself; both the
                    ' report and the viewer are released for every document whether or not an
                    ' exception occurred.
                    If ViewReport IsNot Nothing Then
                        ViewReport.cvrReportView.Dispose()
                        ViewReport.Dispose()
                    End If
                    ' Same finalizer wait and forced collection as in the print handler, with
                    ' errors swallowed.
                    GC.WaitForPendingFinalizers()
                    GC.Collect() 'Fix strange .net issue
                Catch
                End Try
                End Try

            Next itmX

            ' The batch list preview is shown only when every manifest step finished without an
            ' exception.
            If blnBatchPrint = True Then

                Dim rptNew As New crPrintBatches
                Dim dsReport As dsPrintBatches = uFillDataBatchList()
                ' The batch dataset comes from the checked rows, as for printing.
                rptNew.SetDataSource(dsReport)

                'Parameters
                Dim ComName As New CrystalDecisions.Shared.ParameterValues
                ComName.AddValue(mSysVariables.PL_CurrentCompanyName)
                rptNew.ParameterFields("CoName").CurrentValues = ComName

                'Preview
                Dim ViewReport As New frmCrystalViewerCR(rptNew, Nothing)
                ' Shown modally with a fixed title; nothing is written to the database from this
                ' viewer.
                ViewReport.Text = "Print Batch List Report"
                ViewReport.cvrReportView.ReportSource = rptNew
                ViewReport.ShowDialog(Me)

                'Close PDF
                Try
                    If rptNew IsNot Nothing Then
                        rptNew.Close()
                    End If
                    ' This cleanup is not in a Finally, so it runs only when the preview itself
                    ' returned normally.
                    ViewReport.cvrReportView.Dispose()
                    ViewReport.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect() 'Fix strange .net issue
                Catch
                End Try

            End If

            ' Cleared before btnRemove so a refresh it triggers is not suppressed.
            blnSuspendRefresh = False
            ' The prompt still covers every checked row, including documents already marked
            ' printed from within the viewer.
            btnRemove.PerformClick()

        Catch ex As Exception
            ' Any error skips the batch list and the mark-as-printed prompt.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If (cn.State) Then
                    cn.Close()
                End If
            Catch
            End Try
            ' Ensures the flag is cleared on the error path too.
            blnSuspendRefresh = False
        End Try

    End Sub

    ''' <summary>
    ''' Exports each checked document's manifest to a PDF and sends it through clEmail, marks it
    ''' emailed, optionally emails a batch list, and then offers to mark the documents printed.
    ''' </summary>
    Private Sub bmnuEmail_Click(sender As Object, e As System.EventArgs) Handles bmnuEmail.Click

        ' Nothing happens when the list is empty or no row is checked.
        If lvwPrintBatch.Items.Count = 0 Then
            Exit Sub
        End If

        If lvwPrintBatch.CheckedItems.Count = 0 Then
            Exit Sub
        End If

        Dim blnBatchPrint As Boolean

        ' Cancel aborts; Yes adds an emailed batch list after the manifests.
        Dim ansBatch As System.Windows.Forms.DialogResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If ansBatch = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        ElseIf ansBatch = System.Windows.Forms.DialogResult.Yes Then
            blnBatchPrint = True
        ElseIf ansBatch = System.Windows.Forms.DialogResult.No Then
            blnBatchPrint = False
        End If

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Keeps RefreshForm inactive while the loop runs.
            blnSuspendRefresh = True

            ' One clEmail instance sends every message in this run, including the batch list.
            Dim sqCustEmail As New clEmail
            Dim frmSets As New clFormsSets
            Dim strRptPath As String = frmSets.MS

            ' Each document is built as in the print handler, then exported and sent. An exception
            ' for one document ends the loop, so later documents are neither sent nor marked.
            For Each itmX As ListViewItem In lvwPrintBatch.CheckedItems

                Dim rptGeneric As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                Try
                ' Opened from a temporary copy of the report file, as in the other handlers.
                rptGeneric.Load(strRptPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                Dim dsReport As New dsManifest

                'Datasource
                Dim MultiCust As Boolean = False
                ' Same <MULTIPLE> check on the customer subitem.
                If itmX.SubItems(4).Text = "<MULTIPLE>" Then
                    MultiCust = True
                End If

                Dim sqHeadAdapt As SqlDataAdapter
                Dim sqDetAdapt As SqlDataAdapter
                Dim sqCustAdapt As SqlDataAdapter
                Dim sqShipHeadAdapt As SqlDataAdapter
                Dim sqShipDetAdapt As SqlDataAdapter
                Dim sqRoutesAdapt As SqlDataAdapter
                Dim sqVehiclesAdapt As SqlDataAdapter
                Dim sqDriversAdapt As SqlDataAdapter
                Dim sqInvAdapt As SqlDataAdapter

                Dim sqCommand1 As New SqlCommand
                sqCommand1.Connection = cn

                ' Container header and detail queries, keyed by the item text.
                Dim sqHead As New SqlCommand("SELECT * FROM tblContainers WHERE strCntDocID = @SQDocNumber", cn)
                sqHead.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqDet As New SqlCommand("SELECT * FROM tblContainersDT WHERE strCntDocID = @SQDocNumber ORDER BY strShpDocID", cn)
                sqDet.Parameters.AddWithValue("@SQDocNumber", itmX.Text)

                ' The customer rows loaded here also supply the email recipient below.
                If MultiCust Then
                    sqCommand1.CommandText = "SELECT * FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblContainersDT INNER JOIN tblShipmentsDT ON tblContainersDT.strShpDocID = tblShipmentsDT.strShpDocID WHERE strCntDocID = @SQDocNumber)"
                    sqCommand1.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Else
                    sqCommand1.CommandText = "SELECT * FROM tblCustomers WHERE strCustName = @SQCustomer"
                    sqCommand1.Parameters.AddWithValue("@SQCustomer", itmX.SubItems(4).Text)
                End If

                ' Shipment, route, vehicle and driver queries match the print handler.
                Dim sqShipHead As New SqlCommand("SELECT * FROM tblShipments WHERE strShpDocID IN (SELECT strShpDocID FROM tblContainersDT WHERE strCntDocID =  @SQDocNumber) ORDER BY strShpDocID", cn)
                sqShipHead.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqShipDet As New SqlCommand("SELECT * FROM tblShipmentsDT WHERE strShpDocID IN (SELECT strShpDocID FROM tblContainersDT WHERE strCntDocID =  @SQDocNumber) ORDER BY strShpDocID,strInvDocID,intLineNo", cn)
                sqShipDet.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqRoutes As New SqlCommand("SELECT * FROM tblDeliveryRoutes WHERE strDelRouteCode IN (SELECT DISTINCT strDelRouteCode FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE strCntDocID = @SQDocNumber)", cn)
                sqRoutes.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqVehicles As New SqlCommand("SELECT * FROM tblDeliveryVehicles WHERE strDelVehicleCode IN (SELECT DISTINCT strDelVehicleCode FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE strCntDocID = @SQDocNumber)", cn)
                sqVehicles.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqDrivers As New SqlCommand("SELECT * FROM tblDeliveryDrivers WHERE strDelDriverCode IN (SELECT DISTINCT strDelDriverCode FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE strCntDocID = @SQDocNumber)", cn)
                sqDrivers.Parameters.AddWithValue("@SQDocNumber", itmX.Text)
                Dim sqCmdInv As New SqlCommand("", cn)
                ' Same inventory query as the print handler.
                sqCmdInv.CommandText = "SELECT t1.strPartNumber,t1.strDesc,t1.intType,t1.strCategory,'' , t1.intExpAcct,t1.decCostOnPO,t1.bitUseLPPOnPO,t1.intReorderQty,t1.strBuyUnit,t1.strStockUnit,t1.decBuyToStock,t1.bitAllowPriceChg,t1.dteDateLastSale,t1.dteLastPurchase,t1.decLastPPUnit,t1.dteLastUpdated,t1.bitUseBOM,t1.intBOMQty,t1.strAddInfo,t1.bitInactive,t1.decSumAvail,t1.decSumAlloc,t1.decSumOnHand,t1.decSumValue,t1.decSumOnOrder,t1.decSumOpenQty,t1.decSumOpenValue,t1.decSumValYearStart,t1.decSumQtyYearStart,t1.decSumAmtSoldYTD,t1.decSumAmtSoldLY,t1.decSumQtySoldYTD,t1.decSumQtySoldLY,t1.decSumCOGSYTD,t1.decSumCOGSLY,t1.intSumNumTransYTD,t1.intSumNumTransLY,t1.bitAutoBuild,t1.strField1,t1.strField2,t1.strField3,t1.strField4,t1.strField5,t1.strField6,t1.strBarCode,t1.decStandardCost,'' ,t1.bitItemNumConvUsed,t1.strSellUnit,t1.strSellStockUnit,t1.decSellFromStock,t1.strItemSegment1,t1.strItemSegment2,t1.strItemSegment3,t1.strItemSegment4,t1.strInvNumConv,t1.bitInvSerialType,t1.strInvSerialType,t1.decRepairCharge,t1.strBarCode2,t1.bitVoucherEnabled,t1.strVoucherCode,t1.decDefSaleQty,t1.strExtendedDesc,t1.bitInvExtDescOnSI,t1.bitInvExtDescOnSO,t1.bitInvExtDescOnSQ,t1.bitInvExtDescOnSFHQ,t1.bitInvExtDescOnCR,t1.bitInvExtDescOnPI,t1.bitInvExtDescOnPO,t1.bitInvExtDescOnPQ,t1.bitWebstoreItem,t1.strDimProCode,t1.strRSTTerminalSync,t1.intDecimalQuantity,t1.decSumManuf FROM tblInv t1 WHERE t1.strPartNumber IN (SELECT DISTINCT t2.strPartNumber FROM tblShipmentsDT t2 WHERE t2.strShpDocID IN (SELECT t3.strShpDocID FROM tblContainersDT t3 WHERE t3.strCntDocID =  @SQDocNumber)) AND t1.bitOtherCmp = 0"
                sqCmdInv.Parameters.AddWithValue("@SQDocNumber", itmX.Text)

                sqHeadAdapt = New SqlDataAdapter(sqHead)
                sqDetAdapt = New SqlDataAdapter(sqDet)
                sqCustAdapt = New SqlDataAdapter(sqCommand1)
                sqShipHeadAdapt = New SqlDataAdapter(sqShipHead)
                sqShipDetAdapt = New SqlDataAdapter(sqShipDet)
                sqRoutesAdapt = New SqlDataAdapter(sqRoutes)
                sqVehiclesAdapt = New SqlDataAdapter(sqVehicles)
                sqDriversAdapt = New SqlDataAdapter(sqDrivers)
                sqInvAdapt = New SqlDataAdapter(sqCmdInv)

                ' tblCustomers is filled first and is read again after the export for the
                ' recipient.
                sqCustAdapt.Fill(dsReport, "tblCustomers")
                sqRoutesAdapt.Fill(dsReport, "tblDeliveryRoutes")
                sqVehiclesAdapt.Fill(dsReport, "tblDeliveryVehicles")
                sqDriversAdapt.Fill(dsReport, "tblDeliveryDrivers")
                sqHeadAdapt.Fill(dsReport, "tblContainers")
                sqShipHeadAdapt.Fill(dsReport, "tblShipments")
                sqDetAdapt.Fill(dsReport, "tblContainersDT")
                sqShipDetAdapt.Fill(dsReport, "tblShipmentsDT")
                sqInvAdapt.Fill(dsReport, "tblInv")

                'Check if Data
                If dsReport.Tables(0).Rows.Count = 0 Then
                    ' A blank first table stops the whole email run.
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                'Set datasource
                rptGeneric.SetDataSource(dsReport)

                'Parameters
                Dim sqCmdCompany As New SqlCommand("SELECT * FROM tblCompany", cn)
                ' Company parameters are read by column position from the first tblCompany row.
                Using rdrComp As SqlDataReader = sqCmdCompany.ExecuteReader()
                    If Not rdrComp.HasRows Then
                        ' Without a company row no message is sent.
                        Throw New NoDataFoundException("Company Info is Missing.")
                    End If
                    rdrComp.Read()
                    Dim CompName As New CrystalDecisions.Shared.ParameterValues
                    ' A NULL company column makes CStr throw and ends the run.
                    CompName.AddValue(CStr(rdrComp(0)))
                    rptGeneric.ParameterFields("CoName").CurrentValues = CompName

                    Dim Address1 As New CrystalDecisions.Shared.ParameterValues
                    Address1.AddValue(CStr(rdrComp(1)))
                    rptGeneric.ParameterFields("CoAddress1").CurrentValues = Address1

                    Dim Address2 As New CrystalDecisions.Shared.ParameterValues
                    Address2.AddValue(CStr(rdrComp(2)))
                    rptGeneric.ParameterFields("CoAddress2").CurrentValues = Address2

                    Dim City As New CrystalDecisions.Shared.ParameterValues
                    City.AddValue(CStr(rdrComp(3)))
                    rptGeneric.ParameterFields("CoCity").CurrentValues = City

                    Dim Province As New CrystalDecisions.Shared.ParameterValues
                    Province.AddValue(CStr(rdrComp(4)))
                    rptGeneric.ParameterFields("CoProvince").CurrentValues = Province

                    Dim Postal As New CrystalDecisions.Shared.ParameterValues
                    Postal.AddValue(CStr(rdrComp(5)))
                    rptGeneric.ParameterFields("CoPostal").CurrentValues = Postal

                    Dim Phone1 As New CrystalDecisions.Shared.ParameterValues
                    ' Phone and fax again come from columns 7 and 9.
                    Phone1.AddValue(CStr(rdrComp(7)))
                    rptGeneric.ParameterFields("CoPhone1").CurrentValues = Phone1

                    Dim Fax As New CrystalDecisions.Shared.ParameterValues
                    Fax.AddValue(CStr(rdrComp(9)))
                    rptGeneric.ParameterFields("CoFax").CurrentValues = Fax

                    Dim CoEmail As New CrystalDecisions.Shared.ParameterValues
                    CoEmail.AddValue(CStr(rdrComp(10)))
                    rptGeneric.ParameterFields("CoEmail").CurrentValues = CoEmail

                    Dim CoCK As New CrystalDecisions.Shared.ParameterValues
                    CoCK.AddValue(CStr(rdrComp(11)))
                    rptGeneric.ParameterFields("CoCK").CurrentValues = CoCK

                    Dim CoVAT As New CrystalDecisions.Shared.ParameterValues
                    CoVAT.AddValue(CStr(rdrComp(12)))
                    rptGeneric.ParameterFields("CoVAT").CurrentValues = CoVAT

                    rdrComp.Close()
                End Using

                Dim strPDFPath As String
                ' The PDF is written to the user's Internet cache folder under the document id, so
                ' sending the same document again overwrites the earlier file.
                strPDFPath = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & itmX.Text & ".pdf"
                ' The export must finish before SendMail, which receives the file path as an
                ' attachment argument.
                rptGeneric.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strPDFPath)
                ' The first argument is column 9 of the first tblCustomers row. For a
                ' multi-customer container only that first customer's value is used, and with no
                ' customer row Rows(0) throws and the run stops. The subject is built from the
                ' document id and the current company name.
                sqCustEmail.SendMail(CStr(dsReport.Tables("tblCustomers").Rows(0).Item(9)), "Manifest " & itmX.Text & " from " & mSysVariables.PL_CurrentCompanyName, frmSets.WarehouseEmailMF, strPDFPath, Nothing, Nothing, False)

                Finally
                'Close PDF
                Try
                    ' Runs in the Finally, so the report is closed whether or not the send
                    ' succeeded.
                    If rptGeneric IsNot Nothing Then
                        rptGeneric.Close()
                    End If
                    ' Same finalizer wait and forced collection as in the print handler, with
                    ' errors swallowed.
                    GC.WaitForPendingFinalizers()
                    GC.Collect() 'Fix strange .net issue
                Catch
                End Try
                End Try

                'Mark Order as Emailed
                Try
                    ' Reached only when the export and send returned without throwing, because an
                    ' exception above leaves the loop first. A failed update is ignored.
                    Dim sqCom As New SqlClient.SqlCommand("UPDATE tblContainers SET bitEmailed = 1 WHERE strCntDocID = @SQDocID", cn)
                    sqCom.Parameters.AddWithValue("@SQDocID", itmX.Text)
                    sqCom.ExecuteNonQuery()
                Catch
                End Try

            Next itmX

            ' The batch list is sent only when every manifest was sent without an exception.
            If blnBatchPrint = True Then

                Dim rptNew As New crPrintBatches
                Dim dsReport As dsPrintBatches = uFillDataBatchList()
                ' The batch dataset comes from the checked rows, as in the other handlers.
                rptNew.SetDataSource(dsReport)

                'Parameters
                Dim ComName As New CrystalDecisions.Shared.ParameterValues
                ' The company name parameter comes from the current company variable.
                ComName.AddValue(mSysVariables.PL_CurrentCompanyName)
                rptNew.ParameterFields("CoName").CurrentValues = ComName

                'Create PDF to disk
                Dim strPDFPath As String
                ' A timestamp keeps successive batch files apart: hh is the hour on a 12-hour
                ' clock and ff adds hundredths of a second.
                strPDFPath = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\BatchListReport" & Format(Now(), "yyyyMMddhhmmssff") & ".pdf"
                rptNew.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strPDFPath)
                ' The first argument is an empty string here, unlike the manifests; the second
                ' address comes from WarehouseEmailBL instead of WarehouseEmailMF.
                sqCustEmail.SendMail("", "Batch List Report from " & mSysVariables.PL_CurrentCompanyName, frmSets.WarehouseEmailBL, strPDFPath, Nothing, Nothing, False)

                'Close PDF
                Try
                    ' This cleanup runs only when the export and send returned normally.
                    If rptNew IsNot Nothing Then
                        rptNew.Close()
                    End If
                    GC.WaitForPendingFinalizers()
                    GC.Collect() 'Fix strange .net issue
                Catch
                End Try

            End If

            ' Cleared before btnRemove so a refresh it triggers can run.
            blnSuspendRefresh = False
            ' Emailing does not set bitPrinted itself; the documents leave the list only if the
            ' user confirms this prompt.
            btnRemove.PerformClick()

        Catch ex As Exception
            ' Any error skips the batch list and the mark-as-printed prompt.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If (cn.State) Then
                    cn.Close()
                End If
            Catch
            End Try
            ' Clears the flag on the error path too.
            blnSuspendRefresh = False
        End Try

    End Sub

    ''' <summary>
    ''' Builds the batch list dataset from the rows checked at the time of the call, in the list's
    ''' order, one tblBatch row per checked item. An error is thrown on to the calling handler,
    ''' whose Catch reports it.
    ''' </summary>
    Private Function uFillDataBatchList() As dsPrintBatches
        Try
            Dim dsReport As New dsPrintBatches
            For Each itmX As ListViewItem In lvwPrintBatch.CheckedItems
                ' Rows.Add() with no values creates and appends a row whose columns are then set
                ' by position.
                Dim drRow As DataRow = dsReport.tblBatch.Rows.Add()
                ' Column 0 receives the document id from the item text.
                drRow(0) = itmX.Text
                ' Subitems 1 to 5 give the journal date, required date, user, customer and
                ' reference as displayed text, so the dates keep the short date format applied by
                ' RefreshForm. With fewer than six tblBatch columns, the assignment throws.
                For intCol As Integer = 1 To 5 'upper bound must be last col of datatable
                    drRow(intCol) = itmX.SubItems(intCol).Text
                Next
            Next itmX
            Return dsReport
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Opens the picker with intDelType 1 and, on OK, puts the returned code into the vehicle
    ''' filter and reloads the list; on any other result the filter and list are unchanged.
    ''' </summary>
    Private Sub btnVehicle_Click(sender As Object, e As System.EventArgs) Handles btnVehicle.Click
        Dim pickForm As New frmWHDeliveryPicker
        pickForm.intDelType = 1
        If pickForm.ShowDialog(Me) = DialogResult.OK Then
            txtDeliveryVehicle.Text = pickForm.strDelCodePicked
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern with intDelType 0, setting the driver filter instead.
    ''' </summary>
    Private Sub btnDriver_Click(sender As Object, e As System.EventArgs) Handles btnDriver.Click
        Dim pickForm As New frmWHDeliveryPicker
        pickForm.intDelType = 0
        If pickForm.ShowDialog(Me) = DialogResult.OK Then
            txtDeliveryDriver.Text = pickForm.strDelCodePicked
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Empty text boxes add no conditions, so the reload lists every unprinted, non-history
    ''' container.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As System.EventArgs) Handles btnReset.Click
        txtDeliveryVehicle.Text = ""
        txtDeliveryDriver.Text = ""
        RefreshForm()
    End Sub

End Class
End Namespace
