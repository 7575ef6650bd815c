' Loads one or more DA documents, given as a comma-separated list of numbers, into the sales form
' as the start of a new converted document. Header fields come from the first header row returned.
' Each detail line that still has remaining stock quantity becomes a grid row, and its serials,
' dimensions and bin quantities are loaded with it. Item data, tax lines, BOM links and attached
' file records are then refreshed for the grid. blnDontCalcTotals and blnPosted stay raised while
' the grid is filled and are lowered only once loading succeeds. Any failure inside the main block
' shows the error, clears the form and leaves before a document number is assigned.
Imports System.Runtime.Serialization
Imports NorreLio
Imports NorreLio.Palladium
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Dal.clDAL
Imports NorreLio.Palladium.Dal.clInterModuleDAL
Imports C1.Win.C1FlexGrid
Imports RennoLia
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' DocNumber may hold one number or several separated by commas, and single quotes are allowed.
    ''' It also becomes strExistingDANumber, so the source list stays available after the form
    ''' receives its own new number near the end.
    ''' </summary>
    Private Sub LoadMultipleDAsForConversion(ByVal DocNumber As String)
        Dim blnIsForeign As Boolean
        Dim BlnTaxOBJ As Boolean = False
        Dim state As Object
        Dim aa As Object
        state = ""
        aa = ""
        Dim intITemType As Integer
        Dim strBinId() As String
        Dim strBinCode() As String

        ' These flags are set before anything is read and are not reset in this method, so
        ' handlers that run during the load can see that a conversion is in progress.
        strExistingDANumber = DocNumber
        blnLoadingOrConverting = True
        blnIsConvertingDoc = True
        strREName = ""

        Try
            ' The connection is opened here if needed and closed in the Finally block. Every
            ' command below, and any helper called before the Finally, can therefore assume it is
            ' open.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            blnDontCalcTotals = True
            blnPosted = True

            ' Keeping a row count of 1 leaves only the header row, which is why every grid loop
            ' below starts at row 1.
            flxSales.Rows.Count = 1
            cboDelLocations.SelectedIndex = -1
            cboDelMethods.SelectedIndex = -1

            Dim ds As New DataSet
            Dim da As New SqlClient.SqlDataAdapter

            ' Quotes are stripped, the text is split on commas and each part is trimmed when it is
            ' bound. For example, "'DA1', 'DA2'" gives the values DA1 and DA2.
            Dim daDocNumbers() As String = DocNumber.Replace("'", "").Split(","c)
            Dim daParamNames As New List(Of String)
            For intParam As Integer = 0 To daDocNumbers.Length - 1
                daParamNames.Add("@SQDADocID" & intParam)
            Next
            ' Each number gets its own parameter name, so two numbers build the text "@SQDADocID0,
            ' @SQDADocID1" for the IN list, and the values are never pasted into the SQL.
            Dim strDAParamList As String = String.Join(", ", daParamNames)

            '*********************************************************************************************
            '* Load Header Information
            '*********************************************************************************************
            da.SelectCommand = New SqlClient.SqlCommand("SELECT * FROM tblOrderDocDA " & _
                                        "WHERE strOrdDADocID IN (" & strDAParamList & ")", mSystemVariables.cn)
            ' The same names are bound to the same trimmed values again for the detail command.
            ' Both commands use strDAParamList, so the names and values must stay in step.
            For intParam As Integer = 0 To daDocNumbers.Length - 1
                da.SelectCommand.Parameters.AddWithValue(daParamNames(intParam), daDocNumbers(intParam).Trim)
            Next
            ' Nothing here checks how many header rows come back. With several DAs, the header
            ' table holds one row per document found.
            da.Fill(ds, "Header")

            '*********************************************************************************************
            '* Load Detail Information
            '*********************************************************************************************
            da.SelectCommand = New SqlClient.SqlCommand("SELECT tblOrderDocDADT.*, " & _
                                            "ISNULL(tblOrderDocDADTPrj.strProjNumber,'') AS strProjNumber, " & _
                                            "tblInv.bitInvSerialType, " & _
                                            "tblInv.strUnitOfMeasure, " & _
                                            "tblInv.strDimProCode, " & _
                                            "ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, " & _
                                            "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(max)) " & _
                                                          "FROM tblInvLocBin " & _
                                                          "WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocDADTBin " & _
                                                                                       "WHERE tblOrderDocDADTBin.strOrdDADocID = tblOrderDocDADT.strOrdDADocID AND " & _
                                                                                             "tblOrderDocDADT.intLineNo = tblOrderDocDADTBin.intLineNo) " & _
                                            "FOR XML PATH('')), 1, 1, ''), '') AS strBinCode, " & _
                                            "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(max)) " & _
                                                          "FROM tblInvLocBin " & _
                                                          "WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocDADTBin " & _
                                                                                       "WHERE tblOrderDocDADTBin.strOrdDADocID = tblOrderDocDADT.strOrdDADocID AND " & _
                                                                                             "tblOrderDocDADT.intLineNo = tblOrderDocDADTBin.intLineNo)" & _
                                            "FOR XML PATH('')), 1, 1, ''), '') AS lngBinId " & _
                                            "FROM tblOrderDocDADT " & _
                                            "INNER JOIN tblInv ON tblOrderDocDADT.strPartNumber = tblInv.strPartNumber " & _
                                            "LEFT JOIN tblOrderDocDADTPrj ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTPrj.strOrdDADocID AND " & _
                                                                            "tblOrderDocDADT.intLineNo = tblOrderDocDADTPrj.intLineNo " & _
                                            "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                            "WHERE tblOrderDocDADT.strOrdDADocID IN (" & strDAParamList & ") AND " & _
                                                  "tblOrderDocDADT.decStockDAQtyRemain <> 0 AND " & _
                                                  "tblOrderDocDADT.bitDiscountTax = 0 " & _
                                            "ORDER BY tblOrderDocDADT.strOrdDADocID, tblOrderDocDADT.intLineNo", mSystemVariables.cn)
            ' The detail query keeps only lines whose remaining stock DA quantity is non-zero and
            ' whose bitDiscountTax is 0, sorted by DA number and then by line. This order decides
            ' the grid order when several DAs are merged. For each line, STUFF with FOR XML PATH
            ' joins the linked bin codes into one comma list and the bin ids into another, and
            ' then drops the leading comma. A line with no bins gets empty text.
            For intParam As Integer = 0 To daDocNumbers.Length - 1
                da.SelectCommand.Parameters.AddWithValue(daParamNames(intParam), daDocNumbers(intParam).Trim)
            Next
            da.SelectCommand.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            da.SelectCommand.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)
            da.Fill(ds, "Detail")

            '*********************************************************************************************
            '* Set Header Details
            '*********************************************************************************************
            Dim Counter As Integer = 0
            ' Only the first header row is used, so with several DAs the customer, totals, terms
            ' and custom fields all come from that one document. If no header row exists, this
            ' raises an exception, and the outer Catch clears the form.
            Dim rowData As DataRow = ds.Tables("Header").Rows(0)

            blnIsForeign = rowData.Item("bitIsForeign")
            txtCustNumber.Text = rowData.Item("strCustName")
            txtCustomerInfo.Text = rowData.Item("strSoldTo")
            txtShipTo.Text = rowData.Item("strShipTo")
            ' Foreign-currency documents take their amounts from the F-suffixed columns. The same
            ' choice is repeated for the discount, the delivery cost and each line's price, tax
            ' and discount.
            If blnIsForeign = False Then
                nudSubTotal.Value = rowData.Item("decSubTotal")
                nudVAT.Value = rowData.Item("decVAT")
                nudTotal.Value = rowData.Item("decTotal")
            Else
                nudSubTotal.Value = rowData.Item("decSubTotalF")
                nudVAT.Value = rowData.Item("decVATF")
                nudTotal.Value = rowData.Item("decTotalF")
            End If
            txtNotes.Text = rowData.Item("strNotes")
            nudExchange.Value = rowData.Item("decExchange")
            ' The term is kept in state and applied to cboTerms only after
            ' RetrieveCustomerSettings has run further down. The combo therefore ends on the
            ' header's term, whatever that call selected.
            state = CStr(rowData.Item("strTerm"))

            If Not IsDBNull(rowData.Item("intDept")) Then
                ' The loop starts at 1 because index 0 is the entry used when the DA has no
                ' department. Each item's text up to the first space must be numeric: "12 Sales"
                ' compares as 12.
                For x As Integer = 1 To cboDepartment.Items.Count - 1
                    If CInt(Split(cboDepartment.Items.Item(x), " ")(0)) = CInt(rowData.Item("intDept")) Then
                        cboDepartment.SelectedIndex = x
                    End If
                Next
            Else
                cboDepartment.SelectedIndex = 0
            End If

            ' FindStringExact returns -1 when no item matches, so a stored value that is missing
            ' from a combo leaves that combo with no selection.
            cboField1.SelectedIndex = cboField1.FindStringExact(rowData.Item("strField1"))
            cboField2.SelectedIndex = cboField2.FindStringExact(rowData.Item("strField2"))
            cboField3.SelectedIndex = cboField3.FindStringExact(rowData.Item("strField3"))
            cboField4.SelectedIndex = cboField4.FindStringExact(rowData.Item("strField4"))
            cboField5.SelectedIndex = cboField5.FindStringExact(rowData.Item("strField5"))
            cboField6.SelectedIndex = cboField6.FindStringExact(rowData.Item("strField6"))
            cboField7.SelectedIndex = cboField7.FindStringExact(rowData.Item("strField7"))
            cboField8.SelectedIndex = cboField8.FindStringExact(rowData.Item("strField8"))
            cboField9.SelectedIndex = cboField9.FindStringExact(rowData.Item("strField9"))
            cboField10.SelectedIndex = cboField10.FindStringExact(rowData.Item("strField10"))
            cboField11.SelectedIndex = cboField11.FindStringExact(rowData.Item("strField11"))
            cboField12.SelectedIndex = cboField12.FindStringExact(rowData.Item("strField12"))
            dtpField13.Value = rowData.Item("dteField13")
            dtpField14.Value = rowData.Item("dteField14")

            ' The flag is true only while the percentage is assigned and is reset right after. A
            ' zero or negative percentage leaves the control untouched, but decOverallDisc still
            ' receives the raw value on the next line.
            If rowData.Item("decDiscPerc") > 0 Then
                blnIsDiscountSetOnCust = True
                nudDiscountPerc.Value = rowData.Item("decDiscPerc")
                blnIsDiscountSetOnCust = False
            End If
            decOverallDisc = rowData.Item("decDiscPerc")

            If blnIsForeign = False Then
                nudDiscount.Value = rowData.Item("decDiscAmt")
            Else
                nudDiscount.Value = rowData.Item("decDiscAmtF")
            End If

            '*********************************************************************************************
            '* Added for DEL Link
            '*********************************************************************************************
            If Not IsDBNull(rowData.Item("strOrdFQDocID")) Then
                ' A header without an FQ link leaves strSalesFQDocNumber as it was before this
                ' call.
                strSalesFQDocNumber = rowData.Item("strOrdFQDocID")
            End If
            '*********************************************************************************************

            '*********************************************************************************************
            '* Added for Sales Order Status Type
            '*********************************************************************************************
            If Not IsDBNull(rowData.Item("strStatusTypeCode")) Then
                ' The status combo is matched by value, not by display text, and a null status
                ' code clears the selection.
                cboStatusType.SelectedValue = rowData.Item("strStatusTypeCode")
            Else
                cboStatusType.SelectedIndex = -1
            End If
            '*********************************************************************************************

            chkBookmark.Checked = rowData.Item("bitBookmark")
            txtAddInfo.Text = rowData.Item("strAddInfo")
            txtReference.Text = rowData.Item("strReference")

            If Not IsDBNull(rowData.Item("strSalesName")) Then
                ' FindString is a case-insensitive prefix match, so the first salesperson whose
                ' name begins with the stored text is selected.
                cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(rowData.Item("strSalesName"))
            Else
                cboSalesPerson.SelectedIndex = -1
            End If

            ' The delivery method code is held in aa until the end of the method. cboDelMethods is
            ' only filled by PopulateCboDelMethods after the main block, and aa stays empty text
            ' when the header has no code.
            If Not IsDBNull(rowData.Item("strDelMethodCode")) Then aa = rowData.Item("strDelMethodCode")

            If blnIsForeign = False Then
                nudDeliveryCost.Value = rowData.Item("decDeliveryCost")
            Else
                nudDeliveryCost.Value = rowData.Item("decDeliveryCostF")
            End If

            Counter += 1

            '*********************************************************************************************
            '* Initialise the Dimensions List
            '*********************************************************************************************
            DimensionsList.Clear()

            ' Grid painting is turned off for the whole load and turned back on in the Finally
            ' block, even when loading fails.
            flxSales.Redraw = False
            Dim intLineNumber As Integer = 0
            ' Delivery costs are taken from the first DA that has them only, so converting
            ' several DAs with delivery costs does not repeat them.
            Dim strDelCostDA As String = ""

            For Each datatablerow As DataRow In ds.Tables("Detail").Rows
                ' A line passes if it is not a delivery cost, or if no DA has supplied delivery
                ' costs yet, or if it belongs to the DA that already did. For example, if DA1 and
                ' DA2 both carry delivery cost lines, all of DA1's are taken, and DA2's are
                ' skipped once strDelCostDA is "DA1".
                If datatablerow.Item("bitDelCost") = False Or strDelCostDA = "" Or strDelCostDA = CStr(datatablerow.Item("strOrdDADocID")) Then
                    ' A grid row is added for every line that passes the filter, including
                    ' delivery cost lines, which remove their row again below.
                    Dim r As Row = flxSales.Rows.Add
                    '*********************************************************************************************
                    '* Special Case for setting up the Delivery Cost Information
                    '*********************************************************************************************
                    If datatablerow.Item("bitDelCost") = True Then
                        ' Delivery cost lines go only into dtDeliveryCosts, priced in local or
                        ' foreign currency. They never stay in the grid, and later that table's
                        ' rows lock the delivery method combo.
                        If blnIsForeign = False Then
                            dtDeliveryCosts.Rows.Add(True, datatablerow.Item("strPartNumber"), datatablerow.Item("strPartDesc"), datatablerow.Item("decPriceEaInc"), datatablerow.Item("strTaxCode"), datatablerow.Item("intBillingMethod"))
                        Else
                            dtDeliveryCosts.Rows.Add(True, datatablerow.Item("strPartNumber"), datatablerow.Item("strPartDesc"), datatablerow.Item("decEaIncTaxF"), datatablerow.Item("strTaxCode"), datatablerow.Item("intBillingMethod"))
                        End If
                        ' This removes the row just added at the end of the grid, which is the row
                        ' r.
                        flxSales.Rows.Remove(flxSales.Rows.Count - 1)
                        strDelCostDA = CStr(datatablerow.Item("strOrdDADocID"))
                    Else
                        ' intLineNumber counts only real grid lines, starting at 1. It is stored
                        ' in column 82 and passed to getAllBinItems and UpdateBinQtyAssignList as
                        ' the line key, because DA line numbers can repeat when several DAs are
                        ' merged.
                        intLineNumber += 1
                        ' Column 0 keeps the DA's own line number. Column 90 receives the same
                        ' number further down as part of the document detail link.
                        r.Item(0) = datatablerow.Item("intLineNo")
                        r.Item(1) = datatablerow.Item("strPartNumber")
                        r.Item(2) = datatablerow.Item("strPartDesc")
                        r.Item(3) = datatablerow.Item("strLocation")
                        ' Column 85 keeps a copy of the location and column 86 the full
                        ' comma-joined bin list. Column 86 is read back later to decide between
                        ' single-bin and multi-bin quantity loading.
                        r.Item(85) = datatablerow.Item("strLocation")
                        r.Item(86) = datatablerow.Item("strBinCode")
                        ' The visible bin cell shows "<Multiple>" when the list holds more than
                        ' one code. For example, "A1,B2" displays as <Multiple>, while "A1"
                        ' displays as is.
                        If CStr(datatablerow.Item("strBinCode")).Contains(",") Then
                            r.Item(5) = CStr("<Multiple>")
                        Else
                            r.Item(5) = datatablerow.Item("strBinCode")
                        End If

                        ' Column 84 ends up holding the comma-joined bin ids or empty text. Empty
                        ' text later makes the bin id default to 0.
                        If IsNothing(datatablerow.Item("lngBinId")) = False And String.IsNullOrWhiteSpace(datatablerow.Item("lngBinId")) = False Then
                            r.Item(84) = datatablerow.Item("lngBinId")
                        Else
                            r.Item(84) = String.Empty
                        End If

                        r.Item(82) = intLineNumber

                        ' With accrual type 0 the quantities are the DA remaining quantities, and
                        ' otherwise they are the order remaining quantities. Column 4 and column
                        ' 83 get the sales-unit value, and columns 39 and 47 get the stock-unit
                        ' value.
                        If intDAAccrualType = 0 Then
                            r.Item(4) = datatablerow.Item("decDAQtyRemain")
                            r.Item(39) = datatablerow.Item("decStockDAQtyRemain")
                            r.Item(47) = datatablerow.Item("decStockDAQtyRemain")
                            r.Item(83) = datatablerow.Item("decDAQtyRemain")
                        Else
                            r.Item(4) = datatablerow.Item("decQtyRemain")
                            r.Item(39) = datatablerow.Item("decStockQtyRemain")
                            r.Item(47) = datatablerow.Item("decStockQtyRemain")
                            r.Item(83) = datatablerow.Item("decQtyRemain")
                        End If

                        ' Column 7 holds the sales unit, while columns 40 and 41 hold the stock
                        ' unit and stock quantity beside it.
                        r.Item(7) = datatablerow.Item("strUnit")
                        r.Item(41) = datatablerow.Item("decStockQty")
                        r.Item(40) = datatablerow.Item("strStockUnit")
                        r.Item(15) = datatablerow.Item("intType")

                        ' Column 8 is the price each including tax, in the document's currency.
                        If blnIsForeign = False Then
                            r.Item(8) = datatablerow.Item("decPriceEaInc")
                        Else
                            r.Item(8) = datatablerow.Item("decEaIncTaxF")
                        End If

                        If Not IsDBNull(datatablerow.Item("strTaxCode")) Then
                            r.Item(11) = datatablerow.Item("strTaxCode")
                        Else
                            r.Item(11) = ""
                        End If

                        If blnIsForeign = False Then
                            r.Item(12) = datatablerow.Item("decLineTaxAmt")
                            r.Item(13) = datatablerow.Item("decLineTotInc")
                        Else
                            r.Item(12) = datatablerow.Item("decLineTaxAmtF")
                            r.Item(13) = datatablerow.Item("decTotIncTaxF")
                        End If

                        ' After one deserialization fails with that particular conversion message,
                        ' BlnTaxOBJ stops further attempts for the remaining lines. At the end it
                        ' triggers ReCalcuateTaxObject for every grid row.
                        If BlnTaxOBJ = False Then
                            If Not IsDBNull(datatablerow.Item("imgTaxObj")) Then
                                Try
                                    ' A SerializationException is swallowed and leaves column 14
                                    ' unset for this row. Any other exception is also swallowed,
                                    ' and only that exact message sets the flag.
                                    r.Item(14) = Tax.modTxFunctions.TaxObjectDeserialize(datatablerow.Item("imgTaxObj"))
                                Catch ex As SerializationException
                                Catch ex As Exception
                                    Dim errParam1 As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                    If ex.Message.Equals(errParam1) Then
                                        BlnTaxOBJ = True
                                    End If
                                End Try
                            End If
                        End If

                        r.Item(18) = datatablerow.Item("strInvField1")
                        r.Item(19) = datatablerow.Item("strInvField2")
                        r.Item(20) = datatablerow.Item("strInvField3")
                        r.Item(21) = datatablerow.Item("strInvField4")
                        r.Item(22) = datatablerow.Item("strInvField5")
                        r.Item(23) = datatablerow.Item("strInvField6")

                        r.Item(24) = datatablerow.Item("strLineField1")
                        r.Item(25) = datatablerow.Item("strLineField2")
                        r.Item(26) = datatablerow.Item("strLineField3")
                        r.Item(27) = datatablerow.Item("strLineField4")
                        r.Item(28) = datatablerow.Item("strLineField5")
                        r.Item(29) = datatablerow.Item("strLineField6")
                        r.Item(30) = datatablerow.Item("strLineField7")
                        r.Item(31) = datatablerow.Item("strLineField8")
                        r.Item(32) = datatablerow.Item("strLineField9")
                        r.Item(33) = datatablerow.Item("strLineField10")
                        r.Item(34) = datatablerow.Item("strLineField11")
                        r.Item(35) = datatablerow.Item("strLineField12")

                        ' Column 9 holds the line discount percentage and column 36 the discount
                        ' amount in the document's currency.
                        r.Item(9) = datatablerow.Item("decLineDiscPerc")

                        If blnIsForeign = False Then
                            r.Item(36) = datatablerow.Item("decLineDiscAmt")
                        Else
                            r.Item(36) = datatablerow.Item("decLineDiscAmtF")
                        End If

                        r.Item(37) = False

                        r.Item(38) = datatablerow.Item("strProjNumber")

                        ' Column 43 is the serial flag, and it is what later decides whether
                        ' serial numbers are loaded for the line.
                        If datatablerow.Item("bitInvSerialType") = True Then
                            r.Item(43) = datatablerow.Item("bitInvSerialType")
                        Else
                            r.Item(43) = False
                        End If

                        '*********************************************************************************************
                        '* Get COGS
                        '*********************************************************************************************
                        If datatablerow.Item("intType") = 11 Then
                            ' Rows of type 11 take the buyout cost as their unit cost. Other rows
                            ' divide the total COGS by the line quantity, so a COGS of 150 on a
                            ' quantity of 3 stores 50 in column 48.
                            r.Item(48) = datatablerow.Item("decBuyoutCost")
                        Else
                            r.Item(48) = datatablerow.Item("decCOGS") / datatablerow.Item("decQty")
                        End If
                        '*********************************************************************************************

                        '*********************************************************************************************
                        '* Calculate GP% For Display on the Grid
                        '*********************************************************************************************
                        r.Item(10) = GetLineMarginPercentage(r.Index, datatablerow.Item("strOrdDADocID"), 0)
                        '*********************************************************************************************

                        r.Item(55) = datatablerow.Item("strDimProCode")
                        ' The GP% in column 10 above is computed from the row index and the line's
                        ' DA number once price, discount and cost cells are already filled.
                        r.Item(62) = datatablerow.Item("strPartExtendedDesc")

                        ' The line salesperson is copied into columns 52 and 63 only when
                        ' salesperson is kept per line and the DA line has one.
                        If blnSPLineLevel = True Then
                            If IsDBNull(datatablerow.Item("strSalesName")) = False Then
                                r.Item(52) = datatablerow.Item("strSalesName")
                                r.Item(63) = datatablerow.Item("strSalesName")
                            End If
                        End If

                        ' Weights are carried over only when processing documents are active.
                        ' Otherwise both weight columns are forced to 0.
                        If blnActivateProcessingDoc = True Then
                            r.Item(70) = datatablerow.Item("decItemWeight")
                            r.Item(71) = datatablerow.Item("decVolumetricWeight")
                        Else
                            r.Item(70) = 0
                            r.Item(71) = 0
                        End If

                        r.Item(72) = datatablerow.Item("strUnitOfMeasure")
                        r.Item(73) = datatablerow.Item("bitContainerItem")
                        r.Item(74) = False
                        r.Item(75) = False
                        ' Column 76 is always False for rows that reach this point, because
                        ' delivery cost lines took the other branch.
                        r.Item(76) = datatablerow.Item("bitDelCost")

                        r.Item(78) = datatablerow.Item("bitDimensionExist")
                        ' Columns 88 and 90 below pair each grid row with its source DA and DA
                        ' line. The BOM loop after the main loop matches on these two columns.
                        r.Item(87) = True
                        '*********************************************************************************************
                        '* Document Detail Link
                        '*********************************************************************************************
                        r.Item(88) = datatablerow.Item("strOrdDADocID")
                        r.Item(90) = datatablerow.Item("intLineNo")
                        '*********************************************************************************************

                        If Not IsDBNull(datatablerow.Item("uidTransactionFieldID")) Then r.Item(79) = System.Guid.Parse(datatablerow.Item("uidTransactionFieldID").ToString) Else r.Item(79) = System.Guid.NewGuid
                        ' A container item id is copied only when present, so column 80 stays
                        ' empty otherwise.
                        If Not IsDBNull(datatablerow.Item("uidContainerItem")) Then r.Item(80) = datatablerow.Item("uidContainerItem")

                        '*********************************************************************************************
                        '* Load Serial Numbers
                        '*********************************************************************************************
                        If r.Item(43) Then

                            ' The serial query runs once per serial-tracked line and is bound to
                            ' that line's own DA and line number.
                            Dim intLine As Integer = datatablerow.Item("intLineNo")

                            ' Besides the serial rows, the query adds a status-plus-document text
                            ' for lot type 0 and the dimension values. It also adds the bin code
                            ' and IntTotalCount, which is the quantity of the same serial and bin
                            ' already invoiced against this DA line.
                            Dim serialcmd As New SqlClient.SqlCommand("SELECT tblOrderDocDADTSerial.*, " &
                                                                      "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN " &
                                                                      "ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + " &
                                                                      "tblInvSerialExt.strDocID,'') ELSE '' " &
                                                                      "END, " &
                                                                      "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN " &
                                                                      "ISNULL(tblInvSerialExt.bitDimensionExist,0) " &
                                                                      "ELSE 0 END, " &
                                                                      "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN " &
                                                                      "ISNULL(tblInvSerialExt.strDimension,'') " &
                                                                      "ELSE '' END, " &
                                                                      "ISNULL((SELECT strBinCode " &
                                                                             "FROM tblInvLocBin " &
                                                                             "WHERE lngID = tblOrderDocDADTSerial.lngBinId), " &
                                                                             "'') AS strBinCode, " &
                                                                      "ISNULL((Select Sum(InvDTSerail.decQty) AS TotalUsed from" &
                                                                      " tblInvoiceDocDT AS InvDT " &
                                                                      "inner join  tblInvoiceDocDTSerial AS InvDTSerail On InvDT.strInvDocID =  InvDTSerail.strInvDocID and InvDT.intLineNo=InvDTSerail.intLineNo " &
                                                                      " WHERE InvDT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID AND InvDT.intDALineNo = tblOrderDocDADTSerial.intLineNo And InvDTSerail.strSerialNumber=tblOrderDocDADTSerial.strSerialNumber " &
                                                                      "And InvDTSerail.lngBinID=tblOrderDocDADTSerial.lngBinID and InvDT.strPartNumber=tblOrderDocDADT.strPartNumber), 0) AS IntTotalCount FROM tblOrderDocDADT " &
                                                                      "INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = " &
                                                                      "tblOrderDocDADTSerial.strOrdDADocID AND tblOrderDocDADT.intLineNo = " &
                                                                      "tblOrderDocDADTSerial.intLineNo " &
                                                                      "LEFT JOIN tblInvSerialExt ON tblOrderDocDADT.strPartNumber = " &
                                                                      "tblInvSerialExt.strPartNumber AND tblOrderDocDADTSerial.strSerialNumber = " &
                                                                      "tblInvSerialExt.strSerialNumber " &
                                                                      "WHERE tblOrderDocDADT.strOrdDADocID = @SQDocNumber AND tblOrderDocDADT.intLineNo = @SQLineNo " &
                                                                      "ORDER BY lngID", cn)

                            serialcmd.Parameters.AddWithValue("@SQDocNumber", datatablerow.Item("strOrdDADocID"))
                            serialcmd.Parameters.AddWithValue("@SQLineNo", intLine)

                            ' Each serial-tracked line gets its own collection, which is attached
                            ' to the row's UserData below.
                            oSerialNumbers = New clSerialNumbers

                            Dim serial As clSerialNumber

                            ' The reader is disposed by Using even if an exception leaves the loop
                            ' early.
                            Using dr As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(serialcmd)

                                While dr.Read
                                    ' dr(10) is the status-and-document text from the first CASE
                                    ' column and is empty unless the lot type dr(8) is 0. dr(3) is
                                    ' the DA serial quantity.
                                    serial = New clSerialNumber

                                    ' In DA accrual mode during a conversion, a serial of type 0
                                    ' that has last-document data is taken only when that document
                                    ' equals this line's own DA. Every other serial is taken
                                    ' unconditionally. In both cases the quantity is reduced by
                                    ' what has already been invoiced, and a serial with a
                                    ' remaining quantity of zero or less is dropped.
                                    If intDAAccrualType = 0 And blnConvertingDA = True Then

                                        ' Only lot-type-0 serials with last-document data take
                                        ' this path. All other serials skip to the Else branch and
                                        ' are taken without a document check.
                                        If dr(8) = 0 And CStr(dr(10)).Length > 0 Then

                                            ' The first character is the status digit. For
                                            ' example, "3AB123" gives strDoc "3AB", lngStatus 3
                                            ' and strOrderDoc "AB123", and LastDoc becomes "AB".
                                            Dim strDoc As String = CStr(dr(10)).Substring(0, 3)
                                            Dim strOrderDoc As String = CStr(dr(10)).Substring(1)
                                            Dim lngStatus As Integer = CInt(strDoc.Substring(0, 1))

                                            ' The comparison ignores case. A serial whose last
                                            ' document is a different DA is neither filled nor
                                            ' added in this branch.
                                            If StrComp(strOrderDoc, CStr(datatablerow.Item("strOrdDADocID")), CompareMethod.Text) = 0 Then
                                                If strDoc.Length > 0 Then
                                                    ' Inside this branch the documents already match, so
                                                    ' LastDoc is set only when the status is not 2.
                                                    If lngStatus <> 2 Or StrComp(strOrderDoc, CStr(datatablerow.Item("strOrdDADocID")), CompareMethod.Text) <> 0 Then
                                                        serial.LastDoc = strDoc.Substring(1, 2)
                                                    End If
                                                End If
                                                ' From here the serial is filled from the row by
                                                ' position: dr(2) is the number, dr(4) the unit,
                                                ' dr(6) and dr(7) the expiry, dr(9) the bin id, and
                                                ' dr(11) to dr(13) the dimensions and bin code.
                                                serial.LastStatus = lngStatus
                                                serial.LineNumber = intLine
                                                serial.SerialNumber = dr(2)
                                                ' The remaining quantity subtracts what invoices
                                                ' already used. For example, 10 on the DA with 4
                                                ' invoiced leaves 6, while 10 with 10 invoiced
                                                ' leaves 0 and the serial is dropped.
                                                serial.Quantity = dr(3) - dr("IntTotalCount")
                                                serial.Unit = dr(4)
                                                serial.ExpiryDateExists = dr(6)
                                                If dr(6) = True Then serial.ExpiryDate = dr(7)
                                                serial.SerialLotType = dr(8)
                                                serial.DimensionExists = dr(11)
                                                serial.Dimension = dr(12)
                                                serial.BinID = IIf(dr(9) IsNot DBNull.Value, dr(9), 0)
                                                serial.Bin = dr(13)
                                                ' Only a positive remainder is kept, which is the
                                                ' same rule applied in the matching Else branch.
                                                If serial.Quantity > 0 Then oSerialNumbers.Add(serial)
                                            End If
                                        Else
                                            serial.LineNumber = intLine
                                            serial.SerialNumber = dr(2)
                                            serial.Quantity = dr(3) - dr("IntTotalCount")
                                            serial.Unit = dr(4)
                                            serial.ExpiryDateExists = dr(6)
                                            If dr(6) = True Then serial.ExpiryDate = dr(7)
                                            serial.SerialLotType = dr(8)
                                            serial.DimensionExists = dr(11)
                                            serial.Dimension = dr(12)
                                            serial.BinID = IIf(dr(9) IsNot DBNull.Value, dr(9), 0)
                                            serial.Bin = dr(13)
                                            If serial.Quantity > 0 Then oSerialNumbers.Add(serial)
                                        End If
                                    Else
                                        ' Outside DA accrual conversion, the status and last
                                        ' document are still decoded. LastDoc is set unless the
                                        ' status is 2 and the last document is this line's own DA.
                                        If dr(8) = 0 And CStr(dr(10)).Length > 0 Then
                                            Dim strDoc As String = CStr(dr(10)).Substring(0, 3)
                                            Dim strOrderDoc As String = CStr(dr(10)).Substring(1)
                                            Dim lngStatus As Integer = CInt(strDoc.Substring(0, 1))
                                            If strDoc.Length > 0 Then
                                                If lngStatus <> 2 Or StrComp(strOrderDoc, CStr(datatablerow.Item("strOrdDADocID")), CompareMethod.Text) <> 0 Then
                                                    serial.LastDoc = strDoc.Substring(1, 2)
                                                End If
                                            End If
                                            serial.LastStatus = lngStatus
                                        End If
                                        serial.LineNumber = intLine
                                        serial.SerialNumber = dr(2)
                                        ' Here the full DA serial quantity is used with no
                                        ' invoiced deduction, and every serial row is added
                                        ' regardless of quantity.
                                        serial.Quantity = dr(3)
                                        serial.Unit = dr(4)
                                        serial.ExpiryDateExists = dr(6)
                                        If dr(6) = True Then serial.ExpiryDate = dr(7)
                                        serial.SerialLotType = dr(8)
                                        serial.DimensionExists = dr(11)
                                        serial.Dimension = dr(12)
                                        serial.BinID = IIf(dr(9) IsNot DBNull.Value, dr(9), 0)
                                        serial.Bin = dr(13)
                                        oSerialNumbers.Add(serial)
                                    End If
                                End While

                                ' The explicit Close is redundant with Using but harmless, and the
                                ' reader is closed before the next command runs on cn.
                                dr.Close()
                            End Using

                            ' A line with a collected serial gets "Assigned" and the collection in
                            ' UserData. A serial line with nothing left becomes "Unassigned", and
                            ' UserData stays empty.
                            If oSerialNumbers.Count > 0 Then
                                r.UserData = oSerialNumbers
                                r.Item(42) = "Assigned"
                            Else
                                If r.Item(43) = True Then r.Item(42) = "Unassigned"
                            End If
                        End If
                        '*********************************************************************************************

                        '*********************************************************************************************
                        '* Load Dimensions (only for 3-dimension Items)
                        '*********************************************************************************************
                        Dim CheckDimensionCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intDimLineNo, " &
                                                                                                 "intDimColNo, " &
                                                                                                 "decValue, " &
                                                                                                 "strDimColHeading, " &
                                                                                                 "bitVisible, " &
                                                                                                 "bitAllowEditing " &
                                                                                                 "FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQstrInvDocID " &
                                                                                                 "AND intDocLineNo = " &
                                                                                                 "@SQintDocLineNo", cn)

                        ' The dimensions are looked up in tblInvoiceDocDimensions using the DA
                        ' number as the document id and the DA line number as the line.
                        CheckDimensionCmd.Parameters.AddWithValue("@SQstrInvDocID", datatablerow.Item("strOrdDADocID"))
                        CheckDimensionCmd.Parameters.AddWithValue("@SQintDocLineNo", datatablerow.Item("intLineNo"))

                        Dim CheckDimensionDr As SqlClient.SqlDataReader = CheckDimensionCmd.ExecuteReader

                        If CheckDimensionDr.HasRows Then

                            ' A new Guid in column 69 links the row to its dimension profile.
                            ' DimensionsList was cleared before the loop, so it holds only
                            ' profiles from this load.
                            r.Item(69) = System.Guid.NewGuid

                            Dim dimensionlist As New LineDimensionProfile With {.DocGUID = r.Item(69)}
                            While CheckDimensionDr.Read
                                Dim Dim1 As New Dimensions
                                Dim1.LineNo = CheckDimensionDr(0)
                                Dim1.ColNo = CheckDimensionDr(1)
                                Dim1.Value = CheckDimensionDr(2)
                                Dim1.ColHeading = CheckDimensionDr(3)
                                Dim1.Visible = CheckDimensionDr(4)
                                Dim1.AllowEditing = CheckDimensionDr(5)
                                dimensionlist.ProfileItems.Add(Dim1)
                            End While

                            ' One profile per row is added, and only when dimension rows exist, so
                            ' lines without dimensions get neither a Guid nor a profile.
                            DimensionsList.Add(dimensionlist)
                        End If

                        ' The reader must be closed here because the bin commands that follow
                        ' reuse the same connection.
                        CheckDimensionDr.Close()


                        ' setup dr locations
                        intITemType = r.Item(15) 'Item Type
                        ' Bin items are gathered for every item type except 5, keyed by part,
                        ' location, grid line number and type.
                        If intITemType <> 5 Then
                            getAllBinItems(r.Item(1), r.Item(3), r.Item(82), r.Item(15), txtDocNumber.Text)
                        End If

                        ' Multiple bins handling
                        Dim rowsBin As String = r.Item(86)
                        ' rowsID is a String, so assigning 0 stores "0". That value reaches CLng
                        ' as bin id 0 when the line has no bins.
                        Dim rowsID As String
                        If Not String.IsNullOrEmpty(r.Item(84)) Then
                            rowsID = r.Item(84)
                        Else
                            rowsID = 0
                        End If

                        ' The code and id lists are split in parallel, so the i-th code is paired
                        ' with the i-th id when each bin's quantity is loaded.
                        If rowsBin.Contains(",") Then
                            strBinCode = rowsBin.Split(",")
                            strBinId = rowsID.Split(",")
                            ' get original qty from tblorderdocdadtbin table
                            For i As Integer = 0 To strBinCode.Count - 1
                                Dim intBinOriginalQty As Decimal
                                Dim intBinQtyUsed As Decimal
                                ' With accrual type 0, each bin's quantity is what is left after
                                ' invoices drawn from that bin. Other accrual types take the full
                                ' DA bin quantity.
                                If intDAAccrualType = 0 Then
                                    Dim cmd As New SqlClient.SqlCommand("SELECT decQty, " &
                                                                        "Isnull((SELECT Sum(InvDTBin.decQty) " &
                                                                        "FROM tblInvoiceDocDT as InvDT inner Join tblInvoiceDocDTBin AS InvDTBin on  InvDT.strInvDocID=InvDTBin.strInvDocID And InvDT.intLineNo=InvDTBin.intLineNo " &
                                                                        "WHERE InvDT.strOrdDADocID=tblOrderDocDADTBin.strOrdDADocID  and InvDT.intDALineNo=tblOrderDocDADTBin.intLineNo and InvDTBin.lngBinID=tblOrderDocDADTBin.lngBinId),0) As UseCount " &
                                                                        "FROM tblOrderDocDADTBin " &
                                                                        "Where strOrdDADocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                                    cmd.Parameters.AddWithValue("@SQstrOrdDADocID", datatablerow.Item("strOrdDADocID"))
                                    cmd.Parameters.AddWithValue("@SQintLineNo", CInt(datatablerow.Item("intLineNo")))
                                    cmd.Parameters.AddWithValue("@SQlngBinId", CLng(strBinId(i)))
                                    ' SingleRow fits here because the query filters on DA, line
                                    ' and bin together.
                                    Dim drr As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                                    intBinOriginalQty = 0
                                    intBinQtyUsed = 0
                                    ' Both values start at 0, so a bin with no matching row passes
                                    ' a quantity of 0.
                                    drr.Read()
                                    If drr.HasRows Then
                                        intBinOriginalQty = CDec(drr("decQty"))
                                        intBinQtyUsed = CDec(drr("UseCount"))
                                    End If
                                    drr.Close()
                                    ' For example, 8 allocated to the bin with 3 invoiced from it
                                    ' passes 5 on to UpdateBinQtyAssignList.
                                    intBinOriginalQty = intBinOriginalQty - intBinQtyUsed
                                    ' Every bin is registered against the grid line number
                                    ' intLineNumber, not the DA line number.
                                    UpdateBinQtyAssignList(intLineNumber, r.Item(1), strBinCode(i), intBinOriginalQty, CLng(strBinId(i)), True)
                                Else
                                    Dim cmd As New SqlClient.SqlCommand("SELECT decQty " &
                                                                        "FROM tblOrderDocDADTBin " &
                                                                        "Where strOrdDADocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                                    cmd.Parameters.AddWithValue("@SQstrOrdDADocID", datatablerow.Item("strOrdDADocID"))
                                    cmd.Parameters.AddWithValue("@SQintLineNo", CInt(datatablerow.Item("intLineNo")))
                                    cmd.Parameters.AddWithValue("@SQlngBinId", CLng(strBinId(i)))
                                    ' ExecuteScalar returns Nothing when no row matches, and
                                    ' assigning that to a Decimal gives 0.
                                    intBinOriginalQty = cmd.ExecuteScalar
                                    UpdateBinQtyAssignList(intLineNumber, r.Item(1), strBinCode(i), intBinOriginalQty, CLng(strBinId(i)), True)
                                End If
                            Next
                        Else
                            ' The single-bin path always uses the raw DA bin quantity, whatever
                            ' the accrual type, and also runs with bin id 0 when the line has no
                            ' bin.
                            Dim cmd As New SqlClient.SqlCommand("SELECT decQty " &
                                                                "FROM tblOrderDocDADTBin " &
                                                                "Where strOrdDADocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                            cmd.Parameters.AddWithValue("@SQstrOrdDADocID", datatablerow.Item("strOrdDADocID"))
                            cmd.Parameters.AddWithValue("@SQintLineNo", CInt(datatablerow.Item("intLineNo")))
                            cmd.Parameters.AddWithValue("@SQlngBinId", CLng(rowsID))
                            Dim intBinOriginalQty As Decimal
                            intBinOriginalQty = cmd.ExecuteScalar
                            ' The whole column 86 text is passed as the bin code, which is a
                            ' single code or empty.
                            UpdateBinQtyAssignList(intLineNumber, r.Item(1), rowsBin, intBinOriginalQty, CLng(rowsID), True)
                        End If
                    End If
                End If
            Next

            ' Check for bom item and load bom card
            For j As Integer = 1 To flxSales.Rows.Count - 1
                ' Rows with a part number get their BOM loaded. The True argument is passed for
                ' every row in this conversion path.
                If Len(CStr(flxSales.Item(j, 1))) > 0 Then
                    Call LoadBOM(j, True)
                End If
            Next

            '*********************************************************************************************
            '* Prepare Bin Dropdowns with values
            '*********************************************************************************************
            If intDAAccrualType = 0 And blnConvertingDA = True Then PrepareBinForDAConversion()
            '*********************************************************************************************

            For c As Integer = 1 To flxSales.Rows.Count - 1
                If lstBOM IsNot Nothing AndAlso flxSales.Item(c, 88) IsNot Nothing Then
                    For Each item In lstBOM.Where(Function(i) i.strDocId = flxSales.Item(c, 88) AndAlso i.intLineNo = flxSales.Item(c, 90))
                        item.intMainLineNo = c
                    Next
                    ' Bin entries for BOM rows are re-pointed the same way, matched by the same DA
                    ' number and DA line pair.
                    If listInvBinExtRowIdBOM IsNot Nothing Then
                        For Each item2 In listInvBinExtRowIdBOM.Where(Function(i) i.strDocID = flxSales.Item(c, 88) AndAlso i.intRowId = flxSales.Item(c, 90))
                            item2.intMainRowId = c
                        Next
                    End If
                End If
            Next

            ' Each row's image count goes into column 51 and drives btnViewImages.
            For i As Integer = 1 To flxSales.Rows.Count - 1
                Dim acmd As SqlClient.SqlCommand
                acmd = New SqlClient.SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg " &
                    "WHERE strPartNumber = @SQPart", mSystemVariables.cn)
                acmd.Parameters.AddWithValue("@SQPart", flxSales.Item(i, 1))
                Dim aresult As Object = acmd.ExecuteScalar()
                Dim aintResult As Integer = 0
                ' A result that does not parse as an integer leaves the row's image cell and the
                ' button untouched.
                If Int32.TryParse(aresult.ToString(), aintResult) Then
                    flxSales.Item(i, 51) = aintResult
                    btnViewImages.Enabled = aintResult > 0
                End If
            Next

            ' Customer settings are loaded first, and the stored term from the header is applied
            ' straight after.
            RetrieveCustomerSettings(True)
            cboTerms.SelectedIndex = cboTerms.FindStringExact(state)

            ' cn is reopened here if closed, because LoadExchangeRate and the loops below still
            ' query the database before the Finally closes it.
            If cn.State <> ConnectionState.Open Then cn.Open()
            If blnIsForeign = True Then LoadExchangeRate()

            ' This first pass of FlxAfterEdit on column 4 runs while blnDontCalcTotals is still
            ' True. A second pass with True as the third argument follows after the flags are
            ' lowered.
            For y As Integer = 1 To flxSales.Rows.Count - 1
                FlxAfterEdit(4, y)
            Next

            ' LockDownAfterRecord runs before the individual controls below are re-enabled, so
            ' those settings are the ones that remain.
            LockDownAfterRecord()

            '*********************************************************************************************
            '* Added for Sales Person Defaults
            '*********************************************************************************************
            If blnSPLineLevel = True Then
                If cboSalesPerson.Items.Count > 0 Then
                    ' When the salesperson is kept per line and the header combo sits on its first
                    ' item, the default salesperson name is written into the combo's text.
                    If cboSalesPerson.SelectedIndex = 0 Then cboSalesPerson.Text = strDefaultSalesPerson
                End If
            End If
            cboSalesPerson.Enabled = True
            '*********************************************************************************************

            blnConvertingDA = True

            ' blnConvertingDA was only set True just above, so the serial branch earlier used the
            ' value it held when this method was entered. Terms and department follow the user's
            ' credit-control right and the department setting.
            cboTerms.Enabled = mSystemVariables.PL_oCurrentUser.ARCreditControl
            cboDepartment.Enabled = mSystemVariables.PL_DepartmentsEnabled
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
            ' Navigation, removal, adjustment, credit and save are turned off, and only btnRecord
            ' stays on, so the converted document can only be recorded from here.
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
            btnRecord.Enabled = True
            btnSave.Enabled = False
            mnuSalesCenters.Enabled = False
            flxSales.AllowDelete = True
            flxSales.AllowEditing = True
            txtNotes.ReadOnly = False
            ' The payment combo is shown, but it is enabled only when receipts are enabled.
            cboPayment.Enabled = blnReceiptsEnabled
            cmdReceiptAcct.Enabled = True
            cboPayment.Visible = True
            lblPayment.Visible = True
            txtAddInfo.ReadOnly = False
            txtReference.ReadOnly = False

            ' The POD box mirrors blnPODRequired in both directions.
            If blnPODRequired Then
                chkPODRequired.Checked = True
            Else
                chkPODRequired.Checked = False
            End If

            ' The receipt account fields are hidden while the payment combo is on its first entry
            ' and shown for any other choice.
            If cboPayment.SelectedIndex = 0 Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdReceiptAcct.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdReceiptAcct.Visible = True
            End If

            ' Each row's type, price-change flag, sell-from-stock value and auto-build flag are
            ' refreshed from tblInv. This overwrites the type that was copied from the DA line
            ' into column 15.
            For x As Integer = 1 To flxSales.Rows.Count - 1
                Dim CheckTypeCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intType," & _
                "bitAllowPriceChg,decSellFromStock,bitAutoBuild FROM tblInv WHERE strPartNumber = @SQPart", mSystemVariables.cn)
                ' The part is bound explicitly as NVarChar.
                CheckTypeCmd.Parameters.AddWithValue("@SQPart", flxSales.Item(x, 1)).SqlDbType = SqlDbType.NVarChar
                Dim CheckTypeDr As SqlClient.SqlDataReader = CheckTypeCmd.ExecuteReader(CommandBehavior.SingleRow)

                ' HasRows is checked after Read, so a part that is missing from tblInv is caught
                ' before any column is read.
                CheckTypeDr.Read()
                If CheckTypeDr.HasRows Then
                    flxSales.Item(x, 15) = CheckTypeDr(0)
                    flxSales.Item(x, 16) = CheckTypeDr(1)
                    flxSales.Item(x, 46) = CheckTypeDr(2)
                    flxSales.Item(x, 89) = CheckTypeDr.Item("bitAutoBuild")
                Else
                    ' A missing item aborts the whole load through the outer Catch, which clears
                    ' the form and exits before a document number is assigned.
                    Throw New InventoryNotFoundException("Item Not Found: " & flxSales.Item(x, 1))
                End If
                CheckTypeDr.Close()

                '*********************************************************************************************
                '* Tax Codes
                '*********************************************************************************************
                If oTaxCodes.TaxNotSetup = False Then
                    ' Item exemptions come from tblInvEx, and each name is added to t before the
                    ' tax line is built.
                    Dim t As New Tax.clTaxExemptions

                    Dim strExCmd As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    strExCmd.Parameters.AddWithValue("@SQPart", flxSales.Item(x, 1))
                    Dim exDr As SqlClient.SqlDataReader = strExCmd.ExecuteReader
                    While exDr.Read()
                        t.Add(exDr(0))
                    End While
                    exDr.Close()

                    ' Each row gets a new tax line built from the tax codes, the customer
                    ' exemptions and the item exemptions. The saved tax code and the line total
                    ' including tax are its inputs, and it replaces whatever column 14 held.
                    Dim oTaxLine = New Tax.clTaxLine(oTaxCodes, oCustomerExemptions, t)
                    oTaxLine.InputTaxCode = flxSales.Item(x, 11)
                    oTaxLine.InputLineAmount = CType(flxSales.Item(x, 13), Decimal)
                    flxSales.Item(x, 14) = oTaxLine
                    ' With exactly one tax detail and a non-zero saved tax amount, the saved
                    ' amount is entered on that detail so the stored tax is kept. For example, a
                    ' single code with 15.00 stored stays 15.00 instead of being recalculated.
                    If oTaxLine.Count = 1 And CType(flxSales.Item(x, 12), Decimal) <> 0D Then
                        oTaxLine.DetailLine(0).EnterTaxAmount = CType(flxSales.Item(x, 12), Decimal)
                        flxSales.Item(x, 12) = oTaxLine.ReturnTotalTax
                    Else
                        ' Otherwise, column 12 takes the tax the line calculates from its inputs.
                        flxSales.Item(x, 12) = oTaxLine.ReturnTotalTax
                    End If
                Else
                    ' When tax is not set up, the tax code is cleared, and the tax amount cell
                    ' keeps the value loaded from the DA.
                    flxSales.Item(x, 11) = ""
                End If
                '*********************************************************************************************

            Next

            ' The first grid line is selected at column 3 when there is at least one line.
            If flxSales.Rows.Count > 1 Then flxSales.Select(1, 3, True)

            Dim p As Object
            Dim Sox
            ' The same quote stripping and comma split as at the start are repeated here, but
            ' without trimming, so the numbers keep any spaces that followed a comma.
            p = DocNumber.Replace("'", "").Split(",")

            ' Need to update all temp files to current doc guid
            For Each item In p
                Dim dal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                Dim doc As New Global.Palladium.DAL.Document
                ' Attachment records are searched by each source DA number.
                doc.strDocumentNumber = item.ToString
                Dim docs = dal.Documents_Search(doc)

                For Each d In docs
                    ' Each found record is saved again under strTempGuid with its document id
                    ' cleared, so the attachments follow the form's new document.
                    d.strDocumentNumber = strTempGuid
                    d.lngDocumentID = Nothing
                    dal.Documents_Save(d)
                Next
            Next

            Sox = DocNumber.Replace("'", "").Split(",")

            ' Need to update all temp files to current doc guid
            For Each item In Sox
                Dim dal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                Dim doc As New Global.Palladium.DAL.Document
                doc.strDocumentNumber = item.ToString
                ' The second pass repeats this for POD records only, moving them under strPODGuid.
                doc.strType = "POD"
                Dim docs = dal.Documents_Search(doc)

                For Each d In docs
                    d.strDocumentNumber = strPODGuid
                    d.lngDocumentID = Nothing
                    d.strType = "POD"
                    dal.Documents_Save(d)
                Next
            Next

            ' Failures while refreshing the file and POD buttons are logged and do not abort the
            ' conversion.
            Try
                Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
                Global.Palladium.Controls.General.SetExistingPODFiles(strPODGuid, mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            Catch ex As Exception
                Global.Palladium.Controls.InteropHelper.LogError(ex)
            End Try
        Catch ex As Exception
            ' On any failure the totals flag is lowered, the error is shown, and the form is
            ' cleared and its revision details reloaded. Exit Sub then skips everything after End
            ' Try.
            blnDontCalcTotals = False
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ClearForm(True, True)
            GetRevisionDetails()
            Exit Sub
        Finally
            Try
                ' The connection is closed after both success and failure, and an error while
                ' closing is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
            ' Painting is restored here, after the Catch has already cleared the form, so the grid
            ' repaints once.
            flxSales.Redraw = True
        End Try

        ' The converted document gets a fresh number. This runs only when the main block
        ' succeeded.
        txtDocNumber.Text = GetNextDocNumber()

        ' Payment terms are fetched only when the payment combo is enabled, using the customer
        ' text loaded from the header.
        If cboPayment.Enabled Then FetchPaymentTerms(txtCustNumber.Text)

        '  load del method dropdown to match header
        PopulateCboDelMethods()

        ' The saved delivery method code is matched exactly, and only when the combo is visible.
        ' Empty text matches nothing.
        If cboDelMethods.Visible = True Then cboDelMethods.SelectedIndex = cboDelMethods.FindStringExact(aa)

        '*********************************************************************************************
        '* Check if Del Cost Addition is needed
        '*********************************************************************************************
        If dtDeliveryCosts IsNot Nothing And dtDeliveryCosts.Rows.Count > 0 Then
            ' Delivery cost lines carried over from a DA lock the method combo so they are not
            ' replaced.
            cboDelMethods.Enabled = False
        ElseIf cboDelMethods.SelectedIndex > -1 Then
            ' Without such lines, a matched method also locks the combo, and the header delivery
            ' cost is zeroed.
            cboDelMethods.Enabled = False
            nudDeliveryCost.Value = 0
        End If
        '*********************************************************************************************

        blnPosted = False
        ' Both flags are lowered before the second FlxAfterEdit pass and CalcTotals, so those
        ' calls work with totals enabled.
        blnDontCalcTotals = False

        For x As Integer = 1 To flxSales.Rows.Count - 1
            ' The True argument marks this second pass, run now that totals are enabled.
            FlxAfterEdit(4, x, True)
        Next

        ' ValidateGridAddNewIfNeeded is called after the grid is fully loaded.
        ValidateGridAddNewIfNeeded()

        '*********************************************************************************************
        '* Check for IS Doc Term, and disable Delete and Edit functions
        '*********************************************************************************************
        If IsISTermSelected() = True Then
            ' With an IS term selected, the grid is locked against both editing and deleting,
            ' overriding the permissions granted above.
            blnIsISTerm = True
            flxSales.AllowDelete = False
            flxSales.AllowEditing = False
        Else
            blnIsISTerm = False
        End If

        ' Totals are calculated once all lines, tax lines and delivery settings are in place.
        CalcTotals(False)
        mnuViewConvDoc.Enabled = True

        ' This runs only when a tax object failed with that specific conversion message during the
        ' line load.
        If BlnTaxOBJ = True Then
            For x As Integer = 1 To flxSales.Rows.Count - 1
                ' Every grid row is recalculated, using columns 11, 14, 13 and 12 for the tax
                ' code, tax object, line total and tax amount.
                ReCalcuateTaxObject(x, 1, 11, 14, 13, 12)
            Next
        End If
    End Sub


End Class
End Namespace
