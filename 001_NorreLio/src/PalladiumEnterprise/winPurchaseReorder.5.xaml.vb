' Builds a purchase reorder list when the load button is clicked. It picks active type 1 items
' whose available stock (on hand minus allocated and manufacturing, plus on order) is below their
' minimum level, either from company totals or from one location. Each shortfall is rounded up to
' the economic order quantity and then to whole buy units, priced with the preferred vendor's
' discount, and taxed through clTaxLine using vendor and part exemptions. The rows go into a new
' DataTable that is bound to dgDetails and kept in ItemsSource. Every query shares the class
' connection cn, which is opened on demand and left open.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax
Imports System.Math
Imports DevExpress.Xpf.Grid
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

    Private Sub btnLoad_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnLoad.Click

        ' Nothing happens unless a location is selected, even when the company-wide option is
        ' checked and the location is not used in the query.
        If cmbLocation1.SelectedIndex <> -1 Then
            With dgDetails
                If .VisibleRowCount > 0 Then
                    ' Confirmation is asked only when the grid already shows rows; answering No
                    ' leaves the grid untouched.
                    If MessageBox.Show("The Information below will be Cleared and Populated with the New Information." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
                Try


                    ' A new table is built rather than binding the query result, so only these
                    ' columns reach the grid; MaxLevel, EconomicOrderQty and the other helper
                    ' columns from the query are dropped.
                    Dim dtbItemSource As New DataTable



                    dtbItemSource.Columns.Add("strPartNumber", GetType(String))
                    dtbItemSource.Columns.Add("strDescription", GetType(String))
                    dtbItemSource.Columns.Add("strVendName", GetType(String))
                    dtbItemSource.Columns.Add("RequiredQty", GetType(Decimal))
                    dtbItemSource.Columns.Add("strStockUnit", GetType(String))
                    dtbItemSource.Columns.Add("decOrderLeadTime", GetType(Decimal))
                    dtbItemSource.Columns.Add("MinimumLevel", GetType(Decimal))
                    dtbItemSource.Columns.Add("decOnHand", GetType(Decimal))
                    dtbItemSource.Columns.Add("SalesOrder", GetType(Decimal))
                    dtbItemSource.Columns.Add("PurchaseOrder", GetType(Decimal))
                    dtbItemSource.Columns.Add("ToOrder", GetType(Decimal))
                    dtbItemSource.Columns.Add("ToOrderBuy", GetType(Decimal))
                    dtbItemSource.Columns.Add("decMinimumOrderQuantity", GetType(Decimal))
                    dtbItemSource.Columns.Add("VendPrice", GetType(Decimal))
                    dtbItemSource.Columns.Add("VendDisc", GetType(Decimal))
                    dtbItemSource.Columns.Add("TaxCode", GetType(String))
                    dtbItemSource.Columns.Add("TaxRate", GetType(Decimal))
                    dtbItemSource.Columns.Add("decAmount", GetType(Decimal))
                    ' Declared as clTaxLine, but rows copy the query's NULL into it, so it stays
                    ' empty here.
                    dtbItemSource.Columns.Add("TaxObject", GetType(clTaxLine))
                    dtbItemSource.Columns.Add("BuyRatio", GetType(Decimal))
                    dtbItemSource.Columns.Add("ReorderQty", GetType(Decimal))
                    dtbItemSource.Columns.Add("PurchaseQty", GetType(Decimal))
                    dtbItemSource.Columns.Add("intType", GetType(Integer))

                    Dim strSQL As String = ""
                    Dim cm As New SqlCommand
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    cm.Connection = cn
                    ' Company mode works on the tblInv totals; the other branch compares stock and
                    ' levels held per location in tblInvExt.
                    If rdbCompany.IsChecked Then
                        ' ToOrder is max level minus available stock. VendPrice is decCostOnPO
                        ' unless bitUseLPPOnPO is set, in which case it takes the highest
                        ' preferred vendor price, or the last purchase price when that is not
                        ' above zero. Vendor name, discount and tax code all come from the
                        ' preferred vendor entry.
                        strSQL = "SELECT INV.strPartNumber ,INV.strDesc strDescription ,( SELECT Top 1 (tblVendors.strVendName) FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ) AS strVendName ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ), 0) RequiredQty ,INV.strStockUnit ,decOrderLeadTime ,( CASE WHEN (inv.decMinimumLevel) > 0 THEN inv.decMinimumLevel ELSE (intReorderQty) END ) AS MinimumLevel ,INV.decSumOnHand decOnHand ,INV.decSumAlloc SalesOrder ,INV.decSumOnOrder PurchaseOrder ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ) * decBuyToStock, 0) ToOrderBuy ,INV.decMinimumOrderQuantity ,ISNULL(CASE WHEN bitUseLPPOnPO = 0 THEN decCostOnPO ELSE ( SELECT CASE WHEN Max(decPrice) > 0 THEN Max(decPrice) ELSE Max(tblInv.decLastPPUnit) END FROM tblInvVend INNER JOIN tblInv ON tblInv.strPartNumber = tblInvVend.strPartNumber WHERE tblInv.strPartNumber = Inv.strPartNumber AND tblInvVend.bitPreferred = 1 ) END, 0) AS VendPrice ,ISNULL(( SELECT Max(decDiscPerc) FROM tblInvVend WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ), 0) AS VendDisc ,( SELECT Top 1(tblVendors.strTaxCode) FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ) AS TaxCode ,0 TaxRate ,0 decAmount ,NULL TaxObject ,INV.decBuyToStock BuyRatio ,INV.intReorderQty ReorderQty ,0 PurchaseQty ,INV.decMaxLevel AS MaxLevel ,(INV.decMinimumOrderQuantity) AS MinQty ,(INV.decEconomicOrderQty) AS EconomicOrderQty ,(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity ,SUM((INV.decMaxLevel) - ((INV.decSumOnHand) - (INV.decSumAlloc) - (INV.decSumManuf) + (INV.decSumOnOrder))) ToOrder ,INV.decSumManuf AS decManufacture FROM tblInv INV WHERE (intType = 1) AND INV.bitInactive = 0 AND Inv.bitOtherCmp = 0 GROUP BY Inv.strPartNumber ,Inv.strDesc ,Inv.strStockUnit ,inv.decMinimumLevel ,INV.decSumOnHand ,INV.intReorderQty ,decOrderLeadTime ,INV.decSumOnOrder ,INV.intReorderQty ,INV.decSumAlloc ,INV.decBuyToStock ,Inv.decEconomicOrderQty ,INV.decMinimumOrderQuantity ,Inv.decMaxLevel ,bitUseLPPOnPO ,decCostOnPO ,INV.decSumManuf HAVING SUM((INV.decSumOnHand - INV.decSumAlloc - INV.decSumManuf) + INV.decSumOnOrder) < INV.decMinimumLevel ORDER BY INV.strPartNumber"
                        If cn.State <> ConnectionState.Open Then cn.Open()
                    Else
                        ' Only the filter, HAVING test and ToOrder use the location's tblInvExt
                        ' figures; the on-hand, sales order and purchase order columns shown are
                        ' still the tblInv totals.
                        strSQL = "SELECT INV.strPartNumber ,INV.strDesc strDescription ,( SELECT Top 1 (tblVendors.strVendName) FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ) AS strVendName ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ), 0) RequiredQty ,INV.strStockUnit ,decOrderLeadTime ,( CASE WHEN (inv.decMinimumLevel) > 0 THEN inv.decMinimumLevel ELSE (intReorderQty) END ) AS MinimumLevel ,INV.decSumOnHand decOnHand ,INV.decSumAlloc SalesOrder ,INV.decSumOnOrder PurchaseOrder ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ) * decBuyToStock, 0) ToOrderBuy ,INV.decMinimumOrderQuantity ,ISNULL(CASE WHEN bitUseLPPOnPO = 0 THEN decCostOnPO ELSE ( SELECT CASE WHEN MAX(decPrice) > 0 THEN MAX(decPrice) ELSE MAX(tblInv.decLastPPUnit) END FROM tblInvVend INNER JOIN tblInv ON tblInv.strPartNumber = tblInvVend.strPartNumber WHERE tblInv.strPartNumber = Inv.strPartNumber AND tblInvVend.bitPreferred = 1 ) END, 0) AS VendPrice ,ISNULL(( SELECT Max(decDiscPerc) FROM tblInvVend WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ), 0) AS VendDisc ,( SELECT Top 1(tblVendors.strTaxCode) FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ) AS TaxCode ,0 TaxRate ,0 decAmount ,NULL TaxObject ,INV.decBuyToStock BuyRatio ,INV.intReorderQty ReorderQty ,0 PurchaseQty ,tblInvExt.decMaxLevel AS MaxLevel ,(INV.decMinimumOrderQuantity) AS MinQty ,(INV.decEconomicOrderQty) AS EconomicOrderQty ,(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity ,SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder)) ToOrder ,INV.decSumManuf AS decManufacture FROM tblInv INV INNER JOIN tblInvExt ON INV.strPartNumber = tblInvExt.strPartNumber WHERE (intType = 1) AND (tblInvExt.strLocName = @strLocName) AND (INV.bitInactive = 0) AND (tblInvExt.bitInactive = 0) AND Inv.bitOtherCmp = 0 GROUP BY Inv.strPartNumber ,Inv.strDesc ,Inv.strStockUnit ,inv.decMinimumLevel ,INV.decSumOnHand ,INV.intReorderQty ,decOrderLeadTime ,INV.decSumOnOrder ,INV.intReorderQty ,INV.decSumAlloc ,INV.decBuyToStock ,Inv.decEconomicOrderQty ,INV.decMinimumOrderQuantity ,tblInvExt.decMaxLevel ,tblInvExt.strLocName ,tblInvExt.decMinimumLevel ,bitUseLPPOnPO ,decCostOnPO ,INV.decSumManuf HAVING SUM((tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf) + tblInvExt.decOnOrder) < tblInvExt.decMinimumLevel ORDER BY INV.strPartNumber"
                        ' The parameter is added only here because only the location query refers
                        ' to @strLocName.
                        cm.Parameters.AddWithValue("@strLocName", cmbLocation1.SelectedValue)
                    End If
                    cm.CommandText = strSQL
                    Dim dtb As New DataTable
                    ' Load pulls the whole result into memory, so the reader is finished before
                    ' the per-row exemption queries reuse cn.
                    Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                        dtb.Load(dr)
                        dr.Close()
                    End Using

                    For i As Integer = 0 To dtb.Rows.Count - 1
                        Dim drow As DataRow = dtb.Rows(i)

                        Dim ToOrder As Decimal = drow("ToOrder")
                        Dim MaxLevel As Decimal = drow("MaxLevel")
                        ' A zero economic order quantity is treated as 1, so the Mod and division
                        ' below never divide by zero and the shortfall is used as is.
                        Dim EconomicOrderQty As Object = CDec(drow("EconomicOrderQty"))
                        If EconomicOrderQty = 0 Then
                            EconomicOrderQty = 1
                        End If


                        Dim MultQty As Decimal
                        ' Rounds the shortfall up to a whole multiple of the economic order
                        ' quantity. Example: ToOrder 75, EOQ 20 gives 75 Mod 20 = 15, so 20 * (3 +
                        ' 1) = 80; ToOrder 60 stays 60. A negative shortfall such as -5 gives Mod
                        ' -5 and Truncate 0, so the result is 0.
                        If (ToOrder Mod EconomicOrderQty) > 0 Then
                            MultQty = EconomicOrderQty * ((Math.Truncate(ToOrder / EconomicOrderQty)) + 1)
                        Else
                            MultQty = EconomicOrderQty * (Math.Truncate(ToOrder / EconomicOrderQty))
                        End If

                        ' Only items with a positive rounded quantity become rows, so zero or
                        ' negative shortfalls are silently skipped.
                        If MultQty > 0 Then
                            Dim drowNew As DataRow = dtbItemSource.NewRow
                            drowNew("strPartNumber") = drow("strPartNumber")
                            drowNew("strDescription") = drow("strDescription")
                            drowNew("strVendName") = drow("strVendName")
                            ' The query's own RequiredQty is not copied; the grid shows the
                            ' rounded quantity computed above instead.
                            drowNew("RequiredQty") = MultQty
                            drowNew("strStockUnit") = drow("strStockUnit")
                            drowNew("decOrderLeadTime") = drow("decOrderLeadTime")
                            drowNew("MinimumLevel") = drow("MinimumLevel")
                            drowNew("decOnHand") = drow("decOnHand")
                            drowNew("SalesOrder") = drow("SalesOrder")
                            drowNew("PurchaseOrder") = drow("PurchaseOrder")
                            drowNew("ToOrder") = drow("ToOrder")
                            drowNew("ToOrderBuy") = drow("ToOrderBuy")
                            drowNew("decMinimumOrderQuantity") = drow("decMinimumOrderQuantity")
                            drowNew("VendPrice") = drow("VendPrice")
                            drowNew("VendDisc") = drow("VendDisc")
                            drowNew("TaxCode") = drow("TaxCode")
                            drowNew("TaxRate") = drow("TaxRate")
                            drowNew("decAmount") = drow("decAmount")
                            drowNew("TaxObject") = drow("TaxObject")
                            drowNew("BuyRatio") = drow("BuyRatio")
                            drowNew("ReorderQty") = drow("ReorderQty")
                            ' Fixed at 1, matching the intType = 1 filter in both queries.
                            drowNew("intType") = 1

                            ' Converts stock units to buy units and rounds up to a whole number by
                            ' inspecting the decimal text. Example: 80 / 12 gives 6.666..., the
                            ' fraction part is non-zero, so PurchaseQty is 6 + 1 = 7. A BuyRatio
                            ' of zero raises a divide-by-zero error, which ends in the Catch
                            ' below.
                            Dim stringBuyRatio As String = CStr(CDec(MultQty / drow("BuyRatio")))

                            If stringBuyRatio.Contains(".") Then
                                Dim strlist() As String

                                Dim septr As [String] = "."
                                strlist = stringBuyRatio.Split(New String() {septr}, StringSplitOptions.None)

                                Dim count = strlist(0).Length

                                ' The fraction text is compared as a number, so a text such as
                                ' "10.0" counts as zero and falls to the plain division, giving
                                ' 10.
                                If strlist(1) > 0 Then
                                    drowNew("PurchaseQty") = CInt(strlist(0)) + 1
                                Else
                                    drowNew("PurchaseQty") = MultQty / drowNew("BuyRatio")
                                End If
                            Else
                                drowNew("PurchaseQty") = MultQty / drowNew("BuyRatio")
                            End If

                            ' Line amount is quantity times price less the percentage discount.
                            ' Example: 7 * 10 = 70, a 5 percent discount removes 3.5, leaving
                            ' 66.5.
                            Dim pAmt = CDec(drowNew("PurchaseQty") * drowNew("VendPrice"))
                            pAmt = pAmt - (pAmt * CDec(drowNew("VendDisc").ToString) / 100)
                            drowNew("decAmount") = pAmt
                            ' The preferred vendor's name keys the vendor exemption lookup; a NULL
                            ' vendor becomes an empty string, which matches no rows.
                            Dim DealerID = drow("strVendName").ToString


                            ' oVendorExemptions is a class field and is replaced for every row, so
                            ' after the loop it holds the last row's vendor exemptions.
                            oVendorExemptions = New clTaxExemptions
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            Dim sqlUserPrefExemptions As New SqlClient.SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)
                            sqlUserPrefExemptions.Parameters.AddWithValue("@SQVendName", DealerID)
                            Using DR As SqlClient.SqlDataReader = sqlUserPrefExemptions.ExecuteReader
                                While DR.Read
                                    oVendorExemptions.Add(DR(0))
                                End While
                                DR.Close()
                            End Using

                            'Part Tax Exempt
                            Dim PartNum = drowNew("strPartNumber").ToString
                            ' Part exemptions are collected separately from vendor exemptions;
                            ' both lists are passed to the tax line together.
                            Dim oInvExemptions = New clTaxExemptions
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            Dim sqlUserPrefExemptions1 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            sqlUserPrefExemptions1.Parameters.AddWithValue("@SQPart", PartNum)
                            Using DR As SqlClient.SqlDataReader = sqlUserPrefExemptions1.ExecuteReader
                                While DR.Read
                                    oInvExemptions.Add(DR(0))
                                End While
                                DR.Close()
                            End Using
                            ' The tax line combines the class-level oTaxCodes with both exemption
                            ' lists. The code and amount are set before ReturnTotalTax is read,
                            ' and the taxable amount is price times purchase quantity before the
                            ' discount that decAmount applies.
                            Dim oTaxLine As New clTaxLine(oTaxCodes, oVendorExemptions, oInvExemptions)
                            oTaxLine.InputTaxCode = drowNew("TaxCode").ToString
                            oTaxLine.InputLineAmount = CDec(drowNew("VendPrice").ToString) * CDec(drowNew("PurchaseQty").ToString)
                            drowNew("TaxRate") = oTaxLine.ReturnTotalTax

                            dtbItemSource.Rows.Add(drowNew)
                        End If
                    Next

                    ' ItemsSource is cleared before the new table is assigned.
                    dgDetails.ItemsSource = "" 'need for reload
                    dgDetails.ItemsSource = dtbItemSource
                    ' The class-level ItemsSource keeps the same table object that the grid is
                    ' bound to.
                    ItemsSource = dtbItemSource

                    ' FlagAddRow is set only for the duration of AddNewRow, so code that reads it
                    ' can tell this added row from one the user starts.
                    FlagAddRow = True
                    tableView1.AddNewRow()
                    FlagAddRow = False

                Catch ex As Exception
                    ' A new Form is created only to serve as the owner of the error dialog; any
                    ' failure in the queries or calculations lands here and the grid keeps
                    ' whatever it last showed.
                    Dim ownerForm As New Form
                    ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                    ErrorDialog.Show(ex, ownerForm, False)
                End Try
            End With
        End If

    End Sub
End Class
End Namespace
