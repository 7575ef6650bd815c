Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases

    ''' <summary>
    ''' The number the form's document takes: its type's prefix (PI-, PO-, RQ-, DN- for a return),
    ''' the user's own prefix for that type with a dash when set, and the next counter read from
    ''' tblLastIDs (lngNext… + AddIncrement) padded to nine digits, as the bulk RFQ numbers its
    ''' requests. For example, counter 42 gives "PO-000000042". AddIncrement changes the counter
    ''' permanently.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        Dim strType As String
        Dim strUserPrefix As String
        Dim lngNumber As Long
        Select Case TransactionType
            Case PurchaseType.PurchaseOrder
                lngNextPONumber += AddIncrement
                lngNumber = lngNextPONumber
                strType = "PO-"
                strUserPrefix = mSystemVariables.PL_oCurrentUser.PONumber
            Case PurchaseType.Requisition
                lngNextRQNumber += AddIncrement
                lngNumber = lngNextRQNumber
                strType = "RQ-"
                strUserPrefix = mSystemVariables.PL_oCurrentUser.RQNumber
            Case PurchaseType.PurchaseReturns
                lngNextDNNumber += AddIncrement
                lngNumber = lngNextDNNumber
                strType = "DN-"
                strUserPrefix = mSystemVariables.PL_oCurrentUser.DNNumber
            Case Else
                lngNextPINumber += AddIncrement
                lngNumber = lngNextPINumber
                strType = "PI-"
                strUserPrefix = mSystemVariables.PL_oCurrentUser.PINumber
        End Select

        Dim strNextDoc As String = ""
        For intCount As Integer = 1 To 9 - Len(CStr(lngNumber))
            strNextDoc = strNextDoc & "0"
        Next intCount
        If Len(strUserPrefix) > 0 Then
            strNextDoc = strUserPrefix & "-" & strNextDoc
        End If
        Return strType & strNextDoc & lngNumber
    End Function

    ''' <summary>
    ''' Takes a freehand quote's lines for this form's vendor (frmSalesQuote's Convert AP through
    ''' clWPFOptions.OpenConvertAPFromFreehandQuotes: tblOrderDocQDT's lines whose strVendName is
    ''' strFQVendNumber) onto a new document of the form's type, as LoadDocumentReOrder takes a
    ''' reorder's: the vendor's settings and tax code, each line at the quote's cost (the vendor's
    ''' own price when its currency differs from the customer's), the item's buy and stock units,
    ''' then opened for editing through Adjust (its freehand branches) under the next number; an
    ''' invoice's lines get their bins.
    ''' </summary>
    Private Sub LoadFreehandQuoteForConversion(ByVal DocNumber As String)
        Const Price As String = "CASE WHEN @SQFX = 1 AND V.decPrice IS NOT NULL THEN V.decPrice ELSE Q.decCost END"
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            RetrieveVendorSettings(False)
            GetVendorDescription()
            blnDontCalcTotals = True
            flxPurchases.Rows.Count = 1
            txtDocNumber.Text = GetNextDocNumber(0)
            txtARRef.Text = strSalesFQDocNumber
            txtARCustNumber.Text = strSalesFQCustName
            LoadDocumentLines("SELECT Q.intLineNo, Q.strPartNumber, Q.strPartDesc, Q.strLocation, Q.decQty AS decBuyQty, Q.decQty * I.decBuyToStock AS decStockQty, " &
                "Q.decQty * I.decBuyToStock AS decStockQtyRemain, " & Price & " AS decEaIncTax, 0 AS decLineTaxAmt, Q.decQty * " & Price & " AS decLineTotExc, I.intType, " &
                "I.strBuyUnit, I.strStockUnit, I.decBuyToStock, @SQTaxCode AS strTaxCode FROM tblOrderDocQDT Q INNER JOIN tblInv I ON Q.strPartNumber = I.strPartNumber " &
                "LEFT JOIN tblInvVend V ON Q.strPartNumber = V.strPartNumber AND Q.strVendName = V.strVendName WHERE Q.strOrdDocID = @SQDocNumber AND Q.strVendName = @SQVend ORDER BY Q.intLineNo",
                DocNumber, New SqlClient.SqlParameter("@SQVend", strFQVendNumber), New SqlClient.SqlParameter("@SQFX", blnSalesFQCurrencyDiffers), New SqlClient.SqlParameter("@SQTaxCode", strTaxCode))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            blnDontCalcTotals = False
        End Try
        blnPosted = True
        mnuEditAdjust_Click(Nothing, EventArgs.Empty)
        blnAdjustingPO = False : blnAdjustingRQ = False : blnAdjustingInv = False
        ' An invoice's stock lines get their bins as LoadDocumentForConversion gives an order's lines
        ' (Adjust skips them for freehand quotes), the quote standing as the lines' source document
        ' (column 54): each line takes its receiving bin when its quantity is confirmed.
        For intLine As Integer = 1 To flxPurchases.Rows.Count - 1
            If TransactionType <> PurchaseType.PurchaseInvoice OrElse CInt(flxPurchases(intLine, 22)) = 5 Then Continue For
            flxPurchases(intLine, 54) = DocNumber
            getAllBinItems(CStr(flxPurchases(intLine, 1)), CStr(flxPurchases(intLine, 3)), CInt(flxPurchases(intLine, 60)), DocNumber)
        Next
    End Sub
End Class
End Namespace
