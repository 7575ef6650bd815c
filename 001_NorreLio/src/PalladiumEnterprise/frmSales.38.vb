' Loads a saved DA document and its lines into the sales form so they can be converted into a new
' document. The header row fills the form controls. Lines with stock still remaining fill
' flxSales, while delivery-cost lines go to dtDeliveryCosts instead. Later passes over the grid
' attach dimension profiles, serial numbers, bin quantities, BOM links, line types and tax
' objects. Form-wide flags such as blnLoadingOrConverting, blnIsConvertingDoc, blnDontCalcTotals
' and blnPosted are raised first and lowered once loading ends. The shared connection cn is closed
' in a Finally block before the new document number is fetched and totals are recalculated.
Imports Palladium.Controls
Imports Palladium.Controls.ControlRoomProfiles
Imports Palladium.Controls.CreateImageList
Imports Palladium.Controls.General
Imports Palladium.Controls.Sales.ThreeStage
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Load DA for Conversion"

    ''' <summary>
    ''' DocNumber becomes strExistingDANumber, the key for every DA query below. Any exception
    ''' inside the main Try shows an error, clears the form and leaves early, so none of the steps
    ''' after that Try run.
    ''' </summary>
    Private Sub LoadDAForConversion(ByVal DocNumber As String)
        ' Read from bitIsForeign in the header. It chooses between the base-currency columns and
        ' the F-suffixed foreign columns for totals, discounts, prices, tax and delivery cost.
        Dim blnIsForeign As Boolean
        ' These hold header values that can only be applied after their combos are filled later
        ' on. They start as empty strings so FindStringExact and the Length test still work when
        ' the header column was null.
        Dim strPayTerms, strDelMethod, strIndv As String
        ' Becomes True only when deserializing a line's tax object fails with one specific
        ' conversion message. After that, deserialization is skipped for the remaining lines and
        ' ReCalcuateTaxObject runs over every row near the end.
        Dim TaxObject As Boolean = False
        strIndv = ""
        strPayTerms = ""
        strDelMethod = ""

        ' Both flags stay True for the whole load and are set back to False near the end of the
        ' method, on the success path.
        blnLoadingOrConverting = True
        blnIsConvertingDoc = True

        ' This value is also written into column 88 of every line, where the BOM pass matches on
        ' it.
        strExistingDANumber = DocNumber
        strREName = ""
        ' Read again in the serial-number pass, where it enables the filter that compares each
        ' serial's last document against this DA.
        blnConvertingDA = True

        Try

            'Check if connection is open
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Disable some events
            blnDontCalcTotals = True
            ' blnPosted stays True until the line edits and totals are ready to run, and is
            ' cleared just before the second FlxAfterEdit pass.
            blnPosted = True
            ' Setting the count to 1 keeps only the fixed header row, so data rows start at index
            ' 1, which every loop in this method assumes.
            flxSales.Rows.Count = 1

            'Reset combos
            cboDelLocations.SelectedIndex = -1
            ' Both combos are cleared first so that no selection left from an earlier document
            ' survives when the loaded values do not match an item.
            cboDelMethods.SelectedIndex = -1

            'UPDATING DA Documents Table Lines
            '=================================
            Dim DALHelper As Global.Palladium.DAL.DAL = New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
            ' Both searches and saves below go through this helper, which uses
            ' PL_CurrentConnectionString rather than cn.
            Dim doc As Global.Palladium.DAL.Document = New Global.Palladium.DAL.Document

            ' Update All lines with GUID to avoid conflicts with existing Ids 
            doc.strDocumentNumber = DocNumber
            Dim oListGUID As List(Of Global.Palladium.DAL.Document)
            ' The search filter carries only the document number, so every record with this
            ' number, whatever its type, is saved again under strTempGuid with its ID cleared.
            oListGUID = DALHelper.Documents_Search(doc)
            For Each docItem As Global.Palladium.DAL.Document In oListGUID
                docItem.strDocumentNumber = strTempGuid
                docItem.lngDocumentID = Nothing
                DALHelper.Documents_Save(docItem)
            Next

            'Now we need to UPDATE the PODs this will be renamed to the DEFAULT PODS coming from the DA.
            Dim docPOD As Global.Palladium.DAL.Document = New Global.Palladium.DAL.Document
            ' The POD search runs after the first loop and adds the type "POD" to the filter.
            ' Matching records are saved under strPODGuid with their ID cleared and their type
            ' kept as POD.
            docPOD.strDocumentNumber = DocNumber
            docPOD.strType = "POD"
            Dim oListPODs As List(Of Global.Palladium.DAL.Document)
            oListPODs = DALHelper.Documents_Search(docPOD)
            For Each docItemPOD As Global.Palladium.DAL.Document In oListPODs
                docItemPOD.strDocumentNumber = strPODGuid
                docItemPOD.lngDocumentID = Nothing
                docItemPOD.strType = "POD"
                DALHelper.Documents_Save(docItemPOD)
            Next

            'GET THE APPROPRIATE SQL COMMAND
            Dim cmd As New SqlCommand("SELECT * FROM tblOrderDocDA WHERE strOrdDADocID = @SQDocNumber", cn)

            ' This binds the same value as DocNumber, so the header row is the one for the
            ' document being converted.
            cmd.Parameters.AddWithValue("@SQDocNumber", strExistingDANumber)


            '=== HEADER ===
            '=================
            Using oReader As DataTableReader = JSqlCommand.ExecuteReader(cmd)
                ' The result of Read is not checked. If no header row exists, the first Item
                ' access throws and the outer Catch clears the form.
                oReader.Read()

                blnIsForeign = oReader.Item("bitIsForeign")

                Try
                    ' Assigning a date outside the picker's MinDate to MaxDate range throws. The
                    ' Catch then raises MaxDate when needed and sets MinDate to the stored date,
                    ' so the retry succeeds. For example, a stored date earlier than MinDate pulls
                    ' MinDate back to that date.
                    dtpReqDate.Value = oReader.Item("dteRequired")
                Catch ex As Exception
                    If dtpReqDate.MaxDate < oReader.Item("dteRequired") Then dtpReqDate.MaxDate = oReader.Item("dteRequired")
                    dtpReqDate.MinDate = oReader.Item("dteRequired")
                    dtpReqDate.Value = oReader.Item("dteRequired")
                End Try

                txtCustNumber.Text = oReader.Item("strCustName")
                txtCustomerInfo.Text = oReader.Item("strSoldTo")
                txtShipTo.Text = oReader.Item("strShipTo")

                ' Domestic documents show the base-currency totals, and foreign ones show the
                ' totals held in the F columns.
                If blnIsForeign = False Then
                    nudSubTotal.Value = oReader.Item("decSubTotal")
                    nudVAT.Value = oReader.Item("decVAT")
                    nudTotal.Value = oReader.Item("decTotal")
                Else
                    nudSubTotal.Value = oReader.Item("decSubTotalF")
                    nudVAT.Value = oReader.Item("decVATF")
                    nudTotal.Value = oReader.Item("decTotalF")
                End If
                txtNotes.Text = oReader.Item("strNotes")
                ' The stored exchange rate is copied in both cases. LoadExchangeRate runs later
                ' only for foreign documents.
                nudExchange.Value = oReader.Item("decExchange")

                ' This is applied to cboTerms with FindStringExact once customer settings have
                ' been retrieved. A value with no exact match leaves the terms combo with no
                ' selection.
                strPayTerms = oReader.Item("strTerm")

                'Department
                '==========
                If Not IsDBNull(oReader.Item("intDept")) Then
                    ' Index 0 is skipped, and it is the entry chosen when the department is null.
                    ' Each item must start with a numeric code and a space. For example, "12
                    ' Sales" matches department 12. The loop has no Exit, so the last match wins.
                    For i As Integer = 1 To cboDepartment.Items.Count - 1
                        ' CInt on the first space-separated token throws when an item does not
                        ' begin with a number, which ends in the outer Catch and a cleared form.
                        If CInt(Split(cboDepartment.Items.Item(i), " ")(0)) = CInt(oReader.Item("intDept")) Then
                            cboDepartment.SelectedIndex = i
                        End If
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If

                '******** Custom Profiles ********
                '=========================================
                cboField1.SelectedIndex = cboField1.FindStringExact(oReader.Item("strField1"))
                ' FindStringExact returns -1 when the stored text is not in the list, so a value
                ' no longer offered leaves that custom field combo with no selection.
                cboField2.SelectedIndex = cboField2.FindStringExact(oReader.Item("strField2"))
                cboField3.SelectedIndex = cboField3.FindStringExact(oReader.Item("strField3"))
                cboField4.SelectedIndex = cboField4.FindStringExact(oReader.Item("strField4"))
                cboField5.SelectedIndex = cboField5.FindStringExact(oReader.Item("strField5"))
                cboField6.SelectedIndex = cboField6.FindStringExact(oReader.Item("strField6"))
                cboField7.SelectedIndex = cboField7.FindStringExact(oReader.Item("strField7"))
                cboField8.SelectedIndex = cboField8.FindStringExact(oReader.Item("strField8"))
                cboField9.SelectedIndex = cboField9.FindStringExact(oReader.Item("strField9"))
                cboField10.SelectedIndex = cboField10.FindStringExact(oReader.Item("strField10"))
                cboField11.SelectedIndex = cboField11.FindStringExact(oReader.Item("strField11"))
                cboField12.SelectedIndex = cboField12.FindStringExact(oReader.Item("strField12"))

                ' Unlike dtpReqDate, these pickers have no range fallback, so a date outside their
                ' range throws into the outer Catch.
                dtpField13.Value = oReader.Item("dteField13")
                dtpField14.Value = oReader.Item("dteField14")

                '=========================================
                'Discount % should always be 0 except from CashCustomer
                ' ********** this is in case the SO was on Order disc
                If CDec(oReader.Item("decDiscPerc")) > 0 Then
                    ' The flag is True only while the value is being set, so code reacting to a
                    ' change of nudDiscountPerc can tell it came from the loaded document.
                    blnIsDiscountSetOnCust = True
                    nudDiscountPerc.Value = oReader.Item("decDiscPerc")
                    blnIsDiscountSetOnCust = False
                End If
                'If discount 0 still copy
                decOverallDisc = oReader.Item("decDiscPerc")

                'Discount Amount
                '===============
                If blnIsForeign = False Then
                    ' The discount amount is always copied, whether or not a percentage was set,
                    ' and in the currency chosen by blnIsForeign.
                    nudDiscount.Value = oReader.Item("decDiscAmt")
                Else
                    nudDiscount.Value = oReader.Item("decDiscAmtF")
                End If

                'SO Number
                '=========
                If Not IsDBNull(oReader.Item("strOrdFQDocID")) Then
                    ' When the column is null, strSalesFQDocNumber keeps whatever value it already
                    ' had.
                    strSalesFQDocNumber = oReader.Item("strOrdFQDocID")
                End If

                'Status Type Code
                '================
                If Not IsDBNull(oReader.Item("strStatusTypeCode")) Then
                    ' This matches on the combo's value member rather than its display text.
                    cboStatusType.SelectedValue = CStr(oReader.Item("strStatusTypeCode"))
                Else
                    cboStatusType.SelectedIndex = -1
                End If

                'Bookmark
                '========
                chkBookmark.Checked = oReader.Item("bitBookmark")
                'Additional Info
                '===============
                txtAddInfo.Text = oReader.Item("strAddInfo")
                txtReference.Text = oReader.Item("strReference")

                '===========================================================
                ' Sales Person (Col 52) Grid if Line by Line is turned off
                '=============================================================
                If Not IsDBNull(oReader.Item("strSalesName")) Then
                    ' FindString is a prefix match, unlike the exact matches used for the custom
                    ' fields, so the first salesperson whose name begins with the stored text is
                    ' chosen.
                    cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(oReader.Item("strSalesName"))
                Else
                    cboSalesPerson.SelectedIndex = -1
                End If

                If Not IsDBNull(oReader.Item("strDelMethodCode")) Then
                    ' This is held until PopulateCboDelMethods has filled the combo later on, and
                    ' is applied only if that combo is visible.
                    strDelMethod = oReader.Item("strDelMethodCode")
                End If

                If blnActivateProcessingDoc = True Then
                    ' The weight totals are copied only when document processing is active.
                    ' Otherwise the controls keep their current values.
                    nudWeightCL.Value = oReader.Item("decTotalWeight")
                    nudVolumetricCL.Value = oReader.Item("decTotalVolWeight")
                End If

                If blnIsForeign = False Then
                    nudDeliveryCost.Value = oReader.Item("decDeliveryCost")
                Else
                    nudDeliveryCost.Value = oReader.Item("decDeliveryCostF")
                End If

                Try
                    'store number
                    If IsDBNull(oReader.Item("strStoreNumber")) = False Then
                        ' The empty Catch swallows any failure from setting SelectedValue. strIndv
                        ' keeps the stored number either way and is applied again after the
                        ' customer locations are reloaded.
                        strIndv = oReader.Item("strStoreNumber")
                        If strIndv <> "" Then
                            cboDelLocations.SelectedValue = strIndv
                        Else
                            cboDelLocations.SelectedIndex = -1
                        End If
                    Else
                        cboDelLocations.SelectedIndex = -1
                    End If
                Catch
                End Try

                'EDI
                '===
                If Not IsDBNull(oReader.Item("strEDI")) Then
                    ' strEDI is set to an empty string rather than left unchanged when the column
                    ' is null.
                    strEDI = oReader.Item("strEDI")
                Else
                    strEDI = ""
                End If
                oReader.Close()

            End Using

            ' Redraw stays off while rows are added and edited. The Finally block turns it back on
            ' whether or not loading fails.
            flxSales.Redraw = False

            '=== LINES ===
            '=================
            cmd = New SqlCommand("SELECT tblOrderDocDADT.*, ISNULL(tblOrderDocDADTPrj.strProjNumber,'') AS strProjNumber, " _
                            & "tblInv.bitInvSerialType, tblInv.strDimProCode, tblInv.strUnitOfMeasure, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, " _
                            & "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(max)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocDADTBin WHERE tblOrderDocDADTBin.strOrdDADocID = tblOrderDocDADT.strOrdDADocID AND tblOrderDocDADT.intLineNo = tblOrderDocDADTBin.intLineNo)FOR XML PATH('')), 1, 1, ''), '') AS strBinCode, " _
                            & "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(max)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocDADTBin WHERE tblOrderDocDADTBin.strOrdDADocID = tblOrderDocDADT.strOrdDADocID AND tblOrderDocDADT.intLineNo = tblOrderDocDADTBin.intLineNo) FOR XML PATH('')), 1, 1, ''), '') AS lngBinId " _
                            & "FROM tblOrderDocDADT INNER JOIN tblInv ON tblOrderDocDADT.strPartNumber = tblInv.strPartNumber " _
                            & "LEFT JOIN tblOrderDocDADTPrj ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTPrj.strOrdDADocID AND tblOrderDocDADT.intLineNo = tblOrderDocDADTPrj.intLineNo " _
                            & "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " _
                            & "WHERE tblOrderDocDADT.strOrdDADocID = @SQDocNumber AND tblOrderDocDADT.decStockDAQtyRemain <> 0 " _
                            & "ORDER BY tblOrderDocDADT.intLineNo", cn)
            ' The query returns only DA lines whose decStockDAQtyRemain is not zero, ordered by
            ' line number. The inner join to tblInv drops lines whose part is not in inventory.
            ' The two STUFF and FOR XML subqueries give comma-separated bin codes and bin IDs for
            ' each line, or an empty string when there are none.
            cmd.Parameters.AddWithValue("@SQDocNumber", strExistingDANumber)

            Dim row As Row
            Using oReader As DataTableReader = JSqlCommand.ExecuteReader(cmd)

                While oReader.Read
                    ' A row is added before the line type is known. It is removed again straight
                    ' away for delivery-cost lines.
                    row = flxSales.Rows.Add()

                    'IF DELIVERY COSTS ADD TO TABLE
                    '==============================
                    If oReader.Item("bitDelCost") Then
                        If blnIsForeign = False Then
                            dtDeliveryCosts.Rows.Add(True, CStr(oReader.Item("strPartNumber")), CStr(oReader.Item("strPartDesc")), CDec(oReader.Item("decPriceEaInc")), CStr(oReader.Item("strTaxCode")), CStr(oReader.Item("intBillingMethod")))
                        Else
                            dtDeliveryCosts.Rows.Add(True, CStr(oReader.Item("strPartNumber")), CStr(oReader.Item("strPartDesc")), CDec(oReader.Item("decEaIncTaxF")), CStr(oReader.Item("strTaxCode")), CStr(oReader.Item("intBillingMethod")))
                        End If
                        ' Remove newly added row, since a delivery cost does NOT
                        ' need a line in the Line Item grid.
                        flxSales.Rows.Remove(flxSales.Rows.Count - 1)

                    Else
                        ' The DA line number is kept in column 0 and also in columns 82 and 90,
                        ' and in column 94 for GRV lines. The bin, BOM and serial lookups key on
                        ' these copies.
                        row.Item(0) = CInt(oReader.Item("intLineNo"))
                        row.Item(ColIndex.PartNumber) = CStr(oReader.Item("strPartNumber"))
                        row.Item(ColIndex.PartDesc) = CStr(oReader.Item("strPartDesc"))
                        row.Item(ColIndex.WarehouseCode) = CStr(oReader.Item("strLocation"))
                        row.Item(85) = CStr(oReader.Item("strLocation"))
                        ' Column 86 holds the full comma list of bin codes and column 84 the
                        ' matching ID list. The bin pass later splits the two and pairs them by
                        ' position.
                        row.Item(86) = CStr(oReader.Item("strBinCode"))

                        ' A line spread over several bins shows "<Multiple>". For example, "A1,B2"
                        ' displays as "<Multiple>" while "A1" displays as "A1".
                        If CStr(oReader.Item("strBinCode")).Contains(",") Then
                            row.Item(ColIndex.BinNumber) = "<Multiple>"
                        Else
                            row.Item(ColIndex.BinNumber) = CStr(oReader.Item("strBinCode"))
                        End If
                        ' An empty or whitespace-only ID list is stored as an empty string. The
                        ' bin pass then treats it as a single ID of 0.
                        If Not IsNothing(oReader.Item("lngBinId")) = True And String.IsNullOrWhiteSpace(oReader.Item("lngBinId")) = False Then
                            row.Item(84) = CStr(oReader.Item("lngBinId"))
                        Else
                            row.Item(84) = ""
                        End If
                        row.Item(82) = CInt(oReader.Item("intLineNo"))

                        ' The DA accrual type decides which remaining quantities are shown.
                        ' STOCKQTY uses the DA-specific remaining columns, and any other type uses
                        ' the plain remaining columns. Column 83 keeps the remaining quantity in
                        ' either case.
                        If intDAAccrualType = DEImportExport.DA_Accrual_STOCKQTY Then
                            row.Item(ColIndex.Quantity) = CDec(oReader.Item("decDAQtyRemain")) 'Qty 
                            row.Item(ColIndex.StockQuantity) = CDec(oReader.Item("decStockDAQtyRemain")) 'QtyStock
                            row.Item(ColIndex.StockQtyRemain) = CDec(oReader.Item("decStockDAQtyRemain")) 'QtyStockRemain
                            row.Item(83) = CDec(oReader.Item("decDAQtyRemain"))
                        Else
                            row.Item(ColIndex.Quantity) = CDec(oReader.Item("decQtyRemain")) 'Qty 
                            row.Item(ColIndex.StockQuantity) = CDec(oReader.Item("decStockQtyRemain")) 'QtyStock
                            row.Item(ColIndex.StockQtyRemain) = CDec(oReader.Item("decStockQtyRemain")) 'QtyStockRemain
                            row.Item(83) = CDec(oReader.Item("decQtyRemain")) 'QtyRemain
                        End If

                        row.Item(ColIndex.Unit) = CStr(oReader.Item("strUnit"))
                        row.Item(ColIndex.StockUnits) = CDec(oReader.Item("decStockQty")) 'STKUnits
                        row.Item(ColIndex.StockUnit) = CStr(oReader.Item("strStockUnit")) 'Stock
                        row.Item(15) = CInt(oReader.Item("intType"))

                        If blnIsForeign = False Then
                            ' Only the price including tax is loaded here. The amounts excluding
                            ' tax are left to FlxAfterEdit and the tax object to derive.
                            row.Item(ColIndex.UnitPriceInc) = CDec(oReader.Item("decPriceEaInc")) 'Price1
                        Else
                            row.Item(ColIndex.UnitPriceInc) = CDec(oReader.Item("decEaIncTaxF")) 'Price1
                        End If

                        If Not IsDBNull(oReader.Item("strTaxCode")) Then
                            ' A null tax code is stored as an empty string, so the clTaxLine built
                            ' later gets a string rather than DBNull.
                            row.Item(ColIndex.TaxClass) = CStr(oReader.Item("strTaxCode"))
                        Else
                            row.Item(ColIndex.TaxClass) = ""
                        End If

                        If blnIsForeign = False Then
                            row.Item(ColIndex.TaxAmount) = CDec(oReader.Item("decLineTaxAmt"))
                            row.Item(ColIndex.LineTotal) = CDec(oReader.Item("decLineTotInc"))
                        Else
                            row.Item(ColIndex.TaxAmount) = CDec(oReader.Item("decLineTaxAmtF"))
                            row.Item(ColIndex.LineTotal) = CDec(oReader.Item("decTotIncTaxF"))
                        End If

                        ' Deserialization is tried only until the one known conversion failure
                        ' sets TaxObject. Other failures, including SerializationException, are
                        ' ignored and leave column 14 unset for that line.
                        If TaxObject = False Then
                            If Not IsDBNull(oReader.Item("imgTaxObj")) Then
                                Try
                                    row.Item(14) = modTxFunctions.TaxObjectDeserialize(CType(oReader.Item("imgTaxObj"), Byte()))
                                Catch ex As SerializationException
                                Catch ex As Exception
                                    Dim errMsg As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                    If ex.Message.Equals(errMsg) Then
                                        TaxObject = True
                                    End If
                                End Try
                            End If
                        End If

                        ' Columns 18 to 23 take the six inventory custom fields and columns 24 to
                        ' 35 the twelve line custom fields, in order.
                        row.Item(18) = CStr(oReader.Item("strInvField1")) 'strInvField1
                        row.Item(19) = CStr(oReader.Item("strInvField2")) 'strInvField2
                        row.Item(20) = CStr(oReader.Item("strInvField3")) 'strInvField3
                        row.Item(21) = CStr(oReader.Item("strInvField4")) 'strInvField4
                        row.Item(22) = CStr(oReader.Item("strInvField5")) 'strInvField5
                        row.Item(23) = CStr(oReader.Item("strInvField6")) 'strInvField6

                        row.Item(24) = CStr(oReader.Item("strLineField1")) 'strLineField1
                        row.Item(25) = CStr(oReader.Item("strLineField2")) 'strLineField2
                        row.Item(26) = CStr(oReader.Item("strLineField3")) 'strLineField3
                        row.Item(27) = CStr(oReader.Item("strLineField4")) 'strLineField4
                        row.Item(28) = CStr(oReader.Item("strLineField5")) 'strLineField5
                        row.Item(29) = CStr(oReader.Item("strLineField6")) 'strLineField6
                        row.Item(30) = CStr(oReader.Item("strLineField7")) 'strLineField7
                        row.Item(31) = CStr(oReader.Item("strLineField8")) 'strLineField8
                        row.Item(32) = CStr(oReader.Item("strLineField9")) 'strLineField9
                        row.Item(33) = CStr(oReader.Item("strLineField10")) 'strLineField10
                        row.Item(34) = CStr(oReader.Item("strLineField11")) 'strLineField11
                        row.Item(35) = CStr(oReader.Item("strLineField12")) 'strLineField12

                        ' The discount percentage is copied, and column 36 holds the discount
                        ' amount in the chosen currency.
                        row.Item(ColIndex.DiscountPerc) = CDec(oReader.Item("decLineDiscPerc")) 'Disc%
                        If blnIsForeign = False Then
                            row.Item(36) = CDec(oReader.Item("decLineDiscAmt"))
                        Else
                            row.Item(36) = CDec(oReader.Item("decLineDiscAmtF"))
                        End If
                        ' Column 37 is always False here, so the TransactionFieldUid block below
                        ' runs for every item line.
                        row.Item(37) = False '######### prev Serial Added here
                        row.Item(38) = CStr(oReader.Item("strProjNumber"))

                        If oReader.Item("bitInvSerialType") Then
                            row.Item(43) = CBool(oReader.Item("bitInvSerialType")) 'Is Serial/Lot Item
                        Else
                            row.Item(43) = False
                        End If
                        ' Project items take their buyout cost. Other items take unit cost as
                        ' decCOGS divided by decQty, for example 150 / 3 = 50. A zero decQty
                        ' throws a divide-by-zero error into the outer Catch.
                        If CInt(oReader.Item("intType")) = eposInventory.ProjectItem Then
                            row.Item(ColIndex.Cost) = CDec(oReader.Item("decBuyoutCost")) 'Buyout Cost
                        Else
                            row.Item(ColIndex.Cost) = CDec(oReader.Item("decCOGS")) / CDec(oReader.Item("decQty"))
                        End If

                        ' The salesperson goes into grid column 52 and document column 63 only
                        ' when salespeople are kept per line. Otherwise the header combo set
                        ' earlier applies.
                        If blnSPLineLevel Then
                            If Not IsDBNull(oReader.Item("strSalesName")) Then
                                row.Item(52) = CStr(oReader.Item("strSalesName")) 'strSalesName (grid)
                                row.Item(63) = CStr(oReader.Item("strSalesName")) 'strSalesName (docDT)
                            End If
                        End If
                        row.Item(55) = CStr(oReader.Item("strDimProCode")) 'Dimension Profile Code (for tblInvoiceDocDimensions transactions)
                        row.Item(62) = CStr(oReader.Item("strPartExtendedDesc"))

                        ' Weight columns are filled only when document processing is active, and
                        ' are zero otherwise.
                        If blnActivateProcessingDoc = True Then
                            row.Item(70) = CDec(oReader.Item("decItemWeight"))
                            row.Item(71) = CDec(oReader.Item("decVolumetricWeight"))
                        Else
                            row.Item(70) = 0D
                            row.Item(71) = 0D
                        End If

                        row.Item(72) = CStr(oReader.Item("strUnitOfMeasure"))

                        ' Column 73 marks container items. Columns 74 and 75 always start False.
                        row.Item(73) = CBool(oReader.Item("bitContainerItem"))
                        row.Item(74) = False
                        row.Item(75) = False

                        row.Item(76) = CBool(oReader.Item("bitDelCost"))

                        ' Column 78 flags that the item's serial type has dimensions. Column 87 is
                        ' always True, and column 88 carries the DA number that BOM entries are
                        ' matched against.
                        row.Item(78) = CBool(oReader.Item("bitDimensionExist"))
                        ' No default profile code and array! Dimensions can be different
                        ' per grid line.
                        row.Item(87) = True
                        row.Item(88) = strExistingDANumber
                        row.Item(90) = CInt(oReader.Item("intLineNo"))

                        If CBool(row.Item(37)) = False Then
                            ' The null test uses ordinal 56 of the row while the value is read by
                            ' the name uidTransactionFieldID, so the code relies on that column
                            ' sitting at position 56. When it is null, a new Guid is made instead.
                            If Not IsDBNull(oReader.Item(56)) Then
                                row.Item(ColIndex.TransactionFieldUid) = Guid.Parse(oReader.Item("uidTransactionFieldID").ToString)
                            Else
                                row.Item(ColIndex.TransactionFieldUid) = Guid.NewGuid
                            End If
                        End If
                        If Not IsDBNull(oReader.Item("uidContainerItem")) Then
                            ' The container UID is written only when present. Otherwise the cell
                            ' keeps whatever the new row started with.
                            row.Item(COLINDEX.ContianerItemUid) = oReader.Item("uidContainerItem")
                        End If

                        ' Lines received through a GRV keep the GRV document, the GRV line and the
                        ' DA line number in columns 92 to 94. Other lines get an empty string and
                        ' zeros. The GRV columns later decide whether the last grid row is locked.
                        row.Item(91) = CBool(oReader.Item("bitFromGRV"))
                        If CBool(oReader.Item("bitFromGRV")) = True Then
                            row.Item(92) = CStr(oReader.Item("strGRVDocNum"))
                            row.Item(93) = CInt(oReader.Item("intGRVLineNo"))
                            row.Item(94) = CInt(oReader.Item("intLineNo"))
                        Else
                            row.Item(92) = ""
                            row.Item(93) = 0
                            row.Item(94) = 0
                        End If
                    End If
                End While

                oReader.Close()
            End Using

            '*************** dimension setup for all sales lines **********************
            DimensionsList.Clear()

            ' For each line, the image count is stored. btnViewImages ends up reflecting only the
            ' last row whose count could be parsed, because every row overwrites it.
            For i As Integer = 1 To flxSales.Rows.Count - 1

                ' Is there an image attached to the inventory item?
                Dim cmd2 As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                cmd2.Parameters.AddWithValue("@SQPart", CType(flxSales(i, ColIndex.PartNumber), String))
                Dim ImagesExist As Object = cmd2.ExecuteScalar()
                Dim ImagesCount As Integer = 0
                If Integer.TryParse(ImagesExist.ToString, ImagesCount) Then
                    flxSales(i, ColIndex.InvImageCount) = ImagesCount
                    btnViewImages.Enabled = (ImagesCount > 0)
                End If

                ' How many dimensions does the item have?
                Dim cmd3 As New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", cn)
                ' Dimensions are read from tblInvoiceDocDimensions using the DA number and the
                ' grid's line number, so they come from the source document's stored dimensions.
                cmd3.Parameters.AddWithValue("@SQstrInvDocID", strExistingDANumber)
                cmd3.Parameters.AddWithValue("@SQintDocLineNo", CType(flxSales(i, ColIndex.LineNumber), Integer))
                Using oReader3 As SqlDataReader = cmd3.ExecuteReader
                    If oReader3.HasRows Then
                        ' Allocate a unique ID to the dimensioned line Item and keep it safe in 
                        ' the hidden Document Grid Column with caption = "DocGUID".
                        flxSales(i, ColIndex.GuidCol) = System.Guid.NewGuid
                        ' Create a "Profile" to store all current dimensions
                        Dim ProfileNewItem As New LineDimensionProfile
                        ProfileNewItem.DocGUID = flxSales(i, ColIndex.GuidCol)
                        While oReader3.Read
                            Dim Profile As New Dimensions
                            ' The ordinals follow the SELECT list: line, column, value, heading,
                            ' visible and allow-editing.
                            Profile.LineNo = oReader3.Item(0)
                            Profile.ColNo = oReader3.Item(1)
                            Profile.Value = oReader3.Item(2)
                            Profile.ColHeading = oReader3.Item(3)
                            Profile.Visible = oReader3.Item(4)
                            Profile.AllowEditing = oReader3.Item(5)
                            ProfileNewItem.ProfileItems.Add(Profile)
                        End While
                        ' Store the newly added "Profile" into the List
                        DimensionsList.Add(ProfileNewItem)
                    End If
                End Using
            Next
            '**************************************************************************

            '*********** Collect serial numbers for all serial/lot items ************
            For i As Integer = 1 To flxSales.Rows.Count - 1
                ' The serial query reads by ordinal. Columns 0 to 9 come from
                ' tblOrderDocDADTSerial.*, and the code uses 2 for serial number, 3 for quantity,
                ' 4 for unit, 6 and 7 for expiry, 8 for lot type and 9 for bin ID. Column 10 is
                ' the status digit followed by the last document, 11 and 12 are the dimension
                ' values, and 13 is the bin code. IntTotalCount sums what invoices have already
                ' taken from this DA line for the same serial and bin.
                If CBool(flxSales(i, ColIndex.IsSerialItem)) Then
                    'GET ASSIGNED
                    Dim cmd2 As New SqlCommand("SELECT tblOrderDocDADTSerial.*, " _
                                               & "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID,'') ELSE '' END, " _
                                               & "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " _
                                               & "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END, " _
                                               & "ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = tblOrderDocDADTSerial.lngBinId), '') AS strBinCode, " _
                                               & "ISNULL((Select Sum(InvDTSerail.decQty) AS TotalUsed from tblInvoiceDocDT AS InvDT " _
                                               & "inner join  tblInvoiceDocDTSerial AS InvDTSerail " _
                                               & "On InvDT.strInvDocID =  InvDTSerail.strInvDocID and InvDT.intLineNo=InvDTSerail.intLineNo  " _
                                               & "WHERE InvDT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID AND " _
                                               & "InvDT.intDALineNo = tblOrderDocDADTSerial.intLineNo " _
                                               & "And InvDTSerail.strSerialNumber=tblOrderDocDADTSerial.strSerialNumber " _
                                               & "And InvDTSerail.lngBinID=tblOrderDocDADTSerial.lngBinID " _
                                               & "and InvDT.strPartNumber=tblOrderDocDADT.strPartNumber), 0) AS IntTotalCount " _
                                               & "FROM tblOrderDocDADT " _
                                               & "INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID AND tblOrderDocDADT.intLineNo = tblOrderDocDADTSerial.intLineNo " _
                                               & "LEFT JOIN tblInvSerialExt ON tblOrderDocDADT.strPartNumber = tblInvSerialExt.strPartNumber AND tblOrderDocDADTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " _
                                               & "WHERE tblOrderDocDADT.strOrdDADocID = @SQDocNumber AND tblOrderDocDADT.intLineNo = @SQLineNo ORDER BY lngID", cn)

                    cmd2.Parameters.AddWithValue("@SQDocNumber", strExistingDANumber)
                    cmd2.Parameters.AddWithValue("@SQLineNo", CType(flxSales.Item(i, ColIndex.LineNumber), Integer))

                    Dim oSerialNumber As clSerialNumber
                    ' Each serial line gets its own fresh collection, which is stored in that
                    ' row's UserData when it ends up non-empty.
                    oSerialNumbers = New clSerialNumbers

                    Using oReader As DataTableReader = JSqlCommand.ExecuteReader(cmd2)
                        While oReader.Read
                            oSerialNumber = New clSerialNumber

                            ' With STOCKQTY accrual during conversion, a serial whose type is 0
                            ' and which has status text is kept only when its last document equals
                            ' this DA, compared without case. Rows without status text go to the
                            ' Else branch below instead.
                            If intDAAccrualType = DEImportExport.DA_Accrual_STOCKQTY And blnConvertingDA = True Then
                                If CInt(oReader.Item(8)) = 0 And CStr(oReader.Item(10)).Length > 0 Then
                                    ' Given status text "3AB12": strLastStatus is "3AB",
                                    ' strLastDoc is "AB12" and intLastStatus is 3. Text shorter
                                    ' than three characters makes Substring throw into the outer
                                    ' Catch.
                                    Dim strLastStatus As String = CStr(oReader.Item(10)).Substring(0, 3)
                                    Dim strLastDoc As String = CStr(oReader.Item(10)).Substring(1)
                                    Dim intLastStatus As Integer = CType(strLastStatus.Substring(0, 1), Integer)
                                    If StrComp(strLastDoc, strExistingDANumber, CompareMethod.Text) = 0 Then
                                        If strLastStatus.Length > 0 Then
                                            Dim strSSTemp As String = strLastStatus.Substring(1, 2)
                                            Dim intSSTemp As Integer = 0

                                            intSSTemp = 2
                                            ' Inside this branch the documents already match, so
                                            ' the test comes down to intLastStatus not being 2. In
                                            ' that case LastDoc gets the second and third
                                            ' characters of strLastStatus.
                                            If intLastStatus <> intSSTemp Or StrComp(strLastDoc, strExistingDANumber, CompareMethod.Text) <> 0 Then
                                                oSerialNumber.LastDoc = strLastStatus.Substring(1, 2)
                                            End If
                                        End If

                                        oSerialNumber.LastStatus = intLastStatus
                                        oSerialNumber.LineNumber = i
                                        oSerialNumber.SerialNumber = oReader.Item(2)                        '2
                                        oSerialNumber.Location = CType(flxSales.Item(i, ColIndex.WarehouseCode), String)   '3
                                        ' The available quantity is the DA quantity less what
                                        ' invoices already used. For example, 5 - 2 = 3 is added,
                                        ' while 2 - 2 = 0 is skipped by the check below.
                                        oSerialNumber.Quantity = CDec(oReader.Item(3)) - CDec(oReader.Item("IntTotalCount"))              '3
                                        oSerialNumber.Unit = oReader.Item(4)                                '4
                                        oSerialNumber.ExpiryDateExists = oReader.Item(6)
                                        If CBool(oReader.Item(6)) = True Then
                                            oSerialNumber.ExpiryDate = oReader.Item(7)
                                        End If
                                        oSerialNumber.SerialLotType = CType(oReader.Item(8), Integer)
                                        oSerialNumber.DimensionExists = oReader.Item(11)        '11
                                        oSerialNumber.Dimension = oReader.Item(12)              '12
                                        ' A null bin ID becomes 0.
                                        oSerialNumber.BinID = IIf(oReader.Item(9) IsNot DBNull.Value, oReader.Item(9), 0)
                                        oSerialNumber.Bin = oReader.Item(13)                                '13
                                        If oSerialNumber.Quantity > 0 Then oSerialNumbers.Add(oSerialNumber)
                                    End If
                                Else
                                    ' Lot rows, and serials with no status text, skip the
                                    ' last-document filter but still use the remaining quantity
                                    ' and are dropped when nothing remains.
                                    oSerialNumber.LineNumber = i
                                    oSerialNumber.SerialNumber = oReader.Item(2)                        '2
                                    oSerialNumber.Location = CType(flxSales.Item(i, ColIndex.WarehouseCode), String)   '3
                                    oSerialNumber.Quantity = CDec(oReader.Item(3)) - CDec(oReader.Item("IntTotalCount"))              '3
                                    oSerialNumber.Unit = oReader.Item(4)                                '4
                                    oSerialNumber.ExpiryDateExists = oReader.Item(6)
                                    If CBool(oReader.Item(6)) = True Then
                                        oSerialNumber.ExpiryDate = oReader.Item(7)
                                    End If
                                    oSerialNumber.SerialLotType = CType(oReader.Item(8), Integer)
                                    oSerialNumber.DimensionExists = oReader.Item(11)        '11
                                    oSerialNumber.Dimension = oReader.Item(12)              '12
                                    oSerialNumber.BinID = IIf(oReader.Item(9) IsNot DBNull.Value, oReader.Item(9), 0)
                                    oSerialNumber.Bin = oReader.Item(13)                                '13
                                    If oSerialNumber.Quantity > 0 Then oSerialNumbers.Add(oSerialNumber)
                                End If
                            Else
                                ' For other accrual types, the status text is parsed the same way
                                ' but no serial is filtered out. The quantity is the full DA
                                ' quantity with nothing subtracted, and every row is added even
                                ' when its quantity is zero.
                                If CInt(oReader.Item(8)) = 0 And CStr(oReader.Item(10)).Length > 0 Then
                                    Dim strLastStatus As String = CStr(oReader.Item(10)).Substring(0, 3)
                                    Dim strLastDoc As String = CStr(oReader.Item(10)).Substring(1)
                                    Dim intLastStatus As Integer = CType(strLastStatus.Substring(0, 1), Integer)

                                    If strLastStatus.Length > 0 Then
                                        Dim strSSTemp As String = strLastStatus.Substring(1, 2)
                                        Dim intSSTemp As Integer = 0

                                        intSSTemp = 2
                                        If intLastStatus <> intSSTemp Or StrComp(strLastDoc, strExistingDANumber, CompareMethod.Text) <> 0 Then
                                            oSerialNumber.LastDoc = strLastStatus.Substring(1, 2)
                                        End If
                                    End If

                                    oSerialNumber.LastStatus = intLastStatus
                                End If

                                oSerialNumber.LineNumber = i
                                oSerialNumber.SerialNumber = oReader.Item(2)                        '2
                                oSerialNumber.Location = CType(flxSales.Item(i, ColIndex.WarehouseCode), String)   '3
                                oSerialNumber.Quantity = oReader.Item(3)                            '3
                                oSerialNumber.Unit = oReader.Item(4)                                '4
                                oSerialNumber.ExpiryDateExists = oReader.Item(6)
                                If CBool(oReader.Item(6)) = True Then
                                    oSerialNumber.ExpiryDate = oReader.Item(7)
                                End If
                                oSerialNumber.SerialLotType = CType(oReader.Item(8), Integer)
                                oSerialNumber.DimensionExists = oReader.Item(11)        '11
                                oSerialNumber.Dimension = oReader.Item(12)              '12
                                oSerialNumber.BinID = IIf(oReader.Item(9) IsNot DBNull.Value, oReader.Item(9), 0)
                                oSerialNumber.Bin = oReader.Item(13)                                '13
                                oSerialNumbers.Add(oSerialNumber)
                            End If
                        End While
                        oReader.Close()
                    End Using

                    ' A non-empty collection marks the line as "Assigned". An empty one marks it
                    ' "Unassigned", which means no serial survived the filters.
                    If oSerialNumbers.Count > 0 Then
                        flxSales.Rows(i).UserData = oSerialNumbers
                        flxSales(i, ColIndex.SerialStatus) = "Assigned"
                    Else
                        If CBool(flxSales(i, ColIndex.IsSerialItem)) Then
                            flxSales(i, ColIndex.SerialStatus) = "Unassigned"
                        End If
                    End If

                End If
            Next i
            '************************************************************************

            '*********** Collect bin information for all binned items ************
            For i As Integer = 1 To flxSales.Rows.Count - 1
                ' Bin items are fetched for every line that is not a custom item.
                ' txtDocNumber.Text is passed before the new document number is assigned, so it
                ' carries whatever the box held at the start of the load.
                If CType(flxSales.Item(i, ColIndex.LineType), Integer) <> eposInventory.CustomItem Then
                    getAllBinItems(flxSales.Item(i, ColIndex.PartNumber), flxSales.Item(i, ColIndex.WarehouseCode), CType(flxSales.Item(i, 82), Integer), CType(flxSales.Item(i, ColIndex.LineType), eposInventory), txtDocNumber.Text)
                End If

                ' The code and ID lists are split in parallel, and position n of one is paired
                ' with position n of the other. An empty code list still gives one empty element,
                ' so the loop runs once with ID 0.
                Dim AvailableBins As String = CType(flxSales.Item(i, 86), String)
                Dim AvailableBinsID As String
                If Not String.IsNullOrEmpty(flxSales.Item(i, 84)) Then
                    AvailableBinsID = CType(flxSales.Item(i, 84), String)
                Else
                    AvailableBinsID = CType(0, String)
                End If

                Dim arrbnns As String() = AvailableBins.Split(",")
                Dim arrbni As String() = AvailableBinsID.Split(",")

                For n As Integer = 0 To arrbnns.Count - 1

                    ' With STOCKQTY accrual, a bin's assignable quantity is its DA quantity less
                    ' what invoices already took from that bin for this DA line. For example, 10 -
                    ' 4 = 6. When no row is found, both values stay 0.
                    If intDAAccrualType = DEImportExport.DA_Accrual_STOCKQTY Then

                        Dim cmd7 As New SqlCommand("SELECT decQty, Isnull((SELECT Sum(InvDTBin.decQty) " _
                                                 & "FROM tblInvoiceDocDT as InvDT inner Join tblInvoiceDocDTBin AS InvDTBin on  InvDT.strInvDocID=InvDTBin.strInvDocID " _
                                                 & "And InvDT.intLineNo=InvDTBin.intLineNo " _
                                                 & "WHERE InvDT.strOrdDADocID=tblOrderDocDADTBin.strOrdDADocID  " _
                                                 & "and InvDT.intDALineNo=tblOrderDocDADTBin.intLineNo " _
                                                 & "and InvDTBin.lngBinID=tblOrderDocDADTBin.lngBinId),0) As UseCount " _
                                                 & "FROM tblOrderDocDADTBin " _
                                                 & "Where strOrdDADocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                        cmd7.Parameters.AddWithValue("@SQstrOrdDADocID", strExistingDANumber)
                        cmd7.Parameters.AddWithValue("@SQintLineNo", CType(flxSales.Item(i, 82), Integer))
                        cmd7.Parameters.AddWithValue("@SQlngBinId", CType(arrbni(n), Long))


                        Dim decQty As Decimal = 0.0
                        Dim decUseCount As Decimal = 0.0
                        Using reader As SqlDataReader = cmd7.ExecuteReader(CommandBehavior.SingleRow)
                            ' Read is called before HasRows is checked. When nothing matches, the
                            ' quantities keep their zero defaults.
                            reader.Read()
                            'In case there is no records found
                            If reader.HasRows Then
                                decQty = reader.Item("decQty")
                                decUseCount = reader.Item("UseCount")
                            End If

                            reader.Close()
                        End Using

                        decQty = decQty - decUseCount

                        UpdateBinQtyAssignList(i, CType(flxSales.Item(i, ColIndex.PartNumber), String), arrbnns(n), decQty, CType(arrbni(n), Long), True)
                    Else
                        ' For other accrual types, the raw DA bin quantity is used. When no row
                        ' exists, ExecuteScalar returns Nothing, which CType turns into 0.
                        Dim cmd7 As New SqlCommand("SELECT decQty FROM tblOrderDocDADTBin Where strOrdDADocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                        cmd7.Parameters.AddWithValue("@SQstrOrdDADocID", strExistingDANumber)
                        cmd7.Parameters.AddWithValue("@SQintLineNo", CType(flxSales.Item(i, 82), Integer))
                        cmd7.Parameters.AddWithValue("@SQlngBinId", CType(arrbni(n), Long))
                        Dim decQty As Decimal = CType(cmd7.ExecuteScalar(), Decimal)
                        UpdateBinQtyAssignList(i, CType(flxSales.Item(i, ColIndex.PartNumber), String), arrbnns(n), decQty, CType(arrbni(n), Long), True)
                    End If
                Next
            Next
            '************************************************************************

            'Load Customer Settings
            '======================
            For n As Integer = 1 To flxSales.Rows.Count - 1
                ' BOM data is loaded only for rows whose column 1 holds text. A Nothing cell gives
                ' Len 0, so that row is skipped.
                If Len(CStr(flxSales(n, 1))) > 0 Then
                    LoadBOM(n, True)
                End If
            Next
            If intDAAccrualType <> DEImportExport.DA_Accrual_STOCKQTY Then
                ' Bin preparation for conversion runs only for accrual types other than STOCKQTY,
                ' after every line's bin list has been built.
                PrepareBinForDAConversion()
            End If

            'Don't get customer settings because we already have them
            RetrieveCustomerSettings(True, False)
            '12.22.2009
            SetVATNumber(False)

            'Set Term Combo
            '==============
            cboTerms.SelectedIndex = cboTerms.FindStringExact(strPayTerms)

            ' The other connection is reopened here so LoadExchangeRate and the queries that
            ' follow have an open link.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'Setup exchange
            '==============
            If blnIsForeign = True Then
                LoadExchangeRate()
            End If

            For i As Integer = 1 To flxSales.Rows.Count - 1
                ' In this first pass blnDontCalcTotals is still True and the third argument is
                ' False. A second pass with True runs after the flags are cleared.
                FlxAfterEdit(ColIndex.Quantity, i, False, False, False, False, False, False, False, False, 1D, False, False, False)
            Next

            'Enable some events()
            '====================
            LockDownAfterRecord()

            ' Terms stay locked unless the current user has AR credit control, and departments
            ' depend on the departments setting.
            cboTerms.Enabled = PL_oCurrentUser.ARCreditControl
            cboDepartment.Enabled = PL_DepartmentsEnabled
            cboStatusType.Enabled = True
            nudExchange.Enabled = True
            cmdExchange.Enabled = True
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
            chkBookmark.Enabled = True
            ' Navigation, document info, adjust, credit and remove are disabled, because the
            ' loaded content is not yet saved as a document of its own.
            mnuNavPrevious.Enabled = False
            mnuNavNext.Enabled = False
            btnChangeDocInfo.Enabled = False
            dtpDocDate.Enabled = True
            dtpReqDate.Enabled = True
            cboDelLocations.Enabled = True
            txtShipTo.ReadOnly = False
            btnAdjust.Enabled = False
            btnCredit.Enabled = False
            mnuFileRemove.Enabled = False
            btnRemove.Enabled = False

            'for sales load enable record toolbutton only
            btnRecord.Enabled = True
            btnSave.Enabled = False
            'finish
            mnuSalesCenters.Enabled = False

            'Lock down grid(s)
            '=================
            flxSales.AllowDelete = True
            ' The grid is opened for editing here. It is locked again later when an IS term is
            ' selected.
            flxSales.AllowEditing = True
            txtNotes.ReadOnly = False

            'Lock down payment terms
            '=================
            cboPayment.Enabled = blnReceiptsEnabled

            cmdReceiptAcct.Enabled = True

            cboPayment.Visible = True
            lblPayment.Visible = True
            txtAddInfo.ReadOnly = False
            txtReference.ReadOnly = False
            ' Payment index 0 hides the receipt account fields, and any other choice shows them.
            If (cboPayment.SelectedIndex = 0) Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdReceiptAcct.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdReceiptAcct.Visible = True
            End If

            'Other bug fixes
            '===============
            For n As Integer = 1 To flxSales.Rows.Count - 1
                ' Line Type

                Dim cmd2 As New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock,bitAutoBuild FROM tblInv WHERE strPartNumber = @SQPart", cn)
                ' The part parameter is typed explicitly as NVarChar instead of being left to
                ' AddWithValue's inference.
                cmd2.Parameters.AddWithValue("@SQPart", CType(flxSales(n, ColIndex.PartNumber), String)).SqlDbType = SqlDbType.NVarChar
                Using oReader As SqlDataReader = cmd2.ExecuteReader(CommandBehavior.SingleRow)
                    oReader.Read()
                    ' A part missing from tblInv throws InventoryNotFoundException, which the
                    ' outer Catch turns into an error dialog and a cleared form.
                    If oReader.HasRows Then 'only if the reader is not empty
                        ' The line type, price-change permission, sell-from-stock value in column
                        ' 46 and auto-build flag in column 89 are refreshed from current inventory
                        ' rather than taken from the DA.
                        flxSales(n, ColIndex.LineType) = CInt(oReader.Item(0)) 'Line Type
                        flxSales(n, ColIndex.LineStockPriceChange) = CBool(oReader.Item(1)) 'bitAllowPriceChg
                        flxSales(n, 46) = CDec(oReader.Item(2)) 'decSellFromStock
                        flxSales(n, 89) = CBool(oReader.Item("bitAutoBuild")) 'bitAutoBuild
                    Else
                        Throw New InventoryNotFoundException("Item Not Found: " & CType(flxSales(n, ColIndex.PartNumber), String))
                    End If

                    oReader.Close()
                End Using

                'Tax Code
                '========
                If oTaxCodes.TaxNotSetup = False Then
                    Dim oTaxExempts As New clTaxExemptions
                    Dim cmd4 As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    cmd4.Parameters.AddWithValue("@SQPart", CType(flxSales(n, ColIndex.PartNumber), String))
                    Using oReader As SqlDataReader = cmd4.ExecuteReader
                        While oReader.Read
                            oTaxExempts.Add(oReader.Item(0))
                        End While
                        oReader.Close()
                    End Using

                    Dim oTaxOb As clTaxLine
                    oTaxOb = New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxExempts)
                    oTaxOb.InputTaxCode = CType(flxSales(n, ColIndex.TaxClass), String)
                    oTaxOb.InputLineAmount = CType(flxSales.Item(n, ColIndex.LineTotal), Decimal)
                    flxSales(n, ColIndex.TaxObject) = oTaxOb
                    'CompareDecimals
                    If oTaxOb.Count = 1 And CType(flxSales(n, ColIndex.TaxAmount), Decimal) <> 0.0 Then
                        oTaxOb.DetailLine(0).EnterTaxAmount = CType(flxSales(n, ColIndex.TaxAmount), Decimal)
                        flxSales(n, ColIndex.TaxAmount) = oTaxOb.ReturnTotalTax
                    Else
                        flxSales(n, ColIndex.TaxAmount) = oTaxOb.ReturnTotalTax
                    End If
                Else
                    ' Without a tax setup, the line's tax class is blanked.
                    flxSales(n, ColIndex.TaxClass) = ""
                End If
            Next

            'Lines BOMs


            For i As Integer = 1 To flxSales.Rows.Count - 1
                ' BOM entries and BOM bin rows whose strDocID matches the line's column 88 value
                ' are pointed at the current grid row index.
                If lstBOM IsNot Nothing Then
                    If flxSales.Item(i, 88) IsNot Nothing Then

                        For Each itemdebom In (From n In lstBOM Where n.strDocID = flxSales.Item(i, 88))
                            itemdebom.intMainLineNo = i
                        Next
                        If listInvBinExtRowIdBOM IsNot Nothing Then
                            For Each itemInvBinExt In (From n In listInvBinExtRowIdBOM Where n.strDocID = flxSales.Item(i, 88))
                                itemInvBinExt.intMainRowId = i
                            Next
                        End If
                    End If
                End If
            Next

            ' The first data row is selected at the warehouse column, but only when the grid has
            ' at least one line.
            If flxSales.Rows.Count > 1 Then
                flxSales.Select(1, ColIndex.WarehouseCode, True)
            End If

        Catch exDA As Exception
            ' Only blnDontCalcTotals is reset before the form is cleared. The Finally block still
            ' closes cn and restores Redraw before Exit Sub returns.
            blnDontCalcTotals = False

            ErrorDialog.Show(exDA, Me, False)

            ClearForm(True, True)
            GetRevisionDetails()

            Exit Sub
        Finally
            Try
                ' Errors while closing are swallowed so that the Finally block always reaches the
                ' Redraw restore.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            flxSales.Redraw = True
        End Try

        ' The converted document gets a fresh number. This runs only when loading succeeded,
        ' because failures exit inside the Catch.
        txtDocNumber.Text = GetNextDocNumber(0)

        'Populate Delivery Methods
        '=========================
        PopulateCboDelMethods()

        'Select Delivery Method
        '======================
        If cboDelMethods.Visible = True Then
            ' The stored delivery method is applied only when the combo is visible. Having no
            ' exact match leaves it with no selection.
            cboDelMethods.SelectedIndex = cboDelMethods.FindStringExact(strDelMethod)
        End If

        'Pay type
        '========
        If cboPayment.Enabled = True Then
            ' Payment terms are fetched for the customer only when receipts are enabled.
            FetchPaymentTerms(txtCustNumber.Text)
        End If

        'Enable some events()
        '====================
        blnPosted = False
        ' With both flags cleared, the second FlxAfterEdit pass below runs with its third argument
        ' True, so each line is processed again with posting and total blocking off.
        blnDontCalcTotals = False

        For i As Integer = 1 To flxSales.Rows.Count - 1
            FlxAfterEdit(ColIndex.Quantity, i, True, False, False, False, False, False, False, False, 1D, False, False, False)
        Next

        ' The grid is checked for a new entry row once all loaded lines have been processed.
        ValidateGridAddNewIfNeeded(False, False, False, False)

        'Check Container Items row
        Try
            For i As Integer = 1 To flxSales.Rows.Count - 1
                ' When any line has a GRV document number and its FromGRV flag set, the grid's
                ' last row is made non-editable.
                If Not String.IsNullOrWhiteSpace(Convert.ToString(flxSales(i, ColIndex.GRV_DocNum))) And flxSales(i, ColIndex.FromGRV) = True Then
                    flxSales.Rows(flxSales.Rows.Count - 1).AllowEditing = False
                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

        'Check if Containers Item Exists
        If IsISTermSelected() Then
            ' An IS term blocks deleting and editing across the whole grid and sets blnIsISTerm
            ' for the rest of the form.
            blnIsISTerm = True
            flxSales.AllowDelete = False
            flxSales.AllowEditing = False
        Else
            blnIsISTerm = False
        End If

        'Calculate totals like excc and vat
        CalcTotals(False)
        mnuViewConvDoc.Enabled = True

        ' When a stored tax object could not be read, every line's tax object is rebuilt from its
        ' part, tax class and line total.
        If TaxObject = True Then
            For n As Integer = 1 To flxSales.Rows.Count - 1
                ReCalcuateTaxObject(n, ColIndex.PartNumber, ColIndex.TaxClass, ColIndex.TaxObject, ColIndex.LineTotal, ColIndex.TaxAmount)
            Next
        End If

        Dim strTempDeliveryMethod As String = ""

        Try
            ' blnSPIgnore is True while locations and the delivery method are reset, and the
            ' Finally block always clears it.
            blnSPIgnore = True

            Try
                ' The delivery method is captured before the customer locations are reloaded, so
                ' it can be put back afterwards.
                strTempDeliveryMethod = CType(cboDelMethods.SelectedItem, String)
            Catch ex As Exception
            End Try

            RetrieveCustomerLocations()

            Dim LocText As String = ""

            ' The first line of the ship-to text names the location, for example "Main Store" from
            ' "Main Store" followed by the address lines. A newline at position 0 makes the whole
            ' text count instead.
            If txtShipTo.Text.IndexOf(vbNewLine) > 0 Then
                LocText = txtShipTo.Text.Substring(0, txtShipTo.Text.IndexOf(vbNewLine))
            Else
                LocText = txtShipTo.Text
            End If

            ' IndexOf returns -1 when the name is not in the list, which clears the selection. A
            ' stored store number then overrides this choice through SelectedValue.
            cboDelLocations.SelectedIndex = cboDelLocations.Items.IndexOf(LocText)
            cboDelMethods.SelectedItem = strTempDeliveryMethod
            If strIndv.Length > 0 Then
                cboDelLocations.SelectedValue = strIndv
            End If

        Catch
            ' On any failure the first location is selected, and the delivery method is put back
            ' on a best-effort basis.
            cboDelLocations.SelectedIndex = 0

            Try
                cboDelMethods.SelectedItem = strTempDeliveryMethod
            Catch
            End Try
        Finally
            blnSPIgnore = False
        End Try

        ' Delivery-cost lines lock the delivery method combo. Without them, a chosen method also
        ' locks the combo and zeroes nudDeliveryCost.
        If dtDeliveryCosts IsNot Nothing And dtDeliveryCosts.Rows.Count > 0 Then
            cboDelMethods.Enabled = False
        Else
            If cboDelMethods.SelectedIndex > -1 Then
                cboDelMethods.Enabled = False
                nudDeliveryCost.Value = 0
            End If
        End If

        ' Loading flags are cleared only here, at the end of a successful load.
        blnLoadingOrConverting = False
        blnIsConvertingDoc = False
        If blnPODRequired = True Then
            ' The POD checkbox mirrors blnPODRequired as it stands after loading.
            chkPODRequired.Checked = True
        Else
            chkPODRequired.Checked = False
        End If

        Try
            ' Attachments are looked up under the DA's number so the files button shows its
            ' paperclip state. Failures are logged and not shown to the user.
            SetExistingFiles(DocNumber, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles,
                             My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            InteropHelper.LogError(ex)
        End Try
    End Sub

#End Region '*********** Load DA for Conversion ***********


End Class
End Namespace
