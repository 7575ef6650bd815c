' Drives the receiving form, which takes in a purchase order's remaining lines, shows and locks a
' recorded receipt, or adjusts one. Load reads company options and then clears the form.
' LoadPOForReceiving and LoadGRV fill the grid while blnDontCalcTotals holds CalcTotals back, and
' their Finally blocks release it and recompute. ProcessGRV writes the receipt, order quantities,
' stock and journal in one transaction. When blnAdjusting is set, it first calls ReverseGRV inside
' that same transaction. The form state ties these calls together: blnPosted, blnAdjusting,
' lngNextGRNumber, the bin lists, and the currency and exchange rate. Adjust must set blnAdjusting
' and dteAdjJournalDate before Record runs.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving

    ''' <summary>The linked document a line carries in column 43 (its number in column 42).</summary>
    Private Enum PL_BookmarkType
        ''' <summary>
        ''' SalesOrder is the only value set here, by LoadPOForReceiving and LoadGRV, when a line
        ''' carries a non-empty strOrdSODocID.
        ''' </summary>
        SalesOrder = 1
    End Enum

    ''' <summary>
    ''' Readies the form as frmPurchases readies itself: the data layer, bin lists, tax codes, the
    ''' receiving options of tblCoOpts (accrual process, part deliveries, over receiving, blind
    ''' receive, drop shipments, delivery advice from sales orders), then a cleared form.
    ''' </summary>
    Private Sub frmWHReceiving_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' cn is shared by every method of the form, so each database step first opens it if it
            ' is not already open.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The DAL gets its own connection string and does not share cn or its transactions.
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            ' listInvBinExt is the list getAllBinItems results are searched in. listInvBinExtRowId
            ' is the list ProcessGRV reads bin quantities from, keyed by intRowId.
            listInvBinExt = New List(Of Global.Palladium.DAL.InvBinExt)
            listInvBinExtTemp = New List(Of Global.Palladium.DAL.InvBinExt)
            listInvBinExtRowId = New List(Of Global.Palladium.DAL.InvBinExt)
            DimensionsList = New List(Of LineDimensionProfile)
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            ' Tax codes are loaded for the purchases side on the open connection. CalcTotals and
            ' ProcessGRV check TaxNotSetup on this object before trusting a line's tax object.
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Purchases, cn)
            oVendorExemptions = New clTaxExemptions
            ' The picker range starts one month before the session date and ends at the current
            ' year end. Open and Convert write the picker's dates back here, so later pickings
            ' reuse the last range.
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            dtePickerEndDate = mSysVariables.dteCurrentYearEnds
            ' ISNULL turns each missing option into 0, so a null flag reads as False and a null
            ' enum as its 0 value. If tblCoOpts has no row at all, the fields keep their declared
            ' defaults.
            Using dr As SqlDataReader = New SqlCommand("SELECT ISNULL(intAccrualProcess,0), ISNULL(intAPPartDeliveries,0), ISNULL(intAPOverReceiving,0), ISNULL(bitGRVBlindReceive,0), ISNULL(bitARDropShipments,0), ISNULL(bitARDelAdvSO,0) FROM tblCoOpts", cn).ExecuteReader
                If dr.Read Then
                    intGRVAccrualType = CInt(dr(0))
                    ' The integer option columns are cast straight to their enums, so a stored
                    ' value outside the enum still converts without error.
                    PartDeliveriesRequired = CType(CInt(dr(1)), mEnums.PL_APPartDeliveriesReq)
                    OverReceivingRequired = CType(CInt(dr(2)), mEnums.PL_APOverReceivingReq)
                    blnBlindReceive = CBool(dr(3))
                    blnDropShipments = CBool(dr(4))
                    blnARDelAdvSO = CBool(dr(5))
                End If
            End Using
            LoadOptionalFieldsAutoComplete()
        Catch ex As Exception
            ' Errors here are shown but not rethrown, so the form still opens and ClearForm below
            ' still runs.
            ErrorDialog.Show(ex, Me, False)
        End Try
        ' Runs outside the Try, so even after a failed load the form shows an empty receipt and a
        ' number.
        ClearForm(True)
    End Sub

    ''' <summary>
    ''' Empties the form for a new receipt: header, grid, totals and flags, and shows the next
    ''' GR number (tblLastIDs.lngGVNumber + 1). Unless Force, a filled unrecorded receipt is only
    ''' cleared when the user agrees (False when not).
    ''' </summary>
    Private Function ClearForm(ByVal Force As Boolean) As Boolean
        ' Only a form that is not forced, not posted and has at least one line below the header
        ' row asks the question. A recorded receipt being shown is cleared silently.
        If Not Force AndAlso Not blnPosted AndAlso flxPurchases.Rows.Count > 1 AndAlso
            MessageBox.Show("Clear the current document?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return False
        ' While the flag is set, CalcTotals returns at once, so nothing is summed from a
        ' half-cleared grid.
        blnDontCalcTotals = True
        ' Row 0 is the header row, so a count of 1 removes every line.
        flxPurchases.Rows.Count = 1
        flxPurchases.AllowEditing = True
        For Each txt As TextBox In {txtVendNumber, txtPONumber, txtVendorInfo, txtShipTo, txtReference, txtDeliveryNoteNumber, txtNotes, txtAddInfo}
            txt.Text = ""
        Next
        dtpDocDate.Value = mSysVariables.dteSessionDate
        ' Resetting to the home currency with rate 1 means ProcessGRV treats the next receipt as
        ' non-foreign unless a loaded order sets another currency.
        strVendCurrencyCode = PL_HomeCurrencyCode
        decExchangeRate = 1D
        blnPosted = False
        blnAdjusting = False
        ' The null-conditional operator skips the clear when the list was never created.
        listInvBinExtRowId?.Clear()
        btnRecord.Enabled = True
        blnDontCalcTotals = False
        ' The flag is released first, so this call really runs and shows zero totals.
        CalcTotals()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The number is only read here, as the highest lngGVNumber plus one (1 on an empty
            ' table). It is reserved only when ProcessGRV writes it inside its transaction.
            lngNextGRNumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngGVNumber), 0) + 1 FROM tblLastIDs", cn).ExecuteScalar())
            ' An increment of 0 formats the number just read without changing it.
            txtDocNumber.Text = GetNextDocNumber(0)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
        ' Returns True even when reading the next number failed, since the form itself has been
        ' cleared.
        Return True
    End Function

    ''' <summary>
    ''' The receipt's number: "GR-", the user's own GRV prefix with a dash when set, and the
    ''' counter (lngNextGRNumber + AddIncrement) padded to nine digits, as frmPurchases numbers
    ''' its documents; counter 7 gives "GR-000000007".
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        ' The increment is added to the field itself, so a non-zero AddIncrement changes the
        ' number later recorded by ProcessGRV.
        lngNextGRNumber += AddIncrement
        ' Pads to nine digits. Counter 7 gets eight zeros, and a counter of ten or more digits
        ' gets none because Math.Max stops the count going negative.
        Dim strNextDoc As String = New String("0"c, Math.Max(0, 9 - Len(CStr(lngNextGRNumber))))
        ' With a user prefix of "A" and counter 7 this gives "A-000000007" before the "GR-" is
        ' added, so "GR-A-000000007".
        If Len(mSystemVariables.PL_oCurrentUser.GRVNumber) > 0 Then strNextDoc = mSystemVariables.PL_oCurrentUser.GRVNumber & "-" & strNextDoc
        Return "GR-" & strNextDoc & lngNextGRNumber
    End Function

    ''' <summary>
    ''' Sums the lines: the subtotal (the tax object's amount without tax, else column 13), the
    ''' tax (column 12), the total, and the received quantity shown (column 4).
    ''' </summary>
    Private Sub CalcTotals()
        ' LoadPOForReceiving, LoadGRV and ClearForm set this flag while they fill or empty the
        ' grid, then call this method once at the end.
        If blnDontCalcTotals Then Exit Sub
        decSubTotal = 0 : decVATTotal = 0
        Dim decQty As Decimal = 0
        For r As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Rows with no part number are skipped. Len treats an empty or unset cell as 0.
            If Len(CStr(flxPurchases(r, GRVGrid.PartNumber))) = 0 Then Continue For
            Dim oTax As clTaxLine = TryCast(flxPurchases(r, GRVGrid.TaxObj), clTaxLine)
            ' The tax object's figures win only when the row has one and tax is set up; otherwise
            ' the grid's Amount and Tax cells are used.
            If oTax IsNot Nothing AndAlso Not oTaxCodes.TaxNotSetup Then
                decSubTotal += oTax.ReturnSubTotal()
                decVATTotal += oTax.ReturnTotalTax()
            Else
                ' Val turns an empty or non-numeric cell into 0 instead of failing.
                decSubTotal += CDec(Val(flxPurchases(r, GRVGrid.Amount)))
                decVATTotal += CDec(Val(flxPurchases(r, GRVGrid.Tax)))
            End If
            ' The received quantity is summed in buying units as shown, not converted to stock
            ' units.
            decQty += CDec(Val(flxPurchases(r, GRVGrid.ReceivedQty)))
        Next
        ' The grand total is subtotal plus tax, and ProcessGRV converts it to the home currency
        ' for the header.
        decGrandTotal = decSubTotal + decVATTotal
        nudTotalQty.Value = decQty
    End Sub

    ''' <summary>
    ''' A serial or lot line whose item, quantity or location changed loses the numbers captured
    ''' for it and shows them as unassigned, as frmPurchases does.
    ''' </summary>
    Private Sub RefreshSerialNumbers(ByVal Row As Integer)
        ' Clearing UserData drops whatever numbers were captured for the row.
        flxPurchases.Rows(Row).UserData = Nothing
        ' Only serial or lot items show "Unassigned"; other items get an empty cell.
        flxPurchases(Row, GRVGrid.SerialLotNo) = If(CBool(flxPurchases(Row, GRVGrid.InventorySerial)), "Unassigned", "")
    End Sub

    ''' <summary>
    ''' Fills the form with an order's (tblOrderDocP) lines still to receive (tblOrderDocPDT
    ''' decBuyQtyRemain), ready to record as a new receipt under the next GR number: received
    ''' quantity and its stock quantity are the remaining ones, the order's line number in
    ''' columns 0 and 60, the ordered quantity in 50 as FlxAfterEdit compares it.
    ''' </summary>
    Friend Sub LoadPOForReceiving(ByVal PONumber As String)
        Try
            ' Forced, because Convert has already asked through ClearForm(False) before picking.
            ClearForm(True)
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Totals stay frozen until the Finally block, so each row added does not trigger a
            ' full recount.
            blnDontCalcTotals = True
            ' Cleared orders are rejected, so an order fully received cannot be picked again.
            Dim cmdHead As New SqlCommand("SELECT * FROM tblOrderDocP WHERE strOrdPDocID = @SQDocNumber AND ISNULL(bitCleared,0) = 0", cn)
            cmdHead.Parameters.AddWithValue("@SQDocNumber", PONumber)
            Using rdr As SqlDataReader = cmdHead.ExecuteReader()
                ' The exception goes to the Catch below, which shows the message. The Finally
                ' block still recomputes totals on the empty grid.
                If Not rdr.Read() Then Throw New InvalidUserOperationException("Purchase order " & PONumber & " could not be found or has been cleared.")
                txtPONumber.Text = CStr(rdr("strOrdPDocID"))
                txtVendNumber.Text = CStr(rdr("strVendName"))
                txtReference.Text = CStr(If(IsDBNull(rdr("strReference")), "", rdr("strReference")))
                txtShipTo.Text = CStr(If(IsDBNull(rdr("strShipTo")), "", rdr("strShipTo")))
                txtVendorInfo.Text = CStr(If(IsDBNull(rdr("strBoughtFrom")), "", rdr("strBoughtFrom")))
                ' A null currency leaves the home currency ClearForm set.
                If Not IsDBNull(rdr("strCurrency")) Then strVendCurrencyCode = CStr(rdr("strCurrency"))
                ' A null exchange rate becomes 1, which is the rate ProcessGRV applies when
                ' converting to the home currency.
                decExchangeRate = CDec(If(IsDBNull(rdr("decExchange")), 1D, rdr("decExchange")))
            End Using
            ' The LEFT JOIN keeps lines whose part is not in tblInv, giving them serial flag 0 and
            ' an empty stock unit. Only lines with a remaining quantity above zero are returned,
            ' in order-line sequence.
            Dim cmdLines As New SqlCommand("SELECT d.*, ISNULL(i.bitInvSerialType,0) AS bitSerial, ISNULL(i.strStockUnit,'') AS strStockUnitInv FROM tblOrderDocPDT d LEFT JOIN tblInv i ON d.strPartNumber = i.strPartNumber WHERE d.strOrdPDocID = @SQDocNumber AND d.decBuyQtyRemain > 0 ORDER BY d.intLineNo", cn)
            cmdLines.Parameters.AddWithValue("@SQDocNumber", PONumber)
            Using rdr As SqlDataReader = cmdLines.ExecuteReader()
                While rdr.Read()
                    Dim oRow As C1.Win.C1FlexGrid.Row = flxPurchases.Rows.Add()
                    Dim decBuyQty As Decimal = CDec(rdr("decBuyQty"))
                    ' Both column 0 and RowId hold the order's line number. ProcessGRV uses RowId
                    ' to find the order line to reduce and the bins of the row.
                    oRow(0) = CInt(rdr("intLineNo"))
                    oRow(GRVGrid.RowId) = CInt(rdr("intLineNo"))
                    oRow(GRVGrid.PartNumber) = CStr(rdr("strPartNumber"))
                    oRow(GRVGrid.Description) = CStr(If(IsDBNull(rdr("strPartDesc")), "", rdr("strPartDesc")))
                    oRow(GRVGrid.Location) = CStr(If(IsDBNull(rdr("strLocation")), "", rdr("strLocation")))
                    ' Received, remaining and original received quantities all start at the
                    ' order's remaining quantity. An order of 10 with 4 already received shows 6
                    ' in each.
                    oRow(GRVGrid.ReceivedQty) = CDec(rdr("decBuyQtyRemain"))
                    oRow(GRVGrid.RemainQty) = CDec(rdr("decBuyQtyRemain"))
                    oRow(GRVGrid.OrgRecdQty) = CDec(rdr("decBuyQtyRemain"))
                    oRow(GRVGrid.Unit) = CStr(If(IsDBNull(rdr("strBuyUnit")), "", rdr("strBuyUnit")))
                    ' The stock quantity is the order's stock remaining, not recalculated from the
                    ' buying quantity.
                    oRow(GRVGrid.RecdStockQty) = CDec(rdr("decStockQtyRemain"))
                    oRow(GRVGrid.Unit1) = CStr(rdr("strStockUnitInv"))
                    oRow(GRVGrid.Price) = CDec(rdr("decEaIncTax"))
                    oRow(GRVGrid.TaxCode) = CStr(If(IsDBNull(rdr("strTaxCode")), "", rdr("strTaxCode")))
                    ' The amount is the remaining quantity times the order's unit price, to 2
                    ' places. For example, 6 × 12.345 = 74.07.
                    oRow(GRVGrid.Amount) = Math.Round(CDec(rdr("decBuyQtyRemain")) * CDec(rdr("decEaIncTax")), 2)
                    ' Tax starts at 0 and is filled by ReCalcuateTaxObject for rows with a tax
                    ' code.
                    oRow(GRVGrid.Tax) = 0D
                    ' The ratio is stock units per buying unit. An order of 2 boxes holding 24
                    ' units gives 12, and a zero buying quantity gives 1 so nothing divides by
                    ' zero.
                    oRow(GRVGrid.BuyToStock) = If(decBuyQty = 0, 1D, CDec(rdr("decStockQty")) / decBuyQty)
                    oRow(GRVGrid.OrgPOQty) = decBuyQty
                    oRow(GRVGrid.RemainPOStockQty) = CDec(rdr("decStockQtyRemain"))
                    ' A line with no type is loaded as type 1.
                    oRow(GRVGrid.ItemType) = CInt(If(IsDBNull(rdr("intType")), 1, rdr("intType")))
                    oRow(GRVGrid.DiscPer) = 0D
                    oRow(GRVGrid.DiscAmt) = 0D
                    oRow(GRVGrid.InventorySerial) = CBool(rdr("bitSerial"))
                    ' Serial items start with no numbers captured, shown as "Unassigned".
                    oRow(GRVGrid.SerialLotNo) = If(CBool(rdr("bitSerial")), "Unassigned", "")
                    If Not IsDBNull(rdr("strOrdSODocID")) AndAlso Len(CStr(rdr("strOrdSODocID"))) > 0 Then
                        oRow(GRVGrid.CopiedDoc1) = CStr(rdr("strOrdSODocID"))
                        oRow(GRVGrid.BookmarkType) = PL_BookmarkType.SalesOrder
                    End If
                End While
            End Using
            ' Each line's receiving bins, and its default bin (else its first) taking the line's
            ' quantity, as frmPurchases assigns the bins of the GRVs it converts.
            For r As Integer = 1 To flxPurchases.Rows.Count - 1
                ' The tax object is rebuilt from the part and tax code, then replaces the line's
                ' amount and tax figures used by CalcTotals and ProcessGRV.
                If Len(CStr(flxPurchases(r, GRVGrid.TaxCode))) > 0 Then ReCalcuateTaxObject(r, GRVGrid.PartNumber, GRVGrid.TaxCode, GRVGrid.TaxObj, GRVGrid.Amount, GRVGrid.Tax)
                ' Journal lines carry no stock, so they get no bins.
                If CInt(flxPurchases(r, GRVGrid.ItemType)) = mEnums.PL_InvItemType.Journal Then Continue For
                Dim intRowId As Integer = CInt(flxPurchases(r, GRVGrid.RowId))
                ' The bins are requested under the order number, and the index searches below look
                ' for them in listInvBinExt by row id.
                getAllBinItems(CStr(flxPurchases(r, GRVGrid.PartNumber)), CStr(flxPurchases(r, GRVGrid.Location)), intRowId, PONumber)
                ' The preferred bin is the row's default bin with order 0. Otherwise the first bin
                ' found for the row is used, and a row with no bins keeps an empty bin.
                Dim intBin As Integer = listInvBinExt.FindIndex(Function(y) y.intRowId = intRowId AndAlso y.bitDefault AndAlso y.intOrder = 0)
                If intBin < 0 Then intBin = listInvBinExt.FindIndex(Function(y) y.intRowId = intRowId)
                If intBin < 0 Then Continue For
                flxPurchases(r, GRVGrid.Bin) = listInvBinExt(intBin).strBinCode
                flxPurchases(r, GRVGrid.BinCode) = listInvBinExt(intBin).strBinCode
                flxPurchases(r, GRVGrid.BinId) = listInvBinExt(intBin).lngBinId
                ' Only stock items have their full received quantity assigned to the chosen bin.
                ' Other item types only show the bin.
                If CInt(flxPurchases(r, GRVGrid.ItemType)) = mEnums.PL_InvItemType.Stock Then UpdateBinQtyAssignList(r, CStr(flxPurchases(r, GRVGrid.PartNumber)), listInvBinExt(intBin).strBinCode, CDec(flxPurchases(r, GRVGrid.ReceivedQty)), listInvBinExt(intBin).lngBinId)
            Next
            ' No lines came back from the order, either because all are received or because it has
            ' none, so there is nothing to record.
            If flxPurchases.Rows.Count = 1 Then Throw New InvalidUserOperationException("Purchase order " & PONumber & " has nothing left to receive.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs on success and failure alike, so totals are never left frozen.
            blnDontCalcTotals = False
            CalcTotals()
        End Try
    End Sub

    ''' <summary>
    ''' Shows a recorded receipt (GR-) from tblOrderDocPG and its lines from tblOrderDocPGDT,
    ''' their bins (LoadBinItems), and locks the form as posted, as frmPurchases.LoadDocument
    ''' shows an order.
    ''' </summary>
    Friend Sub LoadGRV(ByVal DocNumber As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            blnDontCalcTotals = True
            ' Open always calls ClearForm first, so header fields this method does not set are
            ' already empty. decExchangeRate is not read here.
            flxPurchases.Rows.Count = 1
            Dim cmdHead As New SqlCommand("SELECT * FROM tblOrderDocPG WHERE strOrdPGDocID = @SQDocNumber", cn)
            cmdHead.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using rdr As SqlDataReader = cmdHead.ExecuteReader()
                ' Reaching the Catch leaves the form unposted, with whatever rows were loaded.
                If Not rdr.Read() Then Throw New InvalidUserOperationException("Document " & DocNumber & " could not be found.")
                txtDocNumber.Text = CStr(rdr("strOrdPGDocID"))
                txtVendNumber.Text = CStr(rdr("strVendName"))
                txtPONumber.Text = CStr(If(IsDBNull(rdr("strOrdPDocID")), "", rdr("strOrdPDocID")))
                ' The receipt date comes from dteJournalDate, which Adjust later compares with
                ' dteEarliestAllowed.
                dtpDocDate.Value = CDate(rdr("dteJournalDate"))
                txtReference.Text = CStr(If(IsDBNull(rdr("strReference")), "", rdr("strReference")))
                txtDeliveryNoteNumber.Text = CStr(If(IsDBNull(rdr("strDelNoteNo")), "", rdr("strDelNoteNo")))
                If Not IsDBNull(rdr("strCurrency")) Then strVendCurrencyCode = CStr(rdr("strCurrency"))
            End Using
            Dim cmdLines As New SqlCommand("SELECT d.*, ISNULL(i.bitInvSerialType,0) AS bitSerial FROM tblOrderDocPGDT d LEFT JOIN tblInv i ON d.strPartNumber = i.strPartNumber WHERE d.strOrdPGDocID = @SQDocNumber ORDER BY d.intLineNo", cn)
            cmdLines.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using rdr As SqlDataReader = cmdLines.ExecuteReader()
                While rdr.Read()
                    Dim oRow As C1.Win.C1FlexGrid.Row = flxPurchases.Rows.Add()
                    Dim decBuyQty As Decimal = CDec(rdr("decBuyQty"))
                    oRow(0) = CInt(rdr("intLineNo"))
                    oRow(GRVGrid.RowId) = CInt(rdr("intLineNo"))
                    oRow(GRVGrid.PartNumber) = CStr(rdr("strPartNumber"))
                    oRow(GRVGrid.Description) = CStr(If(IsDBNull(rdr("strPartDesc")), "", rdr("strPartDesc")))
                    oRow(GRVGrid.Location) = CStr(If(IsDBNull(rdr("strLocation")), "", rdr("strLocation")))
                    ' A recorded line shows its recorded buying quantity as both received and
                    ' original received. No remaining quantity is loaded.
                    oRow(GRVGrid.ReceivedQty) = decBuyQty
                    oRow(GRVGrid.OrgRecdQty) = decBuyQty
                    oRow(GRVGrid.RecdStockQty) = CDec(rdr("decStockQty"))
                    oRow(GRVGrid.Unit1) = CStr(If(IsDBNull(rdr("strStockUnit")), "", rdr("strStockUnit")))
                    oRow(GRVGrid.Price) = CDec(rdr("decEaIncTax"))
                    oRow(GRVGrid.TaxCode) = CStr(If(IsDBNull(rdr("strTaxCode")), "", rdr("strTaxCode")))
                    ' Tax and the exclusive line total are shown as stored, then may be replaced
                    ' by the rebuilt tax object below.
                    oRow(GRVGrid.Tax) = CDec(rdr("decLineTaxAmt"))
                    oRow(GRVGrid.Amount) = CDec(rdr("decLineTotExc"))
                    ' The stock ratio is rebuilt from the recorded quantities, with 1 when the
                    ' buying quantity is 0.
                    oRow(GRVGrid.BuyToStock) = If(decBuyQty = 0, 1D, CDec(rdr("decStockQty")) / decBuyQty)
                    oRow(GRVGrid.ItemType) = CInt(If(IsDBNull(rdr("intType")), 1, rdr("intType")))
                    oRow(GRVGrid.InventorySerial) = CBool(rdr("bitSerial"))
                    If Not IsDBNull(rdr("strOrdSODocID")) AndAlso Len(CStr(rdr("strOrdSODocID"))) > 0 Then
                        oRow(GRVGrid.CopiedDoc1) = CStr(rdr("strOrdSODocID"))
                        oRow(GRVGrid.BookmarkType) = PL_BookmarkType.SalesOrder
                    End If
                End While
            End Using
            For r As Integer = 1 To flxPurchases.Rows.Count - 1
                ' Tax objects are rebuilt so CalcTotals can use them for the posted receipt too.
                If Len(CStr(flxPurchases(r, GRVGrid.TaxCode))) > 0 Then ReCalcuateTaxObject(r, GRVGrid.PartNumber, GRVGrid.TaxCode, GRVGrid.TaxObj, GRVGrid.Amount, GRVGrid.Tax)
            Next
            LoadBinItems()
            ' Posted state is set only after every step above succeeded. The locked grid and
            ' disabled Record button stay so until Adjust or a clear.
            blnPosted = True
            flxPurchases.AllowEditing = False
            btnRecord.Enabled = False
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            blnDontCalcTotals = False
            CalcTotals()
        End Try
    End Sub

    ''' <summary>
    ''' Records the receipt, as RemoveDocument reverses one: in one transaction the GR number
    ''' taken (tblLastIDs.lngGVNumber), the header (tblOrderDocPG) and lines (tblOrderDocPGDT,
    ''' their GRV remaining quantities open for the supplier invoice) with their bins, the order's
    ''' remaining quantities reduced (the order cleared when none remain), the stock in through
    ''' clInvEntry and the journal (stock against the GRV accrual account) through
    ''' clGLEntry.uCommit. An adjusted receipt keeps its number: its recorded version is reversed
    ''' first in the same transaction (ReverseGRV).
    ''' </summary>
    Private Sub ProcessGRV()
        ' Starting at Nothing lets the Catch roll back only when a transaction was actually begun.
        Dim trn As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trn = cn.BeginTransaction
            ' Foreign handling applies only with multicurrency on, a currency set, and a currency
            ' that differs from the home code. StrComp compares case-sensitively by default.
            Dim bMCEnabled As Boolean = PL_MulticurrencyEnabled AndAlso Len(strVendCurrencyCode) > 0 AndAlso StrComp(strVendCurrencyCode, PL_HomeCurrencyCode) <> 0
            ' For an adjustment this is the recorded number shown, so the new version is written
            ' under it.
            Dim strDocNumber As String = txtDocNumber.Text

            If blnAdjusting Then
                ' The old version is reversed and deleted first, in the same transaction, so the
                ' inserts below can reuse its number.
                ReverseGRV(trn, bMCEnabled)
            Else
                ' Has no WHERE clause, so every row of tblLastIDs takes the number shown.
                ' Adjustments skip this and take no new number.
                Dim cmdLastID As New SqlCommand("UPDATE tblLastIDs SET lngGVNumber = @SQNumber", cn, trn)
                cmdLastID.Parameters.AddWithValue("@SQNumber", lngNextGRNumber)
                cmdLastID.ExecuteNonQuery()
            End If

            ' dteSystemDate is the server's time, and the receipt starts uncleared with no
            ' discount.
            Dim cmdHead As New SqlCommand("INSERT INTO tblOrderDocPG (strOrdPGDocID, strVendName, dteJournalDate, dteSystemDate, strUserName, strOrdPDocID, strReference, decTotal, bitIsForeign, decTotalF, strCurrency, decDiscPerc, bitCleared, strDelNoteNo) VALUES (@SQDocNumber, @SQVend, @SQDate, GETDATE(), @SQUser, @SQOrder, @SQRef, @SQTotal, @SQForeign, @SQTotalF, @SQCurrency, 0, 0, @SQDelNote)", cn, trn)
            With cmdHead.Parameters
                .AddWithValue("@SQDocNumber", strDocNumber)
                .AddWithValue("@SQVend", txtVendNumber.Text)
                .AddWithValue("@SQDate", dtpDocDate.Value.Date)
                .AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                .AddWithValue("@SQOrder", txtPONumber.Text)
                .AddWithValue("@SQRef", txtReference.Text)
                ' The header total is in the home currency. A foreign total of 100.00 at rate 1.25
                ' stores 125.00 here and 100.00 in decTotalF.
                .AddWithValue("@SQTotal", If(bMCEnabled, Math.Round(decGrandTotal * decExchangeRate, 2), decGrandTotal))
                .AddWithValue("@SQForeign", bMCEnabled)
                .AddWithValue("@SQTotalF", If(bMCEnabled, decGrandTotal, 0D))
                .AddWithValue("@SQCurrency", If(bMCEnabled, strVendCurrencyCode, PL_HomeCurrencyCode))
                .AddWithValue("@SQDelNote", txtDeliveryNoteNumber.Text)
            End With
            cmdHead.ExecuteNonQuery()

            Dim cInvEntry As New clInvEntry(trn, clInvEntry.InvEntryType.Purchases, dtpDocDate.Value, clInvEntry.eTIMSStockType.Purchases)
            For r As Integer = 1 To flxPurchases.Rows.Count - 1
                Dim decAmount As Decimal
                Dim oTaxLine As clTaxLine = TryCast(flxPurchases.Item(r, GRVGrid.TaxObj), clTaxLine)
                ' The tax object's exclusive subtotal is used only when tax is set up; otherwise
                ' the grid amount is used.
                If oTaxLine IsNot Nothing And oTaxCodes.TaxNotSetup = False Then
                    decAmount = oTaxLine.ReturnSubTotal()
                Else
                    decAmount = CDec(flxPurchases.Item(r, GRVGrid.Amount))
                End If
                ' The grid figure is kept as the foreign amount before decAmount is converted. For
                ' a home receipt, the foreign amount is 0.
                Dim decAmountF As Decimal = If(bMCEnabled, decAmount, 0D)
                If bMCEnabled Then decAmount = Math.Round(decAmount * decExchangeRate, 2)
                Dim decBuyQty As Decimal = CDec(flxPurchases.Item(r, GRVGrid.ReceivedQty))
                Dim decStockQty As Decimal = CDec(flxPurchases.Item(r, GRVGrid.RecdStockQty))

                ' The GRV remaining columns start equal to the received quantities. Adjust treats
                ' any later difference as conversion to an invoice. The stored line number is the
                ' grid row, not the order line.
                Dim cmdLine As New SqlCommand("INSERT INTO tblOrderDocPGDT (strOrdPGDocID, intLineNo, strPartNumber, strPartDesc, strLocation, decBuyQty, decStockQty, decBuyGRVQtyRemain, decStockGRVQtyRemain, decBuyQtyRemain, decStockQtyRemain, decPriceEaExc, decLineTotExc, intType, strTaxCode, decEaIncTax, decEaIncTaxF, decLineTaxAmt, decLineTaxAmtF, decTotIncTaxF, strOrdSODocID, strStockUnit, strBuyUnit) VALUES (@SQDocNumber, @SQLine, @SQPart, @SQDesc, @SQLocation, @SQBuyQty, @SQStockQty, @SQBuyQty, @SQStockQty, @SQBuyQty, @SQStockQty, @SQPriceExc, @SQTotExc, @SQType, @SQTaxCode, @SQPrice, @SQPriceF, @SQTax, @SQTaxF, @SQTotIncF, @SQSODoc, @SQStockUnit, @SQBuyUnit)", cn, trn)
                With cmdLine.Parameters
                    .AddWithValue("@SQDocNumber", strDocNumber)
                    .AddWithValue("@SQLine", r)
                    .AddWithValue("@SQPart", CStr(flxPurchases(r, GRVGrid.PartNumber)))
                    .AddWithValue("@SQDesc", CStr(flxPurchases(r, GRVGrid.Description)))
                    .AddWithValue("@SQLocation", CStr(flxPurchases(r, GRVGrid.Location)))
                    .AddWithValue("@SQBuyQty", decBuyQty)
                    .AddWithValue("@SQStockQty", decStockQty)
                    ' The exclusive price per buying unit is to 4 places: 74.07 / 6 = 12.345. A
                    ' zero quantity stores 0.
                    .AddWithValue("@SQPriceExc", If(decBuyQty = 0, 0D, Math.Round(decAmount / decBuyQty, 4)))
                    .AddWithValue("@SQTotExc", decAmount)
                    .AddWithValue("@SQType", CInt(Val(flxPurchases(r, GRVGrid.ItemType))))
                    .AddWithValue("@SQTaxCode", CStr(flxPurchases(r, GRVGrid.TaxCode)))
                    ' The grid price is stored unchanged as decEaIncTax, and also as the foreign
                    ' price when foreign.
                    .AddWithValue("@SQPrice", CDec(flxPurchases(r, GRVGrid.Price)))
                    .AddWithValue("@SQPriceF", If(bMCEnabled, CDec(flxPurchases(r, GRVGrid.Price)), 0D))
                    .AddWithValue("@SQTax", CDec(Val(flxPurchases(r, GRVGrid.Tax))))
                    .AddWithValue("@SQTaxF", If(bMCEnabled, CDec(Val(flxPurchases(r, GRVGrid.Tax))), 0D))
                    ' The foreign total including tax is the foreign exclusive amount plus the tax
                    ' cell.
                    .AddWithValue("@SQTotIncF", If(bMCEnabled, decAmountF + CDec(Val(flxPurchases(r, GRVGrid.Tax))), 0D))
                    .AddWithValue("@SQSODoc", CStr(flxPurchases(r, GRVGrid.CopiedDoc1)))
                    .AddWithValue("@SQStockUnit", CStr(flxPurchases(r, GRVGrid.Unit1)))
                    .AddWithValue("@SQBuyUnit", CStr(flxPurchases(r, GRVGrid.Unit)))
                End With
                cmdLine.ExecuteNonQuery()

                ' The order line is matched by part and RowId, and its remaining quantities drop
                ' by what was received. For example, 6 remaining minus 4 received leaves 2.
                If Len(txtPONumber.Text) > 0 Then
                    Dim cmdRemain As New SqlCommand("UPDATE tblOrderDocPDT SET decBuyQtyRemain = decBuyQtyRemain - @SQBuyQty, decStockQtyRemain = decStockQtyRemain - @SQStockQty WHERE strOrdPDocID = @SQOrder AND strPartNumber = @SQPart AND intLineNo = @SQLine", cn, trn)
                    cmdRemain.Parameters.AddWithValue("@SQOrder", txtPONumber.Text)
                    cmdRemain.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(r, GRVGrid.PartNumber)))
                    cmdRemain.Parameters.AddWithValue("@SQLine", CInt(flxPurchases(r, GRVGrid.RowId)))
                    cmdRemain.Parameters.AddWithValue("@SQBuyQty", decBuyQty)
                    cmdRemain.Parameters.AddWithValue("@SQStockQty", decStockQty)
                    cmdRemain.ExecuteNonQuery()
                End If

                ' Stock comes in at stock units with a unit cost of amount over stock quantity, to
                ' 2 places. For example, 30.00 for 24 units gives 1.25, and zero stock quantity
                ' gives cost 0.
                cInvEntry.Add(flxPurchases.Item(r, GRVGrid.PartNumber), flxPurchases.Item(r, GRVGrid.Location), decStockQty, r, True, decAmount, If(decStockQty = 0, 0D, Math.Round(decAmount / decStockQty, 2)),
                              0, False, 0, 0, False, 0, False, False, False, Nothing, False)
                ' ToList fixes the row's bins before the inserts run. A row with no entries in
                ' listInvBinExtRowId writes no bin rows.
                For Each oBin As Global.Palladium.DAL.InvBinExt In listInvBinExtRowId.Where(Function(p) p.intRowId = CInt(flxPurchases.Item(r, GRVGrid.RowId))).ToList
                    Dim cmdBin As New SqlCommand("INSERT INTO tblOrderDocPGDTBin (strOrdPGDocID, intLineNo, lngBinId, decQty) VALUES (@SQDocNumber, @SQLine, @SQBinId, @SQQty)", cn, trn)
                    cmdBin.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
                    cmdBin.Parameters.AddWithValue("@SQLine", r)
                    cmdBin.Parameters.AddWithValue("@SQBinId", oBin.lngBinId)
                    cmdBin.Parameters.AddWithValue("@SQQty", oBin.decIssueQty)
                    cmdBin.ExecuteNonQuery()
                    ' Bin quantities are held in buying units and converted to stock units. For
                    ' example, 2 boxes × 12 gives 24 units.
                    cInvEntry.AddBinEntries(oBin.strPartNumber, oBin.strLocName, oBin.decIssueQty * CDec(flxPurchases.Item(r, GRVGrid.BuyToStock)), r, oBin.lngBinId, Nothing)
                Next
            Next
            If Len(txtPONumber.Text) > 0 Then
                ' The order is marked cleared only when none of its lines has anything left to
                ' receive; otherwise it stays open for the next receipt.
                Dim cmdCleared As New SqlCommand("UPDATE tblOrderDocP SET bitCleared = 1 WHERE strOrdPDocID = @SQOrder AND NOT EXISTS (SELECT 1 FROM tblOrderDocPDT WHERE strOrdPDocID = @SQOrder AND decBuyQtyRemain > 0)", cn, trn)
                cmdCleared.Parameters.AddWithValue("@SQOrder", txtPONumber.Text)
                cmdCleared.ExecuteNonQuery()
            End If

            ' The inventory journal is committed before its entries are read back into the
            ' general-ledger entry below.
            cInvEntry.uCommitJournal(False, False)
            ' The journal uses the vendor's currency and rate when foreign, and the home currency
            ' at rate 1 otherwise.
            Dim oGLEntry As New clGLEntry(trn, dtpDocDate.Value, If(bMCEnabled, strVendCurrencyCode, PL_HomeCurrencyCode), If(bMCEnabled, decExchangeRate, 1D), False)
            oGLEntry.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
            oGLEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Purchases
            oGLEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
            oGLEntry.CustVendGenInvID = txtVendNumber.Text
            oGLEntry.EntryType = clGLEntry.JournalEntryType.aecjet_PurchaseInvoices
            oGLEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            oGLEntry.Comment = txtVendNumber.Text & ", Goods Received"
            oGLEntry.Source = strDocNumber
            Dim decStock As Decimal = 0
            ' Each inventory entry adds its revenue, expense and variance lines. The asset line is
            ' added only when stock is integrated with the ledger.
            For x As Integer = 0 To cInvEntry.EntriesCount - 1
                oGLEntry.AddEntry(cInvEntry.Item(x).RevenueAccount, cInvEntry.Item(x).AmountRevenue, cInvEntry.Item(x).AmountRevenueIsCredit, strDocNumber, intDocumentDepartment)
                oGLEntry.AddEntry(cInvEntry.Item(x).ExpenseAccount, cInvEntry.Item(x).AmountExp, cInvEntry.Item(x).AmountExpIsCredit, strDocNumber, intDocumentDepartment)
                oGLEntry.AddEntry(cInvEntry.Item(x).VarianceAccount, cInvEntry.Item(x).AmountVariance, cInvEntry.Item(x).AmountVarianceIsCredit, strDocNumber, intDocumentDepartment)
                If Not PL_NonIntegratedStock Then
                    oGLEntry.AddEntry(cInvEntry.Item(x).AssetAccount, cInvEntry.Item(x).AmountAsset, cInvEntry.Item(x).AmountAssetIsCredit, strDocNumber, intDocumentDepartment)
                End If
            Next
            ' A positive subtotal credits the GRV account. A negative one, such as -50.00, debits
            ' it with 50.00. Zero adds no line.
            Dim decHomeSubTotal As Decimal = If(bMCEnabled, Math.Round(decSubTotal * decExchangeRate, 2), decSubTotal)
            If decHomeSubTotal > 0 Then
                oGLEntry.AddEntry(oGLEntry.LinkedAccounts.GRV, decHomeSubTotal, True, strDocNumber, intDocumentDepartment, If(bMCEnabled, decSubTotal, 0D))
            ElseIf decHomeSubTotal < 0 Then
                oGLEntry.AddEntry(oGLEntry.LinkedAccounts.GRV, decHomeSubTotal * -1, False, strDocNumber, intDocumentDepartment, If(bMCEnabled, decSubTotal * -1, 0D))
            End If
            ' The ledger entry is committed first because the inventory transactions below need
            ' its journal number.
            oGLEntry.uCommit(False, False, False, 0)
            cInvEntry.uCommitInvTrans(oGLEntry.RETURNTransJournalNumber, 1, strDocNumber, txtNotes.Text)

            ' Posted state is only set after the commit succeeds, and it locks the form as LoadGRV
            ' does.
            trn.Commit()
            blnPosted = True
            blnAdjusting = False
            flxPurchases.AllowEditing = False
            btnRecord.Enabled = False
        Catch ex As Exception
            ' The rollback sits in its own Try, so a failing rollback cannot hide the original
            ' error shown below.
            Try
                If trn IsNot Nothing Then trn.Rollback()
            Catch
            End Try
            ' Everything was rolled back, so an adjusted receipt's recorded version still exists.
            ' blnAdjusting stays set, and a later Record reverses it again.
            blnPosted = False
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' An adjusted receipt's recorded version taken back inside the transaction that records its
    ''' new one, from its stored quantities, as RemoveDocument reverses a receipt: its stock out of
    ''' its bins at its recorded amounts (on its original date), the journal against the GRV
    ''' account reversed, its order's remaining quantities given back (the order open again); then
    ''' its rows are deleted so ProcessGRV writes the new version under the same number.
    ''' </summary>
    Private Sub ReverseGRV(ByVal trn As SqlTransaction, ByVal bMCEnabled As Boolean)
        ' The number shown is the recorded one, because Adjust does not change it.
        Dim strDocNumber As String = txtDocNumber.Text
        Dim dtLines As New DataTable
        ' The last column rebuilds each line's foreign exclusive total from stored foreign
        ' figures. For a home-currency receipt both are 0, which gives 0.
        Dim cmdLines As New SqlCommand("SELECT intLineNo, strPartNumber, strLocation, decBuyQty, decStockQty, decLineTotExc, decTotIncTaxF - decLineTaxAmtF FROM tblOrderDocPGDT WHERE strOrdPGDocID = @SQDocNumber ORDER BY intLineNo", cn, trn)
        cmdLines.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
        ' Loading into a DataTable closes the reader before the next command runs on the same
        ' connection.
        dtLines.Load(cmdLines.ExecuteReader())
        ' The reversal is dated dteAdjJournalDate, which Adjust took from the document date before
        ' editing began.
        Dim cInvEntry As New clInvEntry(trn, clInvEntry.InvEntryType.Purchases, dteAdjJournalDate, clInvEntry.eTIMSStockType.Adjustment)
        Dim decSub As Decimal = 0, decSubF As Decimal = 0
        For Each dr As DataRow In dtLines.Rows
            Dim intLine As Integer = CInt(dr(0))
            Dim decBuyQty As Decimal = CDec(dr(3)), decStockQty As Decimal = CDec(dr(4)), decAmount As Decimal = CDec(dr(5))
            ' The subtotals come from the stored lines, not the edited grid, so the reversal
            ' matches what was recorded.
            decSub += decAmount
            decSubF += CDec(dr(6))
            ' Quantity, amount and unit cost are all negated. For example, 24 units at 30.00
            ' become -24, -30.00 and -1.25.
            cInvEntry.Add(CStr(dr(1)), CStr(dr(2)), decStockQty * -1, intLine, True, decAmount * -1, If(decStockQty = 0, 0D, Math.Round(decAmount / decStockQty, 2)) * -1,
                          0, False, 0, 0, False, 0, False, False, False, Nothing, False)
            Dim cmdBins As New SqlCommand("SELECT lngBinId, decQty FROM tblOrderDocPGDTBin WHERE strOrdPGDocID = @SQDocNumber AND intLineNo = @SQLine", cn, trn)
            cmdBins.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
            cmdBins.Parameters.AddWithValue("@SQLine", intLine)
            Dim dtBins As New DataTable
            dtBins.Load(cmdBins.ExecuteReader())
            For Each drBin As DataRow In dtBins.Rows
                ' Each recorded bin quantity is converted with the line's stored ratio and
                ' negated. For example, 2 boxes at 24/2 gives -24 units.
                cInvEntry.AddBinEntries(CStr(dr(1)), CStr(dr(2)), CDec(drBin(1)) * If(decBuyQty = 0, 1D, decStockQty / decBuyQty) * -1, intLine, CLng(drBin(0)), Nothing)
            Next
            ' The order line matching the stored line number and part gets its received quantities
            ' back.
            If Len(txtPONumber.Text) > 0 Then
                Dim cmdRemain As New SqlCommand("UPDATE tblOrderDocPDT SET decBuyQtyRemain = decBuyQtyRemain + @SQBuyQty, decStockQtyRemain = decStockQtyRemain + @SQStockQty WHERE strOrdPDocID = @SQOrder AND strPartNumber = @SQPart AND intLineNo = @SQLine", cn, trn)
                cmdRemain.Parameters.AddWithValue("@SQOrder", txtPONumber.Text)
                cmdRemain.Parameters.AddWithValue("@SQPart", CStr(dr(1)))
                cmdRemain.Parameters.AddWithValue("@SQLine", intLine)
                cmdRemain.Parameters.AddWithValue("@SQBuyQty", decBuyQty)
                cmdRemain.Parameters.AddWithValue("@SQStockQty", decStockQty)
                cmdRemain.ExecuteNonQuery()
            End If
        Next
        If Len(txtPONumber.Text) > 0 Then
            ' The order is reopened unconditionally. ProcessGRV's clearing update marks it cleared
            ' again later in the transaction if nothing remains to receive.
            Dim cmdOpen As New SqlCommand("UPDATE tblOrderDocP SET bitCleared = 0 WHERE strOrdPDocID = @SQOrder", cn, trn)
            cmdOpen.Parameters.AddWithValue("@SQOrder", txtPONumber.Text)
            cmdOpen.ExecuteNonQuery()
        End If

        ' As in ProcessGRV, the inventory journal is committed before its entries feed the ledger
        ' entry.
        cInvEntry.uCommitJournal(False, False)
        Dim oGLEntry As New clGLEntry(trn, dteAdjJournalDate, If(bMCEnabled, strVendCurrencyCode, PL_HomeCurrencyCode), If(bMCEnabled, decExchangeRate, 1D), False)
        oGLEntry.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
        oGLEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Purchases
        oGLEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
        oGLEntry.CustVendGenInvID = txtVendNumber.Text
        oGLEntry.EntryType = clGLEntry.JournalEntryType.aecjet_PurchaseInvoices
        oGLEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
        oGLEntry.Comment = txtVendNumber.Text & ", Adjust Doc"
        oGLEntry.Source = strDocNumber
        For x As Integer = 0 To cInvEntry.EntriesCount - 1
            oGLEntry.AddEntry(cInvEntry.Item(x).RevenueAccount, cInvEntry.Item(x).AmountRevenue, cInvEntry.Item(x).AmountRevenueIsCredit, strDocNumber, intDocumentDepartment)
            oGLEntry.AddEntry(cInvEntry.Item(x).ExpenseAccount, cInvEntry.Item(x).AmountExp, cInvEntry.Item(x).AmountExpIsCredit, strDocNumber, intDocumentDepartment)
            oGLEntry.AddEntry(cInvEntry.Item(x).VarianceAccount, cInvEntry.Item(x).AmountVariance, cInvEntry.Item(x).AmountVarianceIsCredit, strDocNumber, intDocumentDepartment)
            If Not PL_NonIntegratedStock Then
                oGLEntry.AddEntry(cInvEntry.Item(x).AssetAccount, cInvEntry.Item(x).AmountAsset, cInvEntry.Item(x).AmountAssetIsCredit, strDocNumber, intDocumentDepartment)
            End If
        Next
        ' This mirrors ProcessGRV's posting. A positive subtotal debits the GRV account, and a
        ' negative one credits it with its absolute value.
        If decSub > 0 Then
            oGLEntry.AddEntry(oGLEntry.LinkedAccounts.GRV, decSub, False, strDocNumber, intDocumentDepartment, If(bMCEnabled, decSubF, 0D))
        ElseIf decSub < 0 Then
            oGLEntry.AddEntry(oGLEntry.LinkedAccounts.GRV, decSub * -1, True, strDocNumber, intDocumentDepartment, If(bMCEnabled, decSubF * -1, 0D))
        End If
        oGLEntry.uCommit(False, False, False, 0)
        ' The inventory transactions are tagged with the reversal journal's number and the note
        ' "Adjust Doc".
        cInvEntry.uCommitInvTrans(oGLEntry.RETURNTransJournalNumber, 1, strDocNumber, "Adjust Doc")

        ' Header, lines and bins are all removed, so the inserts that follow leave a single copy
        ' under the number.
        For Each strTable As String In {"tblOrderDocPG", "tblOrderDocPGDT", "tblOrderDocPGDTBin"}
            Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE strOrdPGDocID = @SQDocNumber", cn, trn)
            cmdDel.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
            cmdDel.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>Record (toolbar and File menu): files the receipt once, as frmPurchases' Record does; the menu item only while the button is
    ''' enabled, so a recorded receipt shown is not filed again under a new number.</summary>
    Private Sub mnuFileRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' The flag stops a second click while recording is under way. A disabled Record button
        ' also blocks the menu route.
        If blnRecordInProgress OrElse Not btnRecord.Enabled Then Exit Sub
        Try
            blnRecordInProgress = True
            Me.Cursor = Cursors.WaitCursor
            FileRecord()
        Finally
            ' Cursor and flag are reset in Finally, so a failure does not leave Record blocked.
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
        End Try
    End Sub

    ''' <summary>New (toolbar and File menu): an empty receipt under the next number.</summary>
    Private Sub mnuFileNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ' The return value is ignored: a declined question simply leaves the current receipt as it
        ' is.
        ClearForm(False)
    End Sub

    ''' <summary>Open: a recorded receipt picked from the purchase document picker's GRVs.</summary>
    Private Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        ' Declining to clear the current receipt cancels opening before the picker is shown.
        If Not ClearForm(False) Then Exit Sub
        Dim frm As New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.GRV, dtePickerStartDate, dtePickerEndDate, False, False, False, False, "")
        ' Loads only when the picker returned OK with a non-empty number.
        If frm.ShowDialog(Me) = DialogResult.OK AndAlso Len(frm.strPickedDocNumber) > 0 Then LoadGRV(frm.strPickedDocNumber)
        ' The picker's dates are kept even when it was cancelled.
        dtePickerStartDate = frm.dtpStart.Value
        dtePickerEndDate = frm.dtpEnd.Value
    End Sub

    ''' <summary>Convert: receives a purchase order picked from the open orders.</summary>
    Private Sub mnuFileConvert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConvert.Click, mnuFileConvert.Click
        If Not ClearForm(False) Then Exit Sub
        Dim frm As New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseOrders, dtePickerStartDate, dtePickerEndDate, False, True, False, False, "")
        ' As with Open, the order is loaded only when OK was returned with a number.
        ' LoadPOForReceiving clears the form again, forced.
        If frm.ShowDialog(Me) = DialogResult.OK AndAlso Len(frm.strPickedDocNumber) > 0 Then LoadPOForReceiving(frm.strPickedDocNumber)
        dtePickerStartDate = frm.dtpStart.Value
        dtePickerEndDate = frm.dtpEnd.Value
    End Sub

    ''' <summary>
    ''' Remove (File menu), which nothing started: a recorded receipt is reversed by RemoveDocument
    ''' once the user agrees, for users with the receiving removal right, as the bulk request for
    ''' quotation's Remove does.
    ''' </summary>
    Private Sub mnuFileRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileRemove.Click
        ' Only a recorded receipt can be removed, and users without the right are turned away
        ' without a message.
        If blnPosted = False Then Exit Sub
        If mSystemVariables.PL_oCurrentUser.APReceivingRemove = False Then Exit Sub
        If MessageBox.Show("Are you sure you wish to remove this document?" & vbCrLf & "Your user ID will be logged as part of this transaction." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay,
                           Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        ' Runs only after a Yes answer to the confirmation.
        RemoveDocument()
    End Sub

    ''' <summary>
    ''' Adjust (toolbar and Edit menu), which nothing started: a recorded receipt that is neither
    ''' removed nor converted to its supplier invoice opens for editing under its own number, its
    ''' lines' bins as recorded, as the delivery advice's Adjust opens a recorded advice; Record
    ''' then reverses its recorded version and records the new one (ProcessGRV, ReverseGRV).
    ''' </summary>
    Private Sub mnuEditAdjust_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click
        If blnPosted = False Then Exit Sub
        Try
            ' A receipt dated before dteEarliestAllowed belongs to a closed period and stays
            ' locked.
            If dtpDocDate.Value < dteEarliestAllowed Then Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Counts the receipt when it is cleared or when any line's GRV remaining differs from
            ' its quantity. For example, 10 received with 4 invoiced leaves 6 remaining, which
            ' differs from 10.
            Dim cmdCheck As New SqlCommand("SELECT COUNT(*) FROM tblOrderDocPG WHERE strOrdPGDocID = @SQDocID AND (ISNULL(bitCleared,0) = 1 OR EXISTS (SELECT 1 FROM tblOrderDocPGDT WHERE strOrdPGDocID = @SQDocID AND (decBuyQty <> decBuyGRVQtyRemain OR decStockQty <> decStockGRVQtyRemain)))", cn)
            cmdCheck.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            If CInt(cmdCheck.ExecuteScalar()) > 0 Then Throw New InvalidUserOperationException("The transaction you are trying to adjust has been partially or fully converted to an invoice document. No adjustments are allowed.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Leaving here keeps the receipt posted and locked.
            Exit Sub
        End Try
        For r As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Bins are reloaded under the receipt's own number for every non-journal row, keyed by
            ' the row's RowId.
            If CInt(flxPurchases(r, GRVGrid.ItemType)) <> mEnums.PL_InvItemType.Journal Then getAllBinItems(CStr(flxPurchases(r, GRVGrid.PartNumber)), CStr(flxPurchases(r, GRVGrid.Location)), CInt(flxPurchases(r, GRVGrid.RowId)), txtDocNumber.Text)
        Next
        PrepareBinForAdjust()
        ' The date is captured before editing, so ReverseGRV dates its reversal on the recorded
        ' date even if the user changes the document date.
        dteAdjJournalDate = dtpDocDate.Value
        blnPosted = False
        ' blnAdjusting is what makes ProcessGRV reverse the recorded version instead of taking a
        ' new number.
        blnAdjusting = True
        flxPurchases.AllowEditing = True
        btnRecord.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes the form through the File menu. This handler asks nothing itself, unlike New, Open
    ''' and Convert, which go through ClearForm(False).
    ''' </summary>
    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileClose.Click
        Close()
    End Sub

End Class
End Namespace
