' Lets the user pick inventory items and loads each one into the reorder grid dgDetails with a
' suggested purchase quantity, price, discount and tax. Items opens the item picker. For each
' picked part it runs one inventory query, either company-wide or for the chosen location. It
' rounds the shortfall up to an order multiple, converts it to buy units and writes the results
' into consecutive grid rows starting at the focused row. It then builds vendor and inventory tax
' exemptions over the shared connection cn and computes tax with oTaxCodes. Finally it hands the
' row to RetrieveVendorSettings and CalculateCostVariance. After the loop it adds a blank trailing
' row if the last row is not already blank.
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

    Private Sub Items()

        Try


            Dim I As Integer
            ' The picker is seeded with the current auto-search text and the location shown in
            ' cmbLocation1, and its location box is then disabled, so the dialog searches within
            ' the same location the per-location query below filters on.
            Dim frmI As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemServiceAndJournal, "", strAutoSearch, True, "Regular", "", False, False, cmbLocation1.Text, False, "")
            Dim ListEnd As Boolean
            Dim strCellValue As String

            frmI.ShowList = True 'show the listview to find the part no
            frmI.cboLocation.Enabled = False
            ' On cancel nothing is loaded; the grid regains focus on the last visible row, and the
            ' method returns before the connection is touched.
            If frmI.ShowDialog <> Windows.Forms.DialogResult.OK Then
                ' if cancel button is clicked in the item search window the focus returns to dgDetails not to tbname11

                dgDetails.Focus()
                dgDetails.SelectRange(dgDetails.VisibleRowCount - 1, 2)
                dgDetails.SelectRange(dgDetails.VisibleRowCount - 1, 1)
                strCellValue = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strDescription")).ToString
                ' A row that has a part number but no description was never filled from inventory,
                ' so its part number is cleared rather than left half-entered.
                If strCellValue Is Nothing Or strCellValue.Length = 0 Then
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strPartNumber"), "")
                End If


                Exit Sub
            End If

            'set first row
            I = tableView1.FocusedRowHandle
            For Each item In frmI.SelectedItems
                'declare local variables

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim strSQL As String = ""
                Dim cmd As New SqlClient.SqlCommand
                If cn.State <> ConnectionState.Open Then cn.Open()
                cmd.Connection = cn

                ' Both queries return the same columns. The company-wide one joins every tblInvExt
                ' location row for the part. Because decMaxLevel is in its GROUP BY, locations
                ' with different max levels come back as separate rows, and only the first is read
                ' below. ToOrder is MaxLevel - (OnHand - Alloc - Manuf + OnOrder); e.g. 100 - (30
                ' - 10 - 0 + 20) = 60.
                If rdbCompany.IsChecked Then
                    ' RequiredQty is EOQ * shortage / BuyToStock / EOQ, where shortage = -(OnHand
                    ' + OnOrder - (Reorder + Alloc + Manuf)). With OnHand 5, OnOrder 0, Reorder
                    ' 20, Alloc 3, Manuf 0 that gives shortage 18, and with BuyToStock 2 it gives
                    ' 9. ToOrderBuy multiplies back to 18. A zero EOQ becomes NULL and then 0.
                    ' VendPrice is the preferred vendor's price, or the last purchase unit cost
                    ' when that price is not positive, or 0 with no preferred vendor.
                    strSQL = "SELECT INV.strPartNumber " & _
                               ",INV.strDesc strDescription " & _
                               ",( SELECT tblVendors.strVendName FROM tblInvVend " & _
                                   "INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName " & _
                                   "WHERE strPartNumber = INV.strPartNumber " & _
                                       "AND bitPreferred = 1 ) AS strVendName " & _
                               ",Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ), 0) RequiredQty " & _
                               ",INV.strStockUnit " & _
                               ",decOrderLeadTime " & _
                               ",( CASE WHEN (inv.decMinimumLevel) > 0 " & _
                                       "THEN inv.decMinimumLevel " & _
                                       "ELSE (intReorderQty) " & _
                                       "END ) AS MinimumLevel " & _
                               ",INV.decSumOnHand decOnHand " & _
                               ",INV.decSumAlloc SalesOrder " & _
                               ",INV.decSumOnOrder PurchaseOrder " & _
                               ",Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ) * decBuyToStock, 0) ToOrderBuy " & _
                               ",INV.decMinimumOrderQuantity " & _
                               ",ISNULL(( SELECT CASE WHEN (decPrice) > 0 " & _
                                               "THEN decPrice " & _
                                               "ELSE tblInv.decLastPPUnit " & _
                                               "END " & _
                                           "FROM tblInvVend " & _
                                               "INNER JOIN tblInv ON tblInv.strPartNumber = tblInvVend.strPartNumber " & _
                                           "WHERE tblInv.strPartNumber = Inv.strPartNumber " & _
                                               "AND tblInvVend.bitPreferred = 1 ), 0) AS VendPrice " & _
                               ",ISNULL(( SELECT decDiscPerc FROM tblInvVend WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ), 0) AS VendDisc " & _
                               ",( SELECT tblVendors.strTaxCode " & _
                                   "FROM tblInvVend " & _
                                   "INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName " & _
                                   "WHERE strPartNumber = INV.strPartNumber " & _
                                       "AND bitPreferred = 1 ) AS TaxCode " & _
                               ",0 TaxRate " & _
                               ",0 decAmount " & _
                               ",NULL TaxObject " & _
                               ",INV.decBuyToStock BuyRatio " & _
                               ",INV.intReorderQty ReorderQty " & _
                               ",0 PurchaseQty " & _
                               ",tblInvExt.decMaxLevel AS MaxLevel " & _
                               ",(INV.decMinimumOrderQuantity) AS MinQty " & _
                               ",(INV.decEconomicOrderQty) AS EconomicOrderQty " & _
                               ",(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity " & _
                               ",SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder)) ToOrder " & _
                               ",INV.decSumManuf AS decManufacture " & _
                           "FROM tblInv INV " & _
                               "INNER JOIN tblInvExt ON INV.strPartNumber = tblInvExt.strPartNumber " & _
                           "WHERE INV.strPartNumber = @strPartNumber " & _
                               "AND INV.bitInactive = 0 " & _
                               "AND Inv.bitOtherCmp = 0 " & _
                           "GROUP BY Inv.strPartNumber ,Inv.strDesc ,Inv.strStockUnit ,inv.decMinimumLevel ,INV.decSumOnHand ,INV.intReorderQty ,decOrderLeadTime ,INV.decSumOnOrder ,INV.intReorderQty ,INV.decSumAlloc ,INV.decBuyToStock ,Inv.decEconomicOrderQty " & _
                               ",INV.decMinimumOrderQuantity ,tblInvExt.decMaxLevel, INV.decSumManuf " & _
                           "ORDER BY INV.strPartNumber"
                Else
                    ' The per-location query reads only one tblInvExt row. For parts with intType
                    ' 1 that is the row for the selected location; for any other type it is the
                    ' 'DEFAULT' row.
                    strSQL = "SELECT INV.strPartNumber " & _
                      ",INV.strDesc strDescription " & _
                      ",( SELECT tblVendors.strVendName FROM tblInvVend " & _
                          "INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName " & _
                          "WHERE strPartNumber = INV.strPartNumber " & _
                              "AND bitPreferred = 1 ) AS strVendName " & _
                      ",Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ), 0) RequiredQty " & _
                      ",INV.strStockUnit " & _
                      ",decOrderLeadTime " & _
                      ",( CASE WHEN (inv.decMinimumLevel) > 0 " & _
                              "THEN inv.decMinimumLevel " & _
                              "ELSE (intReorderQty) " & _
                              "END ) AS MinimumLevel " & _
                      ",INV.decSumOnHand decOnHand " & _
                      ",INV.decSumAlloc SalesOrder " & _
                      ",INV.decSumOnOrder PurchaseOrder " & _
                      ",Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ) * decBuyToStock, 0) ToOrderBuy " & _
                      ",INV.decMinimumOrderQuantity " & _
                      ",ISNULL((SELECT CASE WHEN (decPrice)>0 then decPrice else tblInv.decLastPPUnit  END  " & _
                          "FROM tblInvVend  " & _
                          "inner join tblInv on tblInv.strPartNumber=tblInvVend.strPartNumber  " & _
                          "where tblInv.strPartNumber =Inv.strPartNumber and tblInvVend.bitPreferred=1),0) AS VendPrice  " & _
                      ",ISNULL(( SELECT decDiscPerc FROM tblInvVend WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ),0) AS VendDisc " & _
                      ",( SELECT tblVendors.strTaxCode  " & _
                          "FROM tblInvVend " & _
                          "INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName " & _
                          "WHERE strPartNumber = INV.strPartNumber " & _
                              "AND bitPreferred = 1 ) AS TaxCode " & _
                      ", 0 TaxRate" & _
                      ", 0 decAmount" & _
                      ", NULL TaxObject" & _
                      ", INV.decBuyToStock BuyRatio" & _
                          ",INV.intReorderQty ReorderQty " & _
                          ",0 PurchaseQty" & _
                      ",tblInvExt.decMaxLevel AS MaxLevel" & _
                      ",(INV.decMinimumOrderQuantity) AS MinQty" & _
                      ",(INV.decEconomicOrderQty) AS EconomicOrderQty" & _
                      ",(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity" & _
                      ",SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder)) ToOrder" & _
                      ",INV.decSumManuf AS decManufacture " & _
                  "FROM tblInv INV " & _
                  "INNER JOIN tblInvExt ON INV.strPartNumber = tblInvExt.strPartNumber " & _
                  "WHERE tblInvExt.strLocName=(case WHEN INV.intType=1 then @strLocName else 'DEFAULT' END ) AND INV.strPartNumber  =@strPartNumber  " & _
                      "AND INV.bitInactive = 0 " & _
                      "AND Inv.bitOtherCmp = 0 " & _
                      "GROUP BY Inv.strPartNumber ,Inv.strDesc ,Inv.strStockUnit ,inv.decMinimumLevel ,INV.decSumOnHand ,INV.intReorderQty ,decOrderLeadTime ,INV.decSumOnOrder ,INV.intReorderQty ,INV.decSumAlloc ,INV.decBuyToStock ,Inv.decEconomicOrderQty " & _
                      ",INV.decMinimumOrderQuantity,tblInvExt.decMaxLevel,tblInvExt.strLocName, INV.decSumManuf " & _
                      "ORDER BY INV.strPartNumber"
                    ' Only the per-location query references @strLocName, so the parameter is
                    ' added only in this branch; a new command per item keeps parameters from
                    ' accumulating.
                    cmd.Parameters.AddWithValue("@strLocName", cmbLocation1.SelectedValue)
                End If

                cmd.Parameters.AddWithValue("@strPartNumber", item.ItemCode)
                cmd.CommandText = strSQL

                Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        dr.Read()
                        ' A new row is appended only when the last visible row already holds a
                        ' part number; otherwise the existing blank row is filled. FlagAddRow is
                        ' True only while AddNewRow runs.
                        If Not Convert.ToString(dgDetails.GetCellValue(dgDetails.VisibleRowCount - 1, dgDetails.Columns("strPartNumber"))) = "" Then
                            FlagAddRow = True
                            tableView1.AddNewRow()
                        End If
                        FlagAddRow = False
                        ' Despite their names, decMaxLevel holds the ToOrder shortfall and
                        ' decOnHand holds MaxLevel; the comparison below works on those values.
                        Dim decMaxLevel As Decimal = CDec(dr("ToOrder"))
                        Dim decOnHand
                        decOnHand = CDec(dr("MaxLevel"))
                        Dim decEconomicOrderQty
                        decEconomicOrderQty = CDec(dr("EconomicOrderQty"))
                        ' Zero EOQ and MOQ are replaced with 1, so the Mod and division below
                        ' cannot divide by zero; a multiple of 1 just rounds the shortfall up to a
                        ' whole number, e.g. 7.3 to 8.
                        If decEconomicOrderQty = 0 Then
                            decEconomicOrderQty = 1
                        End If
                        Dim decMinimumOrderQuantity
                        decMinimumOrderQuantity = CDec(dr("MinimumOrderQuantity"))
                        If decMinimumOrderQuantity = 0 Then
                            decMinimumOrderQuantity = 1
                        End If
                        Dim decPurchaseQty As Decimal

                        ' A shortfall below the max level rounds up to the next EOQ multiple,
                        ' otherwise to the next MOQ multiple. E.g. ToOrder 60, MaxLevel 100, EOQ
                        ' 25: 60 Mod 25 = 10, so 25 * (2 + 1) = 75. ToOrder 120, MaxLevel 100, MOQ
                        ' 50: 50 * 3 = 150.
                        If decMaxLevel < decOnHand Then
                            If decMaxLevel Mod decEconomicOrderQty > 0 Then
                                decPurchaseQty = decEconomicOrderQty * (Math.Truncate(decMaxLevel / decEconomicOrderQty) + 1)
                            Else
                                decPurchaseQty = decEconomicOrderQty * (Math.Truncate(decMaxLevel / decEconomicOrderQty))
                            End If
                        Else
                            If decMaxLevel Mod decMinimumOrderQuantity > 0 Then
                                decPurchaseQty = decMinimumOrderQuantity * (Math.Truncate(decMaxLevel / decMinimumOrderQuantity) + 1)
                            Else
                                decPurchaseQty = decMinimumOrderQuantity * (Math.Truncate(decMaxLevel / decMinimumOrderQuantity))
                            End If
                        End If
                        ' A negative shortfall such as -30 with EOQ 25 gives -30 Mod 25 = -5, so
                        ' the exact branch yields 25 * Truncate(-1.2) = -25; clamping turns that
                        ' into 0.
                        If decPurchaseQty < 0 Then decPurchaseQty = 0

                        Dim decPurchaseQty2 As Decimal
                        ' Converts stock units to buy units and rounds up by splitting the
                        ' quotient's text on ".". E.g. 75 / 2 = 37.5 gives "37" + 1 = 38. 75 / 3 =
                        ' 25 has no fraction, so the plain quotient is kept, as it is when the
                        ' digits after "." are all zero.
                        Dim strDecPurchase As String = CStr(decPurchaseQty / CDec(dr("BuyRatio")))
                        If strDecPurchase.Contains(".") Then
                            Dim delimStr As String = "."
                            Dim words As String() = strDecPurchase.Split(New String() {delimStr}, StringSplitOptions.None)
                            Dim substring As [String] = words(0)
                            Dim intLengthval As Integer = substring.Length

                            If CDbl(words(1)) > 0 Then
                                decPurchaseQty2 = CInt(substring) + 1
                            Else
                                decPurchaseQty2 = decPurchaseQty / CDec(dr("BuyRatio"))
                            End If
                        Else
                            decPurchaseQty2 = decPurchaseQty / CDec(dr("BuyRatio"))
                        End If
                        ' A zero or negative result becomes 1, so every loaded line orders at
                        ' least one buy unit even when the stock-unit quantity was clamped to 0.
                        If decPurchaseQty2 <= 0 Then decPurchaseQty2 = 1
                        Dim decAmount
                        ' The line amount is buy-unit quantity times vendor price, less the
                        ' discount percent. E.g. 38 * 4.00 = 152, and a 5 percent discount leaves
                        ' 144.4.
                        decAmount = CDec(decPurchaseQty2) * CDec(dr("VendPrice").ToString)
                        decAmount = decAmount - (decAmount * CDec(dr("VendDisc").ToString)) / 100
                        Dim strTaxCode As String = dr("TaxCode").ToString
                        ' Column 2 is the strVendName alias; it is kept for the vendor exemption
                        ' lookup after the reader is closed.
                        Dim strVendName As String = dr(2).ToString

                        ' Clearing the part number before writing the picked code makes the cell
                        ' value change even when the same code is picked into a row that already
                        ' holds it.
                        dgDetails.SetCellValue(I, dgDetails.Columns("strPartNumber"), "")
                        dgDetails.SetCellValue(I, dgDetails.Columns("strPartNumber"), item.ItemCode)
                        dgDetails.SetCellValue(I, dgDetails.Columns("strDescription"), dr(1).ToString) 'description
                        dgDetails.SetCellValue(I, dgDetails.Columns("strVendName"), dr(2).ToString) 'VendorName
                        ' RequiredQty receives the stock-unit quantity and PurchaseQty the
                        ' buy-unit quantity, so the two columns differ by BuyRatio.
                        dgDetails.SetCellValue(I, dgDetails.Columns("RequiredQty"), decPurchaseQty)
                        dgDetails.SetCellValue(I, dgDetails.Columns("BuyRatio"), CDec(dr("BuyRatio")))
                        dgDetails.SetCellValue(I, dgDetails.Columns("PurchaseQty"), decPurchaseQty2)
                        dgDetails.SetCellValue(I, dgDetails.Columns("strStockUnit"), CStr(dr("strStockUnit"))) 'strStockUnit
                        dgDetails.SetCellValue(I, dgDetails.Columns("decOrderLeadTime"), CDec(dr("decOrderLeadTime"))) 'decOrderLeadTime
                        dgDetails.SetCellValue(I, dgDetails.Columns("MinimumLevel"), CDec(dr("MinimumLevel")))
                        dgDetails.SetCellValue(I, dgDetails.Columns("decOnHand"), CDec(dr("decOnHand"))) 'decOnHand
                        dgDetails.SetCellValue(I, dgDetails.Columns("SalesOrder"), CDec(dr("SalesOrder"))) 'decSumAlloc
                        dgDetails.SetCellValue(I, dgDetails.Columns("PurchaseOrder"), CDec(dr("PurchaseOrder"))) 'decSumOnOrder
                        dgDetails.SetCellValue(I, dgDetails.Columns("ToOrder"), CDec(dr("ToOrder"))) 'ToOrder
                        dgDetails.SetCellValue(I, dgDetails.Columns("ToOrderBuy"), CDec(dr("ToOrderBuy")))
                        dgDetails.SetCellValue(I, dgDetails.Columns("decMinimumOrderQuantity"), CDec(dr("decMinimumOrderQuantity")))
                        dgDetails.SetCellValue(I, dgDetails.Columns("VendPrice"), CDec(dr("VendPrice").ToString))   'VendPrice
                        dgDetails.SetCellValue(I, dgDetails.Columns("VendDisc"), CDec(dr("VendDisc").ToString))
                        dgDetails.SetCellValue(I, dgDetails.Columns("TaxCode"), dr("TaxCode").ToString) 'TaxCode
                        ' TaxRate is zeroed here and overwritten with the tax line's total once
                        ' the exemptions have been loaded.
                        dgDetails.SetCellValue(I, dgDetails.Columns("TaxRate"), 0)
                        dgDetails.SetCellValue(I, dgDetails.Columns("decAmount"), decAmount)
                        ' The reader must be closed before the exemption commands run on the same
                        ' connection cn, since it still holds the connection.
                        dr.Close()


                        ' oVendorExemptions is a field replaced for each item, so one part's
                        ' vendor exemptions never carry into the next.
                        oVendorExemptions = New Tax.clTaxExemptions

                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' Each tax name the vendor is exempt from is added to the vendor exemption
                        ' list; no rows leaves the list empty.
                        Dim srvcmdExemptVend As New SqlClient.SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)
                        srvcmdExemptVend.Parameters.AddWithValue("@SQVendName", strVendName)
                        Using srvdrExemptVend As SqlClient.SqlDataReader = srvcmdExemptVend.ExecuteReader
                            While srvdrExemptVend.Read
                                oVendorExemptions.Add(CStr(srvdrExemptVend(0)))
                            End While
                            srvdrExemptVend.Close()
                        End Using

                        'Inventory exemption
                        Dim oInvExemptions As New Tax.clTaxExemptions
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' Exemptions for the part itself are loaded the same way, keyed by the
                        ' picked item code.
                        Dim srvcmdExemptInv As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        srvcmdExemptInv.Parameters.AddWithValue("@SQPart", item.ItemCode)
                        Using srvdrExemInv As SqlClient.SqlDataReader = srvcmdExemptInv.ExecuteReader
                            While srvdrExemInv.Read
                                oInvExemptions.Add(CStr(srvdrExemInv(0)))
                            End While
                            srvdrExemInv.Close()
                        End Using
                        'create new object
                        Dim oTaxLine As New Tax.clTaxLine(oTaxCodes, oVendorExemptions, oInvExemptions)

                        'input tax code and line amount
                        oTaxLine.InputTaxCode = strTaxCode
                        ' The tax line combines the shared oTaxCodes with both exemption lists,
                        ' and taxes the discounted amount, not the gross one.
                        oTaxLine.InputLineAmount = CDec(decAmount)
                        dgDetails.SetCellValue(I, dgDetails.Columns("TaxRate"), oTaxLine.ReturnTotalTax) 'TaxRate

                        ' update  VendorName, Taxcode, Price


                        RetrieveVendorSettings(I)

                        ' recalculate value of total goods, total tax etc..
                        CalculateCostVariance(I, False)

                        ' The edit is committed and ItemsSource is refreshed from the grid after
                        ' each item, so the next item's new-row check sees this row as filled.
                        I = I + 1
                        tableView1.CommitEditing(True, False)

                        ItemsSource = dgDetails.ItemsSource

                        tableView1.UpdateLayout()
                    End If
                End Using


            Next
            ' After the loop the grid should end in one blank row: a new row is added only when
            ' the last visible row already holds a part number.
            ListEnd = False
            'this check is used when the last row is already selected as blank then it should not create another blank row
            'when the add row is clicked
            If dgDetails.GetCellValue(dgDetails.VisibleRowCount - 1, dgDetails.Columns("strPartNumber")).ToString = "" Then
                ListEnd = True
            End If

            If Not ListEnd Then
                tableView1.AddNewRow()
            End If

        Catch ex As Exception
            ' Any exception, including a database failure, stops processing the remaining picked
            ' items and is reported through ErrorDialog with a new form as its owner.
            Dim fr As New Windows.Forms.Form
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, fr, False)
        End Try
    End Sub
    ''' <summary>
    ''' The mouse-down handler is wired to tableView1 but has no body, so mouse presses on the view
    ''' get no extra handling here.
    ''' </summary>
    Private Sub tableView1_MouseDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles tableView1.MouseDown

    End Sub
End Class
End Namespace
