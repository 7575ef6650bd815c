' Lists shipments that are neither printed nor history in lvwPrintBatch and turns the checked rows
' into packing-slip reports, which can be printed, previewed or emailed as PDFs, with an optional
' batch list report. Each output handler loads the report file at Fset.SH once per checked row. It
' fills a dsPackingSlip from seven queries keyed on the row's document ID and sets company
' parameters from the first tblCompany row before output. All handlers share the single connection
' mSystemVariables.cn, opening it when it is not open and closing it in Finally. While the
' handlers loop, blnSuspendRefresh makes RefreshForm return without touching the list. Each
' handler ends by clicking btnRemove, which asks whether to mark the checked rows printed and then
' does so in one transaction.
Imports System.Reflection
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Varios
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Entities
Imports System.Data.SqlClient
Imports My.Resources
Imports NorreLio.Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Form built around one checkbox ListView of pending shipment documents. The checked rows are the
''' selection that every action button works on, and the same CheckedItems collection feeds both the
''' per-document reports and the batch list.
''' </summary>
Public Class frmWHShipmentsPrint

    ''' <summary>
    ''' When True, RefreshForm exits at once. The output handlers set it for the length of their
    ''' loops over CheckedItems, because RefreshForm clears lvwPrintBatch.Items and would empty the
    ''' collection being enumerated. The handlers reset it both before clicking btnRemove and in
    ''' Finally.
    ''' </summary>
    Private blnSuspendRefresh As Boolean = False

    ''' <summary>
    ''' Closing runs no code here. The shared connection is not closed at form close; each handler
    ''' closes it in its own Finally block.
    ''' </summary>
    Private Sub frmWHShipmentsPrint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Hands this form to clCommon.BackToHome. The list holds no unsaved state, since it is rebuilt
    ''' from tblShipments whenever RefreshForm runs.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub frmWHShipmentsPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The status strip shows the current company name. This is the same mSysVariables value
        ' that the batch list report receives as its CoName parameter.
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ' The caption of ColumnHeader7 is taken from the system setting at load time rather than
        ' from the designer. The list is then filled once for the first time.
        ColumnHeader7.Text = mSystemVariables.PL_NameCustomer
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwPrintBatch from tblShipments. It is Public so that other code can call it, and
    ''' it does nothing while blnSuspendRefresh is set. On an exception the list is cleared and the
    ''' error dialog is shown, so a half-filled list is not left on screen.
    ''' </summary>
    Public Sub RefreshForm()
        If blnSuspendRefresh Then Exit Sub

        Try
            ' The shared connection may already be open when a caller holds it, as the Remove
            ' handler does. It is opened only when its state is not Open.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' BeginUpdate suppresses repainting while the rows are cleared and re-added. The
            ' matching EndUpdate sits in Finally, so painting resumes on both the success path and
            ' the error path.
            Me.lvwPrintBatch.BeginUpdate()
            lvwPrintBatch.Items.Clear()
            Dim SQCmnd As New SqlCommand
            SQCmnd.Connection = mSystemVariables.cn
            ' Only rows with bitPrinted = 0 and bitHistoryTrans = 0 are listed. The reader's
            ' ordinals 0 to 6 become the item text and subitems 1 to 6, and the handlers read
            ' subitem 4 as the customer. A shipment with bitCustMultiple = 1 shows '<MULTIPLE>'
            ' there instead of a customer name.
            SQCmnd.CommandText = "SELECT strShpDocID, dteJournalDate, dteRequired, strUserName, CASE WHEN bitCustMultiple = 1 THEN '<MULTIPLE>' ELSE strCustName END AS strCustName, strReference, strTrackingNo FROM tblShipments WHERE (bitPrinted = 0) AND (bitHistoryTrans = 0)"
            Using SQRead As SqlDataReader = SQCmnd.ExecuteReader
                Do While SQRead.Read
                    ' The item text is the shipment document ID. Every handler binds this text as
                    ' the query parameter for its document, so it must stay unaltered in the list.
                    Dim LVItm As ListViewItem = lvwPrintBatch.Items.Add(CStr(SQRead.Item(0)))
                    ' Both dates are shown in the culture's short date form, not as stored values.
                    ' The batch list therefore copies these formatted strings rather than the
                    ' original dates.
                    LVItm.SubItems.Add(Format(CType(SQRead.Item(1), Date), "SHORT DATE"))
                    LVItm.SubItems.Add(Format(CType(SQRead.Item(2), Date), "SHORT DATE"))
                    ' Ordinals 3 to 6 are user name, customer, reference and tracking number, and
                    ' they land in subitems 3 to 6 in that order. Each value is converted with
                    ' CType to String.
                    For i = 3 To 6
                        LVItm.SubItems.Add(CType(SQRead.Item(i), String))
                    Next
                Loop
                SQRead.Close()
            End Using
        Catch ex As Exception
            ' Clearing again on error drops any rows that were added before the failure.
            lvwPrintBatch.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.lvwPrintBatch.EndUpdate()
            Try
                ' The close is wrapped in its own Try, so a failed close cannot raise a second
                ' error after the first one has already been reported.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Checks every row in the list. The checked state is the selection that the output and Remove
    ''' handlers read.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Try
            For Each LVItm As ListViewItem In lvwPrintBatch.Items
                LVItm.Checked = True
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Marks every checked shipment as printed without producing a report. The output handlers also
    ''' click this button when they finish, so the same confirmation is asked after each print,
    ''' preview or email run.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' With nothing checked the handler returns before asking and before touching the database.
        If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub

        ' The default button is the second one, No. A user who presses Enter leaves the rows
        ' unchanged.
        If MessageBox.Show("Do you wish to set all selected documents as printed?", Application.ProductName, MessageBoxButtons.YesNo, _
             MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim cnTrans As SqlTransaction = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' All updates run in one transaction on the shared connection. Either every checked
            ' document is marked printed, or the rollback in Catch leaves all of them as they
            ' were.
            cnTrans = mSystemVariables.cn.BeginTransaction
            For Each LVItm As ListViewItem In lvwPrintBatch.CheckedItems
                ' A new command is built for each checked row. The command must carry cnTrans,
                ' because a command on a connection with an open transaction has to be enlisted in
                ' it.
                Dim SQCmnd As New SqlCommand("UPDATE tblShipments SET bitPrinted = 1 WHERE strShpDocID = @SQDocID", mSystemVariables.cn, cnTrans)
                SQCmnd.Parameters.AddWithValue("@SQDocID", LVItm.Text)
                SQCmnd.ExecuteNonQuery()
            Next
            ' Until this commit, no row is marked printed in the database.
            cnTrans.Commit()

            ' After the commit the main form is asked to refresh all forms.
            mSystemVariables.MainForm.RefreshAllForms()
            ' In VPN mode this form is also refreshed directly. The refresh drops the rows that
            ' were just marked, since the query excludes bitPrinted = 1.
            If mSysVariables.PL_VPNModeOn Then RefreshForm()
        Catch ex As Exception
            Try
                ' The rollback has its own Try, so a failing rollback does not hide the original
                ' exception, which is shown next.
                If cnTrans IsNot Nothing Then cnTrans.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The connection is closed here even when a calling handler opened it. That is why
                ' the handlers' own Finally only closes it when its state is not already Closed.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Prints one packing slip per checked row to the configured printer, optionally followed by
    ''' the batch list. It is wired to both bmnuPrint and the split button bmnuPrintMain. An
    ''' exception on any document ends the whole run, so later documents are not printed and
    ''' btnRemove is not clicked.
    ''' </summary>
    Private Sub bmnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPrint.Click, bmnuPrintMain.ButtonClick

        ' Requires at least one row and at least one checked row. Otherwise it returns before
        ' asking any question.
        If lvwPrintBatch.Items.Count = 0 OrElse lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub

        Dim blnIncludeBatch As Boolean
        ' Cancel aborts the whole action. Yes and No only decide whether the batch list report is
        ' produced after the individual slips.
        Dim drIBatch As DialogResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        If drIBatch = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If drIBatch = Windows.Forms.DialogResult.Yes Then
            blnIncludeBatch = True
        ElseIf drIBatch = Windows.Forms.DialogResult.No Then
            blnIncludeBatch = False
        End If

        ' Holds the report of the document currently in the loop. If an exception leaves the loop
        ' before that report's own Close, the Finally block can still close it.
        Dim RPCurrent As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Set before the loop over CheckedItems, so that RefreshForm cannot clear the items
            ' being iterated.
            blnSuspendRefresh = True
            Dim Fset As New clFormsSets
            ' A single clFormsSets instance supplies the report file path, the printer name and,
            ' in the email handler, the addresses. Each of these is read from it once per run.
            Dim SQLPt As String = Fset.SH
            For Each LVItm As ListViewItem In lvwPrintBatch.CheckedItems
                Dim RPbyCmp As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                RPCurrent = RPbyCmp
                ' Each document gets a fresh ReportDocument loaded from the same path.
                ' OpenReportByTempCopy makes each load work on its own temporary copy of the
                ' report file.
                RPbyCmp.Load(SQLPt, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                Dim RDS As New dsPackingSlip
                Dim blnPrint As Boolean = False
                ' The customer subitem decides how customers are fetched. For example,
                ' '<MULTIPLE>' sets blnPrint, so every customer named on the document's detail
                ' lines is loaded; any other text loads that single customer by name.
                If LVItm.SubItems(4).Text = "<MULTIPLE>" Then blnPrint = True

                Dim SQCmndCust As New SqlCommand
                SQCmndCust.Connection = mSystemVariables.cn
                Dim SQCmndSH As New SqlCommand("SELECT * FROM tblShipments WHERE strShpDocID = @SQDocNumber", mSystemVariables.cn)
                SQCmndSH.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndSHDT As New SqlCommand("SELECT * FROM tblShipmentsDT WHERE strShpDocID = @SQDocNumber ORDER BY strInvDocID, intLineNo", mSystemVariables.cn)
                SQCmndSHDT.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                If blnPrint Then
                    ' Customers are matched by the distinct strCustName values found in
                    ' tblShipmentsDT for this document ID.
                    SQCmndCust.CommandText = "SELECT * FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblShipmentsDT WHERE strShpDocID = @SQDocNumber)"
                    SQCmndCust.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Else
                    ' For a single customer the name shown in the list is the lookup key. A
                    ' customer renamed after the list was filled would not be found here.
                    SQCmndCust.CommandText = "SELECT * FROM tblCustomers WHERE strCustName = @SQCustomer"
                    SQCmndCust.Parameters.AddWithValue("@SQCustomer", LVItm.SubItems(4).Text)
                End If
                ' Routes, vehicles and drivers are each limited to the codes that appear on this
                ' shipment's header row.
                Dim SQCmndDRt As New SqlCommand("SELECT * FROM tblDeliveryRoutes WHERE strDelRouteCode IN (SELECT DISTINCT strDelRouteCode FROM tblShipments WHERE strShpDocID = @SQDocNumber)", mSystemVariables.cn)
                SQCmndDRt.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndDVe As New SqlCommand("SELECT * FROM tblDeliveryVehicles WHERE strDelVehicleCode IN (SELECT DISTINCT strDelVehicleCode FROM tblShipments WHERE strShpDocID = @SQDocNumber)", mSystemVariables.cn)
                SQCmndDVe.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndDDr As New SqlCommand("SELECT * FROM tblDeliveryDrivers WHERE strDelDriverCode IN (SELECT DISTINCT strDelDriverCode FROM tblShipments WHERE strShpDocID = @SQDocNumber)", mSystemVariables.cn)
                SQCmndDDr.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndNP As New SqlCommand("", mSystemVariables.cn)
                ' Inventory rows are limited to part numbers on this shipment's detail lines, with
                ' bitOtherCmp = 0. The select list names its columns explicitly, and two of its
                ' positions are empty-string literals instead of tblInv columns.
                SQCmndNP.CommandText = "SELECT t1.strPartNumber,t1.strDesc,t1.intType,t1.strCategory,'' , t1.intExpAcct,t1.decCostOnPO,t1.bitUseLPPOnPO, t1.intReorderQty,t1.strBuyUnit,t1.strStockUnit,t1.decBuyToStock,t1.bitAllowPriceChg,t1.dteDateLastSale,t1.dteLastPurchase, t1.decLastPPUnit,t1.dteLastUpdated,t1.bitUseBOM,t1.intBOMQty,t1.strAddInfo,t1.bitInactive,t1.decSumAvail,t1.decSumAlloc, t1.decSumOnHand,t1.decSumValue,t1.decSumOnOrder,t1.decSumOpenQty,t1.decSumOpenValue,t1.decSumValYearStart,t1.decSumQtyYearStart, t1.decSumAmtSoldYTD,t1.decSumAmtSoldLY,t1.decSumQtySoldYTD,t1.decSumQtySoldLY,t1.decSumCOGSYTD,t1.decSumCOGSLY,t1.intSumNumTransYTD, t1.intSumNumTransLY,t1.bitAutoBuild,t1.strField1,t1.strField2,t1.strField3,t1.strField4,t1.strField5,t1.strField6,t1.strBarCode, t1.decStandardCost,'' ,t1.bitItemNumConvUsed,t1.strSellUnit,t1.strSellStockUnit,t1.decSellFromStock,t1.strItemSegment1, t1.strItemSegment2,t1.strItemSegment3,t1.strItemSegment4,t1.strInvNumConv,t1.bitInvSerialType,t1.strInvSerialType,t1.decRepairCharge, t1.strBarCode2,t1.bitVoucherEnabled,t1.strVoucherCode,t1.decDefSaleQty,t1.strExtendedDesc,t1.bitInvExtDescOnSI,t1.bitInvExtDescOnSO, t1.bitInvExtDescOnSQ,t1.bitInvExtDescOnSFHQ,t1.bitInvExtDescOnCR,t1.bitInvExtDescOnPI,t1.bitInvExtDescOnPO,t1.bitInvExtDescOnPQ, t1.bitWebstoreItem,t1.strDimProCode,t1.strRSTTerminalSync,t1.intDecimalQuantity,t1.decMass,t1.decVolumetricWeight,t1.strUnitOfMeasure, t1.decW,t1.decH,t1.decD,t1.decCube,t1.decFactor,t1.decSumManuf FROM tblInv t1 WHERE t1.strPartNumber IN (SELECT DISTINCT t2.strPartNumber FROM tblShipmentsDT t2 WHERE t2.strShpDocID = @SQDocNumber) AND t1.bitOtherCmp = 0"
                SQCmndNP.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQDtpSH As New SqlDataAdapter(SQCmndSH)
                Dim SQDtpSHDT As New SqlDataAdapter(SQCmndSHDT)
                Dim SQDtpCust As New SqlDataAdapter(SQCmndCust)
                Dim SQDtpDRt As New SqlDataAdapter(SQCmndDRt)
                Dim SQDtpDVe As New SqlDataAdapter(SQCmndDVe)
                Dim SQDtpDDr As New SqlDataAdapter(SQCmndDDr)
                Dim SQDtpNP As New SqlDataAdapter(SQCmndNP)

                ' Each adapter fills a named table of the typed dataset, so the table names here
                ' must match dsPackingSlip. Fill opens and closes the connection only when it is
                ' closed, and it is open at this point.
                SQDtpCust.Fill(RDS, "tblCustomers")
                SQDtpDRt.Fill(RDS, "tblDeliveryRoutes")
                SQDtpDVe.Fill(RDS, "tblDeliveryVehicles")
                SQDtpDDr.Fill(RDS, "tblDeliveryDrivers")
                SQDtpSH.Fill(RDS, "tblShipments")
                SQDtpSHDT.Fill(RDS, "tblShipmentsDT")
                SQDtpNP.Fill(RDS, "tblInv")

                ' Only the first table of the dataset is checked for rows. When it is empty, the
                ' exception ends the entire batch, not just this document.
                If RDS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                RPbyCmp.SetDataSource(RDS)
                ' Company details come from the first row of tblCompany, read by ordinal position.
                ' Ordinals 0 to 5, 7 and 9 to 12 are used, and 6 and 8 are skipped, so the column
                ' order of tblCompany must stay fixed.
                Dim cnn As New SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
                Using SQRead As SqlDataReader = cnn.ExecuteReader
                    If SQRead.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                    SQRead.Read()
                    Dim PPS1CoName As New CrystalDecisions.Shared.ParameterValues
                    ' Each report parameter gets a fresh ParameterValues holding one value, which
                    ' is assigned as its CurrentValues. The parameter names must exist in the
                    ' report loaded from SQLPt.
                    PPS1CoName.AddValue(CType(SQRead(0), String))
                    RPbyCmp.ParameterFields.Item("CoName").CurrentValues = PPS1CoName
                    Dim PPS1CoAD1 As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoAD1.AddValue(CType(SQRead(1), String))
                    RPbyCmp.ParameterFields.Item("CoAddress1").CurrentValues = PPS1CoAD1
                    Dim PPS1CoAD2 As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoAD2.AddValue(CType(SQRead(2), String))
                    RPbyCmp.ParameterFields.Item("CoAddress2").CurrentValues = PPS1CoAD2
                    Dim PPS1CoCty As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoCty.AddValue(CType(SQRead(3), String))
                    RPbyCmp.ParameterFields.Item("CoCity").CurrentValues = PPS1CoCty
                    Dim PPS1CoPrv As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoPrv.AddValue(CType(SQRead(4), String))
                    RPbyCmp.ParameterFields.Item("CoProvince").CurrentValues = PPS1CoPrv
                    Dim PPS1CoPCd As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoPCd.AddValue(CType(SQRead(5), String))
                    RPbyCmp.ParameterFields.Item("CoPostal").CurrentValues = PPS1CoPCd
                    Dim PPS1CoPH1 As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoPH1.AddValue(CType(SQRead(7), String))
                    RPbyCmp.ParameterFields.Item("CoPhone1").CurrentValues = PPS1CoPH1
                    Dim PPS1CoFax As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoFax.AddValue(CType(SQRead(9), String))
                    RPbyCmp.ParameterFields.Item("CoFax").CurrentValues = PPS1CoFax
                    Dim PPS1CoEml As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoEml.AddValue(CType(SQRead(10), String))
                    RPbyCmp.ParameterFields.Item("CoEmail").CurrentValues = PPS1CoEml
                    Dim PPS1CoCK As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoCK.AddValue(CType(SQRead(11), String))
                    RPbyCmp.ParameterFields.Item("CoCK").CurrentValues = PPS1CoCK
                    Dim PPS1CoVT As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoVT.AddValue(CType(SQRead(12), String))
                    RPbyCmp.ParameterFields.Item("CoVAT").CurrentValues = PPS1CoVT
                    SQRead.Close()
                End Using

                ' An empty printer setting leaves the report's own printer in place. A name that
                ' Crystal rejects is rethrown as InvalidPrinterException carrying that name.
                If Len(Fset.PrinterSH) > 0 Then
                    Try
                        RPbyCmp.PrintOptions.PrinterName = Fset.PrinterSH
                    Catch ex As Exception
                        Throw New InvalidPrinterException(Fset.PrinterSH)
                    End Try
                End If
                ' Prints one collated copy. Nothing converts to 0 for both the start page and the
                ' end page, which Crystal takes to mean all pages.
                RPbyCmp.PrintToPrinter(1, True, Nothing, Nothing)
                Try
                    ' Each document's report is closed before the next one loads. A finalizer wait
                    ' and a collection follow, and any failure in this cleanup is ignored so that
                    ' the loop continues.
                    If Not RPbyCmp Is Nothing Then
                        RPbyCmp.Close()
                    End If
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
            Next

            ' The batch list uses crPrintBatches, filled from the checked rows and not from the
            ' database. Its only parameter is the current company name.
            If blnIncludeBatch Then
                Dim rpBatch As New crPrintBatches
                Dim rdsBatch As dsPrintBatches = uFillDataBatchList()
                rpBatch.SetDataSource(rdsBatch)
                Dim pvCoNm As New CrystalDecisions.Shared.ParameterValues
                pvCoNm.AddValue(mSysVariables.PL_CurrentCompanyName)
                rpBatch.ParameterFields.Item("CoName").CurrentValues = pvCoNm
                rpBatch.PrintToPrinter(1, True, Nothing, Nothing)
                Try
                    If Not rpBatch Is Nothing Then
                        rpBatch.Close()
                    End If
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
            End If
            ' Cleared before the Remove click, so that the VPN-mode RefreshForm inside that
            ' handler is not skipped.
            blnSuspendRefresh = False
            ' Simulating the click runs the Remove handler's confirmation and transaction.
            ' Answering No leaves every printed document unmarked.
            btnRemove.PerformClick()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closes the report that was in progress if an exception interrupted the loop. On
                ' the normal path it is already closed, and a second Close is ignored by the Try.
                If RPCurrent IsNot Nothing Then RPCurrent.Close()
            Catch
            End Try
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
            ' Reset again here because the error path skips the assignment made before the Remove
            ' click.
            blnSuspendRefresh = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows each checked document in a modal Crystal viewer, one after another, followed by an
    ''' optional batch list viewer. The data and parameters are built exactly as in the print
    ''' handler. Print and email actions taken inside the viewer are recorded for each document.
    ''' </summary>
    Private Sub bmnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click
        If lvwPrintBatch.Items.Count = 0 OrElse lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub

        Dim blnIncludeBatch As Boolean
        Dim drIBatch As DialogResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        If drIBatch = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If drIBatch = Windows.Forms.DialogResult.Yes Then
            blnIncludeBatch = True
        ElseIf drIBatch = Windows.Forms.DialogResult.No Then
            blnIncludeBatch = False
        End If

        Dim RPCurrent As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            blnSuspendRefresh = True

            Dim Fset As New clFormsSets
            Dim SQLPt As String = Fset.SH
            ' Each checked row builds its own report and dataset in the same order as the print
            ' handler, and the same NoDataFoundException rules apply.
            For Each LVItm As ListViewItem In lvwPrintBatch.CheckedItems
                Dim RPbyCmp As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                RPCurrent = RPbyCmp
                RPbyCmp.Load(SQLPt, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                Dim RDS As New dsPackingSlip
                Dim blnPrint As Boolean = False
                If LVItm.SubItems(4).Text = "<MULTIPLE>" Then blnPrint = True

                Dim SQCmndCust As New SqlCommand
                SQCmndCust.Connection = mSystemVariables.cn
                Dim SQCmndSH As New SqlCommand("SELECT * FROM tblShipments WHERE strShpDocID = @SQDocNumber", mSystemVariables.cn)
                SQCmndSH.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndSHDT As New SqlCommand("SELECT * FROM tblShipmentsDT WHERE strShpDocID = @SQDocNumber ORDER BY strInvDocID, intLineNo", mSystemVariables.cn)
                SQCmndSHDT.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                If blnPrint Then
                    SQCmndCust.CommandText = "SELECT * FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblShipmentsDT WHERE strShpDocID = @SQDocNumber)"
                    SQCmndCust.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Else
                    SQCmndCust.CommandText = "SELECT * FROM tblCustomers WHERE strCustName = @SQCustomer"
                    SQCmndCust.Parameters.AddWithValue("@SQCustomer", LVItm.SubItems(4).Text)
                End If
                Dim SQCmndDRt As New SqlCommand("SELECT * FROM tblDeliveryRoutes WHERE strDelRouteCode IN (SELECT DISTINCT strDelRouteCode FROM tblShipments WHERE strShpDocID = @SQDocNumber)", mSystemVariables.cn)
                SQCmndDRt.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndDVe As New SqlCommand("SELECT * FROM tblDeliveryVehicles WHERE strDelVehicleCode IN (SELECT DISTINCT strDelVehicleCode FROM tblShipments WHERE strShpDocID = @SQDocNumber)", mSystemVariables.cn)
                SQCmndDVe.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndDDr As New SqlCommand("SELECT * FROM tblDeliveryDrivers WHERE strDelDriverCode IN (SELECT DISTINCT strDelDriverCode FROM tblShipments WHERE strShpDocID = @SQDocNumber)", mSystemVariables.cn)
                SQCmndDDr.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndNP As New SqlCommand("", mSystemVariables.cn)
                SQCmndNP.CommandText = "SELECT t1.strPartNumber,t1.strDesc,t1.intType,t1.strCategory,'' , t1.intExpAcct,t1.decCostOnPO,t1.bitUseLPPOnPO, t1.intReorderQty,t1.strBuyUnit,t1.strStockUnit,t1.decBuyToStock,t1.bitAllowPriceChg,t1.dteDateLastSale,t1.dteLastPurchase, t1.decLastPPUnit,t1.dteLastUpdated,t1.bitUseBOM,t1.intBOMQty,t1.strAddInfo,t1.bitInactive,t1.decSumAvail,t1.decSumAlloc, t1.decSumOnHand,t1.decSumValue,t1.decSumOnOrder,t1.decSumOpenQty,t1.decSumOpenValue,t1.decSumValYearStart,t1.decSumQtyYearStart, t1.decSumAmtSoldYTD,t1.decSumAmtSoldLY,t1.decSumQtySoldYTD,t1.decSumQtySoldLY,t1.decSumCOGSYTD,t1.decSumCOGSLY,t1.intSumNumTransYTD, t1.intSumNumTransLY,t1.bitAutoBuild,t1.strField1,t1.strField2,t1.strField3,t1.strField4,t1.strField5,t1.strField6,t1.strBarCode, t1.decStandardCost,'' ,t1.bitItemNumConvUsed,t1.strSellUnit,t1.strSellStockUnit,t1.decSellFromStock,t1.strItemSegment1, t1.strItemSegment2,t1.strItemSegment3,t1.strItemSegment4,t1.strInvNumConv,t1.bitInvSerialType,t1.strInvSerialType,t1.decRepairCharge, t1.strBarCode2,t1.bitVoucherEnabled,t1.strVoucherCode,t1.decDefSaleQty,t1.strExtendedDesc,t1.bitInvExtDescOnSI,t1.bitInvExtDescOnSO, t1.bitInvExtDescOnSQ,t1.bitInvExtDescOnSFHQ,t1.bitInvExtDescOnCR,t1.bitInvExtDescOnPI,t1.bitInvExtDescOnPO,t1.bitInvExtDescOnPQ, t1.bitWebstoreItem,t1.strDimProCode,t1.strRSTTerminalSync,t1.intDecimalQuantity,t1.decMass,t1.decVolumetricWeight,t1.strUnitOfMeasure, t1.decW,t1.decH,t1.decD,t1.decCube,t1.decFactor,t1.decSumManuf FROM tblInv t1 WHERE t1.strPartNumber IN (SELECT DISTINCT t2.strPartNumber FROM tblShipmentsDT t2 WHERE t2.strShpDocID = @SQDocNumber) AND t1.bitOtherCmp = 0"
                SQCmndNP.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQDtpSH As New SqlDataAdapter(SQCmndSH)
                Dim SQDtpSHDT As New SqlDataAdapter(SQCmndSHDT)
                Dim SQDtpCust As New SqlDataAdapter(SQCmndCust)
                Dim SQDtpDRt As New SqlDataAdapter(SQCmndDRt)
                Dim SQDtpDVe As New SqlDataAdapter(SQCmndDVe)
                Dim SQDtpDDr As New SqlDataAdapter(SQCmndDDr)
                Dim SQDtpNP As New SqlDataAdapter(SQCmndNP)

                SQDtpCust.Fill(RDS, "tblCustomers")
                SQDtpDRt.Fill(RDS, "tblDeliveryRoutes")
                SQDtpDVe.Fill(RDS, "tblDeliveryVehicles")
                SQDtpDDr.Fill(RDS, "tblDeliveryDrivers")
                SQDtpSH.Fill(RDS, "tblShipments")
                SQDtpSHDT.Fill(RDS, "tblShipmentsDT")
                SQDtpNP.Fill(RDS, "tblInv")

                ' An empty first table throws and closes no further viewers for later documents;
                ' the outer Catch shows the error.
                If RDS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                RPbyCmp.SetDataSource(RDS)
                Dim cnn As New SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
                Using SQRead As SqlDataReader = cnn.ExecuteReader
                    If SQRead.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                    SQRead.Read()
                    Dim PPS1CoName As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoName.AddValue(CType(SQRead(0), String))
                    RPbyCmp.ParameterFields.Item("CoName").CurrentValues = PPS1CoName
                    Dim PPS1CoAD1 As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoAD1.AddValue(CType(SQRead(1), String))
                    RPbyCmp.ParameterFields.Item("CoAddress1").CurrentValues = PPS1CoAD1
                    Dim PPS1CoAD2 As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoAD2.AddValue(CType(SQRead(2), String))
                    RPbyCmp.ParameterFields.Item("CoAddress2").CurrentValues = PPS1CoAD2
                    Dim PPS1CoCty As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoCty.AddValue(CType(SQRead(3), String))
                    RPbyCmp.ParameterFields.Item("CoCity").CurrentValues = PPS1CoCty
                    Dim PPS1CoPrv As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoPrv.AddValue(CType(SQRead(4), String))
                    RPbyCmp.ParameterFields.Item("CoProvince").CurrentValues = PPS1CoPrv
                    Dim PPS1CoPCd As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoPCd.AddValue(CType(SQRead(5), String))
                    RPbyCmp.ParameterFields.Item("CoPostal").CurrentValues = PPS1CoPCd
                    Dim PPS1CoPH1 As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoPH1.AddValue(CType(SQRead(7), String))
                    RPbyCmp.ParameterFields.Item("CoPhone1").CurrentValues = PPS1CoPH1
                    Dim PPS1CoFax As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoFax.AddValue(CType(SQRead(9), String))
                    RPbyCmp.ParameterFields.Item("CoFax").CurrentValues = PPS1CoFax
                    Dim PPS1CoEml As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoEml.AddValue(CType(SQRead(10), String))
                    RPbyCmp.ParameterFields.Item("CoEmail").CurrentValues = PPS1CoEml
                    Dim PPS1CoCK As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoCK.AddValue(CType(SQRead(11), String))
                    RPbyCmp.ParameterFields.Item("CoCK").CurrentValues = PPS1CoCK
                    Dim PPS1CoVT As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoVT.AddValue(CType(SQRead(12), String))
                    RPbyCmp.ParameterFields.Item("CoVAT").CurrentValues = PPS1CoVT
                    SQRead.Close()
                End Using

                ' The viewer receives the report both through its constructor and through
                ' ReportSource. ShowDialog blocks, so the next document waits until this viewer is
                ' closed.
                Dim cryRpt As New frmCrystalViewerCR(RPbyCmp, Nothing)
                With cryRpt
                    .Text = Me.Text & " " & LVItm.Text
                    .cvrReportView.ReportSource = RPbyCmp
                    .ShowDialog(Me)
                    ' The viewer reports whether the user printed from it. If so, this document is
                    ' marked printed straight away, outside any transaction, and an update failure
                    ' is silently ignored.
                    If .IsPrinted Then
                        Try
                            Dim SQCmndPrinted As New SqlCommand("UPDATE tblShipments SET bitPrinted = 1 WHERE strShpDocID = @SQDocID", mSystemVariables.cn)
                            SQCmndPrinted.Parameters.AddWithValue("@SQDocID", LVItm.Text)
                            SQCmndPrinted.ExecuteNonQuery()
                        Catch
                        End Try
                    End If
                    ' In the same way, emailing from the viewer sets bitEmailed for this document,
                    ' independently of bitPrinted.
                    If .IsEmailed Then
                        Try
                            Dim SQCmndEmailed As New SqlCommand("UPDATE tblShipments SET bitEmailed = 1 WHERE strShpDocID = @SQDocID", mSystemVariables.cn)
                            SQCmndEmailed.Parameters.AddWithValue("@SQDocID", LVItm.Text)
                            SQCmndEmailed.ExecuteNonQuery()
                        Catch
                        End Try
                    End If
                End With
                Try
                    If Not RPbyCmp Is Nothing Then
                        RPbyCmp.Close()
                    End If
                    ' The viewer control and its form are disposed after the report is closed, so
                    ' each document releases its viewer before the next one is created.
                    cryRpt.cvrReportView.Dispose()
                    cryRpt.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
            Next

            ' The batch preview records no printed or emailed flags, whatever the user does in
            ' that viewer.
            If blnIncludeBatch Then
                Dim rpBatch As New crPrintBatches
                Dim rdsBatch As dsPrintBatches = uFillDataBatchList()
                rpBatch.SetDataSource(rdsBatch)
                Dim pvCoNm As New CrystalDecisions.Shared.ParameterValues
                pvCoNm.AddValue(mSysVariables.PL_CurrentCompanyName)
                rpBatch.ParameterFields.Item("CoName").CurrentValues = pvCoNm
                ' Shown modally like the document viewers. It is disposed only after its report
                ' has been closed.
                Dim rVbyBT As New frmCrystalViewerCR(rpBatch, Nothing)
                With rVbyBT
                    .Text = "Print Batch List Report"
                    .cvrReportView.ReportSource = rpBatch
                    .ShowDialog(Me)

                End With
                Try
                    If Not rpBatch Is Nothing Then
                        rpBatch.Close()
                    End If
                    rVbyBT.cvrReportView.Dispose()
                    rVbyBT.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
            End If
            ' As in the print handler, the flag is cleared and btnRemove then offers to mark every
            ' checked row printed, including rows already marked from the viewer.
            blnSuspendRefresh = False
            btnRemove.PerformClick()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If RPCurrent IsNot Nothing Then RPCurrent.Close()
            Catch
            End Try
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
            blnSuspendRefresh = False
        End Try
    End Sub

    ''' <summary>
    ''' Exports each checked document as a PDF and sends it through clEmail, then sets bitEmailed
    ''' for that document. Report and data building match the print handler. An exception stops the
    ''' run at the failing document, and documents sent before it keep their emails and flags.
    ''' </summary>
    Private Sub bmnuEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuEmail.Click
        If lvwPrintBatch.Items.Count = 0 OrElse lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub

        Dim blnIncludeBatch As Boolean
        Dim drIBatch As DialogResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        If drIBatch = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If drIBatch = Windows.Forms.DialogResult.Yes Then
            blnIncludeBatch = True
        ElseIf drIBatch = Windows.Forms.DialogResult.No Then
            blnIncludeBatch = False
        End If

        Dim RPCurrent As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            blnSuspendRefresh = True

            ' One clEmail instance sends every message of the run, including the batch list.
            Dim Elog As New clEmail
            Dim Fset As New clFormsSets
            Dim SQLPt As String = Fset.SH
            For Each LVItm As ListViewItem In lvwPrintBatch.CheckedItems
                Dim RPbyCmp As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                RPCurrent = RPbyCmp
                RPbyCmp.Load(SQLPt, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                Dim RDS As New dsPackingSlip
                Dim blnPrint As Boolean = False
                If LVItm.SubItems(4).Text = "<MULTIPLE>" Then blnPrint = True

                Dim SQCmndCust As New SqlCommand
                SQCmndCust.Connection = mSystemVariables.cn
                Dim SQCmndSH As New SqlCommand("SELECT * FROM tblShipments WHERE strShpDocID = @SQDocNumber", mSystemVariables.cn)
                SQCmndSH.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndSHDT As New SqlCommand("SELECT * FROM tblShipmentsDT WHERE strShpDocID = @SQDocNumber ORDER BY strInvDocID, intLineNo", mSystemVariables.cn)
                SQCmndSHDT.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                If blnPrint Then
                    SQCmndCust.CommandText = "SELECT * FROM tblCustomers WHERE strCustName IN (SELECT DISTINCT strCustName FROM tblShipmentsDT WHERE strShpDocID = @SQDocNumber)"
                    SQCmndCust.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Else
                    SQCmndCust.CommandText = "SELECT * FROM tblCustomers WHERE strCustName = @SQCustomer"
                    SQCmndCust.Parameters.AddWithValue("@SQCustomer", LVItm.SubItems(4).Text)
                End If
                Dim SQCmndDRt As New SqlCommand("SELECT * FROM tblDeliveryRoutes WHERE strDelRouteCode IN (SELECT DISTINCT strDelRouteCode FROM tblShipments WHERE strShpDocID = @SQDocNumber)", mSystemVariables.cn)
                SQCmndDRt.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndDVe As New SqlCommand("SELECT * FROM tblDeliveryVehicles WHERE strDelVehicleCode IN (SELECT DISTINCT strDelVehicleCode FROM tblShipments WHERE strShpDocID = @SQDocNumber)", mSystemVariables.cn)
                SQCmndDVe.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndDDr As New SqlCommand("SELECT * FROM tblDeliveryDrivers WHERE strDelDriverCode IN (SELECT DISTINCT strDelDriverCode FROM tblShipments WHERE strShpDocID = @SQDocNumber)", mSystemVariables.cn)
                SQCmndDDr.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQCmndNP As New SqlCommand("", mSystemVariables.cn)
                SQCmndNP.CommandText = "SELECT t1.strPartNumber,t1.strDesc,t1.intType,t1.strCategory,'' , t1.intExpAcct,t1.decCostOnPO,t1.bitUseLPPOnPO, t1.intReorderQty,t1.strBuyUnit,t1.strStockUnit,t1.decBuyToStock,t1.bitAllowPriceChg,t1.dteDateLastSale,t1.dteLastPurchase, t1.decLastPPUnit,t1.dteLastUpdated,t1.bitUseBOM,t1.intBOMQty,t1.strAddInfo,t1.bitInactive,t1.decSumAvail,t1.decSumAlloc, t1.decSumOnHand,t1.decSumValue,t1.decSumOnOrder,t1.decSumOpenQty,t1.decSumOpenValue,t1.decSumValYearStart,t1.decSumQtyYearStart, t1.decSumAmtSoldYTD,t1.decSumAmtSoldLY,t1.decSumQtySoldYTD,t1.decSumQtySoldLY,t1.decSumCOGSYTD,t1.decSumCOGSLY,t1.intSumNumTransYTD, t1.intSumNumTransLY,t1.bitAutoBuild,t1.strField1,t1.strField2,t1.strField3,t1.strField4,t1.strField5,t1.strField6,t1.strBarCode, t1.decStandardCost,'' ,t1.bitItemNumConvUsed,t1.strSellUnit,t1.strSellStockUnit,t1.decSellFromStock,t1.strItemSegment1, t1.strItemSegment2,t1.strItemSegment3,t1.strItemSegment4,t1.strInvNumConv,t1.bitInvSerialType,t1.strInvSerialType,t1.decRepairCharge, t1.strBarCode2,t1.bitVoucherEnabled,t1.strVoucherCode,t1.decDefSaleQty,t1.strExtendedDesc,t1.bitInvExtDescOnSI,t1.bitInvExtDescOnSO, t1.bitInvExtDescOnSQ,t1.bitInvExtDescOnSFHQ,t1.bitInvExtDescOnCR,t1.bitInvExtDescOnPI,t1.bitInvExtDescOnPO,t1.bitInvExtDescOnPQ, t1.bitWebstoreItem,t1.strDimProCode,t1.strRSTTerminalSync,t1.intDecimalQuantity,t1.decMass,t1.decVolumetricWeight,t1.strUnitOfMeasure, t1.decW,t1.decH,t1.decD,t1.decCube,t1.decFactor,t1.decSumManuf FROM tblInv t1 WHERE t1.strPartNumber IN (SELECT DISTINCT t2.strPartNumber FROM tblShipmentsDT t2 WHERE t2.strShpDocID = @SQDocNumber) AND t1.bitOtherCmp = 0"
                SQCmndNP.Parameters.AddWithValue("@SQDocNumber", LVItm.Text)
                Dim SQDtpSH As New SqlDataAdapter(SQCmndSH)
                Dim SQDtpSHDT As New SqlDataAdapter(SQCmndSHDT)
                Dim SQDtpCust As New SqlDataAdapter(SQCmndCust)
                Dim SQDtpDRt As New SqlDataAdapter(SQCmndDRt)
                Dim SQDtpDVe As New SqlDataAdapter(SQCmndDVe)
                Dim SQDtpDDr As New SqlDataAdapter(SQCmndDDr)
                Dim SQDtpNP As New SqlDataAdapter(SQCmndNP)

                SQDtpCust.Fill(RDS, "tblCustomers")
                SQDtpDRt.Fill(RDS, "tblDeliveryRoutes")
                SQDtpDVe.Fill(RDS, "tblDeliveryVehicles")
                SQDtpDDr.Fill(RDS, "tblDeliveryDrivers")
                SQDtpSH.Fill(RDS, "tblShipments")
                SQDtpSHDT.Fill(RDS, "tblShipmentsDT")
                SQDtpNP.Fill(RDS, "tblInv")

                ' The same empty-data check as the other handlers. A blank report stops the run
                ' before any email for this document is sent.
                If RDS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                RPbyCmp.SetDataSource(RDS)
                Dim cnn As New SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
                Using SQRead As SqlDataReader = cnn.ExecuteReader
                    If SQRead.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                    SQRead.Read()
                    Dim PPS1CoName As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoName.AddValue(CType(SQRead(0), String))
                    RPbyCmp.ParameterFields.Item("CoName").CurrentValues = PPS1CoName
                    Dim PPS1CoAD1 As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoAD1.AddValue(CType(SQRead(1), String))
                    RPbyCmp.ParameterFields.Item("CoAddress1").CurrentValues = PPS1CoAD1
                    Dim PPS1CoAD2 As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoAD2.AddValue(CType(SQRead(2), String))
                    RPbyCmp.ParameterFields.Item("CoAddress2").CurrentValues = PPS1CoAD2
                    Dim PPS1CoCty As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoCty.AddValue(CType(SQRead(3), String))
                    RPbyCmp.ParameterFields.Item("CoCity").CurrentValues = PPS1CoCty
                    Dim PPS1CoPrv As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoPrv.AddValue(CType(SQRead(4), String))
                    RPbyCmp.ParameterFields.Item("CoProvince").CurrentValues = PPS1CoPrv
                    Dim PPS1CoPCd As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoPCd.AddValue(CType(SQRead(5), String))
                    RPbyCmp.ParameterFields.Item("CoPostal").CurrentValues = PPS1CoPCd
                    Dim PPS1CoPH1 As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoPH1.AddValue(CType(SQRead(7), String))
                    RPbyCmp.ParameterFields.Item("CoPhone1").CurrentValues = PPS1CoPH1
                    Dim PPS1CoFax As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoFax.AddValue(CType(SQRead(9), String))
                    RPbyCmp.ParameterFields.Item("CoFax").CurrentValues = PPS1CoFax
                    Dim PPS1CoEml As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoEml.AddValue(CType(SQRead(10), String))
                    RPbyCmp.ParameterFields.Item("CoEmail").CurrentValues = PPS1CoEml
                    Dim PPS1CoCK As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoCK.AddValue(CType(SQRead(11), String))
                    RPbyCmp.ParameterFields.Item("CoCK").CurrentValues = PPS1CoCK
                    Dim PPS1CoVT As New CrystalDecisions.Shared.ParameterValues
                    PPS1CoVT.AddValue(CType(SQRead(12), String))
                    RPbyCmp.ParameterFields.Item("CoVAT").CurrentValues = PPS1CoVT
                    SQRead.Close()
                End Using

                ' The PDF goes to the user's InternetCache folder and is named after the document
                ' ID. For example, document SH100 becomes SH100.pdf there, and a later run
                ' overwrites the file of the same document.
                Dim PDFName As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & LVItm.Text & ".pdf"
                ' The export must complete before SendMail, since the file path is what is passed
                ' as the attachment argument.
                RPbyCmp.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, PDFName)
                ' The first argument is column 9 of the first tblCustomers row in the dataset. For
                ' a '<MULTIPLE>' shipment with several customers, only that first row's value is
                ' used. A missing customer row throws and stops the run.
                Elog.SendMail(CStr(RDS.Tables("tblCustomers").Rows(0)(9)), "Packing Slip " & LVItm.Text & " from " & mSysVariables.PL_CurrentCompanyName, Fset.WarehouseEmailPS, PDFName, Nothing, Nothing, False)

                Try
                    If Not RPbyCmp Is Nothing Then
                        RPbyCmp.Close()
                    End If
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

                Try
                    ' Marked only after SendMail returns without throwing. A failure of this
                    ' update is ignored, and the loop moves on to the next document.
                    Dim SQCmndPrinted As New SqlCommand("UPDATE tblShipments SET bitEmailed = 1 WHERE strShpDocID = @SQDocID", mSystemVariables.cn)
                    SQCmndPrinted.Parameters.AddWithValue("@SQDocID", LVItm.Text)
                    SQCmndPrinted.ExecuteNonQuery()
                Catch
                End Try
            Next

            If blnIncludeBatch Then
                Dim rpBatch As New crPrintBatches
                Dim rdsBatch As dsPrintBatches = uFillDataBatchList()
                rpBatch.SetDataSource(rdsBatch)
                Dim pvCoNm As New CrystalDecisions.Shared.ParameterValues
                pvCoNm.AddValue(mSysVariables.PL_CurrentCompanyName)
                rpBatch.ParameterFields.Item("CoName").CurrentValues = pvCoNm
                ' The batch PDF name adds a timestamp built as four-digit year, month, day,
                ' 12-hour hour, minutes, seconds and hundredths. This keeps successive batch
                ' exports in the same folder apart.
                Dim PDFName As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & "BatchListReport" & Format(Now(), "yyyyMMddhhmmssff") & ".pdf"
                rpBatch.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, PDFName)
                ' The batch list is sent with an empty first argument, and the address setting
                ' used is WarehouseEmailBL instead of WarehouseEmailPS.
                Elog.SendMail("", "Batch List Report from " & mSysVariables.PL_CurrentCompanyName, Fset.WarehouseEmailBL, PDFName, Nothing, Nothing, False)
                Try
                    If Not rpBatch Is Nothing Then
                        rpBatch.Close()
                    End If
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
            End If
            blnSuspendRefresh = False
            ' After emailing, the Remove confirmation still appears, so emailed documents can also
            ' be marked printed.
            btnRemove.PerformClick()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If RPCurrent IsNot Nothing Then RPCurrent.Close()
            Catch
            End Try
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
            blnSuspendRefresh = False
        End Try
    End Sub


    ''' <summary>
    ''' Builds the dataset for the batch list report from the checked rows only; the database is not
    ''' read. Each row copies the document ID and subitems 1 to 5, which are the two formatted
    ''' dates, the user, the customer and the reference. The tracking number in subitem 6 is not
    ''' copied.
    ''' </summary>
    Private Function uFillDataBatchList() As dsPrintBatches
        Try
            Dim RdsBatch As New dsPrintBatches
            For Each LVItm As ListViewItem In lvwPrintBatch.CheckedItems
                ' Rows.Add with no arguments creates and appends an empty tblBatch row, whose
                ' columns are then set by ordinal position.
                Dim Rwi As DataRow = RdsBatch.tblBatch.Rows.Add
                Rwi(0) = LVItm.Text
                ' Column i takes subitem i. The first six columns of tblBatch must follow the
                ' list's column order.
                For i = 1 To 5
                    Rwi(i) = LVItm.SubItems(i).Text
                Next
            Next
            Return RdsBatch
        Catch ex As Exception
            ' Any exception reaches the calling handler's Catch, which shows the error dialog and
            ' skips the btnRemove click.
            Throw ex
        End Try
    End Function

End Class
End Namespace
