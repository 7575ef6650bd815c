' Fills and lays out the grids of an inventory browser form. RefreshSerialLotNumbers runs two
' queries on the shared connection `cn` for the part in `txtNumber`. The first decides whether a
' Dimension column exists, and with it which column the per-location subtotal sums. The second
' supplies the on-hand rows. ResizeGrids gives columns widths in proportion to each grid's width,
' and the event handlers pass each child grid's data refresh on to its matching total routine.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
    Inherits Form

#Region "Shared Procedures"

    ''' <summary>
    ''' Builds a local four-column table of bins with fixed values. Every column is untyped, so
    ''' quantities such as "5" and "50" are held as text.
    ''' </summary>
    Private Sub RefreshBinLocation()
        Try
            'Create a datatable
            'The datatable has 4 columns to recieve the code (string), description(string), quantity (string) and Max Quantity (string)
            Dim dtsource As New DataTable
            dtsource.Columns.Add("Code")
            dtsource.Columns.Add("Description")
            dtsource.Columns.Add("Quantity")
            dtsource.Columns.Add("Max Quantity")

            Dim dtr As DataRow

            dtr = dtsource.NewRow
            dtr("Code") = "1"
            dtr("Description") = "Bin 1"
            dtr("Quantity") = "5"
            dtr("Max Quantity") = "50"
            dtsource.Rows.Add(dtr)

            dtr = dtsource.NewRow
            dtr("Code") = "2"
            dtr("Description") = "Bin 2"
            dtr("Quantity") = "40"
            dtr("Max Quantity") = "45"
            dtsource.Rows.Add(dtr)

            dtr = dtsource.NewRow
            dtr("Code") = "3"
            dtr("Description") = "Bin 3"
            dtr("Quantity") = "15"
            dtr("Max Quantity") = "15"
            dtsource.Rows.Add(dtr)

            dtr = dtsource.NewRow
            dtr("Code") = "4"
            dtr("Description") = "Bin 4"
            dtr("Quantity") = "100"
            dtr("Max Quantity") = "110"
            dtsource.Rows.Add(dtr)

        Catch ex As Exception
            ' Any failure is reported through ErrorDialog instead of being rethrown to the caller.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub RefreshSerialLotNumbers()
        Try
            ' Unbinding the grid, clearing subtotals and cutting it to one row and one column
            ' removes the previous part's tree and total rows before the new table is bound.
            fgSerialLotNumbers.DataSource = Nothing

            fgSerialLotNumbers.Subtotal(AggregateEnum.Clear)
            fgSerialLotNumbers.Cols.Fixed = 0
            fgSerialLotNumbers.Cols.Count = 1
            fgSerialLotNumbers.Rows.Count = 1

            ' The connection is opened only when it is not already open; the Finally block closes
            ' it again whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim isDimensioned As Boolean = False
            ' Counts the dimension profiles reached from the part's serial type. The joins are
            ' inner joins, so a part with no serial type or no profile yields 0 and gets no
            ' Dimension column.
            Dim dimensionsCMD As New Data.SqlClient.SqlCommand("SELECT COUNT(DP.strDimProCode) " &
                                                            "FROM tblInv INV " &
                                                            "INNER JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType " &
                                                            "INNER JOIN tblDimensionProfiles DP ON IST.strDimProCode = DP.strDimProCode " &
                                                            "WHERE INV.strPartNumber = @SQPartNumber", cn)
            dimensionsCMD.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim())
            ' COUNT always returns one row, so ExecuteScalar yields a number here, which is
            ' converted implicitly to Integer.
            Dim reader As Integer = dimensionsCMD.ExecuteScalar()
            If reader > 0 Then
                isDimensioned = True
            End If

            ' Lot rows are summed per location and lot, and only positive totals are kept; for
            ' example, entries of 3 and -3 for one lot cancel and the lot is dropped. Serial rows
            ' are listed one by one when their quantity is positive. The ORDER BY sorts the whole
            ' union by location, so each location's rows sit together, which the subtotal on
            ' column 0 depends on.
            Dim serialsCMDstring() As Char = ("SELECT strLocName, strLotNumber AS strSerialLotNum, SUM(decQty) As decQty, '' AS strDimension FROM tblInvLotExt WHERE (strPartNumber = @SQPartNumber) " &
                                " group by strLotNumber,strLocName Having SUM(decQty)>0 UNION ALL" &
                                " SELECT strLocName, strSerialNumber AS strSerialLotNum, decQty, strDimension FROM tblInvSerialExt" &
                                " WHERE (strPartNumber = @SQPartNumber) AND (decQty > 0) ORDER BY strLocName, strSerialLotNum")


            Dim serialsCMD As New Data.SqlClient.SqlCommand
            ' The character array is converted implicitly to the CommandText string.
            serialsCMD.CommandText = serialsCMDstring
            serialsCMD.Connection = cn
            serialsCMD.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim())

            Dim sqlAdp As New SqlClient.SqlDataAdapter(serialsCMD)
            Dim serialTable As New DataTable
            sqlAdp.Fill(serialTable)
            sqlAdp.Dispose()

            ' Column order is Location, Serial / Lot Number, an optional Dimension, then On Hand.
            ' On Hand is therefore index 2, or index 3 when Dimension is present, which the
            ' Subtotal call below must match.
            Dim pallTable As New DataTable
            pallTable.Columns.Add("Location")
            pallTable.Columns.Add("Serial / Lot Number")
            If isDimensioned Then
                pallTable.Columns.Add("Dimension")
            End If
            pallTable.Columns.Add("On Hand")

            Dim serialCounter As Integer
            For serialCounter = 0 To serialTable.Rows.Count - 1
                Dim serialRow = pallTable.NewRow()
                serialRow("Location") = serialTable.Rows(serialCounter)("strLocName").ToString
                serialRow("Serial / Lot Number") = serialTable.Rows(serialCounter)("strSerialLotNum").ToString
                If isDimensioned Then
                    serialRow("Dimension") = serialTable.Rows(serialCounter)("strDimension").ToString
                End If
                ' The quantity is stored as formatted text with thousands separators and two
                ' decimals; for example, 1234.5 becomes "1,234.50".
                serialRow("On Hand") = Format(CDec(serialTable.Rows(serialCounter)("decQty")), "#,##0.00")
                pallTable.Rows.Add(serialRow)
                ' Marks the rows as unchanged after each add; the table's contents are not
                ' altered.
                pallTable.AcceptChanges()
            Next

            fgSerialLotNumbers.DataSource = pallTable


            fgSerialLotNumbers.Cols("Location").TextAlignFixed = TextAlignEnum.LeftCenter
            fgSerialLotNumbers.Cols("Location").TextAlign = TextAlignEnum.LeftCenter
            fgSerialLotNumbers.Cols("Serial / Lot Number").TextAlignFixed = TextAlignEnum.LeftCenter
            fgSerialLotNumbers.Cols("Serial / Lot Number").TextAlign = TextAlignEnum.LeftCenter
            If isDimensioned Then
                fgSerialLotNumbers.Cols("Dimension").TextAlignFixed = TextAlignEnum.LeftCenter
                fgSerialLotNumbers.Cols("Dimension").TextAlign = TextAlignEnum.LeftCenter
            End If
            fgSerialLotNumbers.Cols("On Hand").TextAlignFixed = TextAlignEnum.RightCenter
            fgSerialLotNumbers.Cols("On Hand").TextAlign = TextAlignEnum.RightCenter

            ' Columns are auto-sized once the table is bound, before subtotal rows are inserted.
            fgSerialLotNumbers.AutoSizeCols()
            fgSerialLotNumbers.Subtotal(AggregateEnum.Clear)
            fgSerialLotNumbers.SubtotalPosition = SubtotalPositionEnum.AboveData
            ' Putting the tree in column 0 places the outline nodes beside the Location values
            ' that the rows are grouped on.
            fgSerialLotNumbers.Tree.Column = 0
            fgSerialLotNumbers.Tree.Style = TreeStyleFlags.CompleteLeaf

            With fgSerialLotNumbers.Styles(CellStyleEnum.Subtotal0)
                .BackColor = Color.FromArgb(255, 227, 235, 238)

                .ForeColor = Color.Black
                .Font = New Font(Me.Font, FontStyle.Bold)
            End With

            ' Groups by column 0 (Location) and sums On Hand, which is column 3 with a Dimension
            ' column and column 2 without. The caption puts the group value into {0}, so location
            ' A gets "Total A".
            If isDimensioned Then
                fgSerialLotNumbers.Subtotal(AggregateEnum.Sum, 0, 0, fgSerialLotNumbers.Cols(3).SafeIndex, "Total {0}")
            Else
                fgSerialLotNumbers.Subtotal(AggregateEnum.Sum, 0, 0, fgSerialLotNumbers.Cols(2).SafeIndex, "Total {0}")
            End If


            ' The first column is frozen only after the subtotal rows exist.
            fgSerialLotNumbers.Cols.Fixed = 1
            ' Shows the outline at level 0, the level of the per-location total rows.
            fgSerialLotNumbers.Tree.Show(0)
            fgSerialLotNumbers.Redraw = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The State enum is tested as a Boolean, so any state other than Closed (zero)
                ' closes the connection. A failure while closing is ignored.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub ResizeGrids()
        Try

            ' The information grid's first column gets a third of the form width; for example, a
            ' width of 900 gives 300.
            fgInformation.Cols(0).Width = CInt(Me.Width / 3)

            ' These auto-sized widths are mostly replaced below. The notes and extended
            ' description grids keep theirs, since only their alignment and row height change
            ' later.
            fgLocations.AutoSizeCols()
            fgcQuotes.Grid.AutoSizeCols()
            fgcSalesOrders.Grid.AutoSizeCols()
            fgcBranchTransferOrders.Grid.AutoSizeCols()
            fgcStockAging.Grid.AutoSizeCols()
            fgcSales.Grid.AutoSizeCols()

            fgcOrders.Grid.AutoSizeCols()
            fgcPurchases.Grid.AutoSizeCols()
            fgcTransactions.Grid.AutoSizeCols()
            fgcProfit.Grid.AutoSizeCols()

            fgNotes.AutoSizeCols()
            fgExtendedDesc.AutoSizeCols()

            fgManInventory.AutoSizeCols()
            fgManLabour.AutoSizeCols()
            fgManMachinery.AutoSizeCols()
            fgManOverhead.AutoSizeCols()

            fgcInternalRequisitions.Grid.AutoSizeCols()

            fgSerialLotNumbers.AutoSizeCols()

            ' Every column, fixed ones included, gets an equal share of the width less 5, so the
            ' price lists grid splits it three ways.
            For Each fgcol As Column In fgPricelists.Cols
                fgcol.Width = CInt((fgPricelists.Width - 5) / 3)
            Next

            For Each fgcol As Column In fgLocations.Cols
                fgcol.Width = CInt((fgLocations.Width - 5) / 9)
            Next

            'Width of Sales data grid
            Dim Xwidth As Integer = 80
            ' Each column takes (width - 26) / 15 with a floor of 80. A width of 1526 gives 100,
            ' while 1000 gives 65, which is raised to 80. Column 0 is then set to 21.
            If CInt((fgcSales.Grid.Width - 26) / 15) > Xwidth Then
                Xwidth = CInt((fgcSales.Grid.Width - 26) / 15)
            End If

            For Each fgcol As Column In fgcSales.Grid.Cols
                fgcol.Width = Xwidth
            Next
            fgcSales.Grid.Cols(0).Width = 21

            'Width of Sales orders data grid
            Xwidth = 80
            ' Same rule as sales with 21 shares: a width of 2126 gives 100, and anything below
            ' 1706 falls back to 80.
            If CInt((fgcSalesOrders.Grid.Width - 26) / 21) > Xwidth Then
                Xwidth = CInt((fgcSalesOrders.Grid.Width - 26) / 21)
            End If


            For Each fgcol As Column In fgcSalesOrders.Grid.Cols
                fgcol.Width = Xwidth
            Next
            fgcSalesOrders.Grid.Cols(0).Width = 21

            'Width of Branch transfer orders data grid
            Xwidth = 80
            If CInt((fgcBranchTransferOrders.Grid.Width - 26) / 14) > Xwidth Then
                Xwidth = CInt((fgcBranchTransferOrders.Grid.Width - 26) / 14)
            End If
            For Each fgcol As Column In fgcBranchTransferOrders.Grid.Cols
                fgcol.Width = Xwidth
            Next
            fgcBranchTransferOrders.Grid.Cols(0).Width = 21

            'Width of Quotes data grid
            Xwidth = 80
            If CInt((fgcQuotes.Grid.Width - 26) / 17) > Xwidth Then
                Xwidth = CInt((fgcQuotes.Grid.Width - 26) / 17)
            End If


            For Each fgcol As Column In fgcQuotes.Grid.Cols
                fgcol.Width = Xwidth
            Next
            fgcQuotes.Grid.Cols(0).Width = 21

            'Width of Stock aging data grid
            For Each fgcol As Column In fgcStockAging.Grid.Cols
                fgcol.Width = CInt((fgcStockAging.Grid.Width - 26) / 10)
            Next
            fgcStockAging.Grid.Cols(0).Width = 21


            'Width of Purchases data grid
            Xwidth = 80
            If CInt((fgcPurchases.Grid.Width - 26) / 17) > Xwidth Then
                Xwidth = CInt((fgcPurchases.Grid.Width - 26) / 17)
            End If


            For Each fgcol As Column In fgcPurchases.Grid.Cols
                fgcol.Width = Xwidth
            Next
            fgcPurchases.Grid.Cols(0).Width = 21


            'Width of Open orders data grid
            Xwidth = 80
            If CInt((fgcOrders.Grid.Width - 26) / 14) > Xwidth Then
                Xwidth = CInt((fgcOrders.Grid.Width - 26) / 14)
            End If


            For Each fgcol As Column In fgcOrders.Grid.Cols
                fgcol.Width = Xwidth
            Next
            fgcOrders.Grid.Cols(0).Width = 21

            'Width of Transaction data grid
            For Each fgcol As Column In fgcTransactions.Grid.Cols
                fgcol.Width = CInt((fgcTransactions.Grid.Width - 26) / 8)
            Next
            fgcTransactions.Grid.Cols(0).Width = 21


            'Width of Profit analysis Grid
            For Each fgcol As Column In fgcProfit.Grid.Cols
                fgcol.Width = CInt((fgcProfit.Grid.Width - 26) / 7)
            Next
            fgcProfit.Grid.Cols(0).Width = 21


            For Each fgcol As Column In fgBOM.Cols
                fgcol.Width = CInt((fgBOM.Width - 5) / 4)
            Next


            For Each fgcol As Column In fgUpsellItems.Cols
                fgcol.Width = CInt((fgUpsellItems.Width - 5) / 8)
            Next

            For Each fgcol As Column In fgVendors.Cols
                fgcol.Width = CInt((fgVendors.Width - 5) / 11)
            Next

            For Each fgcol As Column In fgActivity.Cols
                fgcol.Width = CInt((fgActivity.Width - 5) / 9)
            Next

            For Each fgcol As Column In fgTargets.Cols
                fgcol.Width = CInt((fgTargets.Width - 5) / 2)
            Next

            For Each fgcol As Column In fgManInventory.Cols
                fgcol.Width = CInt((fgManInventory.Width - 5) / 7)
            Next
            For Each fgcol As Column In fgManLabour.Cols
                fgcol.Width = CInt((fgManLabour.Width - 5) / 10)
            Next
            For Each fgcol As Column In fgManMachinery.Cols
                fgcol.Width = CInt((fgManMachinery.Width - 5) / 10)
            Next

            For Each fgcol As Column In fgManOverhead.Cols
                fgcol.Width = CInt((fgManOverhead.Width - 5) / 6)
            Next

            'Width of Internal Requisitions data grid
            For Each fgcol As Column In fgcInternalRequisitions.Grid.Cols
                ' Uses the control's own width, not its Grid's, divided by the column count minus
                ' one. With a single column the divisor is zero, so CInt throws, and the outer
                ' Catch ends the method at this point.
                fgcol.Width = CInt((fgcInternalRequisitions.Width - 26) / (fgcInternalRequisitions.Grid.Cols.Count - 1))
            Next
            fgcInternalRequisitions.Grid.Cols(0).Width = 21


            ' Serial/lot columns share the width less 50 four ways, and then column 0 is set to
            ' 50. The inner Try lets resizing continue when the grid has no columns.
            For Each fgcol As Column In fgSerialLotNumbers.Cols
                fgcol.Width = CInt((fgSerialLotNumbers.Width - 50) / 4)
            Next
            Try
                fgSerialLotNumbers.Cols(0).Width = 50
            Catch
            End Try


            For Each fgcol As Column In fgNotes.Cols
                fgcol.TextAlign = TextAlignEnum.LeftTop
                fgcol.TextAlignFixed = TextAlignEnum.LeftTop
            Next

            ' Row 1, the single text row, is made twice the form's height to leave room for long
            ' notes. This happens only when that row exists.
            If fgNotes.Rows.Count > 1 Then
                fgNotes.Rows(1).Height = Me.Height * 2
                fgNotes.Rows(1).HeightDisplay = Me.Height * 2
            End If


            For Each fgcol As Column In fgExtendedDesc.Cols
                fgcol.TextAlign = TextAlignEnum.LeftTop
                fgcol.TextAlignFixed = TextAlignEnum.LeftTop
            Next

            ' Same treatment as the notes grid, for the extended description's text row.
            If fgExtendedDesc.Rows.Count > 1 Then
                fgExtendedDesc.Rows(1).Height = Me.Height * 2
                fgExtendedDesc.Rows(1).HeightDisplay = Me.Height * 2
            End If
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Each handler below runs the matching total routine whenever its grid's data is refreshed, so
    ''' the totals follow the reloaded rows.
    ''' </summary>
    Private Sub fgcQuotes_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcQuotes.AfterDataRefresh
        RefreshQuotesTotal()
    End Sub

    Private Sub fgcSalesOrders_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcSalesOrders.AfterDataRefresh
        RefreshSalesOrdersTotal()
    End Sub

    Private Sub fgcBranchTransferOrders_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcBranchTransferOrders.AfterDataRefresh
        RefreshBranchTransferOrdersTotal()
    End Sub

    Private Sub fgcInternalRequisitions_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcInternalRequisitions.AfterDataRefresh
        RefreshInternalRequisitionsTotal()
    End Sub

    Private Sub fgcStockAging_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcStockAging.AfterDataRefresh
        RefreshStockAgingTotal()
    End Sub

    Private Sub fgcSales_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcSales.AfterDataRefresh
        RefreshSalesTotal()
    End Sub

    Private Sub fgcPurchases_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcPurchases.AfterDataRefresh
        RefreshPurchaseTotal()
    End Sub

#End Region

End Class
End Namespace
