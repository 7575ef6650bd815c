' Loads one saved contract billing document into this window by its ID and fills the header
' controls, the line grid and the delivery-cost table. The header row comes from tblContractBill.
' The line query reads tblContractBillDT joined to inventory and works out a per-unit cost figure
' for each line, which the loop turns into the grid's buyout cost for margin totals. Flags such as
' blnLoadingInv, blnDontCalcTotals, blnIsDiscountSetOnCust and blnSPIgnore are raised while
' controls are filled so their change handlers can tell a load from a user edit. After the shared
' connection is closed, customer settings, the stored term and the customer and payment details
' are applied in that order.
Imports System.Collections.ObjectModel
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Crypto
Imports System.Windows
Imports Palladium.BusinessService.ViewModels
Imports System.Windows.Controls.Primitives
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Forms.Service
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.FinancialModule
Imports NorreLio.Palladium.Common.Sign
Imports System.Windows.Threading
Imports DevExpress.Xpf.Editors
Imports NorreLio.Palladium.Common.Documents
Imports NorreLio.Palladium.Common.Trans
Imports PurchaseList = NorreLio.Palladium.FinancialModule.PurchaseList

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits Window

    Friend Sub LoadInv(ByVal DocNumber As String)
        Dim blnForeign As Boolean
        Dim CreditTermDays As Object = ""
        Dim invSRC As NorreLio.Palladium.Common.Tax.clTaxCodes
        Dim blnTaxObjectDeserializeError As Boolean = False

        ' blnLoadingInv is lowered only at the very end of this method, after the customer
        ' settings and payment details calls, so those calls also run in loading mode.
        blnLoadingInv = True 'so the lpp portion not executed when qty or unit combo changed
        blnShowOverdueMessage = False
        ' Part numbers gathered from a previously loaded document are dropped so the list only
        ' reflects this document's lines.
        If Me.lstPartNumbers.Count > 0 Then
            Me.lstPartNumbers.Clear()
        End If

        ' A fresh sales tax code set is built on the shared connection. Its TaxNotSetup flag is
        ' checked per line further down to decide whether blnTaxCodeChanged should be raised.
        oTaxCodes = New NorreLio.Palladium.Common.Tax.clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)

        Try
            ' The connection is opened only when it is not already open. The Finally block below
            ' closes it either way, so callers should not expect cn to stay open after this
            ' method.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ResetDateCombo()

            ' Raised before any amount controls are written. In this method it is lowered again
            ' only on the error path.
            blnDontCalcTotals = True

            'If users can modify sales quotes freehand:
            If blnSalesFreehandQuotes = True Then
                blnPosted = False
                ' txtDocNumber is written again from strContDocID once the header row is read, so
                ' the number fetched here does not stay in the text box after a successful read.
                txtDocNumber.Text = GetNextDocNumber(0)
            Else
                blnPosted = True 'make sure that cannot escape the form without asking to save, etc
            End If

            Dim sqlInv As New SqlCommand
            Dim sqlLines As New SqlCommand
            Dim sqlExt As New SqlCommand

            sqlInv.Connection = cn
            sqlLines.Connection = cn
            sqlExt.Connection = cn

            sqlInv.CommandText = "SELECT * FROM tblContractBill WHERE strContDocID = @SQDocNumber"
            ' Query for the lines. decGPCalc is a per-unit cost: item type 4 always takes standard
            ' cost. Otherwise @SQGPCalcLPP chooses the rule: 0 gives last purchase unit price and
            ' 1 gives standard cost. Mode 2 compares the last price with an average cost and keeps
            ' the larger, using the last price when the average is 0. Mode 3 takes the average
            ' unless it is 0. Any other mode gives the last price. Average is decValue/decOnHand,
            ' with 0 when on-hand is 0.
            sqlLines.CommandText = "SELECT tblContractBillDT.*, " &
                                   "ISNULL(tblInvoiceDocDTPrj.strProjNumber,'') AS strProjNumber, " &
                                   "tblInv.bitInvSerialType, " &
                                   "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost " &
                                   "ELSE " &
                                   "CASE @SQGPCalcLPP  " &
                                   "WHEN 0 THEN  " &
                                   "tblInv.decLastPPUnit  " &
                                   "WHEN 1 THEN  " &
                                   "tblInv.decStandardCost  " &
                                   "WHEN 2 THEN  " &
                                   "CASE @SQGPCalcInvLevel  " &
                                   "WHEN 0 THEN " &
                                   "CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) THEN  " &
                                   "tblInv.decLastPPUnit  " &
                                   "ELSE " &
                                   "CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) " &
                                   "THEN  " &
                                   "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) " &
                                   "ELSE " &
                                   "CASE WHEN  " &
                                   "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) = 0 " &
                                   "THEN  " &
                                   "tblInv.decLastPPUnit " &
                                   "ELSE " &
                                   "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0)  " &
                                   "END " &
                                   "END " &
                                   "END " &
                                   "WHEN 1 THEN  " &
                                   "CASE WHEN  " &
                                   "tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0)  " &
                                   "THEN  " &
                                   "tblInv.decLastPPUnit  " &
                                   "ELSE  " &
                                   "CASE WHEN  " &
                                   "tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0)  " &
                                   "THEN  " &
                                   "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " &
                                   "ELSE  " &
                                   "CASE WHEN   " &
                                   "CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0  " &
                                   "THEN  " &
                                   "tblInv.decLastPPUnit  " &
                                   "ELSE  " &
                                   "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0)  " &
                                   "END  " &
                                   "END   " &
                                   "END   " &
                                   "ELSE  " &
                                   "tblInv.decLastPPUnit  " &
                                   "END " &
                                   "WHEN 3 THEN  " &
                                   "CASE @SQGPCalcInvLevel  " &
                                   "WHEN 0 THEN  " &
                                   "CASE WHEN  " &
                                   "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0) = 0 " &
                                   "THEN  " &
                                   "tblInv.decLastPPUnit  " &
                                   "ELSE  " &
                                   "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblContractBillDT.strLocation),0)  " &
                                   "END  " &
                                   "WHEN 1 THEN  " &
                                   "CASE WHEN  " &
                                   "CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0  " &
                                   "THEN  " &
                                   "tblInv.decLastPPUnit  " &
                                   "ELSE  " &
                                   "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0)  " &
                                   "END  " &
                                   "ELSE  " &
                                   "tblInv.decLastPPUnit  " &
                                   "END  " &
                                   "ELSE  " &
                                   "tblInv.decLastPPUnit " &
                                   "END " &
                                   "END " &
                                   "AS decGPCalc, " &
                                   "tblInv.strDimProCode,tblInv.strUnitOfMeasure, " &
                                   "ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, " &
                                   "tblInv.bitAutoBuild, tblInv.bitAutoBuildSameLoc, " &
                                   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " &
                                   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " &
                                   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " &
                                   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " &
                                   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain " &
                                   "FROM tblContractBillDT " &
                                   "INNER JOIN tblInv " &
                                   "ON tblContractBillDT.strPartNumber = tblInv.strPartNumber " &
                                   "LEFT JOIN tblInvoiceDocDTPrj " &
                                   "ON tblContractBillDT.strContDocID = tblInvoiceDocDTPrj.strInvDocID " &
                                   "AND tblContractBillDT.intLineNo = tblInvoiceDocDTPrj.intLineNo " &
                                   "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                   "WHERE tblContractBillDT.strContDocID = @SQDocNumber " &
                                   "ORDER BY tblContractBillDT.intLineNo"

            ' All values go in as parameters, not concatenated. @SQLocName (the default inventory
            ' location) only affects the bitAutoBuildMALocDef column.
            sqlInv.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlLines.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlLines.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            sqlLines.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)
            sqlLines.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation)
            ' The header reader is closed before the line reader opens, because both commands
            ' share cn.
            Using SqlReader As SqlDataReader = sqlInv.ExecuteReader()

                ' The result of Read is not checked. If no header row exists, the first field
                ' access throws and control goes to the outer Catch, which shows the error and
                ' clears the form.
                SqlReader.Read()

                txtDocNumber.Text = SqlReader("strContDocID")
                blnForeign = SqlReader("bitIsForeign")
                txtCustomerNumber.Text = SqlReader("strCustName")
                txtCustomerInfo.Text = SqlReader("strContractTo")
                txtShipTo.Text = SqlReader("strShipTo")
                txtReferrence.Text = SqlReader("strReference")

                ' Foreign documents show the F-suffixed amount columns, so every amount on the
                ' header is in one currency.
                If blnForeign = False Then
                    nudSubTotal.Value = SqlReader("decSubTotal")
                    nudTax.Value = SqlReader("decVAT")
                    nudTotal.Value = SqlReader("decTotal")
                Else
                    nudSubTotal.Value = SqlReader("decSubTotalF")
                    nudTax.Value = SqlReader("decVATF")
                    nudTotal.Value = SqlReader("decTotalF")
                End If

                dtpCreateDate.Text = SqlReader("dteJournalDate")

                txtNotes.Text = SqlReader("strNotes")

                ' strPaidBy is trimmed so padded stored values can match the combo items.
                cboPayment.SelectedItem = CStr(SqlReader("strPaidBy")).Trim()

                If IsDBNull(SqlReader("strSalesName")) = False Then cboSalesPerson.SelectedItem = CStr(SqlReader("strSalesName")) Else cboSalesPerson.SelectedIndex = -1

                ' Department items are matched on their first four characters against the stored
                ' code. The loop starts at index 1, so item 0 is only chosen when the code is null
                ' or blank. If several items match, the last one wins. If none match, the current
                ' selection is left as it was.
                If IsDBNull(SqlReader("strDepartment")) = False Then
                    If Not String.IsNullOrWhiteSpace(SqlReader("strDepartment")) Then
                        For k As Integer = 1 To Me.cboDepartment.Items.Count - 1
                            If Mid(cboDepartment.Items(k), 1, 4) = CStr(SqlReader("strDepartment")) Then
                                cboDepartment.SelectedIndex = k
                            End If
                        Next
                    Else
                        cboDepartment.SelectedIndex = 0
                    End If
                Else
                    cboDepartment.SelectedIndex = 0
                End If
                txtAdditionalInfo.Text = SqlReader("strAddInfo")
                Me.nudExchange.EditValue = CDec(SqlReader("decExchange"))

                CreditTermDays = CStr(SqlReader("strTerm"))

                cboField1.SelectedItem = CStr(SqlReader("strField1"))
                cboField2.SelectedItem = CStr(SqlReader("strField2"))
                cboField3.SelectedItem = CStr(SqlReader("strField3"))
                cboField4.SelectedItem = CStr(SqlReader("strField4"))
                cboField5.SelectedItem = CStr(SqlReader("strField5"))
                cboField6.SelectedItem = CStr(SqlReader("strField6"))
                cboField7.SelectedItem = CStr(SqlReader("strField7"))
                cboField8.SelectedItem = CStr(SqlReader("strField8"))
                cboField9.SelectedItem = CStr(SqlReader("strField9"))
                cboField10.SelectedItem = CStr(SqlReader("strField10"))
                cboField11.SelectedItem = CStr(SqlReader("strField11"))
                cboField12.SelectedItem = CStr(SqlReader("strField12"))

                dtpField13.Text = CDate(SqlReader("dtpField13"))
                dtpField14.Text = CDate(SqlReader("dtpField14"))

                ' A discount of zero or less leaves nudDiscount untouched. The flag is raised only
                ' around the assignment, so the handler sees this as a load and not as a
                ' customer-driven change.
                If CDec(SqlReader("decDiscPerc")) > 0 Then 'prevent this setting off customer script unintentionally
                    blnIsDiscountSetOnCust = True
                    nudDiscount.Value = SqlReader("decDiscPerc") 'if blnIsDiscountSetOnCust = false then it will generate "overallDiscAmt_ChangeItemUpdate"
                    blnIsDiscountSetOnCust = False
                End If

                'always store overall discount as positive number
                decOverallDisc = SqlReader("decDiscAmt")

                ' The display control shows the stored amount negated. For example, a stored
                ' discount of 15 appears as -15, while decOverallDisc keeps 15.
                If blnForeign = False Then
                    nudDiscount_Copy.Value = -CDec(SqlReader("decDiscAmt"))
                Else
                    nudDiscount_Copy.Value = -CDec(SqlReader("decDiscAmtF"))
                End If

                ' strSalesFQDocNumber is only overwritten when the column has a value. A null
                ' leaves whatever an earlier document set.
                If IsDBNull(SqlReader("strOrdDocID")) = False Then
                    strSalesFQDocNumber = SqlReader("strOrdDocID")
                End If

                chkBitInactive.IsChecked = CBool(SqlReader("bitInactive"))

                ' A hidden delivery method combo is not touched at all, so it keeps its previous
                ' selection.
                If cboDeliveryMethod.Visibility = Windows.Visibility.Visible Then
                    If IsDBNull(SqlReader("strDelMethodCode")) = False Then
                        cboDeliveryMethod.SelectedItem = CStr(SqlReader("strDelMethodCode"))
                    Else
                        cboDeliveryMethod.SelectedIndex = -1
                    End If
                End If


                ' When the annual increase is off, the price field is reset to "0" and the start
                ' date is cleared so values from a previously loaded document do not linger.
                If SqlReader("blnAllowAnnualIncrease") = True Then
                    chkIncrease.IsChecked = True
                    Me.txtContractPrice.Text = SqlReader("intContractPriceIncrease")
                    Me.dtpIncreaseStartDate.Text = SqlReader("dtpIncreaseStartDate")
                Else
                    chkIncrease.IsChecked = False
                    Me.txtContractPrice.Text = "0"
                    Me.dtpIncreaseStartDate.Text = ""
                End If

                nudWeightCL.Value = SqlReader("decTotalWeight")
                nudVolumetricCL.Value = SqlReader("decTotalVolWeight")

                If Not blnForeign Then
                    nudDeliveryCost.Value = SqlReader("decDeliveryCost")
                Else
                    nudDeliveryCost.Value = SqlReader("decDeliveryCostF")
                End If
                nudWeightCL.Value = SqlReader("decTotalWeight")
                nudVolumetricCL.Value = SqlReader("decTotalVolWeight")
                SqlReader.Close()
            End Using

            ' A new empty collection replaces the grid's source, which drops all earlier rows.
            ' intLine counts grid rows only, so delivery-cost lines do not advance it.
            dgDocItems.ItemsSource = New ObservableCollection(Of TestObject)
            Dim intLine As Integer = 0
            ' dtDeliveryCosts is emptied so delivery-cost lines from a previous document are not
            ' kept.
            dtDeliveryCosts.Rows.Clear()
            Using LineReader As SqlDataReader = sqlLines.ExecuteReader()

                While LineReader.Read()
                    ' Lines flagged bitDelCost do not go into the grid. They become rows of
                    ' dtDeliveryCosts: selected flag, part, description, price, tax code and
                    ' billing method as text. Domestic documents take decPriceEaExc there, while
                    ' foreign ones take decEaIncTaxF.
                    If LineReader("bitDelCost") Then

                        'fill in dt
                        If blnForeign = False Then
                            dtDeliveryCosts.Rows.Add(True, CStr(LineReader("strPartNumber")), CStr(LineReader("strPartDesc")), CDec(LineReader("decPriceEaExc")), CStr(LineReader("strTaxCode")), CStr(LineReader("intBillingMethod")))
                        Else
                            dtDeliveryCosts.Rows.Add(True, CStr(LineReader("strPartNumber")), CStr(LineReader("strPartDesc")), CDec(LineReader("decEaIncTaxF")), CStr(LineReader("strTaxCode")), CStr(LineReader("intBillingMethod")))
                        End If

                    Else

                        ' Each new row is expected to receive row handle intLine. Rows are
                        ' therefore added strictly in order from 0, and SetCellValue addresses
                        ' them by that handle.
                        tableView1.AddNewRow()
                        tableView1.FocusedRowHandle = intLine

                        Me.dgDocItems.SetCellValue(intLine, "strNumbers", LineReader("strPartNumber"))
                        Me.dgDocItems.SetCellValue(intLine, "strLocations", LineReader("strLocation"))
                        Me.dgDocItems.SetCellValue(intLine, "strDescription", LineReader("strPartDesc"))
                        SetDecimal(intLine, LineReader("strPartNumber").ToString) 'calcs & writes the grid decimal value from stored 
                        ' Quantity is rounded to intDecPlaces with Math.Round's default
                        ' midpoint-to-even rule. For example, 2.345 with 2 places becomes 2.34.
                        Me.dgDocItems.SetCellValue(intLine, "strQty", Math.Round(CDec(LineReader("decQty")), intDecPlaces))
                        Me.dgDocItems.SetCellValue(intLine, "strUnit", LineReader("strUnit"))
                        Me.dgDocItems.SetCellValue(intLine, "strInvType", LineReader("intType"))

                        ' The line's own bitIsForeign column chooses foreign or home amounts here,
                        ' not the header's blnForeign.
                        If LineReader("bitIsForeign") Then
                            Me.dgDocItems.SetCellValue(intLine, "strPrice", LineReader("decEaIncTaxf"))
                        Else
                            Me.dgDocItems.SetCellValue(intLine, "strPrice", LineReader("decPriceEaInc"))
                        End If

                        Me.dgDocItems.SetCellValue(intLine, "strDiscount", LineReader("decLineDiscPerc"))

                        Me.dgDocItems.SetCellValue(intLine, "strTaxCodes", LineReader("strTaxCode"))

                        ' To check whether tax code is changed or not
                        If oTaxCodes.TaxNotSetup = False And IsDBNull(LineReader("imgTaxObj")) = True And blnTaxCodeChanged = False Then
                            blnTaxCodeChanged = True
                        End If

                        Me.dgDocItems.SetCellValue(intLine, "strDiscountTax", LineReader("decLineDiscAmt"))

                        If LineReader("bitIsForeign") Then
                            Me.dgDocItems.SetCellValue(intLine, "strTaxs", LineReader("decLineTaxAmtF"))
                        Else
                            Me.dgDocItems.SetCellValue(intLine, "strTaxs", LineReader("declineTaxAmt"))
                        End If

                        If LineReader("bitIsForeign") Then
                            Me.dgDocItems.SetCellValue(intLine, "strAmount", LineReader("decTotIncTaxf"))
                        Else
                            Me.dgDocItems.SetCellValue(intLine, "strAmount", LineReader("decLineTotInc"))
                        End If


                        'Only load the tax object directly if it isn't serialized.  Otherwise we will serialize it from the line... this ensures
                        'that we are always up to date with any changes that may have been made directly from the database.

                        Me.dgDocItems.SetCellValue(intLine, "strSellStockUnit", LineReader("strStockUnit"))
                        Me.dgDocItems.SetCellValue(intLine, "strStockQty", LineReader("decStockQty"))
                        Me.dgDocItems.SetCellValue(intLine, "bitDelCost", LineReader("bitDelCost"))
                        Me.dgDocItems.SetCellValue(intLine, "intBillingMethod", CType(LineReader("intBillingMethod"), Integer))

                        Me.dgDocItems.SetCellValue(intLine, "decMass", LineReader("decMass"))
                        Me.dgDocItems.SetCellValue(intLine, "decVolumetricWeight", LineReader("decVolumetricWeight"))

                        ' A serialization failure leaves the tax object cell empty for that line.
                        ' Any other exception with exactly the quoted message sets
                        ' blnTaxObjectDeserializeError, and every later line then skips
                        ' deserializing. Other exceptions are ignored and the next line is still
                        ' tried.
                        If blnTaxObjectDeserializeError = False AndAlso IsDBNull(LineReader("imgTaxObj")) = False Then 'NULL would come from items loaded from before the change where tax object was serialized
                            Try
                                Me.dgDocItems.SetCellValue(intLine, "strTaxObject", modTxFunctions.TaxObjectDeserialize(DirectCast(LineReader("imgTaxObj"), Byte())))
                            Catch SErr As Runtime.Serialization.SerializationException
                            Catch Ex As Exception
                                Dim ExTxObjectParseError As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                If Ex.Message.Equals(ExTxObjectParseError) Then blnTaxObjectDeserializeError = True
                            End Try
                        End If
                        ' Lines of the delivery-cost item type that were not flagged bitDelCost
                        ' use the stored standard cost as buyout cost. The cost rules below are
                        ' skipped for them.
                        If LineReader("intType") = PL_InvItemType.PL_INV_DELCOST Then
                            Me.dgDocItems.SetCellValue(intLine, "decBuyoutCost", CType(LineReader("decStandardCost"), Decimal))
                        Else
                            ' Items that are not auto-build take the SQL's decGPCalc. For
                            ' auto-build items the same cost rules are applied in code to the BOM
                            ' sums, except that serial items always use the summed standard cost.
                            Dim decGPCalc As Decimal = 0 'the new variable of the GP/VM item calculated value
                            If Not CType(LineReader("bitAutoBuild"), Boolean) Then ' non configurable item
                                decGPCalc = LineReader("decGPCalc")
                            Else
                                If LineReader("intType") = PL_InvItemType.PL_INV_SERIAL Then
                                    decGPCalc = LineReader("decAutoBuildSC")
                                Else
                                    Select Case GPCalcLPP
                                        Case PL_GPCalcLPP.LastPurchasePP
                                            decGPCalc = LineReader("decAutoBuildLRC")
                                        Case PL_GPCalcLPP.StockCost
                                            decGPCalc = LineReader("decAutoBuildSC")
                                        ' Moving average mirrors SQL mode 2: the larger of the BOM
                                        ' last-price sum and the chosen average sum wins, and on a
                                        ' tie the average is used unless it is 0. When
                                        ' bitAutoBuildSameLoc is False, the location level uses
                                        ' the default-location sum. Example: LRC 40 with
                                        ' bitAutoBuildMALocDef 55 gives 55.
                                        Case PL_GPCalcLPP.MovingAverageCost
                                            Select Case GPCalcInvLevel
                                                Case PL_GPCalcInvLevel.LocationLevel
                                                    If Not CType(LineReader("bitAutoBuildSameLoc"), Boolean) Then
                                                        If CDec(LineReader("decAutoBuildLRC")) > CDec(LineReader("bitAutoBuildMALocDef")) Then
                                                            decGPCalc = LineReader("decAutoBuildLRC")
                                                        Else
                                                            If CDec(LineReader("decAutoBuildLRC")) < CDec(LineReader("bitAutoBuildMALocDef")) Then
                                                                decGPCalc = LineReader("bitAutoBuildMALocDef")
                                                            Else
                                                                If CDec(LineReader("bitAutoBuildMALocDef")) = 0 Then
                                                                    decGPCalc = LineReader("decAutoBuildLRC")
                                                                Else
                                                                    decGPCalc = LineReader("bitAutoBuildMALocDef")
                                                                End If
                                                            End If
                                                        End If
                                                    Else
                                                        If CDec(LineReader("decAutoBuildLRC")) > CDec(LineReader("decAutoBuildMALocation")) Then
                                                            decGPCalc = LineReader("decAutoBuildLRC")
                                                        Else
                                                            If CDec(LineReader("decAutoBuildLRC")) < CDec(LineReader("decAutoBuildMALocation")) Then
                                                                decGPCalc = LineReader("decAutoBuildMALocation")
                                                            Else
                                                                If CDec(LineReader("decAutoBuildMALocation")) = 0 Then
                                                                    decGPCalc = LineReader("decAutoBuildLRC")
                                                                Else
                                                                    decGPCalc = LineReader("decAutoBuildMALocation")
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                ' The inventory level compares against the item-wide
                                                ' BOM average sum by the same larger-wins rule.
                                                Case PL_GPCalcInvLevel.InventoryLevel
                                                    If CDec(LineReader("decAutoBuildLRC")) > CDec(LineReader("bitAutoBuildMAMain")) Then
                                                        decGPCalc = LineReader("decAutoBuildLRC")
                                                    Else
                                                        If CDec(LineReader("decAutoBuildLRC")) < CDec(LineReader("bitAutoBuildMAMain")) Then
                                                            decGPCalc = LineReader("bitAutoBuildMAMain")
                                                        Else
                                                            If CDec(LineReader("bitAutoBuildMAMain")) = 0 Then
                                                                decGPCalc = LineReader("decAutoBuildLRC")
                                                            Else
                                                                decGPCalc = LineReader("bitAutoBuildMAMain")
                                                            End If
                                                        End If
                                                    End If
                                                Case Else
                                                    decGPCalc = LineReader("decAutoBuildLRC")
                                            End Select
                                        ' Weighted average mirrors SQL mode 3: the chosen average
                                        ' sum is used unless it is 0, in which case the BOM
                                        ' last-price sum is used.
                                        Case PL_GPCalcLPP.WeightedAverageCost
                                            Select Case GPCalcInvLevel
                                                Case PL_GPCalcInvLevel.LocationLevel
                                                    If Not CType(LineReader("bitAutoBuildSameLoc"), Boolean) Then
                                                        If CDec(LineReader("bitAutoBuildMALocDef")) = 0 Then
                                                            decGPCalc = LineReader("decAutoBuildLRC")
                                                        Else
                                                            decGPCalc = LineReader("bitAutoBuildMALocDef")
                                                        End If
                                                    Else
                                                        If CDec(LineReader("decAutoBuildMALocation")) = 0 Then
                                                            decGPCalc = LineReader("decAutoBuildLRC")
                                                        Else
                                                            decGPCalc = LineReader("decAutoBuildMALocation")
                                                        End If
                                                    End If
                                                Case PL_GPCalcInvLevel.InventoryLevel
                                                    If CDec(LineReader("bitAutoBuildMAMain")) = 0 Then
                                                        decGPCalc = LineReader("decAutoBuildLRC")
                                                    Else
                                                        decGPCalc = LineReader("bitAutoBuildMAMain")
                                                    End If
                                                Case Else
                                                    decGPCalc = LineReader("decAutoBuildLRC")
                                            End Select
                                        Case Else
                                            decGPCalc = LineReader("decAutoBuildLRC")
                                    End Select
                                End If
                            End If
                            ' The chosen cost feeds decBuyoutCost, which CalcMarginTotals reads
                            ' after the loop.
                            Me.dgDocItems.SetCellValue(intLine, "decBuyoutCost", CType(decGPCalc, Decimal))
                        End If
                        intLine += 1

                        ' These contract settings are stored on every line, and each grid line
                        ' overwrites them. The controls therefore end up with the values of the
                        ' last non-delivery-cost line, and stay untouched when the document has no
                        ' such line.
                        If cboContratType.Visibility = Windows.Visibility.Visible Then
                            If IsDBNull(LineReader("strContBillType")) = False Then
                                cboContratType.SelectedItem = CStr(LineReader("strContBillType"))
                            Else
                                cboContratType.SelectedItem = ""

                            End If
                        End If

                        ' These date columns are assigned without a null check, unlike
                        ' dtpLastBillDate below.
                        dtpSetUpDate.Text = LineReader("dtpSetUpDate")

                        dtpBillingSheduleDate.Text = LineReader("dtpBillingSchduleStart")

                        If cboFrequency.Visibility = Windows.Visibility.Visible Then
                            ' The frequency is only copied when strContBillType has a value.
                            ' Otherwise its selected value is set to an empty string.
                            If IsDBNull(LineReader("strContBillType")) = False Then
                                cboFrequency.Text = LineReader("strBillingFrequncy")

                            Else
                                cboFrequency.SelectedValue = ""

                            End If
                        End If

                        dtpNextBillingDate.Text = LineReader("dtpNextInvoiceDate")

                        ' A null last-bill date clears the end date field instead of keeping a
                        ' previous document's date.
                        If IsDBNull(LineReader("dtpLastBillDate")) = False Then
                            dtpBillingEndDate.Text = LineReader("dtpLastBillDate")

                        Else
                            dtpBillingEndDate.Text = String.Empty

                        End If

                    End If
                End While
                LineReader.Close()
            End Using

            ' One extra empty row is appended after the stored lines, giving the grid a blank
            ' entry row.
            tableView1.AddNewRow()

            DimensionsList.Clear()

            ' Totals for margin are calculated only after every line has its buyout cost.
            CalcMarginTotals()

            ' Outside freehand mode the record is locked against edits. In freehand mode Adjust is
            ' enabled and the form is marked posted again after the earlier reset to False.
            If blnSalesFreehandQuotes = False Then
                LockDownAfterRecord()
            Else
                btnAdjust.IsEnabled = True
                blnPosted = True
                blnAdjustingInv = False
            End If
            ' strTempGuid takes the document ID before the attachment label is refreshed.
            strTempGuid = txtDocNumber.Text
            changeAttachFilelabel()
            ' blnSPIgnore is held True while the customer locations are reloaded and one is
            ' selected, and the Finally block always lowers it. Any failure here selects the first
            ' location without aborting the load.
            Try
                blnSPIgnore = True
                RetrieveCustomerLocations()
                Dim str As String = ""
                ' The first line of the ship-to text is used as the location name. IndexOf returns
                ' -1 when there is no line break and 0 when the text starts with one, and both
                ' cases use the whole text. Example: "Main Store" + CrLf + "12 Road" gives "Main
                ' Store".
                If txtShipTo.Text.IndexOf(vbCrLf) <= 0 Then
                    str = txtShipTo.Text
                Else
                    str = txtShipTo.Text.Substring(0, txtShipTo.Text.IndexOf(vbCrLf))
                End If
                cboDelLocations.SelectedIndex = cboDelLocations.Items.IndexOf(str)
                ' A ship-to name that is not in the list falls back to the first location.
                If cboDelLocations.SelectedIndex = -1 Then cboDelLocations.SelectedIndex = 0
            Catch
                cboDelLocations.SelectedIndex = 0
            Finally
                blnSPIgnore = False
            End Try

            txtNotes.Focus()

        Catch readError As Exception
            ' On any failure the error is shown and the form is cleared. The method then still
            ' continues past the Try into the customer settings calls below.
            blnDontCalcTotals = False
            mSystemVariables.ErrorDialog.Show(readError, parentForm, False)
            ClearForm(True, True)
        Finally
            Try
                ' The connection is closed unless already closed, and any error while closing is
                ' ignored so it cannot hide the load result.
                If cn.State = ConnectionState.Closed Then Else cn.Close()
            Catch
            End Try

        End Try
        ' Customer settings are applied after the connection block has finished.
        RetrieveCustomerSettings(True)

        ' The stored term is applied only after RetrieveCustomerSettings. Whatever that call does
        ' to cboTerms, the document's own term is the one left selected.
        cboTerms.SelectedItem = CreditTermDays

        GetCustomerDescription()
        GetPaymentMethodDetails()
        ' Loading mode ends only after all follow-up calls have run.
        blnLoadingInv = False
    End Sub

End Class
End Namespace
