' Keeps the pricelist selling grid consistent after a user edit and records the edited row in a
' companion copy grid. When a cell past column 9 changes, the AfterEdit handler does one of two
' things. It either recomputes the price increase percentage or, for column 13, the new selling
' price from that percentage. It then derives markup and margin against the new local and import
' costs and writes them back to the row. It finally hands the row to FlxAfterEdit_Pricelist, which
' finds the matching row in flxPLSellingCopy by the ItemIndex value in column 25, copies the price
' and cost cells over and sets Flg to 1; FlxAfterEdit_Selling does the same copy for the
' flxSelling pair of grids.
Imports System.Drawing.Drawing2D
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports C1.Win.C1SuperTooltip
Imports C1.C1Excel
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after each committed cell edit in flxPLSelling and ignores columns 0 to 9. Every value
    ''' is read with CDec, so an empty or non-numeric cell throws and lands in the Catch. The
    ''' remaining writes and the copy to flxPLSellingCopy for that edit are then skipped.
    ''' </summary>
    Private Sub flxPLSelling_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPLSelling.AfterEdit
        If e.Col > 9 Then
            Try
                ' An edit in column 10, 11 or 12 is answered by redoing the percentage and the
                ' derived figures from the row's current values.
                If e.Col = 10 Or e.Col = 11 Or e.Col = 12 Then
                    ' With no old price there is no base to divide by, so the whole new price is
                    ' taken as the change over a base of 1: a new price of 5 gives abs(5 - 0) / 1
                    ' * 100 = 500.
                    If CDec(flxPLSelling(e.Row, "Old Selling")) = 0 Then
                        Dim Percent As Decimal = (Math.Abs((CDec(flxPLSelling(e.Row, "New Selling Price")) - CDec(flxPLSelling(e.Row, "Old Selling"))) / 1) * 100)
                        flxPLSelling(e.Row, "Price Increase %") = Math.Round(Percent, 2)
                    Else
                        ' A price drop shows as a negative increase: old 200 and new 180 gives
                        ' -10, against 10 for 200 to 220.
                        Dim Percent As Decimal = (((CDec(flxPLSelling(e.Row, "New Selling Price")) - CDec(flxPLSelling(e.Row, "Old Selling"))) / CDec(flxPLSelling(e.Row, "Old Selling"))) * 100)
                        flxPLSelling(e.Row, "Price Increase %") = Math.Round(Percent, 2)
                    End If
                    Dim dblLocalCost As Decimal = CDec(flxPLSelling(e.Row, "Old Local Cost"))
                    Dim dblImportCost As Decimal = CDec(flxPLSelling(e.Row, "Old Import Cost"))
                    Dim dblNewPrice As Decimal = CDec(flxPLSelling(e.Row, "New Selling Price"))
                    Dim dblMargin As Decimal
                    If ((dblNewPrice > 0) And ((dblNewPrice - dblLocalCost) > 0)) Then
                        dblMargin = ((1 - (dblLocalCost / dblNewPrice)) * 100)
                    ElseIf ((dblNewPrice - dblLocalCost) <= 0) Then
                        ' A price at or below cost gives 0, not a negative margin.
                        dblMargin = 0
                    Else
                        dblMargin = 100
                    End If
                    dblMargin = Math.Round(dblMargin, 4)
                    Dim dblMarkup As Decimal
                    If ((dblLocalCost > 0) And ((dblNewPrice - dblLocalCost) > 0)) Then
                        dblMarkup = (((dblNewPrice - dblLocalCost) / dblLocalCost) * 100)
                    ElseIf ((dblNewPrice - dblLocalCost) <= 0) Then
                        dblMarkup = 0
                    Else
                        dblMarkup = 100
                    End If
                    dblMarkup = Math.Round(dblMarkup, 4)
                    Dim dblChargeMargin As Decimal
                    If ((dblNewPrice > 0) And ((dblNewPrice - dblImportCost) > 0)) Then
                        dblChargeMargin = ((1 - (dblImportCost / dblNewPrice)) * 100)
                    ElseIf ((dblNewPrice - dblImportCost) <= 0) Then
                        dblChargeMargin = 0
                    Else
                        dblChargeMargin = 100
                    End If
                    dblChargeMargin = Math.Round(dblChargeMargin, 4)
                    Dim dblChargeMarkup As Decimal
                    If ((dblImportCost > 0) And ((dblNewPrice - dblImportCost) > 0)) Then
                        dblChargeMarkup = (((dblNewPrice - dblImportCost) / dblImportCost) * 100)
                    ElseIf ((dblNewPrice - dblImportCost) <= 0) Then
                        dblChargeMarkup = 0
                    Else
                        dblChargeMarkup = 100
                    End If
                    dblChargeMarkup = Math.Round(dblChargeMarkup, 4)

                    ' The four figures written back to the row are measured against these new
                    ' costs, read from the row as it stands.
                    Dim dblNewLocalCost As Decimal = CDec(flxPLSelling(e.Row, "New Local Cost"))
                    Dim dblNewImportCost As Decimal = CDec(flxPLSelling(e.Row, "New Import Cost"))
                    Dim dblNewMargin As Decimal
                    ' Margin is the share of the price left after cost: cost 80 and price 100 give
                    ' (1 - 80 / 100) * 100 = 20. The price > 0 test keeps the division defined;
                    ' the last branch is reached only when price exceeds cost while price is not
                    ' positive, which needs a negative cost.
                    If ((dblNewPrice > 0) And ((dblNewPrice - dblNewLocalCost) > 0)) Then
                        dblNewMargin = ((1 - (dblNewLocalCost / dblNewPrice)) * 100)
                    ElseIf ((dblNewPrice - dblNewLocalCost) <= 0) Then
                        dblNewMargin = 0
                    Else
                        dblNewMargin = 100
                    End If
                    ' Margins and markups are kept to 4 decimal places, while Price Increase % is
                    ' rounded to 2.
                    dblNewMargin = Math.Round(dblNewMargin, 4)
                    Dim dblNewMarkup As Decimal
                    ' Markup is profit over cost rather than over price: cost 80 and price 100
                    ' give (100 - 80) / 80 * 100 = 25. A cost of 0 or below with a price above it
                    ' falls to 100 instead of dividing by zero, so cost 0 and price 50 give 100.
                    If ((dblNewLocalCost > 0) And ((dblNewPrice - dblNewLocalCost) > 0)) Then
                        dblNewMarkup = (((dblNewPrice - dblNewLocalCost) / dblNewLocalCost) * 100)
                    ElseIf ((dblNewPrice - dblNewLocalCost) <= 0) Then
                        dblNewMarkup = 0
                    Else
                        dblNewMarkup = 100
                    End If
                    dblNewMarkup = Math.Round(dblNewMarkup, 4)
                    Dim dblNewChargeMargin As Decimal
                    ' The import-cost pair follows the same rules with the new import cost as the
                    ' base: import cost 90 and price 120 give a margin of 25 and a markup of
                    ' 33.3333.
                    If ((dblNewPrice > 0) And ((dblNewPrice - dblNewImportCost) > 0)) Then
                        dblNewChargeMargin = ((1 - (dblNewImportCost / dblNewPrice)) * 100)
                    ElseIf ((dblNewPrice - dblNewImportCost) <= 0) Then
                        dblNewChargeMargin = 0
                    Else
                        dblNewChargeMargin = 100
                    End If
                    dblNewChargeMargin = Math.Round(dblNewChargeMargin, 4)
                    Dim dblNewChargeMarkup As Decimal
                    If ((dblNewImportCost > 0) And ((dblNewPrice - dblNewImportCost) > 0)) Then
                        dblNewChargeMarkup = (((dblNewPrice - dblNewImportCost) / dblNewImportCost) * 100)
                    ElseIf ((dblNewPrice - dblNewImportCost) <= 0) Then
                        dblNewChargeMarkup = 0
                    Else
                        dblNewChargeMarkup = 100
                    End If
                    dblNewChargeMarkup = Math.Round(dblNewChargeMarkup, 4)

                    ' These four cells and Price Increase % are the only cells this branch writes
                    ' in the row.
                    flxPLSelling(e.Row, "Markup New Local Cost") = dblNewMarkup
                    flxPLSelling(e.Row, "Margin New Local Cost") = dblNewMargin
                    flxPLSelling(e.Row, "Markup New Imp Cost") = dblNewChargeMarkup
                    flxPLSelling(e.Row, "Margin New Imp Cost") = dblNewChargeMargin
                End If
                If e.Col = 12 Then
                    If CDec(flxPLSelling(e.Row, "Old Selling")) = 0 Then
                        Dim Percent As Decimal = (Math.Abs((CDec(flxPLSelling(e.Row, "New Selling Price")) - CDec(flxPLSelling(e.Row, "Old Selling"))) / 1) * 100)
                        flxPLSelling(e.Row, "Price Increase %") = Math.Round(Percent, 2)
                    Else
                        Dim Percent As Decimal = (((CDec(flxPLSelling(e.Row, "New Selling Price")) - CDec(flxPLSelling(e.Row, "Old Selling"))) / CDec(flxPLSelling(e.Row, "Old Selling"))) * 100)
                        flxPLSelling(e.Row, "Price Increase %") = Math.Round(Percent, 2)
                    End If
                End If
                If e.Col = 13 Then
                    ' The price has to be written before it is read back on the next lines, so the
                    ' margins below use the new price. The sign of the percentage is kept:
                    ' old 200 at -10 gives 180, and at 10 gives 220.
                    flxPLSelling(e.Row, "New Selling Price") = (Math.Round((CDec(flxPLSelling(e.Row, "Price Increase %")) * CDec(flxPLSelling(e.Row, "Old Selling")) / 100), 4)) + CDec(flxPLSelling(e.Row, "Old Selling"))
                    ' From here the steps and the four cells written match the branch for columns
                    ' 10 to 12, so a change to the margin or markup rules has to be made in both
                    ' places.
                    Dim dblLocalCost As Decimal = CDec(flxPLSelling(e.Row, "Old Local Cost"))
                    Dim dblImportCost As Decimal = CDec(flxPLSelling(e.Row, "Old Import Cost"))
                    Dim dblNewPrice As Decimal = CDec(flxPLSelling(e.Row, "New Selling Price"))
                    Dim dblMargin As Decimal
                    If ((dblNewPrice > 0) And ((dblNewPrice - dblLocalCost) > 0)) Then
                        dblMargin = ((1 - (dblLocalCost / dblNewPrice)) * 100)
                    ElseIf ((dblNewPrice - dblLocalCost) <= 0) Then
                        dblMargin = 0
                    Else
                        dblMargin = 100
                    End If
                    dblMargin = Math.Round(dblMargin, 4)
                    Dim dblMarkup As Decimal
                    If ((dblLocalCost > 0) And ((dblNewPrice - dblLocalCost) > 0)) Then
                        dblMarkup = (((dblNewPrice - dblLocalCost) / dblLocalCost) * 100)
                    ElseIf ((dblNewPrice - dblLocalCost) <= 0) Then
                        dblMarkup = 0
                    Else
                        dblMarkup = 100
                    End If
                    dblMarkup = Math.Round(dblMarkup, 4)
                    Dim dblChargeMargin As Decimal
                    If ((dblNewPrice > 0) And ((dblNewPrice - dblImportCost) > 0)) Then
                        dblChargeMargin = ((1 - (dblImportCost / dblNewPrice)) * 100)
                    ElseIf ((dblNewPrice - dblImportCost) <= 0) Then
                        dblChargeMargin = 0
                    Else
                        dblChargeMargin = 100
                    End If
                    dblChargeMargin = Math.Round(dblChargeMargin, 4)
                    Dim dblChargeMarkup As Decimal
                    If ((dblImportCost > 0) And ((dblNewPrice - dblImportCost) > 0)) Then
                        dblChargeMarkup = (((dblNewPrice - dblImportCost) / dblImportCost) * 100)
                    ElseIf ((dblNewPrice - dblImportCost) <= 0) Then
                        dblChargeMarkup = 0
                    Else
                        dblChargeMarkup = 100
                    End If
                    dblChargeMarkup = Math.Round(dblChargeMarkup, 4)

                    Dim dblNewLocalCost As Decimal = CDec(flxPLSelling(e.Row, "New Local Cost"))
                    Dim dblNewImportCost As Decimal = CDec(flxPLSelling(e.Row, "New Import Cost"))
                    Dim dblNewMargin As Decimal
                    If ((dblNewPrice > 0) And ((dblNewPrice - dblNewLocalCost) > 0)) Then
                        dblNewMargin = ((1 - (dblNewLocalCost / dblNewPrice)) * 100)
                    ElseIf ((dblNewPrice - dblNewLocalCost) <= 0) Then
                        dblNewMargin = 0
                    Else
                        dblNewMargin = 100
                    End If
                    dblNewMargin = Math.Round(dblNewMargin, 4)
                    Dim dblNewMarkup As Decimal
                    If ((dblNewLocalCost > 0) And ((dblNewPrice - dblNewLocalCost) > 0)) Then
                        dblNewMarkup = (((dblNewPrice - dblNewLocalCost) / dblNewLocalCost) * 100)
                    ElseIf ((dblNewPrice - dblNewLocalCost) <= 0) Then
                        dblNewMarkup = 0
                    Else
                        dblNewMarkup = 100
                    End If
                    dblNewMarkup = Math.Round(dblNewMarkup, 4)
                    Dim dblNewChargeMargin As Decimal
                    If ((dblNewPrice > 0) And ((dblNewPrice - dblNewImportCost) > 0)) Then
                        dblNewChargeMargin = ((1 - (dblNewImportCost / dblNewPrice)) * 100)
                    ElseIf ((dblNewPrice - dblNewImportCost) <= 0) Then
                        dblNewChargeMargin = 0
                    Else
                        dblNewChargeMargin = 100
                    End If
                    dblNewChargeMargin = Math.Round(dblNewChargeMargin, 4)
                    Dim dblNewChargeMarkup As Decimal
                    If ((dblNewImportCost > 0) And ((dblNewPrice - dblNewImportCost) > 0)) Then
                        dblNewChargeMarkup = (((dblNewPrice - dblNewImportCost) / dblNewImportCost) * 100)
                    ElseIf ((dblNewPrice - dblNewImportCost) <= 0) Then
                        dblNewChargeMarkup = 0
                    Else
                        dblNewChargeMarkup = 100
                    End If
                    dblNewChargeMarkup = Math.Round(dblNewChargeMarkup, 4)

                    flxPLSelling(e.Row, "Markup New Local Cost") = dblNewMarkup
                    flxPLSelling(e.Row, "Margin New Local Cost") = dblNewMargin
                    flxPLSelling(e.Row, "Markup New Imp Cost") = dblNewChargeMarkup
                    flxPLSelling(e.Row, "Margin New Imp Cost") = dblNewChargeMargin
                End If
                ' Runs for every edit past column 9, including columns neither branch above
                ' handles, so those values are still copied. It is reached only if nothing above
                ' threw. ItemIndex is read from the edited row and used to locate its counterpart
                ' in the copy grid.
                FlxAfterEdit_Pricelist(e.Col, e.Row, CInt(flxPLSelling(e.Row, "ItemIndex")))
            Catch ex As Exception
                ' The error is shown, not rethrown. The grid keeps the value the user entered even
                ' when the derived cells were not updated.
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Mirrors FlxAfterEdit_Pricelist for flxSelling and flxSellingCopy, so the two must stay in
    ''' step if the copied columns change.
    ''' </summary>
    Private Sub FlxAfterEdit_Selling(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal ItemIndex As Integer = 0)
        Me.OK_Button.Enabled = True
        ' Neither method clears blnPLFlag; once either has run it stays True, whether or not the
        ' copy succeeds.
        If (blnPLFlag = False) Then
            blnPLFlag = True
        End If
        ' FindRow looks in column 25, starting at row 1 and wrapping past the last row, for a cell
        ' equal to ItemIndex, and returns -1 when none matches.
        Dim row_no As Integer = flxSellingCopy.FindRow(ItemIndex, 1, 25, True)
        ' With row_no at -1 the first assignment throws and the empty Catch drops it, so the copy
        ' is skipped without notice. A conversion failure part-way leaves the earlier columns
        ' copied and Flg unset.
        Try
            flxSellingCopy(row_no, "Price (Stock Unit)") = CDec(flxSelling(Row, "Price (Stock Unit)"))
            flxSellingCopy(row_no, "New Local Cost") = CDec(flxSelling(Row, "New Local Cost"))
            flxSellingCopy(row_no, "New Import Cost") = CDec(flxSelling(Row, "New Import Cost"))
            flxSellingCopy(row_no, "New Selling Price") = CDec(flxSelling(Row, "New Selling Price"))
            ' Written last, so Flg is 1 only on rows where all four values were copied.
            flxSellingCopy(row_no, "Flg") = 1
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Called from flxPLSelling_AfterEdit with the edited row and its ItemIndex; left at the
    ''' default of 0, the lookup searches column 25 for 0.
    ''' </summary>
    Private Sub FlxAfterEdit_Pricelist(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal ItemIndex As Integer = 0)
        Me.OK_Button.Enabled = True
        If (blnPLFlag = False) Then
            blnPLFlag = True
        End If
        ' Rows are matched by the ItemIndex value in column 25, not by position, so the copy
        ' grid's row order need not follow flxPLSelling's.
        Dim row_no As Integer = flxPLSellingCopy.FindRow(ItemIndex, 1, 25, True)
        Try
            ' Each cell goes through CDec before being stored, so the copy holds Decimal values.
            ' An empty source cell throws here and is dropped by the Catch below.
            flxPLSellingCopy(row_no, "Price (Stock Unit)") = CDec(flxPLSelling(Row, "Price (Stock Unit)"))
            flxPLSellingCopy(row_no, "New Local Cost") = CDec(flxPLSelling(Row, "New Local Cost"))
            flxPLSellingCopy(row_no, "New Import Cost") = CDec(flxPLSelling(Row, "New Import Cost"))
            flxPLSellingCopy(row_no, "New Selling Price") = CDec(flxPLSelling(Row, "New Selling Price"))
            ' Set only after the four values above have been stored, so a row with Flg = 1 carries
            ' a full set of the latest price and costs.
            flxPLSellingCopy(row_no, "Flg") = 1
        Catch
        End Try
    End Sub


End Class
End Namespace
