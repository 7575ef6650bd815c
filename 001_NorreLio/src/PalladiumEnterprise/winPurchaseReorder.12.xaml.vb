' Fills the purchase reorder grid from a process job document identified by DocNumberPJ. It first
' reads the job's distinct locations, then runs one aggregate query that joins inventory,
' per-location stock and the job's lines. From those results it builds a typed DataTable of
' purchase lines. For each line with a positive required quantity, it computes the discounted
' amount and gets the tax from clTaxLine, using vendor and part exemptions read separately for
' that row. The connection cn is opened on demand before each command and is not closed here, and
' the finished table is bound to dgDetails before a new row is added.
Imports System.Net.Mail
Imports NorreLio.Palladium.Common.Tax
Imports System.Data.Sql
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

#Region "Member Variables"
#End Region


    ''' <summary>
    ''' Relies on DocNumberPJ, cn and oTaxCodes being set before the call, and replaces whatever the
    ''' grid showed before.
    ''' </summary>
    Public Sub LoadDataForProcessJob()
        Try
            txtReference.Text = DocNumberPJ

            ' Locks the location choice and the load button once the grid is filled from the
            ' process job.
            grpLocation.IsEnabled = False
            btnLoad.IsEnabled = False

            Dim list As New List(Of String)()
            '*****FIND LOCATION*********

            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
            ' One row comes back per distinct location used by the job's lines.
            Dim cmd As New SqlCommand("Select Distinct [Location]  from tblWSProcessDocDT Where ProcessDocID = @ProcessDocID", cn)
            cmd.Parameters.AddWithValue("@ProcessDocID", DocNumberPJ)
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    list.Add(reader(0))
                End While
                reader.Close()
            End Using

            ' A location is preselected only when the job uses exactly one. With zero or several
            ' locations, the radio button and combo box keep their current state.
            If list.Count = 1 Then
                rdbLocation.IsChecked = True
                cmbLocation1.SelectedItem = list(0)
            End If

            '*****FINISH FIND LOCATION*****

            Dim table As New DataTable()
            ' Fixes the grid's column layout. TaxObject holds a clTaxLine, while intType,
            ' ProcessJobDocID and PJDocItemLineNo link each purchase line back to its job line.
            table.Columns.Add("strPartNumber", GetType(String))
            table.Columns.Add("strDescription", GetType(String))
            table.Columns.Add("strVendName", GetType(String))
            table.Columns.Add("RequiredQty", GetType(Decimal))
            table.Columns.Add("strStockUnit", GetType(String))
            table.Columns.Add("decOrderLeadTime", GetType(Decimal))
            table.Columns.Add("MinimumLevel", GetType(Decimal))
            table.Columns.Add("decOnHand", GetType(Decimal))
            table.Columns.Add("SalesOrder", GetType(Decimal))
            table.Columns.Add("PurchaseOrder", GetType(Decimal))
            table.Columns.Add("ToOrder", GetType(Decimal))
            table.Columns.Add("ToOrderBuy", GetType(Decimal))
            table.Columns.Add("decMinimumOrderQuantity", GetType(Decimal))
            table.Columns.Add("VendPrice", GetType(Decimal))
            table.Columns.Add("VendDisc", GetType(Decimal))
            table.Columns.Add("TaxCode", GetType(String))
            table.Columns.Add("TaxRate", GetType(Decimal))
            table.Columns.Add("decAmount", GetType(Decimal))
            table.Columns.Add("TaxObject", GetType(clTaxLine))
            table.Columns.Add("BuyRatio", GetType(Decimal))
            table.Columns.Add("ReorderQty", GetType(Decimal))
            table.Columns.Add("PurchaseQty", GetType(Decimal))
            table.Columns.Add("intType", GetType(Integer))
            table.Columns.Add("ProcessJobDocID", GetType(String))
            table.Columns.Add("PJDocItemLineNo", GetType(Integer))

            ' The query returns one row per part and job line, joined to the job line's location.
            ' Vendor name, tax code and discount come from the preferred tblInvVend row. VendPrice
            ' falls back to decLastPPUnit when the vendor price is not positive, and MinimumLevel
            ' falls back to intReorderQty. ToOrder is the sum of MaxLevel minus (onhand minus
            ' alloc minus manuf plus onorder) over the location rows. TaxRate, decAmount and
            ' TaxObject start as placeholders.
            Dim strSQL As String = ""
            Dim cmdX As SqlCommand = New SqlCommand()

            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If

            cmdX.Connection = cn

            ' ToOrderBuy rounds the shortfall up to whole economic order lots. For example, onhand
            ' 10 and onorder 5 against reorder 20, alloc 8 and manuf 2 gives a shortfall of 15.
            ' With BuyToStock 1 and EOQ 6, that is 15/1/6 = 2.5, which rounds up to 3, and 3×6×1
            ' gives 18. An EOQ of 0 turns the divisor into NULL, so the result is 0.
            strSQL = "SELECT " &
            "INV.strPartNumber ," &
            "INV.strDesc strDescription ," &
            "( SELECT " &
            "tblVendors.strVendName " &
            "FROM tblInvVend " &
            "INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName " &
            "WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1) AS strVendName ," &
            "Isnull(tblWSProcessDocDT.JobQty, 0) RequiredQty ," &
            "INV.strStockUnit ," &
            "decOrderLeadTime ," &
            "( CASE WHEN(inv.decMinimumLevel) > 0 THEN inv.decMinimumLevel ELSE (intReorderQty) END ) AS MinimumLevel ," &
            "INV.decSumOnHand decOnHand ," &
            "INV.decSumAlloc SalesOrder ," &
            "INV.decSumOnOrder PurchaseOrder ," &
            "Isnull(Isnull(decEconomicOrderQty, 0) * ceiling((CASE WHEN ((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) < 0 THEN (((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) * - 1) ELSE 0 END) / decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END )) * decBuyToStock, 0) ToOrderBuy ," &
            "INV.decMinimumOrderQuantity ," &
            "ISNULL(( SELECT CASE WHEN (decPrice) > 0 THEN decPrice ELSE tblInv.decLastPPUnit END FROM tblInvVend INNER JOIN tblInv ON tblInv.strPartNumber = tblInvVend.strPartNumber WHERE tblInv.strPartNumber = Inv.strPartNumber AND tblInvVend.bitPreferred = 1 )," &
                    " 0) AS VendPrice ," &
            "ISNULL(( SELECT decDiscPerc FROM tblInvVend WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ), 0) AS VendDisc ," &
            "( SELECT " &
            "tblVendors.strTaxCode " &
            "FROM tblInvVend " &
            "INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ) AS TaxCode ," &
            "0 TaxRate ," &
            "0 decAmount ," &
            "NULL TaxObject ," &
            "INV.decBuyToStock BuyRatio ," &
            "INV.intReorderQty ReorderQty ," &
            "0 PurchaseQty ," &
            "tblInvExt.decMaxLevel AS MaxLevel ," &
            "(INV.decMinimumOrderQuantity) AS MinQty ," &
            "(INV.decEconomicOrderQty) AS EconomicOrderQty ," &
            "(INV.decMinimumOrderQuantity) AS MinimumOrderQuantity ," &
            "SUM(tblInvExt.decMaxLevel - (tblInvExt.decOnHand - tblInvExt.decAlloc - tblInvExt.decManuf + tblInvExt.decOnOrder)) ToOrder ," &
            "INV.decSumManuf AS decManufacture ," &
            "tblWSProcessDocDT.[LineNo] " &
            "FROM tblInv INV " &
            "INNER JOIN tblInvExt ON INV.strPartNumber = tblInvExt.strPartNumber " &
            "INNER JOIN tblWSProcessDocDT ON ( INV.strPartNumber = tblWSProcessDocDT.Partnumber AND tblInvExt.strLocName = tblWSProcessDocDT.Location ) " &
            "WHERE tblWSProcessDocDT.ProcessDocID = @ProcessDocID AND INV.bitInactive = 0 AND Inv.bitOtherCmp = 0 " &
            "GROUP BY " &
            "Inv.strPartNumber ," &
            "Inv.strDesc ," &
            "Inv.strStockUnit ," &
            "inv.decMinimumLevel ," &
            "INV.decSumOnHand ," &
            "INV.intReorderQty ," &
            "decOrderLeadTime ," &
            "INV.decSumOnOrder ," &
            "INV.intReorderQty ," &
            "INV.decSumAlloc ," &
            "INV.decBuyToStock ," &
            "Inv.decEconomicOrderQty ," &
            "INV.decMinimumOrderQuantity ," &
            "tblInvExt.decMaxLevel ," &
            "INV.decSumManuf ," &
            "tblWSProcessDocDT.JobQty ," &
            "tblWSProcessDocDT.[LineNo] " &
            "ORDER BY INV.strPartNumber"

            cmdX.Parameters.AddWithValue("@ProcessDocID", DocNumberPJ)
            cmdX.CommandText = strSQL

            Dim dtblX As New DataTable

            ' Loading into dtblX keeps extra query columns such as MaxLevel and EconomicOrderQty,
            ' but only the columns copied below reach the grid.
            Using drX = cmdX.ExecuteReader
                dtblX.Load(drX)
                drX.Close()
            End Using

            For i As Integer = 0 To dtblX.Rows.Count - 1
                Dim rowData As DataRow = dtblX.Rows(i)
                ' A null JobQty is already turned into 0 by Isnull, so such lines are skipped
                ' along with zero quantities.
                If rowData.Item("RequiredQty") > 0 Then
                    Dim row As DataRow = table.NewRow()
                    row.Item("strPartNumber") = rowData.Item("strPartNumber")
                    row.Item("strDescription") = rowData.Item("strDescription")
                    row.Item("strVendName") = rowData.Item("strVendName")
                    row.Item("RequiredQty") = rowData.Item("RequiredQty")
                    row.Item("strStockUnit") = rowData.Item("strStockUnit")
                    row.Item("decOrderLeadTime") = rowData.Item("decOrderLeadTime")
                    row.Item("MinimumLevel") = rowData.Item("MinimumLevel")
                    row.Item("decOnHand") = rowData.Item("decOnHand")
                    row.Item("SalesOrder") = rowData.Item("SalesOrder")
                    row.Item("PurchaseOrder") = rowData.Item("PurchaseOrder")
                    row.Item("ToOrder") = rowData.Item("ToOrder")
                    row.Item("ToOrderBuy") = rowData.Item("ToOrderBuy")
                    row.Item("decMinimumOrderQuantity") = rowData.Item("decMinimumOrderQuantity")
                    row.Item("VendPrice") = rowData.Item("VendPrice")
                    row.Item("VendDisc") = rowData.Item("VendDisc")
                    row.Item("TaxCode") = rowData.Item("TaxCode")
                    row.Item("TaxRate") = rowData.Item("TaxRate")
                    row.Item("decAmount") = rowData.Item("decAmount")
                    row.Item("TaxObject") = rowData.Item("TaxObject")
                    row.Item("BuyRatio") = rowData.Item("BuyRatio")
                    row.Item("ReorderQty") = rowData.Item("ReorderQty")
                    ' intType 1 marks a line as coming from a process job. PurchaseQty is taken
                    ' from the job's required quantity rather than from the reorder figures.
                    row.Item("intType") = 1
                    row.Item("PurchaseQty") = rowData.Item("RequiredQty")
                    row.Item("ProcessJobDocID") = DocNumberPJ
                    row.Item("PJDocItemLineNo") = rowData.Item("LineNo")

                    ' The amount is quantity times price less the percentage discount. For
                    ' example, 4 × 12.50 = 50, and a discount of 10 gives 50 − 5 = 45.
                    Dim Amount As Decimal = row.Item("PurchaseQty") * row.Item("VendPrice")
                    Amount = Amount - ((Amount * CDec(row.Item("VendDisc").ToString)) / 100)
                    row.Item("decAmount") = Amount

                    Dim Vendor As String = rowData.Item("strVendName").ToString
                    ' oVendorExemptions is a member that is replaced for every row, so after the
                    ' loop it holds the last row's vendor exemptions.
                    oVendorExemptions = New clTaxExemptions

                    If (cn.State <> ConnectionState.Open) Then
                        cn.Open()
                    End If
                    ' Each returned tax name is a tax this vendor is exempt from, and all of them
                    ' go into the row's clTaxLine.
                    Dim cmdEx As New SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)
                    cmdEx.Parameters.AddWithValue("@SQVendName", Vendor)
                    Using reader = cmdEx.ExecuteReader()
                        While reader.Read()
                            oVendorExemptions.Add(reader(0))
                        End While
                        reader.Close()
                    End Using

                    Dim Part As String = row.Item("strPartNumber").ToString
                    Dim oInvExemptions As New clTaxExemptions

                    If (cn.State <> ConnectionState.Open) Then
                        cn.Open()
                    End If
                    ' Adds the part-level exemptions, which are read per row because each part can
                    ' differ.
                    Dim cmdPartEx As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    cmdPartEx.Parameters.AddWithValue("@SQPart", Part)
                    Using reader = cmdPartEx.ExecuteReader()
                        While reader.Read()
                            oInvExemptions.Add(reader(0))
                        End While
                        reader.Close()
                    End Using

                    ' The tax is calculated on price times quantity before the discount. In the
                    ' example above, it uses 50, not 45.
                    Dim oTaxLine As New clTaxLine(oTaxCodes, oVendorExemptions, oInvExemptions)
                    oTaxLine.InputTaxCode = row.Item("TaxCode").ToString
                    oTaxLine.InputLineAmount = CDec(row.Item("VendPrice").ToString) * CDec(row.Item("PurchaseQty").ToString)
                    ' The TaxRate column receives the total returned by clTaxLine, not a
                    ' percentage.
                    row.Item("TaxRate") = (oTaxLine.ReturnTotalTax)

                    table.Rows.Add(row)
                End If

            Next

            ' The previous source is cleared before the new table is bound.
            dgDetails.ItemsSource = ""

            dgDetails.ItemsSource = table
            ' The window's ItemsSource member keeps the same table instance that the grid
            ' displays.
            ItemsSource = table
            ' FlagAddRow is True only while AddNewRow runs, so code that checks it can tell this
            ' added row apart from other row additions.
            FlagAddRow = True
            tableView1.AddNewRow()
            FlagAddRow = False

        Catch ex As Exception
            ' Failures go to the caller. Any controls already disabled above stay disabled, and
            ' rows are not bound.
            Throw ex
        End Try
    End Sub

End Class
End Namespace
