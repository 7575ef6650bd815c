Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Mobile
Imports NorreLio.Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    'Common.Tax.clTaxCodes Object

    'to flag no calculation of totals
    'Check if the document is posted

    'Dates For DocPicker

    'to flag if there was a lot number so that we can remove the warnings in SD Lots

    'Flag for Copy Lost Sales from SO

    'Flag to determine if we need to launch the GRV Doc Picker On Form Open

    'Flag to know we're creating the doc picker for POPIs at once 

#Region "File menu"

#Region "Conversion"

    ''' <summary>
    ''' Requisitions cannot be converted from. The form must be cleared, with the user's
    ''' confirmation, before a picker opens, so a refused clear leaves the current document
    ''' untouched.
    ''' </summary>
    Private Sub mnuFileConvert_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileConvert.Click, btnConvert.Click
        'call to form to show pending PLs
        If TransactionType = PurchaseType.Requisition Then Exit Sub

        'Show confirm args
        If ClearForm(False, True) Then
            GetRevisionDetails()
        Else
            Exit Sub
        End If

        'now select the document to convert to PO from the ones displayed
        Dim mDocPicker As frmPurchasesDocPicker
        ' A purchase order is built only from requisitions. Invoices and returns can be built from
        ' orders or requisitions, and only their picker is opened with multi-select enabled.
        Select Case TransactionType
            Case PurchaseType.PurchaseOrder
                mDocPicker = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.Requisition, _
                                                       dtePickerStartDate, dtePickerEndDate, False, True, False, False, "")
            Case PurchaseType.PurchaseInvoice, PurchaseType.PurchaseReturns
                mDocPicker = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.POandRQ, _
                                                       dtePickerStartDate, dtePickerEndDate, True, True, False, False, "")
            Case Else
                'unknown
                Exit Sub
        End Select

        ' The picker's date range is kept even on cancel, so the next picker reopens on the same
        ' range.
        Try
        If mDocPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            'pass back the datetimepicker values,
            dtePickerStartDate = mDocPicker.dtpStart.Value
            dtePickerEndDate = mDocPicker.dtpEnd.Value
            'nothing was selected but saved any changed dates
            Exit Sub
        End If

        'pass back the datetimepicker values,
        dtePickerStartDate = mDocPicker.dtpStart.Value
        dtePickerEndDate = mDocPicker.dtpEnd.Value
        'If the user clicked convert from the opening screen we open a single PO doc picker
        If TransactionType = PurchaseType.PurchaseOrder Then
            ' A purchase order always loads the single picked document and never takes the
            ' multiple-document path.
            LoadDocumentForConversion(mDocPicker.strPickedDocNumber, False)
        Else
            ' An empty picked number means the user ticked several documents instead of picking
            ' one.
            If Len(mDocPicker.strPickedDocNumber) > 0 Then
                LoadDocumentForConversion(mDocPicker.strPickedDocNumber, False)
            Else
                'Multiple PO or RQ conversion
                Dim MultiSQDoc As String = ""
                For Each itm As ListViewItem In mDocPicker.lvwPurchDocs.CheckedItems
                    If MultiSQDoc.Length = 0 Then
                        ' Builds a quoted, comma-separated list from column 3. For example, ticked
                        ' documents A1 and B2 give 'A1','B2'.
                        MultiSQDoc = "'" & itm.SubItems(3).Text & "'"
                    Else
                        MultiSQDoc = MultiSQDoc & ",'" & itm.SubItems(3).Text & "'"
                    End If
                Next
                ' The flag is set before loading so the load can tell a multiple conversion from a
                ' single one.
                blnMultiplePORQ = True
                LoadMultiplePORQsForConversion(MultiSQDoc)
            End If
        End If
        Finally
            mDocPicker.Dispose()
        End Try
    End Sub

#End Region


    Private Sub mnuCopySO_Click(sender As System.Object, e As System.EventArgs) Handles mnuCopySO.Click, btnCopySO.Click
        Try
            ' Copying sales-order lines needs a vendor, because the copy picker is filtered by it.
            If Len(txtVendNumber.Text) = 0 Then Throw New InvalidUserOperationException("Please select a " & PL_NameVendors & " to continue.")
        Catch ex As Exception
            'invalid option
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        Dim frmPurchasesCopyOnServer As New frmPurchasesCopySO(frmPurchasesCopySO.TranType.CopySO, dtePickerStartDate, dtePickerEndDate, txtVendNumber.Text, False, False)

        If frmPurchasesCopyOnServer.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            'pass back the datetimepicker values,
            dtePickerStartDate = frmPurchasesCopyOnServer.dtpStart.Value
            dtePickerEndDate = frmPurchasesCopyOnServer.dtpEnd.Value
            'nothing was selected or cancelled but saved any changed dates
            Exit Sub
        End If

        'pass back the datetimepicker values,
        dtePickerStartDate = frmPurchasesCopyOnServer.dtpStart.Value
        dtePickerEndDate = frmPurchasesCopyOnServer.dtpEnd.Value

        Try
            'now the stuff to add on purch doc
            blnSalesOrderCopy = True
            blnSalesOrderCopyMulti = False

            blnDontCalcTotals = False

            Dim strSODoc As String = ""
            Dim blnDiffSODocsFound As Boolean = False

            ' For drop shipments, find out whether every ticked line (column 4) comes from the
            ' same sales order (column 0, compared case-insensitively). The loop stops at the
            ' first different order.
            If blnDropShipments Then ' check SO docs
                'check if there is more than one SO document selected
                For i As Integer = 1 To frmPurchasesCopyOnServer.flxCopySO.Rows.Count - 1
                    If CBool(frmPurchasesCopyOnServer.flxCopySO(i, 4)) Then
                        'first item selected
                        If strSODoc.Length = 0 Then
                            strSODoc = CStr(frmPurchasesCopyOnServer.flxCopySO(i, 0))
                        Else 'one more item selected
                            If StrComp(strSODoc, CStr(frmPurchasesCopyOnServer.flxCopySO(i, 0)), CompareMethod.Text) <> 0 Then
                                blnDiffSODocsFound = True
                                Exit For
                            End If
                        End If
                    End If
                Next

                ' The customer's delivery address can only be offered when the ticked lines share
                ' one sales order.
                If blnDiffSODocsFound = False Then ' one delivery address, ask the user if customer and supplier should have the same one
                    If MessageBox.Show("Make Supplier Delivery Address the same as the Customer Address?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then ' set delivery addreses to the same
                        Try
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            Dim DeliveryAddressCmd As New SqlCommand("SELECT strShipTo FROM tblOrderDoc WHERE strOrdDocID = @SQDocID", cn)
                            DeliveryAddressCmd.Parameters.AddWithValue("@SQDocID", strSODoc)
                            txtShipTo.Text = CStr(DeliveryAddressCmd.ExecuteScalar()) ' copy delivery address
                            If blnDropShipments Then
                                ' Lot numbers are locked only when the customer address was
                                ' copied.
                                flxPurchases.Cols(4).AllowEditing = False ' do not allow lot numbers for drop shipments from sales order
                            End If
                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                        Finally
                            ' Errors while closing are swallowed so they cannot hide the error
                            ' already shown.
                            Try
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch
                            End Try
                        End Try
                    End If
                End If
            End If

            ' Redraw is off while rows are added in bulk and is turned back on once all lines are
            ' copied.
            flxPurchases.Redraw = False
            'clean the grid if required (must have if not, selection will lodge on one of the new rows added)
            ValidateGridAddNewIfNeeded(False)

            'first calculate what the new row will be
            Dim intnewrow As Integer = flxPurchases.Rows.Count - 1
            'now loop through the copied SO's lines
            For i As Integer = 1 To frmPurchasesCopyOnServer.flxCopySO.Rows.Count - 1
                If CBool(frmPurchasesCopyOnServer.flxCopySO(i, 4)) = True Then

                    flxPurchases.RowSel = intnewrow

                    flxPurchases.Item(intnewrow, 1) = CStr(frmPurchasesCopyOnServer.flxCopySO(i, 5)) '"Item #,
                    'location
                    flxPurchases.Item(intnewrow, 3) = FetchInvLocation(CStr(frmPurchasesCopyOnServer.flxCopySO(i, 5)))

                    ' Quantity 1 is a placeholder so the item lookup below can run. It is replaced
                    ' by the sales-order quantity further down.
                    flxPurchases.Item(intnewrow, 4) = 1D

                    'total Qty to 1
                    flxPurchases.Item(intnewrow, 8) = 1D

                    flxPurchases.Item(intnewrow, 12) = strTaxCode

                    ' Adds a fresh blank row below, so intnewrow + 1 exists for the next copied
                    ' line.
                    ValidateGridAddNewIfNeeded(False)
                    ' The item lookup fills in item defaults. The sales-order location (column 21)
                    ' and description (column 6) are written after it so they are not overwritten.
                    FlxAfterEdit(1, intnewrow, False, False, False, False, False)

                    flxPurchases.Item(intnewrow, 3) = CStr(frmPurchasesCopyOnServer.flxCopySO(i, 21))
                    flxPurchases.Item(intnewrow, 2) = CStr(frmPurchasesCopyOnServer.flxCopySO(i, 6))

                    flxPurchases.Item(intnewrow, 4) = CDec(frmPurchasesCopyOnServer.flxCopySO(i, 9))
                    ' Runs the quantity handler after the real quantity is set, so line totals
                    ' follow the sales-order quantity.
                    FlxAfterEdit(4, intnewrow, blnSNLotCancelled, False, False, False, False)

                    'Store references to the ORDERLINE ID and the ORDER Doc Number
                    flxPurchases.Item(intnewrow, 44) = frmPurchasesCopyOnServer.flxCopySO(i, 0)
                    flxPurchases.Item(intnewrow, 45) = frmPurchasesCopyOnServer.flxCopySO(i, 2)

                    flxPurchases.Item(intnewrow, 66) = frmPurchasesCopyOnServer.flxCopySO(i, 15)

                    ' Only ticked lines take up a grid row, so the target row moves on only when a
                    ' line is copied.
                    intnewrow += 1 ' go to the next line
                End If
            Next
            flxPurchases.Redraw = True
            flxPurchases.AllowEditing = True
            flxPurchases.AllowDelete = True

            CheckReferenceCopied()

            ' When lot editing is off, the trailing blank row is locked as well.
            If Not flxPurchases.Cols(4).AllowEditing Then
                flxPurchases.Rows(flxPurchases.Rows.Count - 1).AllowEditing = False
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The lot-cancel flag is reset whether or not the copy succeeds, so it never carries
            ' into the next edit.
            blnSNLotCancelled = False
        End Try
    End Sub

#End Region

#Region "Purchases menu"

    ' GRV Conversion
    Private Sub mnuFileConvertGRV_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileConvertGRV.Click, btnConvertGRV.Click
        'call to form to show pending GRVs
        If TransactionType <> PurchaseType.PurchaseInvoice And TransactionType <> PurchaseType.PurchaseReturns Then
            Exit Sub
        End If

        'Show confirm args
        If blnLaunchConvertGRV OrElse ClearForm(False, True) Then
            Dim frmGRVDocPicker As New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.GRV, dtePickerStartDate, dtePickerEndDate, True, False, False, False, "")

            If blnLaunchConvertGRV Then
                ' On launch, the picker is pre-filtered to the current vendor.
                frmGRVDocPicker.txtVendName.Text = txtVendNumber.Text
            End If

            'now select the document to convert to Credit Note from the ones displayed
            If frmGRVDocPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                'pass back the datetimepicker values,
                dtePickerStartDate = frmGRVDocPicker.dtpStart.Value
                dtePickerEndDate = frmGRVDocPicker.dtpEnd.Value
                ' The launch flag is cleared on cancel so later clicks behave as normal menu use.
                blnLaunchConvertGRV = False
                'nothing was selected but saved any changed dates
                Exit Sub
            Else

                ' On the launch path this is the first clear. If the user refuses it, nothing is
                ' loaded.
                If blnLaunchConvertGRV AndAlso Not ClearForm(False, True) Then
                    Exit Sub
                End If

                'pass back the datetimepicker values,
                dtePickerStartDate = frmGRVDocPicker.dtpStart.Value
                dtePickerEndDate = frmGRVDocPicker.dtpEnd.Value

                'Load the GRV
                If Len(frmGRVDocPicker.strPickedDocNumber) > 0 Then
                    LoadGRVForConversion(frmGRVDocPicker.strPickedDocNumber)
                Else
                    'Multiple GRV conversion
                    Dim MultiSQDoc As String = ""
                    ' The same quoted list as document conversion, built from the ticked GRVs in
                    ' column 3.
                    For Each itm As ListViewItem In frmGRVDocPicker.lvwPurchDocs.CheckedItems
                        If MultiSQDoc.Length = 0 Then
                            MultiSQDoc = "'" & itm.SubItems(3).Text & "'"
                        Else
                            MultiSQDoc = MultiSQDoc & ",'" & itm.SubItems(3).Text & "'"
                        End If
                    Next
                    blnMultipleGRV = True
                    LoadMultipleGRVsForConversion(MultiSQDoc)
                End If
            End If
        End If
    End Sub

    Private Sub mnuPurchasesCenters_EnabledChanged(sender As Object, e As System.EventArgs) Handles mnuPurchasesCenters.EnabledChanged
        ' Keeps the toolbar button in step with the menu item.
        btnCenters.Enabled = mnuPurchasesCenters.Enabled
    End Sub

    Private Sub mnuPurchasesCenters_Click(sender As System.Object, e As System.EventArgs) Handles mnuPurchasesCenters.Click, btnCenters.Click
        ' Profit-centre allocation is offered only for posted invoices and returns.
        If blnPosted = True AndAlso (TransactionType = PurchaseType.PurchaseInvoice OrElse TransactionType = PurchaseType.PurchaseReturns) Then
            'First check if the transaction allows profit centers?
            If AllowProfitCenterAlloc(txtDocNumber.Text) = True Then
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' A null journal number is read as 0.
                    Dim PurchJournalCmd As New SqlCommand("SELECT ISNULL(lngJourID,0) FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocID", cn)
                    PurchJournalCmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    Dim lngJournalNumber As Long = CLng(PurchJournalCmd.ExecuteScalar)
                    Dim CallCenters As New clCentersAlloc(lngJournalNumber, dtpDocDate.Value, Me, blnCenterCalledByAuto, blnCenterAllocPerc)

                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    ' The auto-call flag is reset after every attempt, so it applies to one call
                    ' only.
                    blnCenterCalledByAuto = False
                    'clean up
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes asset repair lines on for reallocation. Only lines with inventory type 5 whose
    ''' expense account matches an asset type's repair account are listed.
    ''' </summary>
    Private Sub mnuAssetsReallocate_Click(sender As System.Object, e As System.EventArgs) Handles mnuAssetsReallocate.Click
    
        Dim oDAL As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        Dim frmAssetRepairToTrade As New frmAssetRepair()
        frmAssetRepairToTrade.ucAssetRepairs.strDocID = txtDocNumber.Text
        frmAssetRepairToTrade.ucAssetRepairs.strVendorID = txtVendNumber.Text

        Try
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim VendDescCom As New SqlCommand("SELECT strVendDesc FROM tblVendors WHERE strVendName = @SQVendorName", cn)
        VendDescCom.Parameters.AddWithValue("@SQVendorName", txtVendNumber.Text)
        ' The vendor description is looked up so the repair form shows it with the vendor number.
        Dim strVendDesc As String = CStr(VendDescCom.ExecuteScalar)
        frmAssetRepairToTrade.ucAssetRepairs.txtVendDesc.Text = strVendDesc

        ' Column layout expected by the asset repair control for document lines.
        Dim dtDocumentLines As New DataTable
        dtDocumentLines.Columns.Add("DocId", GetType(String))
        dtDocumentLines.Columns.Add("LineNo", GetType(Integer))
        dtDocumentLines.Columns.Add("PartNumber", GetType(String))
        dtDocumentLines.Columns.Add("PartDesc", GetType(String))
        dtDocumentLines.Columns.Add("Qty", GetType(Decimal))
        dtDocumentLines.Columns.Add("Price", GetType(Decimal))
        dtDocumentLines.Columns.Add("Discount", GetType(Decimal))
        dtDocumentLines.Columns.Add("Amount", GetType(Decimal))

        For i As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Column 22 holds the inventory type, and 5 is the only type checked here.
            If CInt(flxPurchases(i, 22)) = 5 Then
                'need to look if the inventory part is an asset type!
                'In this case, the protype has an expense account for repair
                'So do the show of this prototype
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim ExpAcctCmd As New SqlCommand("SELECT intExpAcct FROM tblInv WHERE intType = 5 AND strPartNumber = @SQPartNumber", cn)
                ExpAcctCmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxPurchases.Item(i, 1)))
                Dim lngExpAcct As String = CStr(ExpAcctCmd.ExecuteScalar)
                Dim oRepairNo As New AssetType
                oRepairNo.intRepairAccNo = lngExpAcct
                ' A line qualifies only if some asset type uses this part's expense account as its
                ' repair account.
                Dim arAssetRepairType As List(Of AssetType) = oDAL.AssetTypes_Search(oRepairNo)

                If arAssetRepairType.Count > 0 Then
                    Dim drDocumentLine As DataRow
                    drDocumentLine = dtDocumentLines.NewRow
                    drDocumentLine.Item("DocId") = txtDocNumber.Text
                    ' LineNo is the grid row index, starting at 1 because row 0 is the header.
                    drDocumentLine.Item("LineNo") = i
                    drDocumentLine.Item("PartNumber") = CStr(flxPurchases(i, 1))
                    drDocumentLine.Item("PartDesc") = CStr(flxPurchases(i, 2))
                    ' Text values are assigned to Decimal columns and converted by the DataTable
                    ' on assignment.
                    drDocumentLine.Item("Qty") = CStr(flxPurchases(i, 4))
                    drDocumentLine.Item("Price") = CStr(flxPurchases(i, 10))
                    drDocumentLine.Item("Discount") = CStr(flxPurchases(i, 11))
                    ' With tax set up, the amount is the tax line's subtotal. Otherwise it is
                    ' taken from the amount column (14).
                    If Not oTaxCodes.TaxNotSetup And flxPurchases(i, 15) IsNot Nothing Then
                        Dim oTaxLine As Tax.clTaxLine = CType(flxPurchases(i, 15), Tax.clTaxLine)
                        drDocumentLine.Item("Amount") = oTaxLine.ReturnSubTotal
                    Else
                        drDocumentLine.Item("Amount") = CDec(flxPurchases(i, 14))
                    End If
                    dtDocumentLines.Rows.Add(drDocumentLine)
                End If

            End If
        Next
        frmAssetRepairToTrade.ucAssetRepairs.documentLinesDataTable = dtDocumentLines
        frmAssetRepairToTrade.ucAssetRepairs.IsPurchaseInvoiceAdjust = True
        ' Repairs are saved only when the user confirms the reallocation form.
        If frmAssetRepairToTrade.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            SaveAssetRepairs(frmAssetRepairToTrade, String.Empty, False, 0)
        End If
        Finally
            'clean up
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

End Class
End Namespace
