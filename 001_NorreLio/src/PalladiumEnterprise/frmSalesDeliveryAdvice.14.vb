' Builds a new delivery advice on this form from a sales order and one of its GRV documents, all
' through LoadDocumentForConversionGRV. The method reads the order header into the form controls
' and loads into flxSales the order lines that still have quantity outstanding on both the order
' and the GRV line; delivery-cost lines go to dtDeliveryCosts instead. Further passes over the
' grid rows add dimensions, GRV serial numbers, bin quantities, the sell-from-stock factor and a
' fresh tax object, and then a new document number is assigned. Picked pick tickets for the order
' then adjust line quantities, serial lists and BOM data, and totals, tax and grid focus are
' recalculated. The shared connection cn is opened and closed around each stage, and form-level
' flags such as blnDontCalcTotals, blnPosted and blnIsSOGRVtoDAConv are set here.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.DevExpressControl.EmailControl
Imports System.Runtime.Serialization

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    ' Conversion Methods
    Public Sub LoadDocumentForConversionGRV(ByVal DocNumber As String, ByVal GRVDocNumber As String)
        ' Create a local variable for data adding
        Dim blnIsForeign As Boolean
        ' blnDelMethodCodeError latches once a stored tax object fails with the specific
        ' Int32-to-String conversion message. After that, no later line's tax object is
        ' deserialized, and at the end every line's tax object is rebuilt through
        ' ReCalcuateTaxObject.
        Dim blnDelMethodCodeError As Boolean = False
        Dim intErrorHandling As Integer = 500

        ' Set when any loaded line has a zero unit price in the document's currency. The warning
        ' is shown once, near the end, after all loading and pick-ticket adjustment has finished.
        Dim blnAnyZeroPrice As Boolean = False
        ' ReadTaxCode receives the header's strDelMethodCode. It stays an empty string when that
        ' column is NULL, and after the main Try it is used to select the matching delivery method
        ' in cboDelMethods.
        Dim ReadTaxCode As Object = ""

        ' The order number goes into txtSONumber first because the header, line, dimension and
        ' pick-ticket queries below take their order parameter from this text box rather than from
        ' DocNumber.
        txtSONumber.Text = DocNumber

        ' Any exception in the loading stages lands in the Catch, which shows the error, clears
        ' the form and leaves. That includes the credit-hold and missing-item exceptions thrown on
        ' purpose below. The Finally still closes the connection and restores grid redraw.
        Try
            ' (tblOrderDocDT.decStockQty - (tblOrderDocDT.decStockQty * (ISNULL(tblOrderDocPGDT.decStockQtyRemain,0)/100))
            ' result would be the required qty

            ' Open connection to the database
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Set the variable to dot calculate totals so the form dosn't run the calcualte totals all the time
            blnDontCalcTotals = True
            ' blnPosted stays True while the document loads and is set back to False only after a
            ' new document number has been generated. The error path exits without resetting it
            ' here.
            blnPosted = True
            ' blnIsSOGRVtoDAConv and the two document numbers stored next describe the conversion
            ' source at form level. They are not reset anywhere in this method, including on
            ' error.
            blnIsSOGRVtoDAConv = True
            strSODocNumberGRV = DocNumber
            strGRVDocNumber = GRVDocNumber

            ' Clear the grid
            flxSales.Rows.Count = 1

            ' Header query: the LEFT JOINs through the quote table only supply strCustName. It
            ' falls back to an empty string when the order has no linked quote or customer, so
            ' CStr below never meets NULL for that column.
            Dim EditDocCmd As New SqlCommand("SELECT tblOrderDoc.*, ISNULL(tblCustomers.strCustName,'') AS strCustName FROM tblOrderDoc LEFT JOIN tblOrderDocQ ON tblOrderDoc.strOrdFQDocID = tblOrderDocQ.strOrdDocID LEFT JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName WHERE tblOrderDoc.strOrdDocID = @SQDocNumber", cn)

            'Sales Line Item Table
            Dim EditDocDTCmd As New SqlCommand("SELECT tblOrderDocDT.*, ISNULL(tblOrderDocDTPrj.strProjNumber,'') AS strProjNumber, tblInv.bitInvSerialType, tblInv.strUnitOfMeasure, tblInv.strDimProCode, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist" & _
                ", tblOrderDocPGDT.strLocation AS strLocationGRV, tblOrderDocPGDT.intLineNo as intLineNoGRV, tblOrderDocPGDT.decStockQty AS decStockQtyGRV, tblOrderDocPGDT.decStockQtyRemain AS decStockQtyRemainGRV" & _
                ",  tblOrderDocPGDT.intType AS intTypeGRV, tblOrderDocPGDT.strTaxCode AS strTaxCodeGRV, tblOrderDocPGDT.decEaIncTax AS decEaIncTaxGRV, tblOrderDocPGDT.decEaIncTaxF AS decEaIncTaxFGRV " & _
                ", tblOrderDocPGDT.decLineTaxAmt AS decLineTaxAmtGRV , tblOrderDocPGDT.decLineTaxAmtF AS  decLineTaxAmtFGRV, tblOrderDocPGDT.decTotIncTaxF AS  decTotIncTaxFGRV, tblOrderDocPGDT.imgTaxObj AS imgTaxObjGRV" & _
                ", ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocPGDTBin WHERE tblOrderDocPGDTBin.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID AND tblOrderDocPGDTBin.intLineNo = tblOrderDocPGDT.intLineNo) FOR XML PATH('') ), 1, 1, ''), '') AS strBinCodeGRV" &
                ", ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocPGDTBin WHERE tblOrderDocPGDTBin.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID AND tblOrderDocPGDTBin.intLineNo = tblOrderDocPGDT.intLineNo) FOR XML PATH('') ), 1, 1, ''), '') AS lngBinIdGRV" &
                ",tblOrderDocPGDT.decBuyGRVQtyRemain,tblOrderDocPGDT.decStockGRVQtyRemain,tblOrderDocPGDT.decBuyQtyRemain,tblOrderDocPGDT.decStockQtyRemain" &
                ",tblOrderDocPGDT.decBuyQty,tblOrderDocPGDT.decStockQty " &
                " FROM tblOrderDoc " & _
                "INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                "INNER JOIN tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber " & _
                "LEFT JOIN tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo " & _
                "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                "INNER JOIN tblOrderDocPGDT ON tblOrderDocPGDT.strOrdSODocID=tblOrderDoc.strOrdDocID And tblOrderDocPGDT.strPartNumber=tblOrderDocDT.strPartNumber AND tblOrderDocDT.intLineNo = tblOrderDocPGDT.intSODocItemLineNo " & _
                "WHERE tblOrderDoc.strOrdDocID = @SQDocNumber AND tblOrderDocDT.decStockQtyRemain <> 0 AND tblOrderDocPGDT.decBuyGRVQtyRemain <> 0 AND tblOrderDocDT.bitDiscountTax = 0  " &
                " AND tblOrderDocPGDT.strOrdPGDocID=@SQGLDocNumber ORDER BY tblOrderDocDT.intLineNo", cn)

            EditDocCmd.Parameters.AddWithValue("@SQDocNumber", txtSONumber.Text)
            EditDocCmd.Parameters.AddWithValue("@SQGLDocNumber", GRVDocNumber)
            ' The line query is limited to the given GRV document and to rows where the order line
            ' still has stock quantity remaining, the GRV line still has GRV buy quantity
            ' remaining, and the order line is not a discount-tax line. Rows come back in order
            ' line sequence.
            EditDocDTCmd.Parameters.AddWithValue("@SQDocNumber", txtSONumber.Text)
            EditDocDTCmd.Parameters.AddWithValue("@SQGLDocNumber", GRVDocNumber)
            ' The header reader is read once without checking the result, so the order number must
            ' exist. Otherwise the first field access throws and the outer Catch clears the form.
            Using EditDocReader As SqlDataReader = EditDocCmd.ExecuteReader
                ' Load Sales Form
                With EditDocReader
                    ' Read the data
                    .Read()
                    ' Check if Sales document is a foreign currency doc
                    blnIsForeign = CBool(!bitIsForeign)

                    ' Most header columns are converted with CStr, CDate or CDec directly, so they
                    ' must be non-NULL. Only strSalesName, intDept, strOrdFQDocID,
                    ' strStatusTypeCode, strDelMethodCode, strStoreNumber and strEDI are checked
                    ' for NULL.
                    dtpRequested.Value = CDate(!dteRequired)
                    txtCustNumber.Text = CStr(!strCustName)
                    txtCustomerInfo.Text = CStr(!strSoldTo)
                    txtShipTo.Text = CStr(!strShipTo)
                    txtReference.Text = CStr(!strReference)

                    ' For a foreign-currency order the F-suffixed foreign totals fill the same
                    ' controls, so from here on the form's amounts are in the document currency.
                    If blnIsForeign = False Then
                        nudSubTotal.Value = CDec(!decSubTotal)
                        nudVAT.Value = CDec(!decVAT)
                        nudTotal.Value = CDec(!decTotal)
                    Else
                        ' Cost is foreign only so Dollars = Foreign Dollars
                        nudSubTotal.Value = CDec(!decSubTotalF)
                        nudVAT.Value = CDec(!decVATF)
                        nudTotal.Value = CDec(!decTotalF)
                    End If

                    txtNotes.Text = CStr(!strNotes)
                    If Not IsDBNull(!strSalesName) Then
                        strSalesName = CStr(!strSalesName)
                    End If
                    txtAddInfo.Text = CStr(!strAddInfo)

                    ' Load Foreign Currency Details
                    decExchangeRate = CDec(!decExchange)
                    ' The exchange rate and terms are copied straight from the source order into
                    ' form fields, not controls.
                    strDocumentTerms = CStr(!strTerm)

                    ' Update the document ID number
                    Dim DAL = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                    ' A new Document with only the order number set is passed to Documents_Search
                    ' as the search criteria.
                    Dim doc = New Global.Palladium.DAL.Document
                    With doc
                        .strDocumentNumber = CStr(EditDocReader!strOrdDocID)
                    End With

                    Dim DocList As List(Of Global.Palladium.DAL.Document) = DAL.Documents_Search(doc)

                    ' Each document record returned for the order is saved again with
                    ' strDocumentNumber replaced by the form's temporary key strTempGuid and
                    ' lngDocumentID cleared.
                    For Each docs As Global.Palladium.DAL.Document In DocList
                        docs.strDocumentNumber = strTempGuid
                        docs.lngDocumentID = Nothing
                        DAL.Documents_Save(docs)
                    Next

                    ' intDept is optional on the header; 0 stands for no department.
                    If Not IsDBNull(!intDept) Then
                        intDocumentDepartment = CInt(!intDept)
                    Else
                        intDocumentDepartment = 0
                    End If
                    ' Each custom field is matched by exact text. When no item matches,
                    ' FindStringExact returns -1, and setting SelectedIndex to -1 leaves the combo
                    ' with no selection.
                    cboField1.SelectedIndex = (cboField1.FindStringExact(CStr(!strField1)))
                    cboField2.SelectedIndex = (cboField2.FindStringExact(CStr(!strField2)))
                    cboField3.SelectedIndex = (cboField3.FindStringExact(CStr(!strField3)))
                    cboField4.SelectedIndex = (cboField4.FindStringExact(CStr(!strField4)))
                    cboField5.SelectedIndex = (cboField5.FindStringExact(CStr(!strField5)))
                    cboField6.SelectedIndex = (cboField6.FindStringExact(CStr(!strField6)))
                    cboField7.SelectedIndex = (cboField7.FindStringExact(CStr(!strField7)))
                    cboField8.SelectedIndex = (cboField8.FindStringExact(CStr(!strField8)))
                    cboField9.SelectedIndex = (cboField9.FindStringExact(CStr(!strField9)))
                    cboField10.SelectedIndex = (cboField10.FindStringExact(CStr(!strField10)))
                    cboField11.SelectedIndex = (cboField11.FindStringExact(CStr(!strField11)))
                    cboField12.SelectedIndex = (cboField12.FindStringExact(CStr(!strField12)))
                    dtpField13.Value = CDate(!dteField13)
                    dtpField14.Value = CDate(!dteField14)
                    nudDiscountPerc.Value = CDec(!decDiscPerc)

                    ' The header discount percentage serves both currencies. The discount amount,
                    ' like the totals, comes from the foreign column for foreign orders.
                    If blnIsForeign = False Then
                        nudDiscount.Value = CDec(!decDiscAmt)
                    Else
                        nudDiscount.Value = CDec(!decDiscAmtF)
                    End If

                    ' NULL values become empty strings so that a previously loaded document's
                    ' values do not remain in these form fields.
                    If Not IsDBNull(!strOrdFQDocID) Then strOrdFQDocID = CStr(!strOrdFQDocID) Else strOrdFQDocID = ""
                    If Not IsDBNull(!strStatusTypeCode) Then strStatusTypeCode = CStr(!strStatusTypeCode) Else strStatusTypeCode = ""
                    blnBookmark = CBool(!bitBookmark)
                    If Not IsDBNull(!strDelMethodCode) Then ReadTaxCode = CStr(!strDelMethodCode)

                    ' Weight and volumetric totals are loaded only when blnActivateProcessingDoc
                    ' is on. Otherwise nudWeightCL and nudVolumetricCL keep whatever they held.
                    If blnActivateProcessingDoc Then
                        ' Weights
                        nudWeightCL.Value = CDec(!decTotalWeight)
                        nudVolumetricCL.Value = CDec(!decTotalVolWeight)
                    End If

                    If blnIsForeign = False Then
                        nudDeliveryCost.Value = CDec(!decDeliveryCost)
                    Else
                        nudDeliveryCost.Value = CDec(!decDeliveryCostF)
                    End If

                    ' strStoreNumber is reset on NULL for the same reason, so a previous
                    ' document's store number cannot carry over.
                    If Not IsDBNull(!strStoreNumber) Then
                        strStoreNumber = CStr(!strStoreNumber)
                    Else
                        strStoreNumber = ""
                    End If

                    ' Check for EDI Value
                    If Not IsDBNull(!strEDI) Then strEDI = CStr(!strEDI) Else strEDI = ""
                    ' Close the reader
                    .Close()
                End With
            End Using

            ' Redraw is switched off before the bulk row adds and switched back on only in the
            ' outer Finally, so it is restored on both success and error.
            flxSales.Redraw = False
            ' Create new reader for displaying transactions
            Using EditDocDTReader As SqlDataReader = EditDocDTCmd.ExecuteReader

                ' Loop records and add
                With EditDocDTReader
                    ' Each reader row adds a grid row first, and delivery-cost rows are then taken
                    ' out again. Only item rows remain, and their indexes run contiguously from 1.
                    While .Read
                        ' Add line and populate
                        Dim NewRow As Row
                        NewRow = flxSales.Rows.Add

                        ' Delivery-cost lines go to dtDeliveryCosts with the price in the document
                        ' currency: decPriceEaInc locally, decEaIncTaxF when foreign. The grid row
                        ' removed is the last one, which is the row added in this iteration.
                        If CBool(.Item("bitDelCost")) = True Then
                            If blnIsForeign = False Then
                                dtDeliveryCosts.Rows.Add(CStr(!strPartNumber), CStr(!strLocation), CStr(!strPartDesc), CStr(!strUnit), CStr(!strStockUnit), CDec(!decPriceEaInc), CStr(!strTaxCode), CInt(!intType), CInt(!intBillingMethod))
                            Else
                                dtDeliveryCosts.Rows.Add(CStr(!strPartNumber), CStr(!strLocation), CStr(!strPartDesc), CStr(!strUnit), CStr(!strStockUnit), CDec(!decEaIncTaxF), CStr(!strTaxCode), CInt(!intType), CInt(!intBillingMethod))
                            End If
                            flxSales.Rows.Remove(flxSales.Rows.Count - 1) ' remove last row from grid...
                        Else

                            ' Add Details

                            NewRow.Item(0) = CInt(!intLineNoGRV)
                            ' Column 0 holds the GRV line number, 1 the part and 3 the GRV
                            ' location. Column 4 holds the quantity, taken from the GRV line's
                            ' remaining GRV buy quantity rather than the order line's quantity,
                            ' and 44 keeps a copy of that starting quantity.
                            NewRow.Item(1) = CStr(!strPartNumber)
                            NewRow.Item(3) = CStr(!strLocationGRV)
                            NewRow.Item(2) = CStr(!strPartDesc)
                            NewRow.Item(4) = CDec(!decBuyGRVQtyRemain)
                            NewRow.Item(44) = CDec(!decBuyGRVQtyRemain)
                            NewRow.Item(7) = CStr(!strUnit)
                            ' Columns 17 and 18 hold the order line's stock quantity and remaining
                            ' stock quantity. The GRV serial pass below runs only for rows where
                            ' these two are equal.
                            NewRow.Item(8) = CDec(!decStockQtyRemain)
                            NewRow.Item(17) = CDec(!decStockQty)
                            NewRow.Item(18) = CDec(!decStockQtyRemain)
                            NewRow.Item(9) = CStr(!strStockUnit)
                            NewRow.Item(19) = CInt(!intType)

                            ' The unit price and the zero-price flag follow the currency:
                            ' decPriceEaInc for local orders, decEaIncTaxF for foreign ones.
                            If blnIsForeign = False Then
                                NewRow.Item(10) = CDec(!decPriceEaInc)
                                If CDec(.Item("decPriceEaInc")) = Decimal.Zero Then
                                    blnAnyZeroPrice = True
                                End If
                            Else
                                NewRow.Item(10) = CDec(!decEaIncTaxF)
                                If CDec(!decEaIncTaxF) = Decimal.Zero Then
                                    blnAnyZeroPrice = True
                                End If
                            End If

                            ' A NULL tax code becomes an empty string because column 12 is later
                            ' read with CStr and fed into the tax line as InputTaxCode.
                            If Not IsDBNull(!strTaxCode) Then
                                NewRow.Item(12) = CStr(!strTaxCode)
                            Else
                                NewRow.Item(12) = ""
                            End If

                            If blnIsForeign = False Then
                                NewRow.Item(13) = CDec(!decLineTaxAmt)
                                NewRow.Item(14) = CDec(!decLineTotInc)
                            Else
                                NewRow.Item(13) = CDec(!decLineTaxAmtF)
                                NewRow.Item(14) = CDec(!decTotIncTaxF)
                            End If

                            ' The deserialized tax object in column 15 is only a first value. When
                            ' tax codes are set up, a later pass replaces it with a freshly built
                            ' clTaxLine.
                            If blnDelMethodCodeError = False AndAlso Not IsDBNull(!imgTaxObj) Then
                                Try
                                    NewRow.Item(15) = NorreLio.Palladium.Common.Tax.modTxFunctions.TaxObjectDeserialize(CType(!imgTaxObj, Byte()))
                                Catch ex As SerializationException

                                Catch ex As Exception
                                    ' A SerializationException is ignored and the column stays
                                    ' empty. Any other exception is also swallowed, but if its
                                    ' message is exactly this Int32-to-String text,
                                    ' blnDelMethodCodeError is set. That skips deserialization for
                                    ' every later line and forces the tax recalculation at the
                                    ' end.
                                    Dim msg As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                    If ex.Message.Equals(msg) Then
                                        blnDelMethodCodeError = True
                                    End If
                                End Try

                            End If

                            NewRow.Item(20) = CStr(!strInvField1)
                            NewRow.Item(21) = CStr(!strInvField2)
                            NewRow.Item(22) = CStr(!strInvField3)
                            NewRow.Item(23) = CStr(!strInvField4)
                            NewRow.Item(24) = CStr(!strInvField5)
                            NewRow.Item(25) = CStr(!strInvField6)
                            NewRow.Item(26) = CStr(!strLineField1)
                            NewRow.Item(27) = CStr(!strLineField2)
                            NewRow.Item(28) = CStr(!strLineField3)
                            NewRow.Item(29) = CStr(!strLineField4)
                            NewRow.Item(30) = CStr(!strLineField5)
                            NewRow.Item(31) = CStr(!strLineField6)
                            NewRow.Item(32) = CStr(!strLineField7)
                            NewRow.Item(33) = CStr(!strLineField8)
                            NewRow.Item(34) = CStr(!strLineField9)
                            NewRow.Item(35) = CStr(!strLineField10)
                            NewRow.Item(36) = CStr(!strLineField11)
                            NewRow.Item(37) = CStr(!strLineField12)
                            NewRow.Item(38) = CStr(!strProjNumber)

                            ' For serial-tracked items, column 39 starts as Unassigned and column
                            ' 40 flags the line as serial-tracked; the serial passes may switch 39
                            ' to Assigned. Non-serial items get False in 40 and no status text.
                            If CBool(!bitInvSerialType) = True Then
                                NewRow.Item(39) = "Unassigned"
                                NewRow.Item(40) = CBool(!bitInvSerialType)
                            Else
                                NewRow.Item(40) = CBool(False)
                            End If
                            NewRow.Item(11) = CDec(!decLineDiscPerc)
                            If blnIsForeign = False Then
                                NewRow.Item(41) = CDec(!decLineDiscAmt)
                            Else
                                NewRow.Item(41) = CDec(!decLineDiscAmtF)
                            End If
                            NewRow.Item(43) = CBool(!bitDiscountTax)
                            If Not IsDBNull(!strSalesName) Then
                                NewRow.Item(45) = CStr(!strSalesName)
                            End If

                            'EDIT GRV
                            NewRow.Item(46) = CDbl(!decItemWeight)
                            NewRow.Item(47) = CDbl(!decVolumetricWeight)
                            NewRow.Item(48) = CStr(!strUnitOfMeasure)
                            NewRow.Item(49) = CBool(!bitContainerItem)
                            NewRow.Item(50) = CBool(!bitDelCost)
                            NewRow.Item(52) = CStr(!strDimProCode)

                            NewRow.Item(54) = CBool(!bitDimensionExist)
                            NewRow.Item(55) = CDec(!decBuyoutCost)
                            ' Column 56 receives a new GUID for every loaded row, so no two rows
                            ' share a value there.
                            NewRow.Item(56) = Guid.NewGuid
                            NewRow.Item(57) = CStr(!strPartExtendedDesc)

                            ' A NULL container link leaves column 58 empty; otherwise the raw
                            ' value is stored without conversion.
                            If Not IsDBNull(!uidContainerItem) Then
                                NewRow.Item(58) = !uidContainerItem
                            End If

                            ' Columns 60 and 67 both hold the order line number. Column 60 is
                            ' passed to getAllBinItems below, while 67 sits beside the GRV line
                            ' number kept in 66.
                            NewRow.Item(60) = CInt(!intLineNo)
                            NewRow.Item(63) = CStr(!strBinCodeGRV)

                            ' strBinCodeGRV is the comma-joined list of bin codes recorded for
                            ' this GRV line, so a comma means more than one bin. For example,
                            ' A1,B2 shows as <Multiple> in column 6, while a single code or an
                            ' empty string is shown as is. Column 63 keeps the full list.
                            If CStr(!strBinCodeGRV).Contains(",") Then
                                NewRow.Item(6) = "<Multiple>"
                            Else
                                NewRow.Item(6) = CStr(!strBinCodeGRV)
                            End If
                            ' Column 59 gets the matching comma-joined bin ID list, or an empty
                            ' string. The query already turns NULL into an empty string, so the
                            ' blank test is what decides.
                            If !lngBinIdGRV IsNot Nothing And Not String.IsNullOrWhiteSpace(CStr(!lngBinIdGRV)) Then
                                NewRow.Item(59) = CStr(!lngBinIdGRV)
                            Else
                                NewRow.Item(59) = ""
                            End If

                            NewRow.Item(61) = CDec(!decQtyRemaining)
                            NewRow.Item(62) = CStr(!strLocationGRV)
                            ' Columns 64 to 67 mark the row as a GRV conversion and record the GRV
                            ' document, the GRV line number as text and the order line number. The
                            ' GRV serial and bin-quantity queries below read the GRV line number
                            ' back from column 66.
                            NewRow.Item(64) = True ' blnGrvConversion
                            NewRow.Item(65) = GRVDocNumber 'strGrvDocNo
                            NewRow.Item(66) = CStr(!intLineNoGRV)
                            NewRow.Item(67) = CInt(!intLineNo) ' intSoLineNo so that save details it saves sales order document
                        End If
                    End While
                    ' Close the reader
                    .Close()
                End With
            End Using

            ' DimensionsList is emptied first so profiles from a previously loaded document cannot
            ' remain. Only rows with stored dimensions get a new entry.
            DimensionsList.Clear()

            Dim cntRows As Integer

            For cntRows = 1 To flxSales.Rows.Count - 1
                ' Dimensions are looked up by the order number and the row's column 0 value, which
                ' here is the GRV line number, not the order line number.
                Dim DimensionCmd As New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", mSystemVariables.cn)
                DimensionCmd.Parameters.AddWithValue("@SQstrInvDocID", txtSONumber.Text)
                DimensionCmd.Parameters.AddWithValue("@SQintDocLineNo", CInt(flxSales.Item(cntRows, 0)))
                Using DimensionReader As SqlDataReader = DimensionCmd.ExecuteReader
                    With DimensionReader
                        If .HasRows = True Then
                            ' When dimensions exist, the row gets a new GUID in column 53 and the
                            ' same GUID becomes the profile's DocGUID. That shared value ties the
                            ' grid row to its entry in DimensionsList.
                            flxSales.Item(cntRows, 53) = Guid.NewGuid
                            Dim tmpDimensionItem As New LineDimensionProfile
                            With tmpDimensionItem
                                .DocGUID = flxSales.Item(cntRows, 53)
                                ' Each dimension row is read by ordinal in SELECT order: line,
                                ' column, value, heading, visible, editable.
                                Do While DimensionReader.Read
                                    Dim SOLineDimension As New Dimensions
                                    SOLineDimension.LineNo = CInt(DimensionReader.Item(0))
                                    SOLineDimension.ColNo = CInt(DimensionReader.Item(1))
                                    SOLineDimension.Value = CDec(DimensionReader.Item(2))
                                    SOLineDimension.ColHeading = CStr(DimensionReader.Item(3))
                                    SOLineDimension.Visible = CBool(DimensionReader.Item(4))
                                    SOLineDimension.AllowEditing = CBool(DimensionReader.Item(5))
                                    tmpDimensionItem.ProfileItems.Add(SOLineDimension)
                                Loop
                            End With
                            DimensionsList.Add(tmpDimensionItem)
                        End If
                    End With
                End Using
            Next


            For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                ' GRV serials are copied only to serial-tracked rows (column 40) whose order line
                ' stock quantity still equals its remaining stock quantity (columns 17 and 18).
                If CBool(flxSales.Item(intLoop, 40)) And CDec(flxSales.Item(intLoop, 17)) = CDec(flxSales.Item(intLoop, 18)) Then
                    ' Besides the tblOrderDocPGDTSerial columns, the code reads added columns at
                    ' ordinals 11 to 16. Ordinal 11 is a status text made of the serial's
                    ' one-character status followed by its document ID (serials only). Then come
                    ' 12 the item's serial type, 13 and 14 the dimension flag and text (serials
                    ' only), 15 the bin ID and 16 the bin code or an empty string.
                    Dim GetPKSerialNums As New SqlCommand("" &
                                    "SELECT tblOrderDocPGDTSerial.*," &
                                    "CASE WHEN intSerialLotType = 0 THEN ISNULL(" &
                                    "( SELECT CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID FROM tblInvSerialExt WHERE tblInvSerialExt.strPartNumber = tblOrderDocPGDT.strPartNumber AND tblInvSerialExt.strSerialNumber = tblOrderDocPGDTSerial.strSerialNumber ), '')" &
                                    " ELSE '' END" &
                                    ",ISNULL(" &
                                    "( SELECT DISTINCT TYP.strInvSerialType FROM tblOrderDocPGDTSerial SRL " &
                                    vbTab & "INNER JOIN tblOrderDocPGDT DTL ON SRL.strOrdPGDocID = DTL.strOrdPGDocID AND SRL.intLineNo = DTL.intLineNo" &
                                    " INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber" &
                                    " INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType" &
                                    " WHERE SRL.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID " &
                                    vbTab & "AND SRL.intLineNo = tblOrderDocPGDTSerial.intLineNo " &
                                    "), '') ," &
                                    "CASE WHEN tblOrderDocPGDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist, 0) ELSE 0 END ," &
                                    "CASE WHEN tblOrderDocPGDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension, '') ELSE '' END ," &
                                    "tblOrderDocPGDTSerial.lngBinID ," &
                                    "strBinCode =ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = tblOrderDocPGDTSerial.lngBinID),'')" &
                                    "FROM tblOrderDocPGDT " &
                                    "INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID" &
                                    vbTab & "AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo " &
                                    "LEFT JOIN tblInvSerialExt ON tblOrderDocPGDT.strPartNumber = tblInvSerialExt.strPartNumber " &
                                    vbTab & "AND tblOrderDocPGDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " &
                                    "WHERE tblOrderDocPGDT.strOrdPGDocID = @SQDocNumber AND tblOrderDocPGDT.intLineNo = @SQLineNo ORDER BY lngID", cn)

                    ' GRV serial rows are fetched by the GRV document and the GRV line number held
                    ' in column 66.
                    GetPKSerialNums.Parameters.AddWithValue("@SQDocNumber", GRVDocNumber) ' GRV Auto Doc Number
                    GetPKSerialNums.Parameters.AddWithValue("@SQLineNo", CInt(flxSales.Item(intLoop, 66))) ' GRV Line No

                    ' Clear Serial Numbers
                    oSerialNumbers = New clSerialNumbers

                    ' A new clSerialNumbers is created for each row just before this reader, so
                    ' each row's UserData receives its own list.
                    Using Reader = GetPKSerialNums.ExecuteReader
                        With Reader
                            Do While .Read
                                Dim NewSerialLine As New clSerialNumber

                                ' Find Last used date
                                If CInt(.Item(8)) = 0 And CStr(.Item(11)).Length > 0 And CBool(flxSales.Item(intLoop, 54)) = False Then
                                    ' Last-use details are worked out only for serials (type 0)
                                    ' that have a status text and no dimensions. Example: 3X1234
                                    ' gives intDocFound 3, strStatusDocNumber 3X1, strDocFound
                                    ' X1234 and LastDoc X1. LastDoc is set unless the status is 2
                                    ' and strDocFound equals the order number, compared
                                    ' case-insensitively.
                                    Dim strStatusDocNumber As String = CStr(.Item(11)).Substring(0, 3)
                                    Dim strDocFound As String = CStr(.Item(11)).Substring(1)
                                    Dim intDocFound As Integer = CInt(strStatusDocNumber.Substring(0, 1))
                                    If strStatusDocNumber.Length > 0 Then
                                        Dim strCurrentStatus As String = strStatusDocNumber.Substring(1, 2)
                                        Dim StatusType As Integer = 0
                                        StatusType = 2

                                        ' Compare to make sure that there is no documents that touch the same serial number / lot
                                        If intDocFound <> StatusType Or StrComp(DocNumber, strDocFound, CompareMethod.Text) <> 0 Then
                                            NewSerialLine.LastDoc = strStatusDocNumber.Substring(1, 2)
                                        End If
                                    End If
                                    ' LastStatus is set from the first status character whenever
                                    ' this branch runs, even when LastDoc is left unset.
                                    NewSerialLine.LastStatus = intDocFound
                                End If

                                ' LineNumber records the grid row index, not a document line
                                ' number.
                                NewSerialLine.LineNumber = intLoop ' currently added row on flx
                                NewSerialLine.SerialNumber = CStr(.Item(2))
                                NewSerialLine.Location = CStr(flxSales.Item(intLoop, 3))
                                NewSerialLine.Quantity = CDec(.Item(3))
                                NewSerialLine.Unit = CStr(.Item(4))
                                NewSerialLine.ExpiryDateExists = CBool(.Item(6))
                                If CBool(.Item(6)) Then
                                    NewSerialLine.ExpiryDate = CDate(.Item(7))
                                End If
                                NewSerialLine.InvSerialType = CStr(.Item(12))
                                NewSerialLine.SerialLotType = CInt(.Item(8))
                                NewSerialLine.DimensionExists = CBool(.Item(13))
                                NewSerialLine.Dimension = CStr(.Item(14))
                                ' A NULL bin ID and bin code become 0 and an empty string. IIf
                                ' evaluates both branches, which is harmless here because both are
                                ' plain values.
                                NewSerialLine.BinID = CType(IIf(Not (.Item(15) Is DBNull.Value), .Item(15), 0), Int64)
                                NewSerialLine.Bin = CStr(IIf(Not (.Item(16) Is DBNull.Value), .Item(16), ""))

                                oSerialNumbers.Add(NewSerialLine)

                            Loop
                            .Close()
                        End With
                    End Using

                    ' Rows with at least one GRV serial get the collection as row UserData and are
                    ' marked Assigned. blnSerialNumberAssigned records that some row in the
                    ' document received serials.
                    If oSerialNumbers.Count > 0 Then
                        flxSales.Rows(intLoop).UserData = oSerialNumbers
                        flxSales.Item(intLoop, 39) = "Assigned"
                        blnSerialNumberAssigned = True
                    ElseIf CBool(flxSales.Item(intLoop, 40)) = True Then
                        flxSales.Item(intLoop, 39) = "Unassigned"
                    End If
                End If
            Next

            ' blnCreditHold, tested next, is checked only after RetrieveCustomerSettings has run.
            RetrieveCustomerSettings()

            If blnCreditHold = True Then
                Dim decFirstValue As Decimal = 0D
                If flxSales.Rows.Count > 1 Then decFirstValue = CDec(flxSales.Item(1, 4))
                ' VB's And binds tighter than Or, so the document is refused when the total is
                ' positive, or when the total is zero but the first row's quantity is positive.
                ' Example: total 0 with first quantity 5 throws; total 0 with no rows does not.
                ' The exception goes to the outer Catch, which clears the form.
                If nudTotal.Value > Decimal.Zero Or nudTotal.Value = Decimal.Zero And decFirstValue > Decimal.Zero Then
                    Throw New InvalidUserOperationException(mSystemVariables.PL_NameCustomer & " is on credit hold. No further delivery advices can be made to this " & mSystemVariables.PL_NameCustomer & ".")
                End If
            End If

            For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                ' Replays the after-edit handling for the quantity column (4) on every row, using
                ' the quantities just loaded.
                FlxAfterEdit(4, intLoop, False, True)
            Next

            ' Open connection to the database
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Get the available bin items.

            For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                ' Rows of type 5 skip the bin lookup. getAllBinItems receives the part, location,
                ' order line number from column 60 and the current document number.
                If CInt(flxSales.Item(intLoop, 19)) <> 5 Then
                    getAllBinItems(CStr(flxSales.Item(intLoop, 1)), CStr(flxSales.Item(intLoop, 3)), CInt(flxSales.Item(intLoop, 60)), txtDocNumber.Text)
                End If

                ' Get transferred Bins with qty
                Dim strLngBins As String = CStr(flxSales.Item(intLoop, 63))
                ' Bin codes (column 63) and bin IDs (column 59) are split on commas and paired by
                ' position. An empty ID list falls back to 0, so a line with no GRV bins still
                ' makes one pass with an empty code and bin ID 0.
                Dim strBins As String
                If Not String.IsNullOrEmpty(CStr(flxSales.Item(intLoop, 59))) Then
                    strBins = CStr(flxSales.Item(intLoop, 59))
                Else
                    strBins = CStr(0)
                End If

                Dim Bins As String() = strLngBins.Split(","c)
                Dim Bins2 As String() = strBins.Split(","c)
                For j As Integer = 0 To Bins.Count - 1
                    ' For each pair, the quantity on that bin for the GRV line is read. When no
                    ' row matches, ExecuteScalar returns Nothing and CDec gives 0. Example: codes
                    ' A1,B2 with IDs 10,11 query bins 10 and 11 and pass A1 with 10 and B2 with 11
                    ' to UpdateBinQtyAssignList.
                    Dim cmdUpdateFromDA As New SqlCommand("SELECT decQty FROM tblOrderDocPGDTBin Where strOrdPGDocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", mSystemVariables.cn)
                    cmdUpdateFromDA.Parameters.AddWithValue("@SQstrOrdDADocID", GRVDocNumber)
                    cmdUpdateFromDA.Parameters.AddWithValue("@SQintLineNo", CInt(flxSales.Item(intLoop, 66)))
                    cmdUpdateFromDA.Parameters.AddWithValue("@SQlngBinId", CLng(Bins2(j)))
                    Dim dblResult As Decimal = CDec(cmdUpdateFromDA.ExecuteScalar())
                    UpdateBinQtyAssignList(intLoop, CStr(flxSales.Item(intLoop, 1)), Bins(j), dblResult, CLng(Bins2(j)))
                Next
            Next

            PrepareBinForGRVConversion(GRVDocNumber)
            ' The order's BOM data is loaded here with the SO type; BOM data from pick tickets is
            ' loaded later with the SP type.
            LoadBOMDoc(DocNumber, "SO")
            ' LockDownAfterRecord runs before the settings below, so these explicit settings are
            ' the ones left in effect. Header fields, dates, notes and record become editable,
            ' while navigation, remove and adjust stay off.
            LockDownAfterRecord()
            cboField1.Enabled = True
            cboField2.Enabled = True
            cboField3.Enabled = True
            cboField4.Enabled = True
            cboField5.Enabled = True
            cboField6.Enabled = True
            cboField7.Enabled = True
            cboField8.Enabled = True
            cboField9.Enabled = True
            cboField10.Enabled = True
            cboField11.Enabled = True
            cboField12.Enabled = True
            dtpField13.Enabled = True
            dtpField14.Enabled = True
            mnuNavPrevious.Enabled = False
            mnuNavNext.Enabled = False
            mnuFileRemove.Enabled = False
            btnRemove.Enabled = False
            dtpDocDate.Enabled = True
            dtpRequested.Enabled = True
            btnAdjust.Enabled = False
            btnRecord.Enabled = True
            ' Enable new field to leave the user to able to delete unwanted lines from a previously existing document
            flxSales.AllowDelete = True
            ' Row deletion and editing are turned on here; the IS-term check near the end may turn
            ' both off again.
            flxSales.AllowEditing = True
            txtNotes.ReadOnly = False
            txtReference.ReadOnly = False
            txtAddInfo.ReadOnly = False
            chkPrint.Enabled = True

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' In this second per-row pass, getAllBinItems runs again for rows not of type 5, then
            ' the sell-from-stock factor and the tax object are set.
            For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                If CInt(flxSales.Item(intLoop, 19)) <> 5 Then
                    getAllBinItems(CStr(flxSales.Item(intLoop, 1)), CStr(flxSales.Item(intLoop, 3)), CInt(flxSales.Item(intLoop, 60)), txtDocNumber.Text)
                End If

                ' Populate Sell From Stock Hidden Field
                Dim cmdSellFromStock As New SqlCommand("SELECT decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                ' Column 16 receives the item's decSellFromStock. The pick-ticket serial checks
                ' later divide by it, so it must be non-zero for serial-tracked lines.
                cmdSellFromStock.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(intLoop, 1))).SqlDbType = SqlDbType.NVarChar
                Using SellFromStock As SqlDataReader = cmdSellFromStock.ExecuteReader(CommandBehavior.SingleRow)
                    SellFromStock.Read()
                    ' Read is called before HasRows is tested. HasRows reflects the result set, so
                    ' a missing part raises InventoryNotFoundException, which the outer Catch
                    ' handles by clearing the form.
                    If SellFromStock.HasRows Then
                        ' Assign Data
                        flxSales.Item(intLoop, 16) = CDec(SellFromStock(0))
                    Else
                        ' Throw Error on missing item
                        Throw New InventoryNotFoundException("Item Not Found: " & CStr(flxSales.Item(intLoop, 1)))
                    End If
                    SellFromStock.Close()
                End Using

                ' Tax objects are rebuilt only when tax codes are set up; otherwise the tax code
                ' column is blanked.
                If oTaxCodes.TaxNotSetup = False Then

                    Dim oTaxExemptions As New clTaxExemptions

                    ' Item-level exemptions come from tblInvEx, one tax name per row, and are
                    ' combined with the customer exemptions in the new clTaxLine.
                    Dim cmdGetTaxEx As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    cmdGetTaxEx.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(intLoop, 1)))
                    Using orsGetTaxEx As SqlDataReader = cmdGetTaxEx.ExecuteReader()
                        Do While orsGetTaxEx.Read()
                            oTaxExemptions.Add(CStr(orsGetTaxEx.Item(0)))
                        Loop
                        orsGetTaxEx.Close()
                    End Using

                    Dim NewTax As New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxExemptions)
                    ' Add some initial values
                    NewTax.InputTaxCode = CStr(flxSales.Item(intLoop, 12))
                    ' The tax line is seeded from the code in column 12 and the line total in
                    ' column 14. It is then stored in column 15, replacing any deserialized
                    ' object.
                    NewTax.InputLineAmount = CDec(flxSales.Item(intLoop, 14))

                    flxSales.Item(intLoop, 15) = NewTax

                    ' If there is only one line and the Total Tax Amount is entered, then set the tax amount line to 
                    ' that value.

                    If NewTax.Count = 1 And CDec(flxSales.Item(intLoop, 13)) <> Decimal.Zero Then
                        ' Enter this value as a Net Amount and it will be recalculated automatically
                        NewTax.DetailLine(0).EnterTaxAmount = CDec(flxSales.Item(intLoop, 13))
                        ' Both branches leave ReturnTotalTax in column 13. They differ only in
                        ' whether the stored amount was first entered on the single detail; for
                        ' example, a stored 1.50 on a one-detail line is entered there before the
                        ' total is read back.
                        flxSales.Item(intLoop, 13) = NewTax.ReturnTotalTax
                    Else
                        ' Set the Tax Amount with the total return from the tax object
                        flxSales.Item(intLoop, 13) = NewTax.ReturnTotalTax
                    End If

                Else
                    ' Without tax setup the code is blanked, so no tax code from the order is
                    ' carried into the new document.
                    flxSales.Item(intLoop, 12) = ""
                End If
            Next
        Catch ex As Exception
            ' blnDontCalcTotals is released here because the normal reset further down is never
            ' reached after Exit Sub.
            blnDontCalcTotals = False
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
            Exit Sub
        Finally
            ' Close the connection
            Try
                ' Closing has its own Try, so a failure to close cannot replace the original error
                ' or skip the redraw reset.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
            flxSales.Redraw = True
            ' blnSNLotCancelled is cleared in this Finally, so it is reset even when loading
            ' fails.
            blnSNLotCancelled = False
        End Try

        ' Generate a new document number
        txtDocNumber.Text = GetNextDocNumber(0)
        ' The new number is taken only after a successful load; blnPosted and blnDontCalcTotals
        ' are then released.
        blnPosted = False
        blnDontCalcTotals = False

        ' The delivery method read from the header is applied only when the combo is visible.
        If cboDelMethods.Visible = True Then cboDelMethods.SelectedIndex = (cboDelMethods.FindStringExact(CStr(ReadTaxCode)))

        ' frmPickTicketsForm stays Nothing when the order has no listed pick tickets, and that
        ' decides which of the two pick-ticket branches below runs.
        Dim frmPickTicketsForm As frmSalesPickTickets = Nothing
        Dim blnOutstandingPickTickets As Boolean = False

        Try
            ' Load Pick Tickets Previously used for this invoice
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Only tickets with bitCleared and bitDA both 0 are listed here.
            Dim cmdPickTickets As New SqlCommand("SELECT strPkTkDocID,dteJournalDate,dtePicked,bitPicked FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitDA = 0", cn)

            cmdPickTickets.Parameters.AddWithValue("@SQDocID", txtSONumber.Text)

            Using orsPickTickets As SqlDataReader = cmdPickTickets.ExecuteReader
                If orsPickTickets.HasRows = True Then
                    ' Has picktickets
                    frmPickTicketsForm = New frmSalesPickTickets

                    ' Each ticket becomes a list row with its ID, journal date, picked date (or --
                    ' when missing) and a Yes/No picked flag. Any No marks outstanding tickets for
                    ' the warning below.
                    Do While orsPickTickets.Read()
                        Dim lviList As ListViewItem = frmPickTicketsForm.lvwPickTickets.Items.Add(CStr(orsPickTickets.Item(0)))
                        lviList.SubItems.Add(Format(CStr(orsPickTickets.Item(1)), "SHORT DATE"))

                        If Not orsPickTickets.IsDBNull(2) Then
                            lviList.SubItems.Add(Format(CStr(orsPickTickets.Item(2)), "SHORT DATE"))
                        Else
                            lviList.SubItems.Add("--")
                        End If

                        If CBool(orsPickTickets.Item(3)) = True Then
                            lviList.SubItems.Add("Yes")
                        Else
                            lviList.SubItems.Add("No")
                            blnOutstandingPickTickets = True
                        End If
                    Loop
                Else
                    frmPickTicketsForm = Nothing
                End If

                orsPickTickets.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

        ' Cancelling the outstanding-tickets warning abandons the whole conversion by clearing the
        ' form; OK continues with the same ticket list.
        If blnOutstandingPickTickets Then

            ' show warning that currently outstanding tickets will not be added
            If MessageBox.Show("This sales order has pick tickets associated with it that have not been picked yet. If you continue, the picking tickets associated with this order will not be completed properly. Any picking ticket that has not been picked will not be considered when the comparison is done." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                ClearForm(True)
                Exit Sub
            End If
        End If

        If Not frmPickTicketsForm Is Nothing Then
            ' The variance comparison runs only when the ticket dialog returns OK. The quantity
            ' adjustment after it runs whenever tickets exist, whatever the dialog result.
            If frmPickTicketsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' Loop completed lines
                ' Check for variances
                ' Show GRV comparison

                Dim oWHOrders As New clWHOrders

                ' Get Total GRV pick tickets
                Try
                    ' An error while totalling picked tickets shows the error and leaves the
                    ' method without clearing the form, unlike the loading stage.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Picked quantities are totalled per part across the order's picked,
                    ' uncleared, non-DA tickets, giving each clWHOrder its TotalQuantity.
                    Dim cmdGetGRVPK As New SqlCommand("SELECT strPartNumber, SUM(decQtyPicked) FROM tblPickTicketsDT WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitPicked = 1 AND bitDA = 0) GROUP BY strPartNumber ORDER BY strPartNumber", cn)
                    cmdGetGRVPK.Parameters.AddWithValue("@SQDocID", txtSONumber.Text)

                    Using orsGetPK As SqlDataReader = cmdGetGRVPK.ExecuteReader
                        Do While orsGetPK.Read
                            Dim NewWHOrder As New clWHOrder

                            NewWHOrder.PartNumber = CStr(orsGetPK.Item(0))
                            NewWHOrder.TotalQuantity = CDec(orsGetPK.Item(1))

                            oWHOrders.Add(NewWHOrder)

                        Loop

                        orsGetPK.Close()
                    End Using
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch ex As Exception
                    End Try
                End Try

                Try
                    ' Document quantities from column 4 are added per part, matching part numbers
                    ' case-insensitively, so several rows for one part add up in a single entry.
                    For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                        Dim NewPart As String = CStr(flxSales.Item(intLoop, 1))
                        If Len(NewPart) > 0 Then
                            ' Find Part on collection and add quantity
                            For Each Rec As clWHOrder In oWHOrders
                                If StrComp(Rec.PartNumber, NewPart, CompareMethod.Text) = 0 Then
                                    Rec.QuantityOnDocument += CDec(flxSales.Item(intLoop, 4))
                                    ' The GoTo skips the add-new-part code once a match is found.
                                    ' Parts on the document but on no picked ticket are added with
                                    ' TotalQuantity 0.
                                    GoTo FoundPartPrevious
                                End If
                            Next

                            ' Add new part as item wasn't found
                            Dim NewWHOrder As New clWHOrder

                            NewWHOrder.PartNumber = NewPart
                            NewWHOrder.TotalQuantity = 0
                            NewWHOrder.QuantityOnDocument += CDec(flxSales.Item(intLoop, 4))

                            oWHOrders.Add(NewWHOrder)
FoundPartPrevious:
                            intErrorHandling = 900
                        End If
                    Next

                    Dim frmCompare As New frmWHCompare
                    ' Each part becomes one comparison row with image index 0 for a match, 1 for a
                    ' difference, and 2 when the document has a quantity but nothing was picked.
                    ' Example: picked 10 against document 12 shows image 1 with difference -2;
                    ' picked 0 against document 5 shows image 2 with 5 in the last column.
                    For Each Rec As clWHOrder In oWHOrders
                        ' Add part to screen
                        If Rec.TotalQuantity = Rec.QuantityOnDocument Then
                            ' Add new item as Match
                            Dim NewItem As ListViewItem = frmCompare.lvwCompare.Items.Add(Rec.PartNumber, 0)
                            NewItem.SubItems.Add(Format(Rec.TotalQuantity, "General Number"))
                            NewItem.SubItems.Add(Format(Rec.QuantityOnDocument, "General Number"))
                            NewItem.SubItems.Add(Format("0", "General Number"))
                        Else
                            ' Check for match out of line
                            If Not (Rec.QuantityOnDocument <> 0 And Rec.TotalQuantity = 0) Then
                                Dim NewItem As ListViewItem = frmCompare.lvwCompare.Items.Add(Rec.PartNumber, 1)
                                NewItem.SubItems.Add(Format(Rec.TotalQuantity, "General Number"))
                                NewItem.SubItems.Add(Format(Rec.QuantityOnDocument, "General Number"))
                                NewItem.SubItems.Add(Format(Rec.TotalQuantity - Rec.QuantityOnDocument, "General Number"))
                            Else
                                ' WH has transferred a qty of Zero, but we will need to remove the item from the Sales Order
                                Dim NewItem As ListViewItem = frmCompare.lvwCompare.Items.Add(Rec.PartNumber, 2)
                                NewItem.SubItems.Add(Format(Rec.TotalQuantity, "General Number"))
                                NewItem.SubItems.Add(Format(Rec.QuantityOnDocument, "General Number"))
                                NewItem.SubItems.Add(Format(Rec.QuantityOnDocument, "General Number"))
                            End If
                        End If
                    Next

                    ' The comparison dialog's result is not used, and the grid is not changed by
                    ' it.
                    frmCompare.ShowDialog(Me)
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                End Try

            End If
            ' get quantities & part numbers
            ' Add or amend items on document
            ' Load hashset with GRV
            Dim dctPkTkItems As New Dictionary(Of String, Decimal)
            Try
                'Build Line numbers

                If cn.State <> ConnectionState.Open Then cn.Open()

                'Retrieve pick ticketed qty, group lines without serial
                Dim cmdGetPKQty As New SqlCommand("" &
                                "SELECT intLineNo, strPartNumber, SUM(decQtyPicked), " &
                                "STUFF((SELECT ',' + A.strPkTkDocID FROM " &
                                "(SELECT intLineNo, strPartNumber, strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitPicked = 1 AND bitDA = 0) A" &
                                " WHERE A.intLineNo = B.intLineNo" &
                                " AND A.strPartNumber = B.strPartNumber FOR XML PATH('')),1,1,'') AS strPkTkDocID" &
                                " FROM tblPickTicketsDT B WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM" &
                                " tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitPicked = 1 AND bitDA = 0)" &
                                " GROUP BY intLineNo, strPartNumber ORDER BY intLineNo", cn)

                cmdGetPKQty.Parameters.AddWithValue("@SQDocID", txtSONumber.Text)

                Using orsGetPKQty As SqlDataReader = cmdGetPKQty.ExecuteReader
                    Do While orsGetPKQty.Read()
                        ' Grouping by line and part gives one key per pair, so Add does not meet a
                        ' duplicate. The key is later split on the pipe character, so part numbers
                        ' and ticket IDs must not contain one.
                        dctPkTkItems.Add(String.Format("{0}|{1}|{2}", CStr(orsGetPKQty.Item(0)), CStr(orsGetPKQty.Item(1)), CStr(orsGetPKQty.Item(3))), CDec(orsGetPKQty.Item(2)))
                    Loop

                    orsGetPKQty.Close()
                End Using
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try

            For Each kvpPKItem As KeyValuePair(Of String, Decimal) In dctPkTkItems
                ' intLineNo stays a string because it is compared with the text of column 0, the
                ' GRV line number, and is converted with CInt only when passed on.
                Dim intLineNo As String = kvpPKItem.Key.Split("|"c)(0)
                Dim strPartNumber As String = kvpPKItem.Key.Split("|"c)(1)
                Dim strPickTicketNo As String = kvpPKItem.Key.Split("|"c)(2)

                For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                    ' A ticket entry applies to the first row whose column 0 equals its line
                    ' number and whose part matches; Exit For stops after that row.
                    If flxSales.Item(intLoop, 0) IsNot Nothing AndAlso Len(CStr(flxSales.Item(intLoop, 0))) > 0 AndAlso (intLineNo = CStr(flxSales.Item(intLoop, 0)) And strPartNumber = CStr(flxSales.Item(intLoop, 1))) Then

                        ' Zero in on GL Qty, this says that the sales order line can be deleted
                        If kvpPKItem.Value = Decimal.Zero Then
                            ' Delete Line
                            flxSales.Select(intLoop, 1, True)
                            ' A zero picked total removes the row by selecting it and calling the
                            ' delete menu handler directly, so the menu's own deletion logic runs.
                            ' The row loop then ends.
                            DeleteRowToolStripMenuItem_Click(Nothing, System.EventArgs.Empty)
                            Exit For
                        Else
                            ' GL Qty is still relevant, need to adjust line down and delete sn's under the variance qty needed
                            ' Require the SN on the GL Document to be deleted
                            PrepareBinForAdjustStockPick(strPickTicketNo, CInt(intLineNo), intLoop)
                            ' For a non-zero total, bins are first re-prepared from the tickets.
                            ' Serial-tracked rows then have their serial list replaced by the
                            ' ticket serials.
                            If CBool(flxSales.Item(intLoop, 40)) = True Then
                                Try
                                    ' Open connection to the database
                                    If cn.State <> ConnectionState.Open Then cn.Open()

                                    ' Need to check what serial numbers on the GL need to be removed
                                    Dim decPickTicketSerialLots As Decimal = Decimal.Zero
                                    ' The query reads the serial rows of every ticket in the comma
                                    ' list (split by fnSplitStringAsTable) for the ticket line,
                                    ' plus added columns by ordinal. Ordinal 10 is the quantity on
                                    ' hand at the row location, from lot or serial stock as
                                    ' @SQSerialLotType decides. After it come 11 the serial type's
                                    ' bitMethod, 12 and 13 the dimension flag and text, and 14 the
                                    ' bin code.
                                    Dim GetPKSerialNums As New SqlCommand("" &
                                    "SELECT tblPickTicketsDTSerial.*, CASE WHEN tblPickTicketsDTSerial.intSerialLotType = @SQSerialLotType THEN" &
                                        " ISNULL((SELECT SUM(tblInvLotExt.decQty) FROM tblInvLotExt" &
                                        " WHERE tblInvLotExt.strPartNumber = @SQPartNumber" &
                                        " AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber" &
                                        " AND tblInvLotExt.strLocName = @SQLocation),0)" &
                                        " ELSE ISNULL((SELECT SUM(tblInvSerialExt.decQty) FROM tblInvSerialExt" &
                                        " WHERE tblInvSerialExt.strPartNumber = @SQPartNumber" &
                                        " AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber" &
                                        " AND tblInvSerialExt.strLocName = @SQLocation),0) END" &
                                        ", ISNULL((SELECT tblInvSerialTypes.bitMethod FROM tblInv" &
                                        " INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" &
                                        " WHERE tblInv.strPartNumber = @SQPartNumber),0)" &
                                        ", CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END" &
                                        ", CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END" &
                                        ",(Select strBinCode From tblInvLocBin Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode" &
                                    " FROM tblPickTicketsDT" &
                                    " INNER JOIN tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID" &
                                        " AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo" &
                                    " LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber" &
                                        " AND tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber" &
                                    " WHERE (tblPickTicketsDTSerial.strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ',')))" &
                                    " AND tblPickTicketsDTSerial.intLineNo = @SQLineNo" &
                                    " ORDER BY tblPickTicketsDTSerial.lngID", mSystemVariables.cn)
                                    ' String.Join over a single string returns it unchanged, so
                                    ' the comma-joined ticket list from the key is passed as is.
                                    GetPKSerialNums.Parameters.AddWithValue("@SQDocNumber", String.Join(",", strPickTicketNo)) ' serial assignment document
                                    GetPKSerialNums.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(intLoop, 1)))
                                    GetPKSerialNums.Parameters.AddWithValue("@SQLocation", CStr(flxSales.Item(intLoop, 3)))
                                    GetPKSerialNums.Parameters.AddWithValue("@SQLineNo", CInt(intLineNo))
                                    GetPKSerialNums.Parameters.AddWithValue("@SQSerialLotType", PL_SerialLotType.Lot)

                                    ' Clear Serial Numbers
                                    oSerialNumbers = New clSerialNumbers

                                    Using Reader = GetPKSerialNums.ExecuteReader
                                        With Reader
                                            Do While .Read
                                                ' A ticket serial is kept when its quantity does not
                                                ' exceed the stock on hand at the location, or
                                                ' whenever bitMethod is false. Example: a quantity
                                                ' of 4 with 3 on hand is dropped when bitMethod is
                                                ' true.
                                                If CDec(.Item(3)) <= CDec(.Item(10)) Or CBool(.Item(11)) = False Then
                                                    Dim NewSerialLine As New clSerialNumber

                                                    NewSerialLine.LineNumber = intLoop ' currently added row on flx
                                                    NewSerialLine.SerialNumber = CStr(.Item(2))
                                                    NewSerialLine.Location = CStr(flxSales.Item(intLoop, 3))
                                                    NewSerialLine.Quantity = CDec(.Item(3))
                                                    NewSerialLine.Unit = CStr(.Item(4))
                                                    NewSerialLine.ExpiryDateExists = CBool(.Item(6))
                                                    If CBool(.Item(6)) Then
                                                        NewSerialLine.ExpiryDate = CDate(.Item(7))
                                                    End If
                                                    NewSerialLine.SerialLotType = CInt(.Item(8))
                                                    NewSerialLine.DimensionExists = CBool(.Item(12))
                                                    NewSerialLine.Dimension = CStr(.Item(13))

                                                    ' Only look at multiple for pick serials
                                                    If CStr(flxSales.Item(intLoop, 6)) <> "<Multiple>" Then
                                                        ' On single-bin lines every serial takes the line's
                                                        ' bin ID (column 59, or 0 when empty) and bin code.
                                                        ' Only <Multiple> lines use each serial's own bin
                                                        ' from the ticket.
                                                        NewSerialLine.BinID = If(String.IsNullOrEmpty(CStr(flxSales.Item(intLoop, 59))), 0L, CLng(flxSales.Item(intLoop, 59)))
                                                        NewSerialLine.Bin = CStr(flxSales.Item(intLoop, 6))
                                                    Else
                                                        NewSerialLine.BinID = CLng(.Item(9))
                                                        NewSerialLine.Bin = CStr(.Item(14))
                                                    End If

                                                    oSerialNumbers.Add(NewSerialLine)
                                                    ' decPickTicketSerialLots adds up the kept
                                                    ' quantities, which are then compared with the
                                                    ' picked total after dividing by the sell-from-stock
                                                    ' factor.
                                                    decPickTicketSerialLots += CDec(.Item(3))
                                                End If

                                            Loop
                                            .Close()
                                        End With
                                    End Using

                                    ' Set the Decimal places
                                    SetDecimal(intLoop)

                                    ' Use the Pick Ticket List as the Serial Number range
                                    If kvpPKItem.Value = Math.Round(decPickTicketSerialLots / CDec(flxSales.Item(intLoop, 16)), intDecPlaces) Then
                                        ' The line counts as fully assigned when the picked total
                                        ' equals the kept quantity divided by column 16 and
                                        ' rounded to intDecPlaces, as set by SetDecimal. Example:
                                        ' kept 24 with factor 12 and picked 2 gives Assigned;
                                        ' picked 3 leaves the partial list attached but
                                        ' Unassigned.
                                        flxSales.Rows(intLoop).UserData = oSerialNumbers
                                        flxSales.Item(intLoop, 39) = "Assigned"
                                        blnSerialNumberAssigned = True
                                    Else
                                        If oSerialNumbers.Count > 0 Then
                                            flxSales.Rows(intLoop).UserData = oSerialNumbers
                                            blnSerialNumberAssigned = True
                                        End If
                                        flxSales.Item(intLoop, 39) = "Unassigned"
                                    End If
                                Catch ex As Exception
                                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                                    Exit Sub
                                Finally
                                    Try
                                        If cn.State <> ConnectionState.Closed Then cn.Close()
                                    Catch ex As Exception
                                    End Try
                                End Try
                            End If

                            ' Only after the serial check does the row quantity take the picked
                            ' total for the ticket line.
                            If CDec(flxSales.Item(intLoop, 4)) <> kvpPKItem.Value Then flxSales.Item(intLoop, 4) = kvpPKItem.Value

                            Exit For
                        End If

                    End If
                Next

                ' Remove BOM Items from lstBom
                lstBOM.RemoveAll(Function(x) x.strDocId = txtDocNumber.Text)
                ' BOM entries for the current document number are removed before LoadBOMDoc
                ' reloads them from this entry's tickets with the SP type. This runs once per
                ' dictionary entry, even when no grid row matched.
                listInvBinExtRowIdBOM.RemoveAll(Function(x) x.strDocId = txtDocNumber.Text)

                LoadBOMDoc(strPickTicketNo, "SP")
            Next

        Else

            ' Get total GRV pick tickets
            Dim dctPkTkItems As New Dictionary(Of String, Decimal)
            ' This branch runs when no listed tickets were found. It has no Catch, so a failure
            ' here leaves the method with the exception once the Finally has closed the
            ' connection.
            Try
            ' Unlike the branch above, tickets are filtered only on bitPicked, so the order's
            ' cleared and DA-flagged picked tickets count as well.
            If cn.State <> ConnectionState.Open Then cn.Open()


            'Retrieve pick ticketed qty, group lines without serial
            Dim cmdGetPKQty As New SqlCommand("" &
                            "SELECT intLineNo, strPartNumber, SUM(decQtyPicked), " &
                            "STUFF((SELECT ',' + A.strPkTkDocID FROM " &
                            "(SELECT intLineNo, strPartNumber, strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitPicked = 1) A" &
                            " WHERE A.intLineNo = B.intLineNo" &
                            " AND A.strPartNumber = B.strPartNumber FOR XML PATH('')),1,1,'') AS strPkTkDocID" &
                            " FROM tblPickTicketsDT B WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM" &
                            " tblPickTickets WHERE strOrdDocID = @SQDocID AND bitPicked = 1)" &
                            " GROUP BY intLineNo, strPartNumber ORDER BY intLineNo", cn)

            cmdGetPKQty.Parameters.AddWithValue("@SQDocID", txtSONumber.Text)

            ' Results are read through JSqlCommand.ExecuteReader, which returns a DataTableReader
            ' rather than a SqlDataReader.
            Using orsGetPKQty As DataTableReader = JSqlCommand.ExecuteReader(cmdGetPKQty)
                Do While orsGetPKQty.Read()
                    dctPkTkItems.Add(String.Format("{0}|{1}|{2}", CStr(orsGetPKQty.Item(0)), CStr(orsGetPKQty.Item(1)), CStr(orsGetPKQty.Item(3))), CDec(orsGetPKQty.Item(2)))
                Loop

                orsGetPKQty.Close()
            End Using
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try

            For Each kvpPKItem As KeyValuePair(Of String, Decimal) In dctPkTkItems
                Dim intLineNo As String = kvpPKItem.Key.Split("|"c)(0)
                Dim strPartNumber As String = kvpPKItem.Key.Split("|"c)(1)
                Dim strPickTicketNo As String = kvpPKItem.Key.Split("|"c)(2)

                For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                    ' In this branch, matching rows only have their bins and serials refreshed.
                    ' The row quantity is not changed, and a zero total does not delete the row.
                    If flxSales.Item(intLoop, 0) IsNot Nothing AndAlso Len(CStr(flxSales.Item(intLoop, 0))) > 0 AndAlso (intLineNo = CStr(flxSales.Item(intLoop, 0)) And strPartNumber = CStr(flxSales.Item(intLoop, 1))) Then
                        ' Need to check what serial numbers on the GL need to be removed
                        PrepareBinForAdjustStockPick(strPickTicketNo, CInt(intLineNo), intLoop)
                        If CBool(flxSales.Item(intLoop, 40)) = True Then
                            Try

                                ' Open connection to the database
                                If cn.State <> ConnectionState.Open Then cn.Open()

                                ' Need to check what serial numbers on the GL need to be removed
                                Dim decPickTicketSerialLots As Decimal = Decimal.Zero
                                ' This is the same ticket serial query as in the branch above,
                                ' except that the lot test uses the literal 1 instead of a
                                ' parameter.
                                Dim GetPKSerialNums As New SqlCommand("" &
                                "SELECT tblPickTicketsDTSerial.*, CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 1" &
                                    " THEN ISNULL((SELECT SUM(tblInvLotExt.decQty) FROM tblInvLotExt" &
                                    " WHERE tblInvLotExt.strPartNumber = @SQPartNumber" &
                                    " AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber" &
                                    " AND tblInvLotExt.strLocName = @SQLocation),0)" &
                                    " ELSE ISNULL((SELECT SUM(tblInvSerialExt.decQty) FROM tblInvSerialExt" &
                                    " WHERE tblInvSerialExt.strPartNumber = @SQPartNumber" &
                                    " AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber" &
                                    " AND tblInvSerialExt.strLocName = @SQLocation),0) END" &
                                    ", ISNULL((SELECT tblInvSerialTypes.bitMethod FROM tblInv" &
                                    " INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" &
                                    " WHERE tblInv.strPartNumber = @SQPartNumber),0)" &
                                    ", CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END" &
                                    ", CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END" &
                                    ",(Select strBinCode From tblInvLocBin Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode" &
                                " FROM tblPickTicketsDT" &
                                " INNER JOIN tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID" &
                                    " AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo" &
                                " LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber" &
                                    " AND tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber" &
                                " WHERE (tblPickTicketsDTSerial.strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ',')))" &
                                " AND tblPickTicketsDTSerial.intLineNo = @SQLineNo" &
                                " ORDER BY tblPickTicketsDTSerial.lngID", mSystemVariables.cn)
                                GetPKSerialNums.Parameters.AddWithValue("@SQDocNumber", String.Join(",", strPickTicketNo)) ' serial assignment document
                                GetPKSerialNums.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(intLoop, 1)))
                                GetPKSerialNums.Parameters.AddWithValue("@SQLocation", CStr(flxSales.Item(intLoop, 3)))
                                GetPKSerialNums.Parameters.AddWithValue("@SQLineNo", CInt(intLineNo))

                                ' Clear Serial Numbers
                                oSerialNumbers = New clSerialNumbers

                                ' The serial rows are also read through JSqlCommand as a
                                ' DataTableReader.
                                Using Reader = JSqlCommand.ExecuteReader(GetPKSerialNums)
                                    With Reader
                                        Do While .Read
                                            If CDec(.Item(3)) <= CDec(.Item(10)) Or CBool(.Item(11)) = False Then
                                                Dim NewSerialLine As New clSerialNumber

                                                NewSerialLine.LineNumber = intLoop ' currently added row on flx
                                                NewSerialLine.SerialNumber = CStr(.Item(2))
                                                NewSerialLine.Location = CStr(flxSales.Item(intLoop, 3))

                                                ' For lot rows, the line quantity in column 4 is
                                                ' used as the serial quantity and added to the total
                                                ' instead of the ticket's own quantity. Example: on
                                                ' a line of 6, each kept lot row counts 6, while
                                                ' serial rows keep their ticket quantity.
                                                If CInt(.Item(8)) = PL_SerialLotType.Lot Then
                                                    NewSerialLine.Quantity = CDec(flxSales.Item(intLoop, 4))
                                                    decPickTicketSerialLots += CDec(flxSales.Item(intLoop, 4))
                                                Else
                                                    NewSerialLine.Quantity = CDec(.Item(3))
                                                    decPickTicketSerialLots += CDec(.Item(3))
                                                End If

                                                NewSerialLine.Unit = CStr(.Item(4))
                                                NewSerialLine.ExpiryDateExists = CBool(.Item(6))
                                                If CBool(.Item(6)) Then
                                                    NewSerialLine.ExpiryDate = CDate(.Item(7))
                                                End If
                                                NewSerialLine.SerialLotType = CInt(.Item(8))
                                                NewSerialLine.DimensionExists = CBool(.Item(12))
                                                NewSerialLine.Dimension = CStr(.Item(13))

                                                ' Only look at multiple for pick serials
                                                If CStr(flxSales.Item(intLoop, 6)) <> "<Multiple>" Then
                                                    ' Bins follow the same single-bin versus <Multiple>
                                                    ' rule as in the branch above.
                                                    NewSerialLine.BinID = If(String.IsNullOrEmpty(CStr(flxSales.Item(intLoop, 59))), 0L, CLng(flxSales.Item(intLoop, 59)))
                                                    NewSerialLine.Bin = CStr(flxSales.Item(intLoop, 6))
                                                Else
                                                    NewSerialLine.BinID = CLng(.Item(9))
                                                    NewSerialLine.Bin = CStr(.Item(14))
                                                End If

                                                oSerialNumbers.Add(NewSerialLine)
                                            End If

                                        Loop
                                        .Close()
                                    End With
                                End Using

                                ' Set the Decimal places
                                SetDecimal(intLoop)

                                ' Use the Pick Ticket List as the Serial Number range
                                If kvpPKItem.Value = Math.Round(decPickTicketSerialLots / CDec(flxSales.Item(intLoop, 16)), intDecPlaces) Then
                                    ' Assigned or Unassigned is decided as in the branch above, by
                                    ' the rounded ratio to the sell-from-stock factor.
                                    flxSales.Rows(intLoop).UserData = oSerialNumbers
                                    flxSales.Item(intLoop, 39) = "Assigned"
                                    blnSerialNumberAssigned = True
                                Else
                                    If oSerialNumbers.Count > 0 Then
                                        flxSales.Rows(intLoop).UserData = oSerialNumbers
                                        blnSerialNumberAssigned = True
                                    End If
                                    flxSales.Item(intLoop, 39) = "Unassigned"
                                End If
                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                                Exit Sub
                            Finally
                                Try
                                    If cn.State <> ConnectionState.Closed Then cn.Close()
                                Catch ex As Exception
                                End Try
                            End Try
                        End If
                    End If
                Next

                ' BOM data is loaded from the tickets for each entry without first removing
                ' existing entries from lstBOM, unlike the branch above.
                LoadBOMDoc(strPickTicketNo, "SP")
            Next

        End If

        ' The flag is cleared again because the pick-ticket stages above run after the Finally
        ' that last reset it.
        blnSNLotCancelled = False

        ' Warning message about $0.00 line
        If blnAnyZeroPrice = True Then MessageBox.Show("Warning: Some Items on this Document have a Zero Selling Price.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Do a before and after edit to calculate the weights and totals correctly
        For intLoop As Integer = 1 To flxSales.Rows.Count - 1
            ' This after-edit pass covers only rows with a line number in column 0 and runs after
            ' the pick-ticket adjustments, so it works on the final quantities.
            If flxSales.Item(intLoop, 0) IsNot Nothing AndAlso Len(CStr(flxSales.Item(intLoop, 0))) > 0 Then ' Check for next valid line
                FlxAfterEdit(4, intLoop, False, True)
            End If
        Next

        blnSNLotCancelled = False

        ' Check for tax codes
        If IsISTermSelected() Then
            ' When IsISTermSelected returns True, the grid permissions set earlier are overridden:
            ' deleting and editing rows are turned off.
            blnIsISTerm = True
            ' Disable the grid
            ' and remove cut/paste abilities
            flxSales.AllowDelete = False
            flxSales.AllowEditing = False
        Else
            blnIsISTerm = False
        End If

        ' Calculate the totals
        CalcTotals()

        ' Autosize Rows
        flxSales.AutoSizeRows()

        ' When the Int32 conversion failure was seen during loading, every line's tax object is
        ' rebuilt from columns 1, 12, 15, 14 and 13 after the totals have been calculated.
        If blnDelMethodCodeError = True Then

            ' Loop all lines, reavaluate tax.
            For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                ReCalcuateTaxObject(intLoop, 1, 12, 15, 14, 13)
            Next
        End If

        ' Focus moves to the quantity cell of the first row only when at least one line was
        ' loaded.
        If flxSales.Rows.Count - 1 > 0 Then

            ' Put focus in the first column
            flxSales.Focus()
            ' Select first cell in flex grid
            flxSales.Select(1, 4, True)

        End If

        ' Disable edit of any cell after. Enable allowed us to use keyboard to bypass the disabled columns
        Try
            ' Editing of column 4 is turned off last, after the initial selection. A failure here
            ' is reported but does not undo the load.
            flxSales.Cols.Item(4).AllowEditing = False
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

End Class
End Namespace
