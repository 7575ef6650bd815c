' Fills two grids on an inventory browser form for the part number typed in txtNumber: the sales
' lines for that item within a date range, and its purchase order lines. Each method opens the
' shared connection cn if needed, runs one parameterised SQL query, and copies the raw rows into a
' new DataTable with display column names. It then binds that table to a C1FlexGrid and formats
' the numeric columns before calling a totals routine. Cost, profit, margin and price columns
' exist only when PL_oCurrentUser.InvShowItemCost is True. Errors go to ErrorDialog, and the
' connection is closed in Finally.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Loads invoice lines for the current item into fgcSales. An optional customer filter comes
   ''' from txtCustNumber, and the dates come from dtpFrom and dtpTo.
   ''' </summary>
   Private Sub RefreshSalesInfo()
      Dim SqlCmd As SqlCommand
      Dim sSqlStr As String
      Dim sSqlString As String
      Dim sSqlDa As SqlDataAdapter
      Dim sSqlDt As DataTable
      Dim sDtTemp As DataTable
      Try
         ' The connection is opened only when it is not already open, and the Finally block closes
         ' it again. Any caller that expects cn to stay open will find it closed after this method
         ' returns.
         If cn.State <> ConnectionState.Open Then cn.Open()
         ' Profit becomes 0 when either revenue or COGS is NULL, because the subtraction returns
         ' NULL and ISNULL replaces it. Margin is computed only when revenue is non-zero;
         ' otherwise the ELSE branch gives 0. Example: revenue 200 and COGS 150 give Margin 25.00.
         ' The inner join on fnTblInvForLocJoin matches on both part number and location, so a
         ' line whose part and location pair is absent from that function's result is left out.
         sSqlStr = "SELECT tblInvoiceDocDT.strPartNumber AS [Item_Code], " & _
                  "tblCustomers.strCustName, " & _
                  "tblInvoiceDoc.dteJournalDate AS [Transaction_Date], " & _
                  "tblInvoiceDoc.strInvDocID AS [Document_Number], " & _
                  "tblInvoiceDocDT.decQty AS Qty, " & _
                  "CAST(ISNULL(tblInvoiceDocDT.decLineTotExc, 0) " & _
                  "AS NUMERIC(16, 2)) AS Revenue, " & _
                  "CAST(ISNULL(tblInvoiceDocDT.decCOGS, 0) " & _
                  "AS NUMERIC(16, 2)) AS Cost, " & _
                  "CAST(ISNULL(tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS, 0) " & _
                  "AS NUMERIC(16, 2)) AS PROFIT, " & _
                  "CASE WHEN (tblInvoiceDocDT.intType = 1) THEN 'Stock Item' " & _
                  "WHEN (tblInvoiceDocDT.intType = 4) THEN 'Service Item' ELSE 'Journal Code' END AS [Item_Type], " & _
                  "ISNULL(tblInv.strCategory, '') AS [Item_Category], " & _
                  "ISNULL(tblInv.strAcctSet, '') AS [Account_Set], " & _
                  "tblInvoiceDoc.strUserName AS [User_Name], " & _
                  "tblInvoiceDoc.strSalesName AS [Rep_Name], " & _
                  "tblInvoiceDocDT.strLocation, " & _
                  "tblInvoiceDoc.strReference, " & _
                  "CASE WHEN (tblInvoiceDocDT.decLineTotExc <> 0) " & _
                  "THEN (CAST(((tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS) / tblInvoiceDocDT.decLineTotExc * 100) AS NUMERIC(16, 2))) ELSE 0 END AS Margin, " & _
                  "tblCustomers.strCustDesc " & _
                  "FROM tblInvoiceDocDT " & _
                  "INNER JOIN tblInvoiceDoc " & _
                  "ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                  "INNER JOIN dbo.fnTblInvForLocJoin() tblInv " & _
                  "ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber " & _
                  "AND tblInvoiceDocDT.strLocation = tblInv.strLocName " & _
                  "INNER JOIN tblCustomers " & _
                  "ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                  "WHERE tblInv.strPartNumber = @SQPartNumber" & _
                  " AND tblInvoiceDoc.dteJournalDate BETWEEN @SQDateFrom " & _
                  "AND @SQDateTo"
         ' The customer clause and the @SQstrCustName parameter below are added under the same
         ' test. They must stay paired, or the command will reference an undeclared parameter.
         If txtCustNumber.Text.Length > 0 Then sSqlStr &= " AND dbo.tblCustomers.strCustName = @SQstrCustName"
         sSqlStr &= " ORDER BY [Item_Code], [Transaction_Date], [Document_Number]"
         sSqlString = New String(sSqlStr)
         SqlCmd = New SqlCommand
         SqlCmd.CommandText = sSqlString
         SqlCmd.Connection = cn

         SqlCmd.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim)
         ' Dates are passed as formatted strings, and SQL Server converts them when it compares
         ' them with dteJournalDate.
         SqlCmd.Parameters.AddWithValue("@SQDateFrom", dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
         ' BETWEEN includes both ends, so the range runs from midnight on the start day to
         ' 23:59:59 on the end day.
         SqlCmd.Parameters.AddWithValue("@SQDateTo", dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))
         If txtCustNumber.Text.Length > 0 Then SqlCmd.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text.Trim)

         ' This check only shows a message. The query below still runs with the dates as given.
         If dtpFrom.Value > dtpTo.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         End If

         sSqlDa = New SqlDataAdapter(SqlCmd)
         sSqlDt = New DataTable
         sSqlDa.Fill(sSqlDt)
         sSqlDa.Dispose()

         ' The display table gives each grid column its header text. The customer columns take
         ' their prefix from PL_NameCustomer, and the cell loop and grid formatting below look
         ' columns up by these exact names.
         sDtTemp = New DataTable
         sDtTemp.Columns.Add("Document")
         sDtTemp.Columns.Add("Date", Type.GetType("System.DateTime"))
         sDtTemp.Columns.Add(PL_NameCustomer & " Number")
         sDtTemp.Columns.Add(PL_NameCustomer & " Name")
         sDtTemp.Columns.Add("Reference")
         sDtTemp.Columns.Add("Sales Person")
         sDtTemp.Columns.Add("Item Type")
         sDtTemp.Columns.Add("Item Category")
         sDtTemp.Columns.Add("Account Set")
         sDtTemp.Columns.Add("Location")
         sDtTemp.Columns.Add("Qty", Type.GetType("System.Decimal"))
         sDtTemp.Columns.Add("Revenue", Type.GetType("System.Decimal"))
         ' Cost, Profit and Margin % are added only for users allowed to see item cost. Every
         ' later reference to these columns is guarded by the same flag, so the lookups stay
         ' valid.
         If PL_oCurrentUser.InvShowItemCost = True Then
            sDtTemp.Columns.Add("Cost", Type.GetType("System.Decimal"))
            sDtTemp.Columns.Add("Profit", Type.GetType("System.Decimal"))
            sDtTemp.Columns.Add("Margin %", Type.GetType("System.Decimal"))
         End If

         For i% = 0 To sSqlDt.Rows.Count - 1
            Dim myNewRow As DataRow = sDtTemp.NewRow()
            myNewRow("Item Type") = sSqlDt.Rows(i%)("Item_Type").ToString
            ' A NULL location is skipped, so the cell stays DBNull rather than holding an empty
            ' string.
            If IsDBNull(sSqlDt.Rows(i%)("strLocation")) = False Then myNewRow("Location") = CStr(sSqlDt.Rows(i%)("strLocation"))
            myNewRow(PL_NameCustomer & " Number") = sSqlDt.Rows(i%)("strCustName").ToString
            myNewRow(PL_NameCustomer & " Name") = sSqlDt.Rows(i%)("strCustDesc").ToString
            ' Format returns a short-date string, and the DateTime column converts it back when it
            ' is stored. The time of day from the journal date is therefore dropped.
            myNewRow("Date") = Format(sSqlDt.Rows(i%)("Transaction_Date"), "SHORT DATE")
            myNewRow("Document") = sSqlDt.Rows(i%)("Document_Number").ToString
            myNewRow("Reference") = sSqlDt.Rows(i%)("strReference").ToString
            myNewRow("Qty") = sSqlDt.Rows(i%)("Qty")
            myNewRow("Revenue") = sSqlDt.Rows(i%)("Revenue")
            myNewRow("Item Category") = sSqlDt.Rows(i%)("Item_Category").ToString
            myNewRow("Account Set") = sSqlDt.Rows(i%)("Account_Set").ToString
            myNewRow("Sales Person") = sSqlDt.Rows(i%)("Rep_Name").ToString
            If PL_oCurrentUser.InvShowItemCost = True Then
               myNewRow("Cost") = sSqlDt.Rows(i%)("Cost")
               myNewRow("Profit") = sSqlDt.Rows(i%)("PROFIT")
               ' Margin is stored as a fraction because the grid's "%" format multiplies by 100.
               ' Example: 25.00 is stored as 0.25 and shown as "25.00 %". Margin is NULL only when
               ' COGS is NULL on a non-zero revenue line; that case is skipped and the cell is
               ' left empty.
               If IsDBNull(sSqlDt.Rows(i%)("Margin")) = False Then myNewRow("Margin %") = sSqlDt.Rows(i%)("Margin") / 100
            End If
            sDtTemp.Rows.Add(myNewRow)
            sDtTemp.AcceptChanges()
         Next

         ' The counts match the columns built above: 12 base columns, plus 3 more when cost is
         ' shown.
         If PL_oCurrentUser.InvShowItemCost = False Then
            fgcSales.Grid.Cols.Count = 12
         Else
            fgcSales.Grid.Cols.Count = 15
         End If
         fgcSales.Grid.DataSource = sDtTemp

         ' Named column lookups work only after DataSource is set, because binding creates the
         ' grid columns from the table's column names.
         fgcSales.Grid.Cols("Qty").TextAlign = TextAlignEnum.RightCenter
         fgcSales.Grid.Cols("Qty").Format = "#,##0.00"
         fgcSales.Grid.Cols("Qty").TextAlignFixed = TextAlignEnum.RightCenter
         fgcSales.Grid.Cols("Revenue").TextAlign = TextAlignEnum.RightCenter
         fgcSales.Grid.Cols("Revenue").Format = "#,##0.00"
         fgcSales.Grid.Cols("Revenue").TextAlignFixed = TextAlignEnum.RightCenter
         If PL_oCurrentUser.InvShowItemCost = True Then
            fgcSales.Grid.Cols("Cost").TextAlign = TextAlignEnum.RightCenter
            fgcSales.Grid.Cols("Cost").Format = "#,##0.00"
            fgcSales.Grid.Cols("Cost").TextAlignFixed = TextAlignEnum.RightCenter
            fgcSales.Grid.Cols("Profit").TextAlign = TextAlignEnum.RightCenter
            fgcSales.Grid.Cols("Profit").Format = "#,##0.00"
            fgcSales.Grid.Cols("Profit").TextAlignFixed = TextAlignEnum.RightCenter
            fgcSales.Grid.Cols("Margin %").TextAlign = TextAlignEnum.RightCenter
            fgcSales.Grid.Cols("Margin %").Format = "#.00 %"
            fgcSales.Grid.Cols("Margin %").TextAlignFixed = TextAlignEnum.RightCenter
         End If

         ' Totals are recalculated after the grid has been rebound, so they reflect the rows just
         ' loaded.
         RefreshSalesTotal()
      Catch ex As Exception
         ErrorDialog.Show(ex, Me, False)
      Finally
         Try
            ' A state of 0 is ConnectionState.Closed. The nested Try stops a failure while closing
            ' from hiding the original error or escaping Finally.
            If cn.State <> 0 Then cn.Close()
         Catch
         End Try
      End Try
   End Sub
   ''' <summary>
   ''' Loads purchase order lines for the current item into fgcOrders. The optional vendor filter
   ''' comes from txtVendNumber, and cboShowOrders controls whether cleared orders appear.
   ''' </summary>
   Private Sub RefreshPurchaseOrders()
      Dim SqlCmd As SqlCommand
      Dim sSqlStr As String
      Dim sSqlDa As SqlDataAdapter
      Dim sSqlDt As DataTable
      Dim sDtTemp As DataTable
      Try
         If cn.State <> ConnectionState.Open Then cn.Open()
         ' Only rows with intDocType = 1 are returned. When cboShowOrders has index 0 or nothing
         ' selected (-1), only orders with bitCleared = 0 are included; any higher index drops
         ' that filter. LEFT_ON_ORDER_VALUE is remaining quantity times unit price, for example 4
         ' remaining at 2.50 gives 10.00. TOTAL_ORDER_VALUE is the whole document's subtotal, so
         ' it repeats on every line of the same order.
         sSqlStr = " SELECT  T3.strPartNumber, T2.strBuyUnit, T3.strDesc, T1.strOrdPDocID, T2.decBuyQty AS ORDERED, " & _
                  " T2.decBuyQtyRemain AS [LEFT_ON_ORDER], " & _
                  " T3.decSumOnOrder AS [ON_ORDER_SUPPLIER], T2.decPriceEaExc [UNIT_PRICE], T4.strTaxCode, " & _
                  " (T2.decBuyQtyRemain * T2.decPriceEaExc) AS [LEFT_ON_ORDER_VALUE], " & _
                  " T1.decSubTotal AS [TOTAL_ORDER_VALUE], " & _
                  " T2.strLocation, T1.dteJournalDate, T1.strStatusTypeCode, " & _
                  " T1.strVendName, T1.strReference, " & _
                  " T5.strVendDesc, T1.dteRequired" & _
                  " FROM tblOrderDocP T1 " & _
                  " INNER JOIN tblOrderDocPDT T2 ON T1.strOrdPDocID = T2.strOrdPDocID " & _
                  " INNER JOIN tblInv T3 ON T2.strPartNumber = T3.strPartNumber " & _
                  " INNER JOIN tblTaxCodeExt T4 ON T2.strTaxCode = T4.strTaxCode " & _
                  " INNER JOIN tblVendors T5 ON T1.strVendName = T5.strVendName " & _
                  " WHERE T3.strPartNumber = @SQPartNumber " & _
                  " AND T1.intDocType = 1 " & _
                  IIf(cboShowOrders.SelectedIndex < 1, " AND T1.bitCleared = 0", "")

         ' The vendor clause and the @SQstrVendName parameter are added under the same condition,
         ' and they must stay in step.
         If txtVendNumber.Text.Length > 0 Then sSqlStr &= " AND T5.strVendName = @SQstrVendName"

         ' Orders are listed by system date and then by document ID. This can differ from the
         ' journal date shown in the Date column.
         sSqlStr &= " ORDER BY T1.dteSystemDate, strOrdPDocID"
         SqlCmd = New SqlCommand
         SqlCmd.CommandText = sSqlStr
         SqlCmd.Connection = cn
         SqlCmd.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim)

         If txtVendNumber.Text.Length > 0 Then SqlCmd.Parameters.AddWithValue("@SQstrVendName", txtVendNumber.Text.Trim)

         sSqlDa = New SqlDataAdapter(SqlCmd)
         sSqlDt = New DataTable
         sSqlDa.Fill(sSqlDt)
         sSqlDa.Dispose()

         ' Unit Price is inserted before Tax Code, and the two value columns come after it, so the
         ' column order changes with the cost flag. The cell assignments below use names, not
         ' positions, so they do not depend on this order.
         sDtTemp = New DataTable
         sDtTemp.Columns.Add("Document")
         sDtTemp.Columns.Add("Date", Type.GetType("System.DateTime"))
         sDtTemp.Columns.Add("Required Date", Type.GetType("System.DateTime"))
         sDtTemp.Columns.Add(PL_NameVendors & " Number")
         sDtTemp.Columns.Add(PL_NameVendors & " Name")
         sDtTemp.Columns.Add("Reference")
         sDtTemp.Columns.Add("Unit")
         sDtTemp.Columns.Add("Status")
         sDtTemp.Columns.Add("Location")
         sDtTemp.Columns.Add("Order Qty", Type.GetType("System.Decimal"))
         sDtTemp.Columns.Add("Qty Remaining", Type.GetType("System.Decimal"))
         If PL_oCurrentUser.InvShowItemCost = True Then
            sDtTemp.Columns.Add("Unit Price", Type.GetType("System.Decimal"))
         End If
         sDtTemp.Columns.Add("Tax Code")
         If PL_oCurrentUser.InvShowItemCost = True Then
            sDtTemp.Columns.Add("Value Remaining", Type.GetType("System.Decimal"))
            sDtTemp.Columns.Add("Total Order Value", Type.GetType("System.Decimal"))
         End If

         For i% = 0 To sSqlDt.Rows.Count - 1
            Dim myNewRow As DataRow = sDtTemp.NewRow()
            myNewRow("Document") = sSqlDt.Rows(i%)("strOrdPDocID").ToString
            ' These dates go through ToString before Format, and the DateTime column then parses
            ' the resulting short-date text.
            myNewRow("Date") = Format(sSqlDt.Rows(i%)("dteJournalDate").ToString, "SHORT DATE")
            myNewRow("Required Date") = Format(sSqlDt.Rows(i%)("dteRequired").ToString, "SHORT DATE")
            myNewRow("Unit") = sSqlDt.Rows(i%)("strBuyUnit").ToString
            myNewRow(PL_NameVendors & " Number") = sSqlDt.Rows(i%)("strVendName").ToString
            myNewRow(PL_NameVendors & " Name") = sSqlDt.Rows(i%)("strVendDesc").ToString
            myNewRow("Status") = sSqlDt.Rows(i%)("strStatusTypeCode").ToString
            If IsDBNull(sSqlDt.Rows(i%)("strLocation")) = False Then myNewRow("Location") = CStr(sSqlDt.Rows(i%)("strLocation"))
            myNewRow("Reference") = sSqlDt.Rows(i%)("strReference").ToString
            ' The quantities are copied as their raw values into the Decimal columns.
            myNewRow("Order Qty") = sSqlDt.Rows(i%)("ORDERED")
            myNewRow("Qty Remaining") = sSqlDt.Rows(i%)("LEFT_ON_ORDER")
            If PL_oCurrentUser.InvShowItemCost = True Then
               myNewRow("Unit Price") = sSqlDt.Rows(i%)("UNIT_PRICE")
            End If
            myNewRow("Tax Code") = sSqlDt.Rows(i%)("strTaxCode").ToString
            If PL_oCurrentUser.InvShowItemCost = True Then
               myNewRow("Value Remaining") = sSqlDt.Rows(i%)("LEFT_ON_ORDER_VALUE")
               myNewRow("Total Order Value") = sSqlDt.Rows(i%)("TOTAL_ORDER_VALUE")
            End If
            sDtTemp.Rows.Add(myNewRow)
            sDtTemp.AcceptChanges()
         Next

         ' No column count is set here, unlike the sales grid. The bound table alone decides which
         ' columns appear.
         fgcOrders.Grid.DataSource = sDtTemp

         fgcOrders.Grid.Cols("Order Qty").TextAlign = TextAlignEnum.RightCenter
         fgcOrders.Grid.Cols("Order Qty").Format = "#,##0.00"
         fgcOrders.Grid.Cols("Order Qty").TextAlignFixed = TextAlignEnum.RightCenter

         fgcOrders.Grid.Cols("Qty Remaining").TextAlign = TextAlignEnum.RightCenter
         fgcOrders.Grid.Cols("Qty Remaining").Format = "#,##0.00"
         fgcOrders.Grid.Cols("Qty Remaining").TextAlignFixed = TextAlignEnum.RightCenter

         ' Tax Code is right-aligned but given no number format, because it holds text.
         fgcOrders.Grid.Cols("Tax Code").TextAlign = TextAlignEnum.RightCenter
         fgcOrders.Grid.Cols("Tax Code").TextAlignFixed = TextAlignEnum.RightCenter
         If PL_oCurrentUser.InvShowItemCost = True Then
            fgcOrders.Grid.Cols("Unit Price").TextAlign = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Unit Price").Format = "#,##0.00"
            fgcOrders.Grid.Cols("Unit Price").TextAlignFixed = TextAlignEnum.RightCenter

            fgcOrders.Grid.Cols("Value Remaining").TextAlign = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Value Remaining").Format = "#,##0.00"
            fgcOrders.Grid.Cols("Value Remaining").TextAlignFixed = TextAlignEnum.RightCenter

            fgcOrders.Grid.Cols("Total Order Value").TextAlign = TextAlignEnum.RightCenter
            fgcOrders.Grid.Cols("Total Order Value").Format = "#,##0.00"
            fgcOrders.Grid.Cols("Total Order Value").TextAlignFixed = TextAlignEnum.RightCenter
         End If


         ' Order totals are recalculated from the freshly bound grid.
         RefreshOrdersTotal()
         ' blDoneLoading is set only when the whole load succeeds. An exception goes to the Catch
         ' block and leaves the flag unchanged.
         blDoneLoading = True
      Catch ex As Exception
         ErrorDialog.Show(ex, Me, False)
      Finally
         Try
            ' The connection is closed whether or not the load succeeded, and any error from Close
            ' is swallowed.
            If cn.State <> 0 Then cn.Close()
         Catch
         End Try
      End Try
   End Sub
End Class
End Namespace
