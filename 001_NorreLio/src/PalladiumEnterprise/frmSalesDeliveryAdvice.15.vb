' Loads a saved sales delivery advice into the form. The header row fills the customer, date,
' totals and custom-field controls. The detail rows then fill the flxSales grid column by column,
' while delivery-cost lines go into dtDeliveryCosts instead of the grid. After the reader loop,
' each grid line is matched against listInvBinExt to settle its bin, line dimension profiles are
' read into DimensionsList, and serial-tracked lines get a clSerialNumbers collection attached as
' row user data. The shared connection cn is opened at the start and closed in Finally, and grid
' redraw is suspended for the same span; totals, customer settings, the delivery method and any
' tax object rebuild are handled after the connection is closed.
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.PalladiumData
Imports NorreLio.PalladiumEnterprise.SharedFunctions

Imports C1.Win.C1FlexGrid

Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax
Imports System.IO
Imports DevComponents.DotNetBar.Rendering
Imports PallComLibSt
Imports DevExpress.XtraEditors.Filtering.Templates
Imports DevExpress.XtraRichEdit.Forms.Design
Imports NorreLio.PalladiumEnterprise.ControlDevexpressFunctions
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class frmSalesDeliveryAdvice

#Region "Data and Retrieval"
        ''' <summary>
        ''' When DocNumber has no header row, the first .Item access after Read throws, and the
        ''' Catch shows the error and calls ClearForm(True). Everything after the Finally block
        ''' still runs in that case, including CalcTotals and the delivery method lookup.
        ''' </summary>
        Friend Sub LoadDeliveryAdvice(ByVal DocNumber As String)

            Dim cmd As SqlCommand
            Dim cmd2 As SqlCommand
            Dim blnIsForeign As Boolean
            ' Set when a stored tax object fails with one specific conversion message. From then
            ' on later lines skip deserialisation, and after CalcTotals every grid row has its tax
            ' object rebuilt by ReCalcuateTaxObject.
            Dim TaxObjDeserialiseFailed As Boolean = False
500:
            ' Captured while the header reader is open but applied to cboDelMethods only at the
            ' end, after RetrieveCustomerSettings has run, and only if that combo is visible.
            Dim strDeliveryMethod As Object = ""

            Try

                ' cn is a form-level connection; it is opened here only if it is not already open,
                ' and the Finally block closes it whether the load succeeds or fails.
                If Not cn.State = ConnectionState.Open Then
                    cn.Open()
                End If

                ' Becomes True when, under accrual type 0, any grid line's stock quantity differs
                ' from its remaining DA stock quantity; that later disables adjusting and removing
                ' the document.
                Dim blnSalesStockExists As Boolean = False

                ResetDateCombo()


                'Prevents Sub Total Changing
                blnDontCalcTotals = True

                'Prevents Sales Items From Being Added after Form Loaded
                blnPosted = True

                'Clear Grid Remove Unwanted Rows
                flxSales.Rows.Count = 1


                ' Header query; only the first row is read, so strOrdDADocID is expected to
                ' identify a single document.
                cmd = New SqlCommand("SELECT * FROM tblOrderDocDA WHERE strOrdDADocID = @SQDocNumber", cn)
                ' Detail query. It joins each line to its inventory item, project and serial type.
                ' It also flattens the line's bins from tblOrderDocDADTBin into two
                ' comma-separated lists, codes and ids, using FOR XML PATH with STUFF to drop the
                ' leading comma, so bins A1 and B2 give strBinCode 'A1,B2'. The INNER JOIN on
                ' tblInv leaves out lines whose part is not in tblInv, and rows come back in
                ' intLineNo order.
                cmd2 = New SqlCommand("SELECT tblOrderDocDADT.*, ISNULL(tblOrderDocDADTPrj.strProjNumber,'') AS strProjNumber, tblInv.bitInvSerialType, tblInv.strUnitOfMeasure, tblInv.strDimProCode, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocDADTBin WHERE tblOrderDocDADTBin.strOrdDADocID = tblOrderDocDADT.strOrdDADocID AND tblOrderDocDADTBin.intLineNo = tblOrderDocDADT.intLineNo) FOR XML PATH('') ), 1, 1, ''), '') AS strBinCode, ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocDADTBin WHERE tblOrderDocDADTBin.strOrdDADocID = tblOrderDocDADT.strOrdDADocID AND tblOrderDocDADTBin.intLineNo = tblOrderDocDADT.intLineNo) FOR XML PATH('') ), 1, 1, ''), '') AS lngBinId FROM tblOrderDocDADT INNER JOIN tblInv ON tblOrderDocDADT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblOrderDocDADTPrj ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTPrj.strOrdDADocID AND tblOrderDocDADT.intLineNo = tblOrderDocDADTPrj.intLineNo LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblOrderDocDADT.strOrdDADocID = @SQDocNumber ORDER BY tblOrderDocDADT.intLineNo", cn)

                ' Each command needs its own parameter object, so the same document number is
                ' bound separately to both.
                cmd.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                cmd2.Parameters.AddWithValue("@SQDocNumber", DocNumber)

                Using dr As SqlDataReader = cmd.ExecuteReader
                    With dr
                        .Read()

                        ' Decides for the whole document whether the base-currency columns or the
                        ' F-suffixed foreign-currency columns feed totals, discounts, delivery
                        ' cost and line prices and tax.
                        blnIsForeign = CBool(.Item("bitIsForeign"))

                        txtDocNumber.Text = .Item("strOrdDADocID")
                        'Populate temp variable with the PO number, used to let system know if the PO number was chan
                        strTempGuid = .Item("strOrdDADocID")
                        strPODGuid = .Item("strOrdDADocID")

                        ' MinDate is lowered to the stored journal date before Value is assigned,
                        ' because a DateTimePicker rejects a Value below its MinDate; an older
                        ' journal date therefore widens the picker's range instead of failing.
                        If CDate(.Item("dteJournalDate")) < dtpDocDate.MinDate Then
                            dtpDocDate.MinDate = .Item("dteJournalDate")
                        End If

                        dtpDocDate.Value = .Item("dteJournalDate")
                        dtpRequested.Value = .Item("dteRequired")

                        txtCustNumber.Text = .Item("strCustName")
                        txtCustomerInfo.Text = .Item("strSoldTo")
                        txtShipTo.Text = .Item("strShipTo")

                        If Not blnIsForeign Then
                            nudSubTotal.Value = .Item("decSubTotal")
                            nudVAT.Value = .Item("decVAT")
                            nudTotal.Value = .Item("decTotal")
                        Else
                            nudSubTotal.Value = .Item("decSubTotalF")
                            nudVAT.Value = .Item("decVATF")
                            nudTotal.Value = .Item("decTotalF")
                        End If


                        txtSONumber.Text = .Item("strOrdDocID")


                        txtNotes.Text = .Item("strNotes")

                        ' bitCleared marks a finished advice; when it is set, blnOpenDA is False
                        ' and the adjust and remove actions are disabled after loading.
                        blnOpenDA = Not CBool(.Item("bitCleared"))
                        strCustCurrencyCode = .Item("strCurrency")
                        decExchangeRate = .Item("decExchange")
                        strDocumentTerms = .Item("strTerm")

                        ' A NULL department is loaded as 0.
                        If Not IsDBNull(.Item("intDept")) Then
                            intDocumentDepartment = .Item("intDept")
                        Else
                            intDocumentDepartment = 0
                        End If


                        ' FindStringExact returns -1 when the stored text is not among the combo
                        ' items, which leaves that combo with no selection instead of raising an
                        ' error.
                        cboField1.SelectedIndex = (cboField1.FindStringExact(.Item("strField1")))
                        cboField2.SelectedIndex = (cboField2.FindStringExact(.Item("strField2")))
                        cboField3.SelectedIndex = (cboField3.FindStringExact(.Item("strField3")))
                        cboField4.SelectedIndex = (cboField4.FindStringExact(.Item("strField4")))
                        cboField5.SelectedIndex = (cboField5.FindStringExact(.Item("strField5")))
                        cboField6.SelectedIndex = (cboField6.FindStringExact(.Item("strField6")))
                        cboField7.SelectedIndex = (cboField7.FindStringExact(.Item("strField7")))
                        cboField8.SelectedIndex = (cboField8.FindStringExact(.Item("strField8")))
                        cboField9.SelectedIndex = (cboField9.FindStringExact(.Item("strField9")))
                        cboField10.SelectedIndex = (cboField10.FindStringExact(.Item("strField10")))
                        cboField11.SelectedIndex = (cboField11.FindStringExact(.Item("strField11")))
                        cboField12.SelectedIndex = (cboField12.FindStringExact(.Item("strField12")))


                        ' These dates are assigned without a DBNull check, so a NULL date column
                        ' fails the conversion and the load ends in the Catch.
                        dtpField13.Value = .Item("dteField13")
                        dtpField14.Value = .Item("dteField14")



                        ' The discount percentage has one column for both currencies; only the
                        ' amount is taken from the base or foreign column.
                        nudDiscountPerc.Value = .Item("decDiscPerc")

                        If Not blnIsForeign Then
                            nudDiscount.Value = .Item("decDiscAmt")
                        Else
                            nudDiscount.Value = .Item("decDiscAmtF")
                        End If


                        ' Nullable header fields load as empty strings so later code can compare
                        ' them without DBNull checks.
                        If Not IsDBNull(.Item("strOrdFQDocID")) Then
                            strOrdFQDocID = .Item("strOrdFQDocID")
                        Else
                            strOrdFQDocID = ""
                        End If

                        If Not IsDBNull(.Item("strStatusTypeCode")) Then
                            strStatusTypeCode = .Item("strStatusTypeCode")
                        Else
                            strStatusTypeCode = ""
                        End If


                        blnBookmark = .Item("bitBookmark")
                        txtAddInfo.Text = .Item("strAddInfo")
                        txtReference.Text = .Item("strReference")

                        ' When strSalesName is NULL, the field keeps whatever value it held before
                        ' this load.
                        If Not IsDBNull(.Item("strSalesName")) Then
                            strSalesName = .Item("strSalesName")

                        End If

                        If Not IsDBNull(.Item("strDelMethodCode")) Then
                            strDeliveryMethod = CStr(.Item("strDelMethodCode"))
                        End If

                        ' Weights are loaded only when processing documents are active; otherwise
                        ' the weight controls keep their previous values.
                        If blnActivateProcessingDoc = True Then
                            nudWeightCL.Value = .Item("decTotalWeight")
                            nudVolumetricCL.Value = .Item("decTotalVolWeight")
                        End If


                        If Not blnIsForeign Then
                            nudDeliveryCost.Value = .Item("decDeliveryCost")
                        Else
                            nudDeliveryCost.Value = .Item("decDeliveryCostF")
                        End If


                        If Not IsDBNull(.Item("strStoreNumber")) Then
                            strStoreNumber = .Item("strStoreNumber")
                        Else
                            strStoreNumber = ""

                        End If

                        If Not IsDBNull(.Item("strEDI")) Then
                            strEDI = .Item("strEDI")
                        Else
                            strEDI = ""

                        End If

                        .Close()

                    End With
                End Using

                blnRevAdjust = False
                GetRevisionDetails()

                ' Sums decQty over grid lines only, because delivery-cost lines take the other
                ' branch and never reach the sum.
                Dim decTotalQty As Decimal = 0

                'INCASE OF THE ROW DOESNT SHOW UP, '.redraw' needs to be set fo 'false'
                With flxSales
                    ' Stops the grid repainting for every added row; the Finally block sets Redraw
                    ' back to True even if loading fails.
                    .Redraw = False

                    Using dr2 As SqlDataReader = cmd2.ExecuteReader()
                        With dr2
                            While .Read
                                Dim Row As Row
                                ' A row is added before the delivery-cost check, so for a
                                ' delivery-cost line the same row is removed again straight away.
                                Row = flxSales.Rows.Add()

                                ' Delivery-cost lines are copied into dtDeliveryCosts, using the
                                ' inclusive price from the base or foreign column, and do not stay
                                ' in the grid.
                                If CBool(.Item("bitDelCost")) = True Then
                                    If Not blnIsForeign Then
                                        dtDeliveryCosts.Rows.Add(CStr(.Item("strPartNumber")), CStr(.Item("strLocation")),
                                                                 CStr(.Item("strPartDesc")), CStr(.Item("strUnit")), CStr(.Item("strStockUnit")), CDec(.Item("decPriceEaInc")),
                                                                 CStr(.Item("strTaxCode")), CInt(.Item("intType")), CInt(.Item("intBillingMethod")))
                                    Else
                                        dtDeliveryCosts.Rows.Add(CStr(.Item("strPartNumber")), CStr(.Item("strLocation")),
                                                                 CStr(.Item("strPartDesc")), CStr(.Item("strUnit")), CStr(.Item("strStockUnit")), CDec(.Item("decEaIncTaxF")),
                                                                 CStr(.Item("strTaxCode")), CInt(.Item("intType")), CInt(.Item("intBillingMethod")))
                                    End If
                                    ' The row just added is always the last one, so removing Count
                                    ' - 1 takes out exactly that row.
                                    flxSales.Rows.Remove(flxSales.Rows.Count - 1)

                                Else
                                    ' Columns used by the later loops: 0 line number, 1 part, 2
                                    ' description, 3 location, 4 quantity, 5 remaining quantity, 6
                                    ' displayed bin, 19 item type, 40 serial flag, 59 bin ids, 60
                                    ' line number for lookups, 63 full bin code list.
                                    Row(1) = CStr(.Item("strPartNumber"))
                                    Row(0) = CInt(.Item("intLineNo"))
                                    Row(3) = CStr(.Item("strLocation"))
                                    Row(2) = CStr(.Item("strPartDesc"))
                                    Row(4) = CDec(.Item("decQty"))
                                    Row(5) = CDec(.Item("decDAQtyRemain"))
                                    decTotalQty += CDec(.Item("decQty"))
                                    ' Columns 44 and 61 hold further copies of the loaded quantity
                                    ' next to the editable column 4.
                                    Row(44) = CDec(.Item("decQty"))

                                    If intDAAccrualType = 0 Then
                                        ' Only the first difference matters; once the flag is True
                                        ' it is not tested again for later lines.
                                        If blnSalesStockExists = False And Not CDec(.Item("decStockQty")) = CDec(.Item("decStockDAQtyRemain")) Then
                                            blnSalesStockExists = True
                                        End If
                                    End If

                                    Row(7) = CStr(.Item("strUnit"))
                                    Row(8) = CDec(.Item("decStockQty"))
                                    Row(17) = CDec(.Item("decStockQty"))
                                    Row(18) = CDec(.Item("decStockQtyRemain"))
                                    Row(9) = CStr(.Item("strStockUnit"))
                                    Row(19) = CInt(.Item("intType"))


                                    ' The price column holds the tax-inclusive unit price in the
                                    ' document's currency.
                                    If Not blnIsForeign Then
                                        Row(10) = CDec(.Item("decPriceEaInc"))
                                    Else
                                        Row(10) = CDec(.Item("decEaIncTaxF"))

                                    End If

                                    'A protection added so if the tax code for the item is not setup, the tax code will not show up as blank
                                    If Not IsDBNull(.Item("strTaxCode")) Then
                                        Row(12) = CStr(.Item("strTaxCode"))
                                    Else
                                        Row(12) = ""
                                    End If

                                    ' Line tax and inclusive line total follow the same base or
                                    ' foreign choice as the price.
                                    If Not blnIsForeign Then

                                        Row(13) = CDec(.Item("decLineTaxAmt"))
                                        Row(14) = CDec(.Item("decLineTotInc"))
                                    Else
                                        Row(13) = CDec(.Item("decLineTaxAmtF"))
                                        Row(14) = CDec(.Item("decTotIncTaxF"))
                                    End If

                                    ' Column 63 keeps the full comma list, while column 6 shows a
                                    ' single code or <Multiple>: 'A1' shows as A1 and 'A1,B2' as
                                    ' <Multiple>. For non-serial lines, both are overwritten by
                                    ' the bin lookup after the reader loop.
                                    Row(63) = CStr(.Item("strBinCode"))
                                    If Not CStr(.Item("strBinCode")).Contains(",") Then
                                        Row(6) = CStr(.Item("strBinCode"))
                                    Else
                                        Row(6) = "<Multiple>"
                                    End If
                                    ' The query wraps lngBinId in ISNULL, so a line without bins
                                    ' arrives as an empty string and is stored as one.
                                    If Not .Item("lngBinId") Is Nothing And Not String.IsNullOrWhiteSpace(.Item("lngBinId")) Then
                                        Row(59) = CStr(.Item("lngBinId"))
                                    Else
                                        Row(59) = ""
                                    End If
                                    Row(60) = CInt(.Item("intLineNo"))
                                    Row(61) = CDec(.Item("decQty"))
                                    Row(62) = CStr(.Item("strLocation"))

                                    ' Marks the document's tax codes as changed when tax codes are
                                    ' set up but this line has no stored tax object. The flag is
                                    ' only ever raised here.
                                    If oTaxCodes.TaxNotSetup = False And IsDBNull(.Item("imgTaxObj")) And blnTaxCodeChanged = False Then

                                        blnTaxCodeChanged = True

                                    End If

                                    ' Once the conversion failure has been seen, later lines skip
                                    ' deserialisation and leave column 15 empty until the full
                                    ' rebuild after CalcTotals.
                                    If TaxObjDeserialiseFailed = False Then
                                        If Not IsDBNull(.Item("imgTaxObj")) Then
                                            Try

                                                Row(15) = modTxFunctions.TaxObjectDeserialize(.Item("imgTaxObj"))

                                            Catch ex1 As System.Runtime.Serialization.SerializationException
                                                ' A SerializationException leaves column 15 unset
                                                ' for this line only, without setting the failure
                                                ' flag, so the next line still tries.
                                                Exit Try

                                            Catch ex As System.Exception

                                                ' Only this exact message sets the failure flag; any
                                                ' other error leaves column 15 unset for this line
                                                ' and does not stop later attempts.
                                                Dim strErr As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                                If ex.Message.Equals(strErr) Then
                                                    TaxObjDeserialiseFailed = True
                                                End If

                                                Exit Try


                                            End Try


                                        End If
                                    End If

                                    ' Custom inventory and line fields go into columns 20 to 37;
                                    ' the project number in 38 is empty when the line has no
                                    ' project row, because of ISNULL in the query.
                                    Row(20) = CStr(.Item("strInvField1"))
                                    Row(21) = CStr(.Item("strInvField2"))
                                    Row(22) = CStr(.Item("strInvField3"))
                                    Row(23) = CStr(.Item("strInvField4"))
                                    Row(24) = CStr(.Item("strInvField5"))
                                    Row(25) = CStr(.Item("strInvField6"))
                                    Row(26) = CStr(.Item("strLineField1"))
                                    Row(27) = CStr(.Item("strLineField2"))
                                    Row(28) = CStr(.Item("strLineField3"))
                                    Row(29) = CStr(.Item("strLineField4"))
                                    Row(30) = CStr(.Item("strLineField5"))
                                    Row(31) = CStr(.Item("strLineField6"))
                                    Row(32) = CStr(.Item("strLineField7"))
                                    Row(33) = CStr(.Item("strLineField8"))
                                    Row(34) = CStr(.Item("strLineField9"))
                                    Row(35) = CStr(.Item("strLineField10"))
                                    Row(36) = CStr(.Item("strLineField11"))
                                    Row(37) = CStr(.Item("strLineField12"))
                                    Row(38) = CStr(.Item("strProjNumber"))

                                    ' Column 40 marks serial-tracked items; the bin lookup skips
                                    ' these rows and the serial-number loop further down reads
                                    ' only them.
                                    If CBool(.Item("bitInvSerialType")) Then
                                        Row(40) = CBool(.Item("bitInvSerialType"))
                                    Else
                                        Row(40) = False
                                    End If

                                    ' The line discount percentage is shared, while the discount
                                    ' amount follows the base or foreign choice.
                                    Row(11) = CDec(.Item("decLineDiscPerc"))

                                    If Not blnIsForeign Then
                                        Row(41) = CDec(.Item("decLineDiscAmt"))
                                    Else
                                        Row(41) = CDec(.Item("decLineDiscAmtF"))
                                    End If

                                    Row(43) = CBool(.Item("bitDiscountTax"))

                                    If Not IsDBNull(.Item("strSalesName")) Then
                                        Row(45) = CStr(.Item("strSalesName"))
                                    End If
                                    Row(46) = CDbl(.Item("decItemWeight"))
                                    Row(47) = CDbl(.Item("decVolumetricWeight"))
                                    Row(48) = CStr(.Item("strUnitOfMeasure"))
                                    Row(49) = CBool(.Item("bitContainerItem"))
                                    Row(50) = CBool(.Item("bitDelCost"))
                                    ' Column 51 stores intBillingMethod converted to Boolean, so
                                    ' any nonzero billing method becomes True.
                                    Row(51) = CBool(.Item("intBillingMethod"))
                                    Row(52) = CStr(.Item("strDimProCode"))

                                    Row(54) = CBool(.Item("bitDimensionExist"))

                                    Row(55) = CDec(.Item("decBuyoutCost"))

                                    ' A line without a stored transaction field id gets a fresh
                                    ' Guid, so every loaded grid row carries one in column 56.
                                    If IsDBNull(.Item("uidTransactionFieldID")) Then
                                        Row(56) = Guid.NewGuid()
                                    Else
                                        Row(56) = Guid.Parse(.Item("uidTransactionFieldID").ToString)
                                    End If


                                    Row(57) = CStr(.Item("strPartExtendedDesc"))


                                    ' Column 58 is left empty when the line has no container item.
                                    If Not IsDBNull(.Item("uidContainerItem")) Then

                                        Row(58) = .Item("uidContainerItem")
                                    End If


                                    ' Lines received from a GRV keep the GRV document number and
                                    ' line number in columns 65 and 66, with NULLs becoming empty
                                    ' and 0; other lines get empty and 0. Column 65 later decides
                                    ' whether quantity editing is locked.
                                    Row(64) = CBool(.Item("bitFromGRV"))
                                    If CBool(.Item("bitFromGRV")) = False Then
                                        Row(65) = ""
                                        Row(66) = 0

                                    Else
                                        Row(65) = CStr(IIf(IsDBNull(.Item("strGRVDocNum")), "", .Item("strGRVDocNum")))
                                        Row(66) = CInt(IIf(IsDBNull(.Item("intGRVLineNo")), 0, .Item("intGRVLineNo")))
                                    End If


                                    ' Column 67 keeps another copy of the stored line number.
                                    Row(67) = CInt(.Item("intLineNo"))

                                End If
                            End While
                            .Close()
                        End With
                    End Using

                    ' Settles one bin per grid line. Non-service lines first call getAllBinItems
                    ' with part, location, line number and document number. Non-serial lines are
                    ' then matched in listInvBinExt by part, location and row id, falling back to
                    ' part, location and bin id.
                    For i As Integer = 1 To .Rows.Count - 1
                        Dim intRowIndex As Integer
                        Dim res1 As Integer
                        res1 = -1

                        Dim FoundRecord As Predicate(Of InvBinExt)

                        If CInt(.Item(i, 19)) <> PL_InvItemType.Service Then
                            getAllBinItems(.Item(i, 1), .Item(i, 3), .Item(i, 60), txtDocNumber.Text)


                        End If

                        ' Serial-tracked lines keep the bin values from the query here, because
                        ' each serial record carries its own bin in the loop further down.
                        If CInt(.Item(i, 19)) <> PL_InvItemType.PL_INV_SERIAL Then


                            FoundRecord = Function(Item As InvBinExt)
                                              Return Item.strPartNumber.Equals(.Item(i, 1)) AndAlso
                                                  Item.strLocName.Equals(.Item(i, 3)) AndAlso
                                                  Item.intRowId.Equals(.Item(i, 60))
                                          End Function


                            ' FindIndex returns -1 when no entry matches, which triggers the
                            ' fallback match below.
                            res1 = listInvBinExt.FindIndex(FoundRecord)

                            If res1 < 0 Then
                                FoundRecord = Function(Item As InvBinExt)
                                                  Return Item.strPartNumber.Equals(.Item(i, 1)) AndAlso
                                                  Item.strLocName.Equals(.Item(i, 3)) AndAlso
                                                  Item.lngBinId.Equals(.Item(i, 59))
                                              End Function

                                res1 = listInvBinExt.FindIndex(FoundRecord)

                            End If


                            intRowIndex = res1

                            ' A match replaces the comma list in column 63 and the display in
                            ' column 6 with that entry's single bin code and sets column 59 to its
                            ' id. No match clears both and sets the id to 0, so a line that loaded
                            ' several bins ends with one bin or none.
                            If intRowIndex > -1 Then

                                .Item(i, 63) = CStr(listInvBinExt.Item(intRowIndex).strBinCode)
                                .Item(i, 6) = CStr(listInvBinExt.Item(intRowIndex).strBinCode)
                                .Item(i, 59) = listInvBinExt.Item(intRowIndex).lngBinId

                            Else
                                .Item(i, 63) = String.Empty
                                .Item(i, 6) = String.Empty
                                .Item(i, 59) = 0


                            End If

                        End If
                    Next

                    '---------------------------------------------------------------------
                    ''---Load Dimension Profile----
                    DimensionsList.Clear()

                    ' Dimensions are read per grid line from tblInvoiceDocDimensions, keyed by
                    ' DocNumber and the line number in column 0. This runs one query per line on
                    ' the still-open connection.
                    For irowCount As Integer = 1 To .Rows.Count - 1

                        'Find Line Dimensions
                        Dim cmdDim As SqlCommand

                        Dim LineDimension As LineDimensionProfile

                        cmdDim = New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing " &
                            "FROM tblInvoiceDocDimensions " &
                            "WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", cn)
                        cmdDim.Parameters.AddWithValue("@SQstrInvDocID", DocNumber) 'Assuming once ASN is created: DocNumber = strInvDocID
                        cmdDim.Parameters.AddWithValue("@SQintDocLineNo", CInt(.Item(irowCount, 0)))

                        ' Only lines with dimension rows get a new Guid in column 53, which links
                        ' the grid row to its LineDimensionProfile in DimensionsList; other lines
                        ' get neither.
                        Using odrDim As SqlDataReader = cmdDim.ExecuteReader
                            If odrDim.HasRows Then
                                .Item(irowCount, 53) = Guid.NewGuid()
                                LineDimension = New LineDimensionProfile With {.DocGUID = flxSales.Item(irowCount, 53)}
                                Do While odrDim.Read
                                    Dim ProfileDimension As New Dimensions
                                    ProfileDimension.LineNo = CInt(odrDim(0))
                                    ProfileDimension.ColNo = CInt(odrDim(1))
                                    ProfileDimension.Value = CDec(odrDim(2))
                                    ProfileDimension.ColHeading = CStr(odrDim(3))
                                    ProfileDimension.Visible = CBool(odrDim(4))
                                    ProfileDimension.AllowEditing = CBool(odrDim(5))
                                    LineDimension.ProfileItems.Add(ProfileDimension)
                                Loop
                                DimensionsList.Add(LineDimension)
                            End If
                        End Using
                    Next
                    '---------------------------------------------------------------------

                    '"Profile Sales allowing for items with serial numbers.
                    'Set Cell Properties (Available:AUG2013)
                    'For SerialNumber Items add serial number extentions to RowCol Collection.


                    For intCount As Integer = 1 To .Rows.Count - 1
                        ' For each serial-tracked line, its serial records are read with serial
                        ' type, dimension data and bin code, and collected into a clSerialNumbers
                        ' that becomes the grid row's UserData.
                        If CBool(.Item(intCount, 40)) Then
                            Dim oSerialNumber As clSerialNumber
                            'Get Serial Numbers
                            Dim cmd3 As SqlCommand
                            ' The reader below addresses columns by position. The first ten come
                            ' from tblOrderDocDADTSerial. Column 10 is the status digit joined to
                            ' the last document id, for serial lot type 0 only; 11 is the serial
                            ' type, 12 and 13 the dimension flag and text, and 14 the bin code.
                            cmd3 = New SqlCommand("SELECT tblOrderDocDADTSerial.*, " _
                                                     & "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN " _
                                                     & "ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID,'') ELSE '' END, " _
                                                     & "ISNULL((SELECT DISTINCT TYP.strInvSerialType " _
                                                     & "FROM tblOrderDocDADTSerial SRL " _
                                                     & "INNER JOIN tblOrderDocDADT DTL ON SRL.strOrdDADocID = DTL.strOrdDADocID AND SRL.intLineNo = DTL.intLineNo " _
                                                     & "INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber " _
                                                     & "INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType " _
                                                     & "WHERE SRL.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID AND SRL.intLineNo = tblOrderDocDADTSerial.intLineNo),'')," _
                                                     & " CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END," _
                                                     & " CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END," _
                                                     & " ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = tblOrderDocDADTSerial.lngBinId), '') AS strBinCode " _
                                                     & "FROM tblOrderDocDADT " _
                                                     & "INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID AND tblOrderDocDADT.intLineNo = tblOrderDocDADTSerial.intLineNo " _
                                                     & "LEFT JOIN tblInvSerialExt ON tblOrderDocDADT.strPartNumber = tblInvSerialExt.strPartNumber AND tblOrderDocDADTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " _
                                                     & "WHERE tblOrderDocDADT.strOrdDADocID = @SQDocNumber AND tblOrderDocDADT.intLineNo = @SQLineNo ORDER BY lngID", cn)
                            cmd3.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                            ' The serial query uses the line number from column 60, not the grid
                            ' row index.
                            cmd3.Parameters.AddWithValue("@SQLineNo", CInt(.Item(intCount, 60)))

                            ' A new collection is made for every serial line, so each row's
                            ' UserData holds only its own serials; the form field keeps the last
                            ' line's collection after the loop.
                            oSerialNumbers = New clSerialNumbers
                            Using dr3 As SqlDataReader = cmd3.ExecuteReader
                                With dr3
                                    While .Read
                                        oSerialNumber = New clSerialNumber
                                        ' For lot type 0 with status text, for example '5XY123',
                                        ' the first three characters '5XY' give status digit 5 and
                                        ' LastDoc 'XY', and the rest after the digit, 'XY123', is
                                        ' the document id. Status text shorter than three
                                        ' characters makes Substring throw, which ends the load in
                                        ' the Catch.
                                        If CInt(.Item(8)) = 0 And CStr(.Item(10)).Length > 0 Then
                                            Dim tmpDocType As String = CStr(.Item(10)).Substring(0, 3)
                                            Dim strDocID As String = CStr(.Item(10)).Substring(1)
                                            Dim intDocType As Integer = CInt(tmpDocType.Substring(0, 1))
                                            If tmpDocType.Length > 0 Then
                                                Dim strDocNumber As String = tmpDocType.Substring(1, 2)
                                                Dim DOCTYPE_INVOICE As Integer = 0 'Assign as ENUM type
                                                DOCTYPE_INVOICE = 2
                                                ' LastDoc is left unset only when the status digit
                                                ' is 2 and the stored document id equals DocNumber
                                                ' ignoring case.
                                                If Not intDocType = DOCTYPE_INVOICE Or Not StrComp(DocNumber, strDocID, CompareMethod.Text) = 0 Then
                                                    oSerialNumber.LastDoc = tmpDocType.Substring(1, 2)
                                                End If
                                            End If
                                            oSerialNumber.LastStatus = intDocType
                                        End If

                                        ' LineNumber is the grid row index, while the stored line
                                        ' number stays in column 60.
                                        oSerialNumber.LineNumber = intCount
                                        oSerialNumber.SerialNumber = CStr(.Item(2))
                                        oSerialNumber.Location = CStr(flxSales.Item(intCount, 3))
                                        oSerialNumber.Quantity = CDec(.Item(3))
                                        oSerialNumber.Unit = CStr(.Item(4))
                                        oSerialNumber.ExpiryDateExists = CBool(.Item(6))
                                        ' The expiry date is read only when its flag is set, so a
                                        ' NULL date on a line without expiry is never converted.
                                        If CBool(.Item(6)) Then oSerialNumber.ExpiryDate = CDate(.Item(7))
                                        oSerialNumber.InvSerialType = CStr(.Item(11))
                                        oSerialNumber.SerialLotType = CInt(.Item(8))
                                        oSerialNumber.DimensionExists = CBool(.Item(12))
                                        oSerialNumber.Dimension = CStr(.Item(13))
                                        ' A NULL bin id on the serial record becomes 0.
                                        oSerialNumber.BinID = CLng(IIf(Not .Item(9) Is DBNull.Value, .Item(9), 0))
                                        oSerialNumber.Bin = CStr(.Item(14))
                                        oSerialNumbers.Add(oSerialNumber)
                                    End While
                                    .Close()
                                End With
                            End Using
                            ' Rows with serials get the collection as UserData and 'Assigned' in
                            ' column 39, and raise blnSerialNumberAssigned; a serial line with no
                            ' records is marked 'Unassigned' instead.
                            If oSerialNumbers.Count > 0 Then
                                CType(flxSales.Rows(intCount), RowCol).UserData = oSerialNumbers
                                .Item(intCount, 39) = "Assigned" 'LoadSerialNumberCellProperties Function
                                blnSerialNumberAssigned = True
                            Else
                                If CBool(.Item(intCount, 40)) Then
                                    .Item(intCount, 39) = "Unassigned"
                                End If
                            End If
                        End If
                    Next


                    'Check for BOM Link
                    LoadBOMDoc(DocNumber, "DA")

                    ' The displayed total quantity excludes delivery-cost lines, since they were
                    ' never added to the sum.
                    nudTotalQty.Value = decTotalQty
                    LockDownAfterRecord()

                    ' If any line came from a GRV, quantity column 4 is locked for the whole grid,
                    ' not just for that row.
                    For i As Integer = 1 To .Rows.Count - 1

                        If Not String.IsNullOrWhiteSpace(Convert.ToString(.Item(i, 65))) Then
                            CType(flxSales.Cols.Item(4), Column).AllowEditing = False

                        End If

                    Next
                End With


                ' Adjust and remove stay available only for open advices where, under accrual type
                ' 0, no stock line's quantity differs from its remaining quantity.
                If blnOpenDA = False Or (intDAAccrualType = 0 And blnSalesStockExists = True) Then

                    btnAdjust.Enabled = False
                    btnRemove.Enabled = False

                    mnuFileRemove.Enabled = False

                End If

                txtNotes.Focus()


            Catch ex As System.Exception
                ' On failure the totals-suppression flag is released before the error is shown and
                ' the form is cleared.
                blnDontCalcTotals = False
                ErrorDialog.Show(ex, Me, False)
                ClearForm(True)
                Exit Try
            Finally

                'Close Connection
                Try
                    ' Closing has its own Try so that a failure while closing is swallowed instead
                    ' of replacing the load's own outcome.
                    If Not cn.State = ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch

                End Try

                flxSales.Redraw = True

            End Try

            ' These steps run after the Finally block, so they also run after a failed load that
            ' has already cleared the form.
            flxSales.AutoSizeRows()

            blnIsISTerm = IsISTermSelected()
            RetrieveCustomerSettings()

            If Me.cboDelMethods.Visible Then
                ' The combo is set here, after RetrieveCustomerSettings; when the stored code is
                ' not in its list, FindStringExact returns -1 and no method is selected.
                cboDelMethods.SelectedIndex = (cboDelMethods.FindStringExact(strDeliveryMethod))
            End If


            CalcTotals()

            If TaxObjDeserialiseFailed = True Then

                For intCount As Integer = 1 To flxSales.Rows.Count - 1
                    ' Rebuilds each row's tax object from the grid, passing the row and the
                    ' columns for part (1), tax code (12), tax object (15), line total (14) and
                    ' line tax (13).
                    ReCalcuateTaxObject(intCount, 1, 12, 15, 14, 13)

                Next


            End If

            ' Skipped for an empty grid, where row 1 does not exist and the two selections below
            ' would have no target.
            If flxSales.Rows.Count > 1 Then

                'This code is to refresh the grid in order to automatically 
                'transfer the selected record into the tax details tab. 
                flxSales.Select(1, 3, True)
                flxSales.Select(1, 1, True)
            End If

        End Sub


#End Region
    End Class

End Namespace
