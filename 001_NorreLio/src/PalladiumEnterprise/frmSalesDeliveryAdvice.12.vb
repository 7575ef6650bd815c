' Loads an existing sales order into the delivery-advice form so it can be turned into a new
' delivery advice. The order header fills the form controls. Its open lines fill the flxSales
' grid, except delivery-cost lines, which go into dtDeliveryCosts. Dimension profiles, serial
' numbers, sell-from-stock factors and fresh tax objects are then attached to each grid row, and a
' new document number is issued. Next the order's pick tickets are checked: open tickets are
' listed and compared with the document, and picked quantities, serials, bins and BOMs are written
' back into the matching rows. Totals stay suppressed through blnDontCalcTotals until CalcTotals
' runs at the end; cn is opened and closed around each block.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports Microsoft.Office.Interop
Imports Palladium.DAL
Imports Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax


Namespace NorreLio.PalladiumEnterprise
    Partial Public Class frmSalesDeliveryAdvice
        Inherits Form

#Region "METHODS"

        'Controls form input when loading from conversion
        Public Sub LoadDocumentForConversion(ByVal DocNumber As String)
            ' Set once any stored tax object fails with the Int32-to-String conversion message.
            ' After that, deserialization is skipped for later rows, and once loading ends every
            ' row's tax object is rebuilt through ReCalcuateTaxObject.
            Dim blnHasVATError As Boolean = False
            ' Chooses between the base-currency columns and the F-suffixed foreign columns. It
            ' applies to the header subtotal, VAT, total, discount and delivery cost, and to each
            ' line's price, tax, total and discount.
            Dim blnIsForeign As Boolean
500:
            ' Despite the name this is a flag, set when any loaded line has a zero unit price; it
            ' triggers the zero-selling-price warning near the end.
            Dim strCustomer As Boolean = False
            ' Held until after the load so the delivery-method combo is selected only once the
            ' form is populated, and only if that combo is visible.
            Dim strSelDeliveryMethod As String = ""
            ' Every order query below, including the pick-ticket queries, takes its order number
            ' from this text box rather than from DocNumber directly.
            txtSONumber.Text = DocNumber

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Stops total recalculation while rows are added and FlxAfterEdit runs. It is
                ' cleared in the Catch and again after the Finally, then CalcTotals runs once at
                ' the end.
                blnDontCalcTotals = True
                ' Held True for the whole load and set back to False right after the new document
                ' number is assigned.
                blnPosted = True
                ' Keeps only the fixed header row, so data rows start at index 1; every loop below
                ' runs from 1 to Rows.Count - 1.
                flxSales.Rows.Count = 1


                'Load document header detail
                Dim dbcmd As New SqlClient.SqlCommand("SELECT tblOrderDoc.*, ISNULL(tblCustomers.strCustName,'') AS strCustName FROM tblOrderDoc (NOLOCK) " & _
                                                      "LEFT JOIN tblOrderDocQ (NOLOCK) ON tblOrderDoc.strOrdFQDocID = tblOrderDocQ.strOrdDocID " & _
                                                      "LEFT JOIN tblCustomers (NOLOCK) ON tblOrderDocQ.strCustName = tblCustomers.strCustName " & _
                                                      "WHERE tblOrderDoc.strOrdDocID = @SQDocNumber", cn)
                ' Takes only lines with a nonzero remaining stock quantity and bitDiscountTax = 0,
                ' in line-number order. Inner joins to tblInv drop any line whose part no longer
                ' exists in inventory.
                Dim dbcmdDT As New SqlClient.SqlCommand("SELECT tblOrderDocDT.*, ISNULL(tblOrderDocDTPrj.strProjNumber,'') AS strProjNumber, tblInv.bitInvSerialType, tblInv.strUnitOfMeasure, tblInv.strDimProCode, " & _
                                                        "ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist FROM tblOrderDoc (NOLOCK) INNER JOIN tblOrderDocDT (NOLOCK) ON " & _
                                                        "tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID INNER JOIN tblInv (NOLOCK) ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber " & _
                                                        "LEFT JOIN tblOrderDocDTPrj (NOLOCK) ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo " & _
                                                        "LEFT JOIN tblInvSerialTypes (NOLOCK) ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                        "WHERE tblOrderDoc.strOrdDocID = @SQDocNumber AND tblOrderDocDT.decStockQtyRemain <> 0 AND tblOrderDocDT.bitDiscountTax = 0 ORDER BY tblOrderDocDT.intLineNo", cn)
                ' Both commands share the same order number, so the header and its lines always
                ' come from the same document.
                dbcmd.Parameters.AddWithValue("@SQDocNumber", txtSONumber.Text)
                dbcmdDT.Parameters.AddWithValue("@SQDocNumber", txtSONumber.Text)
                Using dbRead As SqlClient.SqlDataReader = dbcmd.ExecuteReader()
                    ' The result of Read is not checked. If the order number has no header row,
                    ' the first field access throws, and the Catch shows the error and clears the
                    ' form.
                    dbRead.Read()
                    blnIsForeign = dbRead!bitIsForeign
                    dtpRequested.Value = dbRead!dteRequired
                    ' strCustName comes through the LEFT JOIN to the linked quote and its customer
                    ' and is wrapped in ISNULL. An order with no linked quote therefore leaves
                    ' this box empty instead of throwing.
                    txtCustNumber.Text = dbRead!strCustName
                    txtCustomerInfo.Text = dbRead!strSoldTo
                    txtShipTo.Text = dbRead!strShipTo
                    txtReference.Text = dbRead!strReference
                    ' Example: a foreign order with decSubTotalF 100 and decSubTotal 180 shows 100
                    ' here, so the header figures stay in the document's own currency.
                    If Not blnIsForeign Then
                        nudSubTotal.Value = dbRead!decSubTotal
                        nudVAT.Value = dbRead!decVAT
                        nudTotal.Value = dbRead!decTotal
                    Else
                        nudSubTotal.Value = dbRead!decSubTotalF
                        nudVAT.Value = dbRead!decVATF
                        nudTotal.Value = dbRead!decTotalF
                    End If
                    txtNotes.Text = dbRead!strNotes
                    ' strSalesName keeps its previous value when the column is null.
                    If Not IsDBNull(dbRead!strSalesName) Then strSalesName = dbRead!strSalesName
                    txtAddInfo.Text = dbRead!strAddInfo
                    ' The exchange rate and term are kept in form fields for later calculations
                    ' rather than shown in a control.
                    decExchangeRate = dbRead!decExchange
                    strDocumentTerms = dbRead!strTerm

                    ' Each attached document found by Documents_Search for the order number is
                    ' saved again, with its number set to strTempGuid and its lngDocumentID set to
                    ' Nothing. This ties the copies to the temporary key the new delivery advice
                    ' uses.
                    Dim objDal As New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
                    Dim Doc As New Global.Palladium.DAL.Document
                    Doc.strDocumentNumber = dbRead!strOrdDocID
                    Dim lstDocs As List(Of Global.Palladium.DAL.Document) = objDal.Documents_Search(Doc)
                    For Each vDoc As Global.Palladium.DAL.Document In lstDocs
                        vDoc.strDocumentNumber = strTempGuid
                        vDoc.lngDocumentID = Nothing
                        objDal.Documents_Save(vDoc)
                    Next

                    'Document Department
                    If Not IsDBNull(dbRead!intDept) Then
                        ' A null department becomes 0, so later code always reads a number.
                        intDocumentDepartment = dbRead!intDept
                    Else
                        ' 0 is the value used when the order has no department.
                        intDocumentDepartment = 0
                    End If

                    ' FindStringExact returns -1 when the stored text is not in the list, which
                    ' leaves that custom field with no selection instead of failing.
                    cboField1.SelectedIndex = cboField1.FindStringExact(dbRead!strField1)
                    cboField2.SelectedIndex = cboField2.FindStringExact(dbRead!strField2)
                    cboField3.SelectedIndex = cboField3.FindStringExact(dbRead!strField3)
                    cboField4.SelectedIndex = cboField4.FindStringExact(dbRead!strField4)
                    cboField5.SelectedIndex = cboField5.FindStringExact(dbRead!strField5)
                    cboField6.SelectedIndex = cboField6.FindStringExact(dbRead!strField6)
                    cboField7.SelectedIndex = cboField7.FindStringExact(dbRead!strField7)
                    cboField8.SelectedIndex = cboField8.FindStringExact(dbRead!strField8)
                    cboField9.SelectedIndex = cboField9.FindStringExact(dbRead!strField9)
                    cboField10.SelectedIndex = cboField10.FindStringExact(dbRead!strField10)
                    cboField11.SelectedIndex = cboField11.FindStringExact(dbRead!strField11)
                    cboField12.SelectedIndex = cboField12.FindStringExact(dbRead!strField12)

                    '---------------------------
                    'Custom Field 13/14
                    dtpField13.Value = dbRead!dteField13
                    ' Both custom date fields are read without a null check.
                    dtpField14.Value = dbRead!dteField14
                    '---------------------------

                    nudDiscountPerc.Value = dbRead!decDiscPerc
                    ' The discount percentage is the same in both currencies; only the discount
                    ' amount has a foreign-currency column.
                    If Not blnIsForeign Then
                        nudDiscount.Value = dbRead!decDiscAmt
                    Else
                        nudDiscount.Value = dbRead!decDiscAmtF
                    End If

                    ' strOrdFQDocID falls back to an empty string, so later string comparisons
                    ' never meet Nothing.
                    If Not IsDBNull(dbRead!strOrdFQDocID) Then
                        strOrdFQDocID = dbRead!strOrdFQDocID
                    Else
                        strOrdFQDocID = ""
                    End If

                    ' An empty status code stands for a null column.
                    If Not IsDBNull(dbRead!strStatusTypeCode) Then
                        strStatusTypeCode = dbRead!strStatusTypeCode
                    Else
                        strStatusTypeCode = ""
                    End If

                    ' The bookmark flag is carried across from the source order unchanged.
                    blnBookmark = dbRead!bitBookmark

                    Dim strCustomerName As String
                    If Not IsDBNull(dbRead!strCustName) Then strCustomerName = dbRead!strCustName

                    ' A null delivery method leaves strSelDeliveryMethod as "", which
                    ' FindStringExact then looks up in the combo.
                    If Not IsDBNull(dbRead!strDelMethodCode) Then strSelDeliveryMethod = dbRead!strDelMethodCode

                    ' Weight and volumetric totals load only when processing documents are active;
                    ' otherwise those controls keep their current values.
                    If blnActivateProcessingDoc Then
                        nudWeightCL.Value = dbRead!decTotalWeight
                        nudVolumetricCL.Value = dbRead!decTotalVolWeight
                    End If

                    ' Delivery cost follows the same currency choice as the other header amounts.
                    If Not blnIsForeign Then nudDeliveryCost.Value = dbRead!decDeliveryCost Else nudDeliveryCost.Value = dbRead!decDeliveryCostF

                    'Store Number
                    If Not IsDBNull(dbRead!strStoreNumber) Then
                        ' Store number and EDI number each fall back to "" when null.
                        strStoreNumber = dbRead!strStoreNumber
                    Else
                        strStoreNumber = ""
                    End If

                    'EDI Tracking Number
                    If Not IsDBNull(dbRead!strEDI) Then
                        strEDI = dbRead!strEDI
                    Else
                        strEDI = ""
                    End If

                    ' The reader is closed before the line query runs, because both readers use
                    ' the same connection.
                    dbRead.Close()
                End Using


                'Load document line detail
                flxSales.Redraw = False
                ' The grid's column positions are fixed by index, so the mapping below has to
                ' match the grid layout exactly.
                Using drDT = dbcmdDT.ExecuteReader

                    While drDT.Read()
                        ' The row is added before its type is known; delivery-cost lines remove it
                        ' again right away.
                        Dim flxRow As Row = flxSales.Rows.Add()
                        ' Delivery-cost lines never appear in the grid. Their part, location,
                        ' description, units, price (foreign or base), tax code, type and billing
                        ' method are added to dtDeliveryCosts.
                        If drDT!bitDelCost Then
                            If Not blnIsForeign Then
                                dtDeliveryCosts.Rows.Add(CType(drDT!strPartNumber, String), CType(drDT!strLocation, String), CType(drDT!strPartDesc, String), CType(drDT!strUnit, String), CType(drDT!strStockUnit, String), CType(drDT!decPriceEaInc, Decimal), _
                                                         CType(drDT!strTaxCode, String), CType(drDT!intType, Integer), CType(drDT!intBillingMethod, Integer))
                            Else
                                dtDeliveryCosts.Rows.Add(CType(drDT!strPartNumber, String), CType(drDT!strLocation, String), CType(drDT!strPartDesc, String), CType(drDT!strUnit, String), CType(drDT!strStockUnit, String), CType(drDT!decEaIncTaxF, Decimal), _
                                                         CType(drDT!strTaxCode, String), CType(drDT!intType, Integer), CType(drDT!intBillingMethod, Integer))
                            End If
                            ' Rows.Add appends at the end, so removing Count - 1 discards exactly
                            ' the row added for this delivery-cost line.
                            flxSales.Rows.Remove(flxSales.Rows.Count - 1)
                            ' Skips the column mapping for this line and moves on to the next
                            ' detail row.
                            Continue While
                        End If
                        ' The line number is stored in columns 0, 60 and 67. Column 0 is later
                        ' matched against dimension rows, serial rows and pick-ticket lines.
                        flxRow(0) = CType(drDT!intLineNo, Integer)
                        flxRow(1) = CType(drDT!strPartNumber, String)
                        flxRow(3) = CType(drDT!strLocation, String)
                        flxRow(2) = CType(drDT!strPartDesc, String)
                        ' The remaining quantity goes into columns 4, 44 and 61. Column 4 is the
                        ' editable quantity that FlxAfterEdit and the pick-ticket adjustment
                        ' change.
                        flxRow(4) = CType(drDT!decQtyRemaining, Decimal)
                        flxRow(44) = CType(drDT!decQtyRemaining, Decimal)
                        flxRow(7) = CType(drDT!strUnit, String)
                        ' Columns 17 and 18 hold the ordered and remaining stock quantities.
                        ' Serials load only when the two are equal.
                        flxRow(8) = CType(drDT!decStockQtyRemain, Decimal)
                        flxRow(17) = CType(drDT!decStockQty, Decimal)
                        flxRow(18) = CType(drDT!decStockQtyRemain, Decimal)
                        flxRow(9) = CType(drDT!strStockUnit, String)
                        ' Column 19 holds the line type; type 5 lines are skipped when bin items
                        ' are gathered.
                        flxRow(19) = CType(drDT!intType, Integer)

                        If Not blnIsForeign Then
                            flxRow(10) = CType(drDT!decPriceEaInc, Decimal)
                            ' Any zero unit price, base or foreign, raises the warning that is
                            ' shown once the load is done.
                            If CDec(drDT!decPriceEaInc) = 0 Then strCustomer = True
                        Else
                            flxRow(10) = CType(drDT!decEaIncTaxF, Decimal)
                            If CDec(drDT!decEaIncTaxF) = 0 Then strCustomer = True
                        End If

                        ' A null tax code is stored as "" so the tax line built later always gets
                        ' a string.
                        If Not IsDBNull(drDT!strTaxCode) Then
                            flxRow(12) = CType(drDT!strTaxCode, String)
                        Else
                            flxRow(12) = ""
                        End If

                        If Not blnIsForeign Then
                            flxRow(13) = CType(drDT!decLineTaxAmt, Decimal)
                            flxRow(14) = CType(drDT!decLineTotInc, Decimal)
                        Else
                            flxRow(13) = CType(drDT!decLineTaxAmtF, Decimal)
                            flxRow(14) = CType(drDT!decTotIncTaxF, Decimal)
                        End If

                        ' The stored tax object is deserialized into column 15 only while no
                        ' conversion error has been seen. The rebuild loop further down replaces
                        ' column 15 for every row anyway when tax is set up.
                        If Not blnHasVATError Then
                            If Not IsDBNull(drDT!imgTaxObj) Then
                                Try
                                    ' A SerializationException, or any other exception whose
                                    ' message differs from ErrorText, is ignored and leaves column
                                    ' 15 empty.
                                    flxRow(15) = TaxObjectDeserialize(drDT!imgTaxObj)
                                Catch sEx As System.Runtime.Serialization.SerializationException
                                    'This is for the new installation form the source code
                                    'Do Nothing
                                Catch iEx As Exception
                                    Dim ErrorText As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                    ' Only this exact message sets blnHasVATError; the comparison
                                    ' is exact and case-sensitive.
                                    If iEx.Message.Equals(ErrorText) Then blnHasVATError = True
                                End Try
                            End If
                        End If

                        ' Columns 20-25 hold the six inventory fields and columns 26-37 the twelve
                        ' line fields, in order.
                        flxRow(20) = CType(drDT!strInvField1, String)
                        flxRow(21) = CType(drDT!strInvField2, String)
                        flxRow(22) = CType(drDT!strInvField3, String)
                        flxRow(23) = CType(drDT!strInvField4, String)
                        flxRow(24) = CType(drDT!strInvField5, String)
                        flxRow(25) = CType(drDT!strInvField6, String)

                        flxRow(26) = CType(drDT!strLineField1, String)
                        flxRow(27) = CType(drDT!strLineField2, String)
                        flxRow(28) = CType(drDT!strLineField3, String)
                        flxRow(29) = CType(drDT!strLineField4, String)
                        flxRow(30) = CType(drDT!strLineField5, String)
                        flxRow(31) = CType(drDT!strLineField6, String)
                        flxRow(32) = CType(drDT!strLineField7, String)
                        flxRow(33) = CType(drDT!strLineField8, String)
                        flxRow(34) = CType(drDT!strLineField9, String)
                        flxRow(35) = CType(drDT!strLineField10, String)
                        flxRow(36) = CType(drDT!strLineField11, String)
                        flxRow(37) = CType(drDT!strLineField12, String)

                        'Project Number
                        '--------------
                        flxRow(38) = CType(drDT!strProjNumber, String)

                        '------------------------------
                        'Saving Dimension in Proccessing Document ans Sales Order.
                        '------------------------------


                        If drDT!bitInvSerialType Then
                            ' Serialized parts start as "Unassigned", with column 40 as the serial
                            ' flag. The serial loop below can change this to "Assigned".
                            flxRow(39) = "Unassigned"
                            flxRow(40) = CType(drDT!bitInvSerialType, Boolean)
                        Else
                            flxRow(40) = False
                        End If

                        ' The line discount percentage goes in column 11 and the
                        ' currency-dependent discount amount in column 41.
                        flxRow(11) = CType(drDT!decLineDiscPerc, Decimal)

                        If Not blnIsForeign Then
                            flxRow(41) = CType(drDT!decLineDiscAmt, Decimal)
                        Else
                            flxRow(41) = CType(drDT!decLineDiscAmtF, Decimal)
                        End If

                        flxRow(43) = CType(drDT!bitDiscountTax, Boolean)

                        ' The salesperson is set only when present, so column 45 otherwise stays
                        ' at the new row's default.
                        If Not IsDBNull(drDT!strSalesName) Then flxRow(45) = CType(drDT!strSalesName, String)

                        ' Weights are read as Double while prices and quantities use Decimal.
                        flxRow(46) = CType(drDT!decItemWeight, Double)
                        flxRow(47) = CType(drDT!decVolumetricWeight, Double)
                        flxRow(48) = CType(drDT!strUnitOfMeasure, String)
                        flxRow(49) = CType(drDT!bitContainerItem, Boolean)
                        flxRow(50) = CType(drDT!bitDelCost, Boolean)
                        flxRow(52) = CType(drDT!strDimProCode, String)
                        flxRow(54) = CType(drDT!bitDimensionExist, Boolean)

                        flxRow(55) = CType(drDT!decBuyoutCost, Decimal)
                        ' Each load gives every row a new GUID in column 56, so rows loaded from
                        ' the same order never share an identifier.
                        flxRow(56) = Guid.NewGuid()
                        flxRow(57) = CType(drDT!strPartExtendedDesc, String)
                        ' Column 58 is filled only for lines that have a container item.
                        If Not IsDBNull(drDT!uidContainerItem) Then
                            flxRow(58) = drDT!uidContainerItem
                        End If

                        ' Bin columns start empty: bin ID 0 in column 59 and blank text in column
                        ' 6. Column 62 repeats the location, and columns 64-66 get fixed defaults.
                        flxRow(60) = CType(drDT!intLineNo, Integer)
                        flxRow(59) = 0
                        flxRow(63) = String.Empty
                        flxRow(6) = String.Empty
                        flxRow(61) = CType(drDT!decQtyRemaining, Decimal)
                        flxRow(62) = CType(drDT!strLocation, String)
                        flxRow(64) = False
                        flxRow(65) = ""
                        flxRow(66) = 0
                        flxRow(67) = CType(drDT!intLineNo, Integer)
                    End While

                    drDT.Close()
                End Using


                'Look for dimensional items on this document issue 1448
                '------------------------------------------------------
                DimensionsList.Clear()
                ' For each grid row, dimension rows are looked up by the order number and the
                ' row's line number from column 0.
                For i = 1 To flxSales.Rows.Count - 1
                    ' A new command is built for every row, so this costs one round trip per line.
                    Dim dbcmdDIM As New SqlClient.SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing " & _
                                                             "FROM tblInvoiceDocDimensions (NOLOCK) WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", cn)
                    dbcmdDIM.Parameters.AddWithValue("@SQstrInvDocID", txtSONumber.Text)
                    dbcmdDIM.Parameters.AddWithValue("@SQintDocLineNo", CInt(flxSales(i, 0)))
                    Using drDIM = dbcmdDIM.ExecuteReader
                        ' Only rows with dimension data get a GUID in column 53. That GUID is the
                        ' DocGUID of the LineDimensionProfile added to DimensionsList, and it
                        ' links the row to its profile.
                        If drDIM.HasRows Then
                            flxSales(i, 53) = Guid.NewGuid()
                            Dim oDim As New LineDimensionProfile
                            oDim.DocGUID = CType(flxSales(i, 53), Guid)
                            While drDIM.Read
                                Dim oDimension As New Dimensions
                                oDimension.LineNo = CType(drDIM(0), Integer)
                                oDimension.ColNo = CType(drDIM(1), Integer)
                                oDimension.Value = CType(drDIM(2), Decimal)
                                oDimension.ColHeading = CType(drDIM(3), String)
                                oDimension.Visible = CType(drDIM(4), Boolean)
                                oDimension.AllowEditing = CType(drDIM(5), Boolean)
                                oDim.ProfileItems.Add(oDimension)
                            End While
                            DimensionsList.Add(oDim)
                        End If
                    End Using
                Next

                'Look for serialnumbers
                '----------------------
                For i = 1 To flxSales.Rows.Count - 1
                    ' Serials are read only for serialized lines that have not been partly
                    ' delivered. Example: ordered stock 5 and remaining 5 loads the serials;
                    ' remaining 3 skips the line, so it stays "Unassigned".
                    If CBool(flxSales(i, 40)) And CDec(flxSales(i, 17)) = CDec(flxSales(i, 18)) Then
                        ' Reading by ordinal assumes tblOrderDocDTSerial.* fills positions 0-8.
                        ' Position 9 is then the status-plus-document text, 10 the serial type, 11
                        ' and 12 the dimension flag and text, 13 the bin ID and 14 the bin code.
                        Dim dbcmdSN As New SqlClient.SqlCommand("SELECT tblOrderDocDTSerial.*, " & _
                                                                "CASE " & _
                                                                "WHEN intSerialLotType = 0 THEN ISNULL((SELECT CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID FROM tblInvSerialExt (NOLOCK) WHERE tblInvSerialExt.strPartNumber = tblOrderDocDT.strPartNumber AND tblInvSerialExt.strSerialNumber = tblOrderDocDTSerial.strSerialNumber),'') " & _
                                                                "ELSE '' " & _
                                                                "END, " & _
                                                                "ISNULL((SELECT DISTINCT TYP.strInvSerialType FROM tblOrderDocDTSerial (NOLOCK) SRL " & _
                                                                "INNER JOIN tblOrderDocDT (NOLOCK) DTL ON SRL.strOrdDocID = DTL.strOrdDocID AND SRL.intLineNo = DTL.intLineNo " & _
                                                                "INNER JOIN tblInv (NOLOCK) INV ON DTL.strPartNumber = INV.strPartNumber " & _
                                                                "INNER JOIN tblInvSerialTypes (NOLOCK) TYP ON INV.strInvSerialType = TYP.strInvSerialType " & _
                                                                "WHERE SRL.strOrdDocID = tblOrderDocDTSerial.strOrdDocID AND SRL.intLineNo = tblOrderDocDTSerial.intLineNo),''), " & _
                                                                "CASE WHEN tblOrderDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                                                                "CASE WHEN tblOrderDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END," & _
                                                                "lngBinID,strBinCode=(SELECT strBinCode From tblInvLocBin (NOLOCK) Where lngID=tblInvSerialExt.lngBinID) " & _
                                                                "FROM tblOrderDocDT (NOLOCK) INNER JOIN tblOrderDocDTSerial (NOLOCK) ON tblOrderDocDT.strOrdDocID = tblOrderDocDTSerial.strOrdDocID " & _
                                                                "AND tblOrderDocDT.intLineNo = tblOrderDocDTSerial.intLineNo LEFT JOIN tblInvSerialExt (NOLOCK) ON tblOrderDocDT.strPartNumber = tblInvSerialExt.strPartNumber " & _
                                                                "AND tblOrderDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                                                "WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND tblOrderDocDT.intLineNo = @SQLineNo ORDER BY lngID", cn)
                        ' The serial query is keyed by order number and line number, so each grid
                        ' row gets only its own serials.
                        dbcmdSN.Parameters.AddWithValue("@SQDocNumber", txtSONumber.Text)
                        dbcmdSN.Parameters.AddWithValue("@SQLineNo", CInt(flxSales(i, 0)))
                        ' A new collection is made for each line, because it becomes that row's
                        ' UserData when any serials are found.
                        oSerialNumbers = New clSerialNumbers
                        Using drSN = dbcmdSN.ExecuteReader
                            Dim iLastDocStatus As Integer
                            Dim strDocID As String
                            Dim substrStatus As String
                            Dim strLastDoc As String
                            Dim lastStatus As Integer
                            While drSN.Read
                                Dim oSerialNumber As New clSerialNumber
                                ' The status text is one status digit followed by a document ID.
                                ' For "1XY42", lastStatus is 1, strLastDoc is "XY42" and LastDoc
                                ' becomes "XY". That assignment is skipped only when the status
                                ' equals PL_SerialNumberStatus.Allocated and "XY42" matches
                                ' DocNumber, ignoring case. The text must be at least three
                                ' characters long. Lot rows and lines with column 54 set skip this
                                ' block.
                                If CInt(drSN(8)) = 0 And CType(drSN(9), String).Length > 0 And Not CBool(flxSales(i, 54)) Then
                                    substrStatus = CType(drSN(9), String).Substring(0, 3)
                                    strLastDoc = CType(drSN(9), String).Substring(1)
                                    ' CInt on the first character assumes it is a digit; any other
                                    ' character throws, and the outer Catch clears the form.
                                    lastStatus = CInt(substrStatus.Substring(0, 1))
                                    If substrStatus.Length > 0 Then
                                        strDocID = substrStatus.Substring(1, 2)
                                        iLastDocStatus = 0
                                        ' The value compared against is always
                                        ' PL_SerialNumberStatus.Allocated; the 0 set just before
                                        ' it is overwritten at once.
                                        iLastDocStatus = PL_SerialNumberStatus.Allocated
                                        If lastStatus <> iLastDocStatus Or (StrComp(DocNumber, strLastDoc, CompareMethod.Text) <> 0) Then oSerialNumber.LastDoc = substrStatus.Substring(1, 2)
                                    End If
                                    'It checks if the last status is in Sales Order & if its ID is same as this order
                                    oSerialNumber.LastStatus = lastStatus
                                End If
                                ' LineNumber is the grid row index i, not the document line number
                                ' held in column 0.
                                oSerialNumber.LineNumber = CInt(i)
                                oSerialNumber.SerialNumber = CType(drSN(2), String)
                                ' The location comes from the grid row, not from the serial
                                ' record.
                                oSerialNumber.Location = CType(flxSales(i, 3), String)
                                oSerialNumber.Quantity = CType(drSN(3), Decimal)
                                oSerialNumber.Unit = CType(drSN(4), String)
                                oSerialNumber.ExpiryDateExists = drSN(6)
                                ' The expiry date is read only when the expiry flag is set, so a
                                ' null date on rows without the flag is never converted.
                                If CType(drSN(6), Boolean) Then oSerialNumber.ExpiryDate = CType(drSN(7), Date)
                                oSerialNumber.InvSerialType = CType(drSN(10), String)
                                oSerialNumber.SerialLotType = CType(drSN(8), Integer)
                                oSerialNumber.DimensionExists = CType(drSN(11), Boolean)
                                oSerialNumber.Dimension = CType(drSN(12), String)
                                ' Bin ID and bin code come from the serial master through the LEFT
                                ' JOIN and its subquery.
                                oSerialNumber.BinID = CType(drSN(13), Long)
                                oSerialNumber.Bin = CType(drSN(14), String)
                                oSerialNumbers.Add(oSerialNumber)
                            End While
                            drSN.Close()
                        End Using
                        ' A line with serials is marked "Assigned" and carries the collection in
                        ' UserData. blnSerialNumberAssigned records that at least one line on the
                        ' form has serials.
                        If oSerialNumbers.Count > 0 Then ' if we have serial numbers then...
                            flxSales.Rows(i).UserData = oSerialNumbers
                            flxSales(i, 39) = "Assigned"
                            blnSerialNumberAssigned = True
                        Else
                            ' With no serial rows found, a serialized line stays "Unassigned".
                            If CBool(flxSales(i, 40)) Then flxSales(i, 39) = "Unassigned"
                        End If
                    End If
                Next

                'Perform to call Customer Credit Limit 
                RetrieveCustomerSettings()

                'Control items
                If blnCreditHold Then
                    ' decQuoteTotal takes column 4 of the first data row, which holds that line's
                    ' quantity.
                    Dim decQuoteTotal As Decimal = 0
                    If flxSales.Rows.Count > 1 Then decQuoteTotal = CDec(flxSales(1, 4))

                    ' VB gives And higher precedence than Or, so this reads as total > 0 Or (total
                    ' = 0 And first quantity > 0). Example: total 0 and first quantity 2 throws,
                    ' while total 0 and quantity 0 does not.
                    If nudTotal.Value > 0 Or nudTotal.Value = 0 And decQuoteTotal > 0 Then
                        ' Throwing here lands in the Catch below, which shows the message and
                        ' clears the form, so a customer on credit hold gets no delivery advice.
                        Throw New Palladium.Common.Settings.InvalidUserOperationException(mSystemVariables.PL_NameCustomer & " is on credit hold. No further delivery advices can be made to this " & mSystemVariables.PL_NameCustomer & ".")
                    End If
                End If

                ' Each row is run through the quantity-edit handler (column 4) so its derived
                ' values are worked out again. Totals stay suppressed while blnDontCalcTotals is
                ' True.
                For i = 1 To flxSales.Rows.Count - 1
                    FlxAfterEdit(4, i, False, True)
                Next

                'Actiavte BOM Tabs
                '-----------------
                LoadBOMDoc(DocNumber, "SO")

                'Lock Transfered Document
                LockDownAfterRecord()
                ' These assignments run after LockDownAfterRecord, so they override whatever it
                ' set for these controls. Custom fields, dates, notes, the grid and Record become
                ' editable again.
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
                ' Navigation, remove and adjust stay disabled while a converted document is open,
                ' so the user cannot leave or change it through them before recording.
                mnuNavPrevious.Enabled = False
                mnuNavNext.Enabled = False
                mnuFileRemove.Enabled = False
                btnRemove.Enabled = False
                dtpDocDate.Enabled = True
                dtpRequested.Enabled = True
                btnAdjust.Enabled = False
                ' Record is enabled so the converted document can be saved as a new delivery
                ' advice.
                btnRecord.Enabled = True
                flxSales.AllowDelete = True
                flxSales.AllowEditing = True
                txtNotes.ReadOnly = False
                txtReference.ReadOnly = False
                txtAddInfo.ReadOnly = False
                chkPrint.Enabled = True

                'Expiry Dates from Inv. Serial Master
                'and / or Inventory Cost
                '------------------------------------
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Stock and / or calculate Pricing
                '--------------------------------
                For i = 1 To flxSales.Rows.Count - 1
                    ' Bin items are gathered for every row except type 5 lines. The call passes
                    ' the part, location, the original line number from column 60 and the current
                    ' txtDocNumber text.
                    If CInt(flxSales(i, 19)) <> 5 Then getAllBinItems(CType(flxSales(i, 1), String), CType(flxSales(i, 3), String), CType(flxSales(i, 60), Integer), txtDocNumber.Text)

                    'Sell From Stock
                    Dim dbcmdSFS As New SqlClient.SqlCommand("SELECT decSellFromStock FROM tblInv (NOLOCK) WHERE strPartNumber = @SQPart", cn)
                    ' The parameter type is forced to NVarChar for this lookup.
                    dbcmdSFS.Parameters.AddWithValue("@SQPart", CType(flxSales(i, 1), String)).SqlDbType = SqlDbType.NVarChar
                    ' SingleRow is enough because part numbers are looked up one at a time.
                    Using drSFS = dbcmdSFS.ExecuteReader(CommandBehavior.SingleRow)
                        drSFS.Read()
                        ' Column 16 receives the sell-from-stock factor. It is the divisor later
                        ' used to turn serial stock quantities into document quantities.
                        If drSFS.HasRows Then
                            flxSales(i, 16) = CDec(drSFS(0))
                        Else
                            ' A part missing from tblInv stops the whole load, through the Catch,
                            ' with the part number in the message.
                            Throw New Palladium.Common.Settings.InventoryNotFoundException("Item Not Found: " & CType(flxSales(i, 1), String))
                        End If
                        drSFS.Close()
                    End Using

                    'Tax Calculations
                    '----------------
                    If Not oTaxCodes.TaxNotSetup Then

                        ' Item-level exemptions are collected from tblInvEx by tax name, and any
                        ' number of rows is allowed.
                        Dim taxExempt As New clTaxExemptions
                        Dim dbcmdTC As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx (NOLOCK) WHERE strPartNumber = @SQPart", cn)
                        dbcmdTC.Parameters.AddWithValue("@SQPart", CType(flxSales(i, 1), String))

                        Using datTC = dbcmdTC.ExecuteReader
                            While datTC.Read
                                taxExempt.Add(CType(datTC(0), String))
                            End While
                            datTC.Close()
                        End Using

                        ' Combines the tax codes, the customer's exemptions and this item's
                        ' exemptions. Input code and amount come from columns 12 and 14, so the
                        ' tax is based on the tax-inclusive line total.
                        Dim newTaxObject As New clTaxLine(oTaxCodes, oCustomerExemptions, taxExempt)
                        newTaxObject.InputTaxCode = flxSales(i, 12)
                        newTaxObject.InputLineAmount = flxSales(i, 14)
                        ' The new tax object replaces whatever was deserialized into column 15
                        ' earlier.
                        flxSales(i, 15) = newTaxObject
                        ' With one tax detail and a nonzero stored tax, the stored amount is kept.
                        ' Example: stored tax 15.00 is entered on DetailLine(0), and column 13
                        ' becomes ReturnTotalTax built from that entry.
                        If newTaxObject.Count = 1 And CDec(flxSales(i, 13)) <> 0 Then
                            newTaxObject.DetailLine(0).EnterTaxAmount = CDec(flxSales(i, 13))
                            flxSales(i, 13) = newTaxObject.ReturnTotalTax
                        Else
                            ' With several tax details, or no stored tax, column 13 is worked out
                            ' from the tax object alone.
                            flxSales(i, 13) = newTaxObject.ReturnTotalTax
                        End If

                    Else
                        ' When tax is not set up, tax codes are cleared on every line.
                        flxSales(i, 12) = ""
                    End If
                Next

            Catch ex As Exception
                ' Any failure while loading resets the totals flag, shows the error and clears the
                ' form. The Finally still closes the connection and turns grid redraw back on.
                blnDontCalcTotals = False
                ErrorDialog.Show(ex, Me, False)
                ClearForm(True)
                Exit Sub
            Finally
                Try
                    ' Errors on close are swallowed so they cannot hide the original exception.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
                ' Redraw was turned off before the line load; it comes back on whether the load
                ' succeeded or failed.
                flxSales.Redraw = True

                blnSNLotCancelled = False
            End Try


            ' The new delivery advice number is only assigned after the order is fully loaded.
            txtDocNumber.Text = GetNextDocNumber(0)
            blnPosted = False
            blnDontCalcTotals = False
            ' Selects the delivery method saved from the header, but only when the delivery-method
            ' combo is visible.
            If cboDelMethods.Visible = True Then cboDelMethods.SelectedIndex = cboDelMethods.FindStringExact(strSelDeliveryMethod)

            'Check for any pick tickets associated with the sales order
            Dim frmPickTickets As frmSalesPickTickets = Nothing
            ' Despite its name, isPicked becomes True when any listed ticket has bitPicked false;
            ' it drives the not-yet-picked warning.
            Dim isPicked As Boolean = False
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Lists tickets on this order with bitCleared = 0 and bitDA = 0. Whether this
                ' returns rows decides which of the two pick-ticket paths runs below.
                Dim dbcmdPickTickets As New SqlClient.SqlCommand("SELECT strPkTkDocID,dteJournalDate,dtePicked,bitPicked FROM tblPickTickets (NOLOCK) WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitDA = 0", cn)
                dbcmdPickTickets.Parameters.AddWithValue("@SQDocID", txtSONumber.Text)
                Using drPickTickets = dbcmdPickTickets.ExecuteReader
                    ' frmPickTickets is created only when at least one ticket exists; otherwise it
                    ' stays Nothing, which sends control to the Else path.
                    If drPickTickets.HasRows Then
                        frmPickTickets = New frmSalesPickTickets
                        Dim liPickTicket As ListViewItem
                        While drPickTickets.Read
                            liPickTicket = frmPickTickets.lvwPickTickets.Items.Add(CStr(drPickTickets(0)))
                            ' Dates are shown in short date format, and an empty picked date is
                            ' shown as "--".
                            liPickTicket.SubItems.Add(Format(CStr(drPickTickets(1)), "SHORT DATE"))
                            If Not drPickTickets.IsDBNull(2) Then
                                liPickTicket.SubItems.Add(Format(CStr(drPickTickets(2)), "SHORT DATE"))
                            Else
                                liPickTicket.SubItems.Add("--")
                            End If

                            ' Picked tickets show "Yes"; an unpicked one shows "No" and triggers
                            ' the warning.
                            If CType(drPickTickets(3), Boolean) Then
                                liPickTicket.SubItems.Add("Yes")
                            Else
                                liPickTicket.SubItems.Add("No")
                                isPicked = True
                            End If
                        End While
                    Else
                        ' Nothing here means no open ticket rows were returned.
                        frmPickTickets = Nothing
                    End If

                    drPickTickets.Close()
                End Using
            Catch ex As Exception
                ' A failure while listing tickets clears the form and ends the conversion.
                ErrorDialog.Show(ex, Me, False)
                ClearForm(True)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try


            'If any pick ticket has not been picked display a warning
            If isPicked Then
                ' Choosing Cancel clears the form. OK goes on, and unpicked tickets are left out
                ' of the comparison because the queries below ask only for bitPicked = 1.
                Dim strMessage As String = "This sales order has pick tickets associated with it that have not been picked yet. If you continue, the picking tickets associated with this order will not be completed properly. Any picking ticket that has not been picked will not be considered when the comparison is done." & vbCrLf & vbCrLf
                If MessageBox.Show(strMessage & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                    ClearForm(True)
                    Exit Sub
                End If
            End If


            ' Open tickets show the ticket list, an optional comparison, and then the adjustment.
            ' The Else path adjusts bins and serials from every picked ticket on the order,
            ' without the bitCleared and bitDA filters.
            If frmPickTickets IsNot Nothing Then
                'If we have pick tickets display them
                If frmPickTickets.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    'Perform the auto-comparison if we have any pick tickets
                    Dim whOrders As New clWHOrders
                    ' Picked quantities are summed per part across all open picked tickets. A part
                    ' on several tickets gives a single entry.
                    Try

                        ' The connection is closed after every block, so each block reopens it
                        ' first.
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        'Retrieve all the picked items on the pick tickets
                        'Sum up the quantities picked if an item has been picked on multiple pick tickets
                        Dim dbcmdComparePickTickets As New SqlClient.SqlCommand("SELECT strPartNumber, SUM(decQtyPicked) " & _
                                                                                "FROM tblPickTicketsDT (NOLOCK) WHERE strPkTkDocID IN " & _
                                                                                "(SELECT strPkTkDocID FROM tblPickTickets (NOLOCK) WHERE strOrdDocID = @SQDocID AND bitCleared = 0 " & _
                                                                                "AND bitPicked = 1 AND bitDA = 0) GROUP BY strPartNumber ORDER BY strPartNumber", cn)
                        dbcmdComparePickTickets.Parameters.AddWithValue("@SQDocID", txtSONumber.Text)
                        Using drComparePickTickets = dbcmdComparePickTickets.ExecuteReader

                            ' Each clWHOrder begins with the picked total; the quantity on the
                            ' document is added per part further down.
                            Dim whOrder As clWHOrder
                            While drComparePickTickets.Read
                                whOrder = New clWHOrder
                                whOrder.PartNumber = CStr(drComparePickTickets(0))
                                whOrder.TotalQuantity = CDec(drComparePickTickets(1))
                                whOrders.Add(whOrder)
                            End While

                            drComparePickTickets.Close()
                        End Using

                    Catch ex As Exception
                        ' A failed picked-quantity query ends the method, so the comparison and
                        ' the adjustment below are both skipped.
                        ErrorDialog.Show(ex, Me, False)
                        Exit Sub
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch

                        End Try
                    End Try

                    'Retrieve items from the document
                    Try

                        Dim whOrder As clWHOrder
                        ' Document quantities (column 4) are added to the matching part entry;
                        ' parts that were never picked get new entries with a picked total of 0.
                        For Line = 1 To flxSales.Rows.Count - 1

                            'Set Context
                            Dim strPart As String = flxSales(Line, 1)

                            ' Rows with an empty part number are left out of the comparison.
                            If Len(strPart) > 0 Then
                                'Look for the item
                                For Each tempWHOrder As clWHOrder In whOrders
                                    ' Parts are matched ignoring case. The GoTo jumps past the
                                    ' code that creates a new entry, so a part on several lines
                                    ' adds up into one entry.
                                    If (StrComp(tempWHOrder.PartNumber, strPart, CompareMethod.Text)) = 0 Then
                                        tempWHOrder.QuantityOnDocument += CDec(flxSales(Line, 4))
                                        GoTo SKIP
                                    End If
                                Next

                                ' A part that is on the document but absent from the pick tickets
                                ' gets TotalQuantity 0 and shows as an inserted item.
                                whOrder = New clWHOrder
                                whOrder.PartNumber = strPart
                                whOrder.TotalQuantity = 0
                                whOrder.QuantityOnDocument += CDec(flxSales(Line, 4))
                                whOrders.Add(whOrder)
SKIP:
900:
                                'Set Context
                            End If
                        Next

                        'Display the comparison
                        Dim frmCompare As New frmWHCompare
                        ' Icon 0 marks parts where picked equals document, icon 2 parts on the
                        ' document but never picked, icon 1 mismatches. Example: picked 5,
                        ' document 2 shows icon 1 with difference 3.
                        Dim lstViewItem As ListViewItem

                        For Each tempWHOrder As clWHOrder In whOrders
                            ' Equal totals, including a part whose picked and document quantities
                            ' are both 0, count as a match, and the difference column shows 0.
                            If tempWHOrder.TotalQuantity = tempWHOrder.QuantityOnDocument Then 'CHECKED ITEMS
                                lstViewItem = frmCompare.lvwCompare.Items.Add(tempWHOrder.PartNumber, 0)
                                lstViewItem.SubItems.Add(Format(tempWHOrder.TotalQuantity, "General Number"))
                                lstViewItem.SubItems.Add(Format(tempWHOrder.QuantityOnDocument, "General Number"))
                                lstViewItem.SubItems.Add(Format("0", "General Number"))
                            ElseIf tempWHOrder.QuantityOnDocument <> 0 And tempWHOrder.TotalQuantity = 0 Then 'INSERTED ITEMS
                                lstViewItem = frmCompare.lvwCompare.Items.Add(tempWHOrder.PartNumber, 2)
                                lstViewItem.SubItems.Add(Format(tempWHOrder.TotalQuantity, "General Number"))
                                lstViewItem.SubItems.Add(Format(tempWHOrder.QuantityOnDocument, "General Number"))
                                lstViewItem.SubItems.Add(Format(tempWHOrder.QuantityOnDocument, "General Number"))
                            Else 'ERROR ITEMS
                                lstViewItem = frmCompare.lvwCompare.Items.Add(tempWHOrder.PartNumber, 1)
                                lstViewItem.SubItems.Add(Format(tempWHOrder.TotalQuantity, "General Number"))
                                lstViewItem.SubItems.Add(Format(tempWHOrder.QuantityOnDocument, "General Number"))
                                lstViewItem.SubItems.Add(Format(tempWHOrder.TotalQuantity - tempWHOrder.QuantityOnDocument, "General Number"))

                            End If
                        Next

                        ' The comparison dialog's result is not checked; it is for viewing only.
                        frmCompare.ShowDialog(Me)

                    Catch ex As Exception
                        ' A failure while building the comparison is shown but does not stop the
                        ' adjustment that follows.
                        ErrorDialog.Show(ex, Me, False)
                    End Try
                End If

                'Adjust the document based on the comparison
                Dim tempPickTicketsList As New Dictionary(Of String, Decimal)
                ' The adjustment runs whether the pick-ticket list dialog was closed with OK or
                ' not; only the comparison depends on OK.
                Try
                    ' Picked quantities are grouped per line number and part, and the fourth
                    ' column joins the ticket IDs with commas using FOR XML PATH, with STUFF
                    ' removing the leading comma.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    'RETRIEVE BASED ON PARTNUMBER AND LINENO
                    Dim dbcmdComparePickTickets As New SqlClient.SqlCommand("SELECT intLineNo, strPartNumber, SUM(decQtyPicked), " &
                                                                            "STUFF((SELECT ',' + A.strPkTkDocID FROM (SELECT intLineNo, strPartNumber, strPkTkDocID FROM tblPickTickets (NOLOCK) WHERE strOrdDocID = @SQDocID AND bitCleared = 0 " &
                                                                            "AND bitPicked = 1 AND bitDA = 0) A WHERE A.intLineNo = B.intLineNo AND A.strPartNumber = B.strPartNumber FOR XML PATH('')),1,1,'') AS strPkTkDocID " &
                                                                            "FROM tblPickTicketsDT (NOLOCK) B WHERE strPkTkDocID IN " &
                                                                            "(SELECT strPkTkDocID FROM tblPickTickets (NOLOCK) WHERE strOrdDocID = @SQDocID AND bitCleared = 0 " &
                                                                            "AND bitPicked = 1 AND bitDA = 0) GROUP BY intLineNo, strPartNumber ORDER BY intLineNo", cn)
                    ' Same order number as every other query in this method.
                    dbcmdComparePickTickets.Parameters.AddWithValue("@SQDocID", txtSONumber.Text)
                    Using drComparePickTickets = dbcmdComparePickTickets.ExecuteReader
                        While drComparePickTickets.Read
                            ' Builds the key "line|part|tickets" with the picked sum as value, for
                            ' example "3|ABC|PT1,PT2" mapped to 7. Dictionary.Add would throw on a
                            ' repeated key, and the GROUP BY yields one row per line and part.
                            tempPickTicketsList.Add(String.Format("{0}|{1}|{2}",
                                                                  CType(drComparePickTickets(0), String),
                                                                  CType(drComparePickTickets(1), String),
                                                                  CType(drComparePickTickets(3), String)),
                                                    CType(drComparePickTickets(2), Decimal))
                        End While

                        drComparePickTickets.Close()
                    End Using

                Catch ex As Exception
                    ' A failed adjustment query ends the method, so the remaining steps, including
                    ' CalcTotals, do not run.
                    ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try
                End Try

                ' Each entry is split back into its line number, part and comma-joined ticket
                ' list.
                For Each tempListEntries As KeyValuePair(Of String, Decimal) In tempPickTicketsList
                    Dim lineNo As String = tempListEntries.Key.Split("|"c)(0)
                    Dim partNumber As String = tempListEntries.Key.Split("|"c)(1)
                    Dim pickTicketDocument As String = tempListEntries.Key.Split("|"c)(2)

                    'GET THE ROWID FROM THE DOCUMENT BASED PARTNUMBER AND LINE NO
                    'Set Context
                    For i As Integer = 1 To flxSales.Rows.Count - 1
                        ' A grid row matches when its column 0 text equals the line number and its
                        ' column 1 equals the part. This match is case-sensitive, unlike the
                        ' comparison above.
                        If flxSales(i, 0) IsNot Nothing AndAlso Len(CStr(flxSales(i, 0))) > 0 AndAlso lineNo = CStr(flxSales(i, 0)) And partNumber = CStr(flxSales(i, 1)) Then
                            'FLAG IT FOR DELETION
                            If tempListEntries.Value = 0 Then 'CASE WHEN THE QUANTITY IS EQUIVALENT TO ZERO.
                                ' A line whose picked sum is 0 is selected and passed to the
                                ' delete handler with Nothing as sender, so the deletion works on
                                ' the selection made here.
                                flxSales.Select(i, 1, True)
                                DeleteRowToolStripMenuItem_Click(Nothing, EventArgs.Empty)
                            Else

                                'Loop the pick tickets
                                PrepareBinForAdjustStockPick(pickTicketDocument, lineNo, i)

                                '-----------------------------------------------
                                'Check if Item is serialized
                                If CBool(flxSales(i, 40)) Then

                                    'Load Serial Numbers
                                    Dim dbcmdSerialNumber As SqlClient.SqlCommand

                                    ' Serials for a serialized line are rebuilt from every ticket
                                    ' in the joined list, for this line only.
                                    Try
                                        If cn.State <> ConnectionState.Open Then cn.Open()

                                        ' Adds up the stock quantity of the serials that are kept,
                                        ' to check against the picked quantity.
                                        Dim dblPickTicketQty As Decimal = 0
                                        'Retrieve Serial Numbers
                                        '-----------------------
                                        dbcmdSerialNumber = New SqlClient.SqlCommand("SELECT tblPickTicketsDTSerial.*, " &
                                                                                     "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = @SQSerialLotType THEN ISNULL((SELECT SUM(tblInvLotExt.decQty) FROM tblInvLotExt (NOLOCK) WHERE tblInvLotExt.strPartNumber = @SQPartNumber " & _
                                                                                     "AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber AND tblInvLotExt.strLocName = @SQLocation),0) " & _
                                                                                     "ELSE ISNULL((SELECT SUM(tblInvSerialExt.decQty) FROM tblInvSerialExt (NOLOCK) WHERE tblInvSerialExt.strPartNumber = @SQPartNumber " & _
                                                                                     "AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber AND tblInvSerialExt.strLocName = @SQLocation),0) END, " & _
                                                                                     "ISNULL((SELECT tblInvSerialTypes.bitMethod FROM tblInv (NOLOCK) INNER JOIN tblInvSerialTypes (NOLOCK) ON tblInv.strInvSerialType = " & _
                                                                                     "tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPartNumber),0), " & _
                                                                                     "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                                                                                     "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END,(Select strBinCode From tblInvLocBin (NOLOCK) Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode " &
                                                                                     "FROM tblPickTicketsDT (NOLOCK) INNER JOIN tblPickTicketsDTSerial (NOLOCK) ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID " & _
                                                                                     "AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo LEFT JOIN tblInvSerialExt (NOLOCK) ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber " & _
                                                                                     "AND tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                                                                     "WHERE (tblPickTicketsDTSerial.strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ','))) AND tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", cn)

                                        ' The comma-joined ticket list is split back into rows by
                                        ' fnSplitStringAsTable inside the query.
                                        dbcmdSerialNumber.Parameters.AddWithValue("@SQDocNumber", String.Join(",", pickTicketDocument))
                                        dbcmdSerialNumber.Parameters.AddWithValue("@SQPartNumber", CType(flxSales(i, 1), String))
                                        dbcmdSerialNumber.Parameters.AddWithValue("@SQLocation", CType(flxSales(i, 3), String))
                                        dbcmdSerialNumber.Parameters.AddWithValue("@SQLineNo", CType(lineNo, Integer))
                                        ' Passes lot type 1 as the enum value, so lot rows read
                                        ' their available quantity from tblInvLotExt and all other
                                        ' rows from tblInvSerialExt.
                                        dbcmdSerialNumber.Parameters.AddWithValue("@SQSerialLotType", CType(1, Palladium.Common.Settings.mEntEnums.PL_SerialLotType))

                                        ' Starts a fresh serial collection for this line; the one
                                        ' loaded from the order is dropped when this becomes
                                        ' UserData.
                                        oSerialNumbers = New clSerialNumbers

                                        Using drSerialNumber = dbcmdSerialNumber.ExecuteReader

                                            While drSerialNumber.Read

                                                ' A serial is kept when its picked quantity (3) is
                                                ' no more than what is available at the line's
                                                ' location (10), or when bitMethod (11) is false.
                                                ' Example: picked 4, available 3, bitMethod 1 drops
                                                ' it.
                                                If CDec(drSerialNumber(3)) <= CDec(drSerialNumber(10)) Or Not CBool(drSerialNumber(11)) Then
                                                    Dim oSerialNumber As New clSerialNumber
                                                    oSerialNumber.LineNumber = i
                                                    oSerialNumber.SerialNumber = drSerialNumber(2)
                                                    oSerialNumber.Location = CType(flxSales(i, 3), String)
                                                    oSerialNumber.Quantity = drSerialNumber(3)
                                                    oSerialNumber.Unit = drSerialNumber(4)
                                                    oSerialNumber.ExpiryDateExists = drSerialNumber(6)
                                                    If CType(drSerialNumber(6), Boolean) Then oSerialNumber.ExpiryDate = CType(drSerialNumber(7), Date)
                                                    oSerialNumber.SerialLotType = drSerialNumber(8)
                                                    oSerialNumber.DimensionExists = drSerialNumber(12)
                                                    oSerialNumber.Dimension = CType(drSerialNumber(13), String)

                                                    ' With a single bin on the line, each serial takes
                                                    ' that bin's ID and code from columns 59 and 6. When
                                                    ' column 6 reads "<Multiple>", each serial keeps the
                                                    ' bin recorded on its ticket row.
                                                    If CType(flxSales(i, 6), String) <> "<Multiple>" Then 'CHANGED TO Bins control
                                                        oSerialNumber.BinID = CType(flxSales(i, 59), Long)
                                                        oSerialNumber.Bin = CType(flxSales(i, 6), String)
                                                    Else
                                                        oSerialNumber.BinID = CType(drSerialNumber(9), Long)
                                                        oSerialNumber.Bin = CType(drSerialNumber(14), String)
                                                    End If


                                                    oSerialNumbers.Add(oSerialNumber)
                                                    ' Only serials that were kept add to the total.
                                                    dblPickTicketQty += CDec(drSerialNumber(3))
                                                End If

                                            End While

                                            drSerialNumber.Close()
                                        End Using

                                        ' SetDecimal(i) is called before the check, which rounds
                                        ' to intDecPlaces.
                                        SetDecimal(i)

                                        ' Converts the serial stock total to document units by
                                        ' dividing by the sell-from-stock factor in column 16.
                                        ' Example: 10 stock units with factor 2 gives 5; a picked
                                        ' value of 5 marks the line "Assigned". A zero factor
                                        ' throws a DivideByZeroException.
                                        If tempListEntries.Value = Math.Round(dblPickTicketQty / CDec(flxSales(i, 16)), intDecPlaces) Then
                                            flxSales.Rows(i).UserData = oSerialNumbers
                                            flxSales(i, 39) = "Assigned"
                                            blnSerialNumberAssigned = True
                                        Else
                                            ' When the totals differ, any partial serial set is
                                            ' still attached, but the line is marked "Unassigned"
                                            ' so the user must finish it.
                                            If oSerialNumbers.Count > 0 Then ' if we have serial numbers then...
                                                flxSales.Rows(i).UserData = oSerialNumbers
                                                blnSerialNumberAssigned = True
                                            End If
                                            flxSales(i, 39) = "Unassigned"
                                        End If

                                    Catch ex As Exception
                                        ' A failure here ends the method; rows already adjusted
                                        ' keep their changes.
                                        ErrorDialog.Show(ex, Me, False)
                                        Exit Sub
                                    Finally
                                        Try
                                            If cn.State <> ConnectionState.Closed Then cn.Close()
                                        Catch

                                        End Try
                                    End Try
                                End If


                                If CDec(flxSales(i, 4)) <> tempListEntries.Value Then
                                    flxSales(i, 4) = tempListEntries.Value
                                    flxSales(i, 61) = tempListEntries.Value
                                End If
                            End If

                            'Load BOMs
                            '---------
                            lstBOM.RemoveAll(Function(x As Global.Palladium.DAL.InvBOM) As Boolean
                                                 ' BOM entries stored under the current document
                                                 ' number are removed before loading BOMs from the
                                                 ' pick tickets, so entries for the line are not
                                                 ' duplicated.
                                                 Return x.strDocId = txtDocNumber.Text
                                             End Function)

                            listInvBinExtRowIdBOM.RemoveAll(Function(x As Global.Palladium.DAL.InvBinExt) As Boolean
                                                                ' Bin-extension entries for BOMs are cleared under
                                                                ' the same document number, for the same reason.
                                                                Return x.strDocId = txtDocNumber.Text
                                                            End Function)

                            LoadBOMDoc(pickTicketDocument, "SP")

                            ' Only the first grid row that matches this line and part is adjusted
                            ' before moving to the next entry.
                            Exit For
                        End If
                    Next
                Next


            Else
                ' This path runs when no open, uncleared ticket rows were found. It reads every
                ' picked ticket on the order, and it is not wrapped in a Try.
                If cn.State <> ConnectionState.Open Then cn.Open()

                'GET THE INFO ONLY BASED ON PARTNUMBER ABd LINE NO
                Dim tempPickTicketsList As New Dictionary(Of String, Decimal)
                ' Same grouping as above, with only bitPicked = 1 as the filter.
                Dim dbcmdPickTickets As New SqlClient.SqlCommand("SELECT intLineNo, strPartNumber, SUM(decQtyPicked), " &
                                                                 "STUFF((SELECT ',' + A.strPkTkDocID FROM (SELECT intLineNo, strPartNumber, strPkTkDocID FROM tblPickTickets (NOLOCK) WHERE strOrdDocID = @SQDocID " &
                                                                 "AND bitPicked = 1) A WHERE A.intLineNo = B.intLineNo AND A.strPartNumber = B.strPartNumber FOR XML PATH('')),1,1,'') AS strPkTkDocID " &
                                                                 "FROM tblPickTicketsDT (NOLOCK) B WHERE strPkTkDocID IN " &
                                                                 "(SELECT strPkTkDocID FROM tblPickTickets (NOLOCK) WHERE strOrdDocID = @SQDocID " &
                                                                 "AND bitPicked = 1) GROUP BY intLineNo, strPartNumber ORDER BY intLineNo", cn)

                'RETRIEVE BASED ON PARTNUMBER AND LINENO

                dbcmdPickTickets.Parameters.AddWithValue("@SQDocID", txtSONumber.Text)
                ' The reader is opened through the JSqlCommand.ExecuteReader helper rather than
                ' directly on the command.
                Using drPickTickets = Global.Palladium.Controls.JSqlCommand.ExecuteReader(dbcmdPickTickets)
                    While drPickTickets.Read
                        ' Same "line|part|tickets" key scheme as the open-ticket path.
                        tempPickTicketsList.Add(String.Format("{0}|{1}|{2}",
                                                              CType(drPickTickets(0), String),
                                                              CType(drPickTickets(1), String),
                                                              CType(drPickTickets(3), String)),
                                                CType(drPickTickets(2), Decimal))
                    End While

                    drPickTickets.Close()
                End Using

                ' Unlike the open-ticket path, line quantities here are never changed and
                ' zero-quantity lines are not deleted; only bins and serials are updated.
                For Each tempListEntries As KeyValuePair(Of String, Decimal) In tempPickTicketsList
                    Dim lineNo As String = tempListEntries.Key.Split("|"c)(0)
                    Dim partNumber As String = tempListEntries.Key.Split("|"c)(1)
                    Dim pickTicketDocument As String = tempListEntries.Key.Split("|"c)(2)

                    'GET THE ROWID FROM THE DOCUMENT BASED PARTNUMBER AND LINE NO
                    'Set Context
                    For i As Integer = 1 To flxSales.Rows.Count - 1

                        ' Uses the same case-sensitive line-and-part match as above.
                        If flxSales(i, 0) IsNot Nothing AndAlso Len(CStr(flxSales(i, 0))) > 0 AndAlso lineNo = CStr(flxSales(i, 0)) And partNumber = CStr(flxSales(i, 1)) Then
                            ' Bin details for the matched row are prepared from the ticket list
                            ' before its serials are read.
                            PrepareBinForAdjustStockPick(pickTicketDocument, lineNo, i)

                            '-----------------------------------------------
                            'Check if Item is serialized
                            If CBool(flxSales(i, 40)) Then

                                'Load Serial Numbers
                                Dim dbcmdSerialNumber As SqlClient.SqlCommand

                                ' Serials are loaded per matched row, the same way as in the
                                ' open-ticket path.
                                Try
                                    If cn.State <> ConnectionState.Open Then cn.Open()

                                    ' Total used for the assigned-or-unassigned check on this row.
                                    Dim dblPickTicketQty As Decimal = 0
                                    'Retrieve Serial Numbers
                                    '-----------------------
                                    dbcmdSerialNumber = New SqlClient.SqlCommand("SELECT tblPickTicketsDTSerial.*, " &
                                                                                 "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 1 THEN ISNULL((SELECT SUM(tblInvLotExt.decQty) FROM tblInvLotExt (NOLOCK) WHERE tblInvLotExt.strPartNumber = @SQPartNumber " & _
                                                                                 "AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber AND tblInvLotExt.strLocName = @SQLocation),0) " & _
                                                                                 "ELSE ISNULL((SELECT SUM(tblInvSerialExt.decQty) FROM tblInvSerialExt (NOLOCK) WHERE tblInvSerialExt.strPartNumber = @SQPartNumber " & _
                                                                                 "AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber AND tblInvSerialExt.strLocName = @SQLocation),0) END, " & _
                                                                                 "ISNULL((SELECT tblInvSerialTypes.bitMethod FROM tblInv (NOLOCK) INNER JOIN tblInvSerialTypes (NOLOCK) ON tblInv.strInvSerialType = " & _
                                                                                 "tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPartNumber),0), " & _
                                                                                 "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                                                                                 "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END,(Select strBinCode From tblInvLocBin (NOLOCK) Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode " &
                                                                                 "FROM tblPickTicketsDT (NOLOCK) INNER JOIN tblPickTicketsDTSerial (NOLOCK) ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID " & _
                                                                                 "AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber " & _
                                                                                 "AND tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                                                                 "WHERE (tblPickTicketsDTSerial.strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ','))) AND tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", cn)

                                    ' The lot type is written as the literal 1 in this query
                                    ' instead of a parameter.
                                    dbcmdSerialNumber.Parameters.AddWithValue("@SQDocNumber", String.Join(",", pickTicketDocument))
                                    dbcmdSerialNumber.Parameters.AddWithValue("@SQPartNumber", CType(flxSales(i, 1), String))
                                    dbcmdSerialNumber.Parameters.AddWithValue("@SQLocation", CType(flxSales(i, 3), String))
                                    dbcmdSerialNumber.Parameters.AddWithValue("@SQLineNo", CType(lineNo, Integer))

                                    ' A new collection per matched row replaces any serials loaded
                                    ' earlier.
                                    oSerialNumbers = New clSerialNumbers

                                    ' Opened through the same helper as the ticket query.
                                    Using drSerialNumber = Global.Palladium.Controls.JSqlCommand.ExecuteReader(dbcmdSerialNumber)

                                        While drSerialNumber.Read

                                            ' Uses the same rule of picked quantity against
                                            ' available quantity or bitMethod false.
                                            If CDec(drSerialNumber(3)) <= CDec(drSerialNumber(10)) Or Not CBool(drSerialNumber(11)) Then
                                                Dim oSerialNumber As New clSerialNumber
                                                oSerialNumber.LineNumber = i
                                                oSerialNumber.SerialNumber = drSerialNumber(2)
                                                oSerialNumber.Location = CType(flxSales(i, 3), String)
                                                ' Lot rows (type 1) take the grid quantity from
                                                ' column 4 instead of the ticket quantity. Example:
                                                ' a lot picked at 2 on a line of 5 gets Quantity 5
                                                ' and adds 5 to the total.
                                                If CInt(drSerialNumber(8)) = 1 Then
                                                    oSerialNumber.Quantity = flxSales(i, 4)
                                                    dblPickTicketQty = dblPickTicketQty + CDec(flxSales(i, 4))
                                                Else
                                                    oSerialNumber.Quantity = drSerialNumber(3)
                                                    dblPickTicketQty = dblPickTicketQty + CDec(drSerialNumber(3))
                                                End If
                                                ' Unit and expiry are read from the ticket serial
                                                ' row at the same positions as in the open-ticket
                                                ' path.
                                                oSerialNumber.Unit = drSerialNumber(4)
                                                oSerialNumber.ExpiryDateExists = drSerialNumber(6)
                                                If CType(drSerialNumber(6), Boolean) Then oSerialNumber.ExpiryDate = CType(drSerialNumber(7), Date)
                                                oSerialNumber.SerialLotType = drSerialNumber(8)
                                                oSerialNumber.DimensionExists = drSerialNumber(12)
                                                oSerialNumber.Dimension = CType(drSerialNumber(13), String)

                                                ' Bin choice follows the same single-bin versus
                                                ' "<Multiple>" rule.
                                                If CType(flxSales(i, 6), String) <> "<Multiple>" Then 'CHANGED TO Bins control
                                                    oSerialNumber.BinID = CType(flxSales(i, 59), Long)
                                                    oSerialNumber.Bin = CType(flxSales(i, 6), String)
                                                Else
                                                    oSerialNumber.BinID = CType(drSerialNumber(9), Long)
                                                    oSerialNumber.Bin = CType(drSerialNumber(14), String)
                                                End If


                                                ' Only serials that pass the filter are added.
                                                oSerialNumbers.Add(oSerialNumber)
                                            End If

                                        End While

                                        drSerialNumber.Close()
                                    End Using

                                    ' Rounding precision is prepared before the comparison.
                                    SetDecimal(i)

                                    ' The same divide-by-factor check as the open-ticket path
                                    ' decides between "Assigned" and "Unassigned".
                                    If tempListEntries.Value = Math.Round(dblPickTicketQty / CDec(flxSales(i, 16)), intDecPlaces) Then
                                        flxSales.Rows(i).UserData = oSerialNumbers
                                        flxSales(i, 39) = "Assigned"
                                        blnSerialNumberAssigned = True
                                    Else
                                        If oSerialNumbers.Count > 0 Then ' if we have serial numbers then...
                                            flxSales.Rows(i).UserData = oSerialNumbers
                                            blnSerialNumberAssigned = True
                                        End If
                                        flxSales(i, 39) = "Unassigned"
                                    End If

                                Catch ex As Exception
                                    ' A serial load failure ends the method here as well.
                                    ErrorDialog.Show(ex, Me, False)
                                    Exit Sub
                                Finally
                                    Try
                                        If cn.State <> ConnectionState.Closed Then cn.Close()
                                    Catch

                                    End Try
                                End Try
                            End If

                            ' Continue For keeps scanning, so every grid row that matches this
                            ' line and part is handled, not just the first.
                            Continue For
                        End If
                    Next

                    'Remove bom invbinext
                    lstBOM.RemoveAll(Function(x As Global.Palladium.DAL.InvBOM) As Boolean
                                         ' BOM cleanup and reloading happen once for each ticket
                                         ' entry, even when no grid row matched it.
                                         Return x.strDocId = txtDocNumber.Text
                                     End Function)

                    listInvBinExtRowIdBOM.RemoveAll(Function(x As Global.Palladium.DAL.InvBinExt) As Boolean
                                                        ' Bin-extension BOM entries for the current document
                                                        ' are cleared in step with lstBOM.
                                                        Return x.strDocId = txtDocNumber.Text
                                                    End Function)

                    LoadBOMDoc(pickTicketDocument, "SP")
                Next
            End If

            ' The serial/lot cancel flag is cleared after the pick-ticket work.
            blnSNLotCancelled = False

            ' Shown once, after everything has loaded, if any line had a zero price.
            If strCustomer Then MessageBox.Show("Warning: Some Items on this Document have a Zero Selling Price.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Rows are recalculated again after the pick-ticket changes; rows without a line
            ' number in column 0 are skipped.
            For i = 1 To flxSales.Rows.Count - 1
                If flxSales(i, 0) IsNot Nothing AndAlso Len(CStr(flxSales(i, 0))) > 0 Then
                    FlxAfterEdit(4, i, False, True)

                End If
            Next

            ' Cleared again after the recalculation, since FlxAfterEdit runs in between.
            blnSNLotCancelled = False

            'Activate ISTerm Actions
            '-----------------------
            If IsISTermSelected() Then
                ' With an IS term selected, the grid is locked against edits and deletions even
                ' though it was opened up earlier.
                blnIsISTerm = True
                flxSales.AllowDelete = False
                flxSales.AllowEditing = False
            Else
                blnIsISTerm = False
            End If
            ' The first totals calculation after blnDontCalcTotals was cleared, so the header
            ' totals now reflect the adjusted lines.
            CalcTotals()

            ' Row heights are adjusted after all content is in place.
            flxSales.AutoSizeRows()

            'Perform a tax object recalculation if there was an error.
            If blnHasVATError Then
                ' Rebuilds each row's tax object from the part, tax code, line total and tax
                ' amount columns passed as arguments, writing into column 15.
                For i = 1 To flxSales.Rows.Count - 1
                    ReCalcuateTaxObject(i, 1, 12, 15, 14, 13)
                Next
            End If

            'Finally we set the focus of the form to the first item on the document
            If flxSales.Rows.Count - 1 > 0 Then
                ' With at least one line, focus goes to the quantity cell (column 4) of the first
                ' row.
                Me.flxSales.Focus()
                flxSales.Select(1, 4, True)
            End If
        End Sub

#End Region

    End Class


End Namespace
