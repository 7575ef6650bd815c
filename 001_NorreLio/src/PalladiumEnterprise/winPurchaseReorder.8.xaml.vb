' Looks up one active inventory part and fills the reorder grid row that had focus on entry with a
' suggested reorder quantity, a purchase quantity in buy units, preferred-vendor price, discount,
' line amount and tax. The SQL variant depends on rdbCompany: the company variant applies no
' location filter, while the other reads the tblInvExt row for the location chosen in cmbLocation1
' (or 'DEFAULT'). After the main reader closes, vendor and item tax exemptions are read on the
' same connection and combined with oTaxCodes in a clTaxLine. RetrieveVendorSettings and
' CalculateCostVariance then run on the row before editing is committed.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

    Private Sub AddItemGrid(ByVal strItem As String)
        Dim intRow As Integer
        ' The row handle is captured before any new row is added, and every later SetCellValue
        ' targets this handle.
        intRow = tableView1.FocusedRowHandle
        If cn.State <> ConnectionState.Open Then cn.Open()

        Dim sqlQuery As String = ""
        Dim amount As Object

        Dim cmd As New SqlClient.SqlCommand
        If cn.State <> ConnectionState.Open Then cn.Open()
        cmd.Connection = cn
        If rdbCompany.IsChecked = True Then
            ' Company variant with no location filter. ToOrder sums decMaxLevel minus net stock
            ' (on hand - allocated - manufacturing + on order) over the joined tblInvExt rows in
            ' each group. Vendor name, price, discount and tax code come from the row flagged
            ' bitPreferred = 1. Price falls back to decLastPPUnit when decPrice is not positive,
            ' and a missing price or discount becomes 0.
            sqlQuery = "SELECT INV.strPartNumber ,INV.strDesc strDescription ,( SELECT tblVendors.strVendName FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ) AS strVendName ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ), 0) RequiredQty ,INV.strStockUnit ,decOrderLeadTime ,( CASE WHEN (inv.decMinimumLevel) > 0 THEN inv.decMinimumLevel ELSE (intReorderQty) END ) AS MinimumLevel ,INV.decSumOnHand decOnHand ,INV.decSumAlloc SalesOrder ,INV.decSumOnOrder PurchaseOrder ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ) * decBuyToStock, 0) ToOrderBuy ,INV.decMinimumOrderQuantity ,ISNULL(( SELECT CASE WHEN (decPrice) > 0 THEN decPrice ELSE tblInv.decLastPPUnit END FROM tblInvVend INNER JOIN tblInv ON tblInv.strPartNumber = tblInvVend.strPartNumber WHERE tblInv.strPartNumber = Inv.strPartNumber AND tblInvVend.bitPreferred = 1 ), 0) AS VendPrice ,ISNULL(( SELECT decDiscPerc FROM tblInvVend WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ), 0) AS VendDisc ,( SELECT tblVendors.strTaxCode FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ) AS TaxCode ,0 TaxRate ,0 decAmount ,NULL TaxObject ,INV.decBuyToStock BuyRatio ,INV.intReorderQty ReorderQty ,0 PurchaseQty ,tblInvExt.decMaxLevel AS MaxLevel ,(INV.decMinimumOrderQuantity) AS MinQty ,(INV.decEconomicOrderQty) AS EconomicOrderQty ,(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity ,SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder)) ToOrder ,INV.decSumManuf AS decManufacture FROM tblInv INV INNER JOIN tblInvExt ON INV.strPartNumber = tblInvExt.strPartNumber WHERE INV.strPartNumber = @strPartNumber AND INV.bitInactive = 0 AND Inv.bitOtherCmp = 0 GROUP BY Inv.strPartNumber ,Inv.strDesc ,Inv.strStockUnit ,inv.decMinimumLevel ,INV.decSumOnHand ,INV.intReorderQty ,decOrderLeadTime ,INV.decSumOnOrder ,INV.intReorderQty ,INV.decSumAlloc ,INV.decBuyToStock ,Inv.decEconomicOrderQty ,INV.decMinimumOrderQuantity ,tblInvExt.decMaxLevel, INV.decSumManuf ORDER BY INV.strPartNumber"
        Else
            ' Same columns, but tblInvExt is limited to the selected location when the part's
            ' intType is 1 and to 'DEFAULT' for any other type. strLocName is also added to the
            ' GROUP BY.
            sqlQuery = "SELECT INV.strPartNumber ,INV.strDesc strDescription ,( SELECT tblVendors.strVendName FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ) AS strVendName ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ), 0) RequiredQty ,INV.strStockUnit ,decOrderLeadTime ,( CASE WHEN (inv.decMinimumLevel) > 0 THEN inv.decMinimumLevel ELSE (intReorderQty) END ) AS MinimumLevel ,INV.decSumOnHand decOnHand ,INV.decSumAlloc SalesOrder ,INV.decSumOnOrder PurchaseOrder ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ) * decBuyToStock, 0) ToOrderBuy ,INV.decMinimumOrderQuantity ,ISNULL((SELECT CASE WHEN (decPrice)>0 then decPrice else tblInv.decLastPPUnit  END  FROM tblInvVend  inner join tblInv on tblInv.strPartNumber=tblInvVend.strPartNumber  where tblInv.strPartNumber =Inv.strPartNumber and tblInvVend.bitPreferred=1),0) AS VendPrice  ,ISNULL(( SELECT decDiscPerc FROM tblInvVend WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ),0) AS VendDisc ,( SELECT tblVendors.strTaxCode  FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ) AS TaxCode , 0 TaxRate, 0 decAmount, NULL TaxObject, INV.decBuyToStock BuyRatio,INV.intReorderQty ReorderQty ,0 PurchaseQty,tblInvExt.decMaxLevel AS MaxLevel,(INV.decMinimumOrderQuantity) AS MinQty,(INV.decEconomicOrderQty) AS EconomicOrderQty,(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity,SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder)) ToOrder,INV.decSumManuf AS decManufacture FROM tblInv INV INNER JOIN tblInvExt ON INV.strPartNumber = tblInvExt.strPartNumber WHERE tblInvExt.strLocName=(case WHEN INV.intType=1 then @strLocName else 'DEFAULT' END ) AND INV.strPartNumber  =@strPartNumber  AND INV.bitInactive = 0 AND Inv.bitOtherCmp = 0 GROUP BY Inv.strPartNumber ,Inv.strDesc ,Inv.strStockUnit ,inv.decMinimumLevel ,INV.decSumOnHand ,INV.intReorderQty ,decOrderLeadTime ,INV.decSumOnOrder ,INV.intReorderQty ,INV.decSumAlloc ,INV.decBuyToStock ,Inv.decEconomicOrderQty ,INV.decMinimumOrderQuantity,tblInvExt.decMaxLevel,tblInvExt.strLocName, INV.decSumManuf ORDER BY INV.strPartNumber"
            ' This parameter is added only here because only the location query references
            ' @strLocName.
            cmd.Parameters.AddWithValue("@strLocName", cmbLocation1.SelectedValue)
        End If
        cmd.Parameters.AddWithValue("@strPartNumber", strItem)
        cmd.CommandText = sqlQuery
        Using rs As SqlClient.SqlDataReader = cmd.ExecuteReader
            ' No row comes back for an unknown, inactive or bitOtherCmp part, or when the location
            ' has no tblInvExt row. In that case the grid is left untouched.
            If rs.HasRows Then
                ' Only the first row is used, even if the grouping returns more.
                rs.Read()
                ' An empty part number in the last visible row means that row is reused. Otherwise
                ' a new row is added, with FlagAddRow raised only while AddNewRow runs.
                If dgDetails.GetCellValue(dgDetails.VisibleRowCount - 1, dgDetails.Columns("strPartNumber")).ToString = "" Then

                Else
                    FlagAddRow = True
                    tableView1.AddNewRow()

                End If
                FlagAddRow = False
                ' ToOrder is the shortfall up to the maximum level. It drives the suggested
                ' quantity below.
                Dim FlReOrd As Decimal = CDec(rs!ToOrder)
                Dim FlMaxLevel = CDec(rs!MaxLevel)
                Dim FlEconomicOrder = CDec(rs!EconomicOrderQty)

                ' A zero economic or minimum order quantity is treated as 1. This avoids dividing
                ' by zero or using Mod with zero, and it means no rounding to a batch size.
                If FlEconomicOrder = 0 Then FlEconomicOrder = 1
                Dim FlMinimumOrderQ = CDec(rs!MinimumOrderQuantity)
                If FlMinimumOrderQ = 0 Then FlMinimumOrderQ = 1
                Dim FlToOrderSug As Decimal
                ' A shortfall below the max level is rounded up to a multiple of the economic
                ' order quantity. Otherwise it is rounded to a multiple of the minimum order
                ' quantity. Example: ToOrder 23 with EOQ 10 gives 23 Mod 10 = 3 > 0, so 10 *
                ' (Truncate(2.3) + 1) = 30. ToOrder 20 gives exactly 20.
                If FlReOrd < FlMaxLevel Then

                    If FlReOrd Mod FlEconomicOrder > 0 Then
                        FlToOrderSug = FlEconomicOrder * (Math.Truncate(FlReOrd / FlEconomicOrder) + 1)
                    Else
                        FlToOrderSug = FlEconomicOrder * Math.Truncate(FlReOrd / FlEconomicOrder)

                    End If
                Else
                    If FlReOrd Mod FlMinimumOrderQ > 0 Then
                        FlToOrderSug = FlMinimumOrderQ * (Math.Truncate(FlReOrd / FlMinimumOrderQ) + 1)
                    Else
                        FlToOrderSug = FlMinimumOrderQ * Math.Truncate(FlReOrd / FlMinimumOrderQ)
                    End If
                End If
                ' A negative shortfall gives 0 here. For example, -23 with EOQ 10 has a Mod that
                ' is not > 0, so it truncates to -20.
                If FlToOrderSug < 0 Then FlToOrderSug = 0
                Dim PurchaseQty As Decimal

                ' This converts stock units to buy units by dividing by BuyRatio and rounds up by
                ' splitting the text at "." and checking the fractional digits. Example: 30 / 4 =
                ' 7.5 splits into "7" and "5", which gives 8. 30 / 3 = 10 has no "." and stays 10.
                Dim st As String = CStr(FlToOrderSug / CDec(rs!BuyRatio))
                If st.Contains(".") Then
                    Dim x As String = "."
                    Dim sp As String() = st.Split(New String() {x}, StringSplitOptions.None)
                    Dim y As Integer = sp(0).Length
                    If CDbl(sp(1)) > 0 Then

                        PurchaseQty = CInt(sp(0)) + 1

                    Else
                        PurchaseQty = FlToOrderSug / CDec(rs!BuyRatio)
                    End If
                Else
                    PurchaseQty = FlToOrderSug / CDec(rs!BuyRatio)
                End If
                ' A zero or negative result becomes 1, so each filled row orders at least one buy
                ' unit even when RequiredQty is 0.
                If PurchaseQty <= 0 Then PurchaseQty = 1

                ' The line amount is purchase quantity times vendor price, less the discount
                ' percent. Example: 8 at 12.50 = 100, and a 10% discount gives 90.
                amount = PurchaseQty * CDec(rs!VendPrice.ToString)

                amount = amount - (amount * CDec(rs!VendDisc.ToString)) / 100

                Dim strTaxCode As String = rs!TaxCode.ToString()
                ' Ordinal 2 is the strVendName column. It is kept in a local because the reader is
                ' closed before the vendor exemption lookup.
                Dim strVendName As String = rs(2).ToString()

                ' strItem is replaced with the part number as stored, which then keys the item
                ' exemption query.
                strItem = CStr(rs(0))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("strPartNumber"), CStr(rs(0))) ' strPartNumber
                dgDetails.SetCellValue(intRow, dgDetails.Columns("strDescription"), rs(1).ToString)
                dgDetails.SetCellValue(intRow, dgDetails.Columns("strVendName"), rs(2).ToString)
                dgDetails.SetCellValue(intRow, dgDetails.Columns("RequiredQty"), FlToOrderSug)

                dgDetails.SetCellValue(intRow, dgDetails.Columns("BuyRatio"), CDec(rs("BuyRatio")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("PurchaseQty"), PurchaseQty)
                dgDetails.SetCellValue(intRow, dgDetails.Columns("strStockUnit"), CStr(rs("strStockUnit")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("decOrderLeadTime"), CDec(rs("decOrderLeadTime")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("MinimumLevel"), CDec(rs("MinimumLevel")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("decOnHand"), CDec(rs("decOnHand")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("SalesOrder"), CDec(rs("SalesOrder")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("PurchaseOrder"), CDec(rs("PurchaseOrder")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("ToOrder"), CDec(rs("ToOrder")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("ToOrderBuy"), CDec(rs("ToOrderBuy")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("decMinimumOrderQuantity"), CDec(rs("decMinimumOrderQuantity")))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("VendPrice"), CDec(rs("VendPrice").ToString))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("VendDisc"), CDec(rs("VendDisc").ToString))
                dgDetails.SetCellValue(intRow, dgDetails.Columns("TaxCode"), rs("TaxCode").ToString)
                ' Placeholder value that is overwritten with the computed tax once the exemptions
                ' are loaded.
                dgDetails.SetCellValue(intRow, dgDetails.Columns("TaxRate"), 0)
                dgDetails.SetCellValue(intRow, dgDetails.Columns("decAmount") _
                                   , amount)
                ' The reader is closed before the next commands run on cn, because a SqlConnection
                ' without MARS allows only one open reader.
                rs.Close()


                ' The vendor exemption list is a form-level field and is rebuilt on each call,
                ' unlike the local item list below.
                oVendorExemptions = New Palladium.Common.Tax.clTaxExemptions
                Dim sql As String = "SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName"
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdVendEx As New SqlClient.SqlCommand(sql, cn)
                cmdVendEx.Parameters.AddWithValue("@SQVendName", strVendName)
                Using rsAux As SqlClient.SqlDataReader = cmdVendEx.ExecuteReader
                    While rsAux.Read
                        oVendorExemptions.Add(CStr(rsAux(0)))
                    End While
                    rsAux.Close()
                End Using


                Dim oItemExemptions As New Palladium.Common.Tax.clTaxExemptions
                sql = "SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart"
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdInvEx As New SqlClient.SqlCommand(sql, cn)
                cmdInvEx.Parameters.AddWithValue("@SQPart", strItem)
                Using rsAux As SqlClient.SqlDataReader = cmdInvEx.ExecuteReader
                    While rsAux.Read
                        oItemExemptions.Add(CStr(rsAux(0)))
                    End While
                    rsAux.Close()
                End Using
                ' Tax is computed on the discounted amount, using the vendor's tax code and the
                ' exemptions for both vendor and item.
                Dim oTaxLine As New Palladium.Common.Tax.clTaxLine(oTaxCodes, oVendorExemptions, oItemExemptions)
                oTaxLine.InputTaxCode = strTaxCode
                oTaxLine.InputLineAmount = CDec(amount)
                dgDetails.SetCellValue(intRow, dgDetails.Columns("TaxRate"), oTaxLine.ReturnTotalTax)

                ' These run after every cell is filled, because they read the row's values.
                ' CommitEditing then posts the row.
                RetrieveVendorSettings(intRow)
                CalculateCostVariance(intRow, False)
                tableView1.CommitEditing(True, False)

                ' ItemsSource is reassigned from the grid after the commit, so it reflects the
                ' newly posted row.
                ItemsSource = dgDetails.ItemsSource

                tableView1.UpdateLayout()
            End If
        End Using

    End Sub


End Class
End Namespace
