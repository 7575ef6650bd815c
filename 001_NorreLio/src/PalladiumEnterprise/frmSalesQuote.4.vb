' Handles the quote form's upsell picker, forwards the approve and decline menu items to their
' buttons, and loads delivery-cost lines into dtDeliveryCosts. Both query routines open the shared
' connection cn only if it is not already open, and close it in a Finally block, so cn ends up
' closed whether the queries succeed or fail. The upsell handler raises blnUpsellItemLoad while it
' writes rows into flxSales and lowers it in its outer Finally.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in two phases. First it fills the picker grid with the upsell items of every non-empty
    ''' part in flxSales. Then, if the dialog returns OK, it appends each ticked picker row to
    ''' flxSales as a new sales line.
    ''' </summary>
    Private Sub mnuUpsellItem_Click(sender As Object, e As EventArgs) Handles btnUpsellItem.Click, mnuUpsellItem.Click
        Try
            Dim p As New frmInvUpsell

            Dim row As C1.Win.C1FlexGrid.Row
            Dim i As Integer

            With p
                Try
                    ' The connection is opened once here and serves every query issued in the loop
                    ' below.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    With p.flxUpsellItems
                        ' Setting the count to 1 keeps only the header row, so the picker always
                        ' starts empty; Redraw stays off until all rows and groups are built.
                        .Rows.Count = 1
                        .Redraw = False
                        For i = 1 To flxSales.Rows.Count - 1
                            ' Sales rows with an empty part number in column 1 produce no query.
                            If Len(flxSales(i, 1)) > 0 Then
                                ' The price list comes from the customer record and falls back to
                                ' 'REGULAR' when no customer matches or the list is null. Only
                                ' price rows whose date range covers the document date pass, so an
                                ' item with no current price yields no row despite the outer
                                ' joins.
                                Dim cm As New SqlCommand("SELECT tblInvUpsell.strPartNumber ,tblInvUpsell.strPartItemNumber ,tblInv.strDesc ,tblInvUpSell.intQtyToUse ,tblInvPrice.decSelling ,tblInvUpsell.bitUseProportionateQty " & _
                                                         "FROM tblInvUpsell " & _
                                                         "LEFT OUTER JOIN tblInv ON tblInvUpsell.strPartItemNumber = tblInv.strPartNumber " & _
                                                         "LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " & _
                                                         "LEFT OUTER JOIN tblPriceListsByDate ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID and tblInvPrice.strPricelist = tblPriceListsByDate.strPricelist " & _
                                                         "WHERE ( tblInvPrice.strPricelist IN ( ISNULL(( SELECT strPriceList FROM tblCustomers WHERE strCustName = @SQstrCustName ), 'REGULAR') ) ) " & _
                                                         "AND ( CAST(@SQdteDocDate as DATE) between tblPriceListsByDate.dteStartDate and tblPriceListsByDate.dteFinishDate ) " & _
                                                         "AND (tblInvUpsell.strPartNumber = @SQstrPartNumber) " & _
                                                         "ORDER BY tblInvUpsell.strPartItemNumber", cn)
                                cm.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(i, 1)))
                                cm.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                                cm.Parameters.AddWithValue("@SQdteDocDate", dtpDocDate.Value)
                                Using dr As SqlDataReader = cm.ExecuteReader
                                    While dr.Read
                                        row = .Rows.Add
                                        row.Item(0) = CStr(dr(0))
                                        ' Column 1 is the tick box; it starts False and is read
                                        ' back after the dialog closes.
                                        row.Item(1) = False
                                        row.Item(2) = CStr(dr(1))
                                        row.Item(3) = CStr(dr(2))
                                        ' With proportionate quantity the upsell quantity is
                                        ' scaled by the sales line quantity, for example 2 per
                                        ' unit on a line of 3 gives 6. Otherwise the fixed
                                        ' quantity is copied as it is.
                                        If CBool(dr(5)) Then
                                            row.Item(4) = CDec(dr(3)) * CDec(flxSales(i, 4))
                                        Else
                                            row.Item(4) = dr(3)
                                        End If
                                        row.Item(5) = CDec(dr(4))
                                    End While
                                    dr.Close()
                                End Using
                            End If
                        Next i
                        ' Removes any earlier group rows before grouping again.
                        .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                        .SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.AboveData
                        .Tree.Column = 0
                        .Tree.Style = 15
                        With .Styles(C1.Win.C1FlexGrid.CellStyleEnum.Subtotal0)
                            .BackColor = Color.LightSkyBlue
                            .ForeColor = Color.Black
                            .Font = New Font(Font, FontStyle.Bold)
                        End With
                        ' Inserts a heading row above each run of equal values in column 0, the
                        ' source part number, so the tree shows upsell items under the part that
                        ' offered them.
                        .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.None, 0, 0, .Cols(4).SafeIndex, "Group {0}")
                        .Cols.Fixed = 1
                        .Tree.Show(1)
                        .Redraw = True
                    End With
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    ' On a load error the dialog is never shown; the Finally block still closes
                    ' the connection.
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try
                End Try
            End With

            If p.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The flag is set before any grid edits and is cleared in the outer Finally, even
                ' if an error occurs.
                blnUpsellItemLoad = True
                For i = 1 To p.flxUpsellItems.Rows.Count - 1
                    If CBool(p.flxUpsellItems(i, 1)) = True Then

                        ' Makes sure a blank last row exists, which is then filled as the new
                        ' line.
                        ValidateGridAddNewIfNeeded(False)

                        Dim intLastRow As Integer

                        intLastRow = flxSales.Rows.Count - 1

                        ' The row is hidden and cleared while its cells are written.
                        flxSales.Rows(intLastRow).Visible = False
                        flxSales.Rows(intLastRow).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
                        flxSales.RowSel = intLastRow
                        flxSales(intLastRow, 1) = CStr(p.flxUpsellItems(i, 2))
                        flxSales(intLastRow, 2) = FetchInvLocation(CStr(p.flxUpsellItems(i, 2)), False, "")
                        flxSales(intLastRow, 3) = CStr(p.flxUpsellItems(i, 3))
                        flxSales(intLastRow, 4) = CDec(p.flxUpsellItems(i, 4))
                        flxSales(intLastRow, 10) = strTaxCode

                        ValidateGridAddNewIfNeeded(False)

                        ' Runs the part-number edit logic for the new row. The quantity is then
                        ' written again, so the column-4 pass works with the picker's quantity.
                        FlxAfterEdit(1, intLastRow, False)

                        flxSales(intLastRow, 4) = CDec(p.flxUpsellItems(i, 4))

                        FlxAfterEdit(4, intLastRow, False)


                    End If
                Next i
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' Runs on success, cancel and error alike, so the flag never stays raised.
            blnUpsellItemLoad = False
        End Try
    End Sub

    Private Sub btnCheckContainers_Click(sender As Object, e As EventArgs) Handles btnCheckContainers.Click
        CheckContainersBtn(True, False, 0)
    End Sub

    Private Sub mnuApprove_Click(sender As Object, e As EventArgs) Handles mnuApprove.Click
        ' The menu items only trigger their buttons, so each action is handled in one place.
        btnApprove.PerformClick()
    End Sub

    Private Sub mnuDecline_Click(sender As Object, e As EventArgs) Handles mnuDecline.Click
        btnDecline.PerformClick()
    End Sub

    ''' <summary>
    ''' Adds this quote's delivery-cost lines to dtDeliveryCosts without clearing it, so a second
    ''' call duplicates rows. Any error is reported and leaves the table partly filled.
    ''' </summary>
    Private Sub FetchDeliveryCosts()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmFetch As New SqlCommand
            ' Selects only the lines of the current document that are flagged as delivery costs.
            cmFetch = New SqlCommand("SELECT strPartNumber, strPartDesc, decLineTotInc, strTaxCode, intBillingMethod " & _
                                     "FROM tblOrderDocQDT " & _
                                     "WHERE bitDelCost = 1 " & _
                                     "AND strOrdDocID = @SQstrOrdDocID", cn)
            cmFetch.Parameters.AddWithValue("@SQstrOrdDocID", txtDocNumber.Text)
            Try
                Using dr As SqlDataReader = cmFetch.ExecuteReader
                    With dr
                        If .HasRows = True Then
                            Dim dr2 As DataRow
                            While dr.Read
                                dr2 = dtDeliveryCosts.Rows.Add
                                ' Column 0 of each added row is set to True, and the remaining
                                ' columns are stored as strings, including the line total and
                                ' billing method. A null column makes CStr throw, and that error
                                ' is caught by the inner handler.
                                dr2(0) = True
                                dr2(1) = CStr(dr(0))
                                dr2(2) = CStr(dr(1))
                                dr2(3) = CStr(dr(2))
                                dr2(4) = CStr(dr(3))
                                dr2(5) = CStr(dr(4))
                            End While
                        End If
                        dr.Close()
                    End With
                End Using
            Catch ex As Exception
                ' Reader errors are reported here and do not reach the outer handler; the Finally
                ' block still closes the connection.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub
End Class
End Namespace
