' Recalculates a selling-price grid row after one of its pricing cells is edited, and sets header
' tooltips as the mouse moves over the grid. Editing column 12, 13 or 14 recomputes the price
' increase percentage from the old and new selling prices. Editing column 15 goes the other way
' and derives the new selling price from the percentage. Both paths then refresh the markup and
' margin columns against the new local and import costs, and the row is handed to
' FlxAfterEdit_Selling. A failure at any step is reported in ErrorDialog rather than thrown out of
' the event.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

    Private Sub flxSelling_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSelling.AfterEdit


        ' Only edits to columns after 11 are handled. Editing columns 0 to 11 changes no derived
        ' cell and does not call FlxAfterEdit_Selling.
        If e.Col > 11 Then

            Try
                ' Columns 12 and 13 are the new estimated local and import costs, and 14 is the
                ' new selling price, as the header tooltips below show. An edit to any of them
                ' makes the figures below use the value just typed.
                If e.Col = 14 Or e.Col = 12 Or e.Col = 13 Then
                    ' With no old price there is nothing to divide by, so the change is taken
                    ' against 1 and made positive. A new price of 5 then shows as 500.00 whichever
                    ' way it moved.
                    If CDec(flxSelling(e.Row, "Old Selling")) = 0 Then
                        flxSelling(e.Row, "Price Increase %") = Math.Round(Math.Abs((CDec(flxSelling(e.Row, "New Selling Price")) - CDec(flxSelling(e.Row, "Old Selling"))) / 1) * 100, 2)
                    Else
                        ' A drop shows as a negative figure: old 80 to new 100 gives
                        ' 25.00, and old 100 to new 80 gives -20.00.
                        flxSelling(e.Row, "Price Increase %") = Math.Round(((CDec(flxSelling(e.Row, "New Selling Price")) - CDec(flxSelling(e.Row, "Old Selling"))) / CDec(flxSelling(e.Row, "Old Selling"))) * 100, 2)
                    End If

                    ' Cells are read by column name and converted implicitly to Decimal. A value
                    ' that cannot convert throws, and the Catch at the end reports it.
                    Dim vOldLocalCost As Decimal = flxSelling(e.Row, "Old Local Cost")
                    Dim vOldImportCost As Decimal = flxSelling(e.Row, "Old Import Cost")
                    Dim vNewSelling As Decimal = flxSelling(e.Row, "New Selling Price")


                    ' These margins against the old costs are computed from the new selling price.
                    ' When selling equals cost the else branch gives 100, not the 0 that the
                    ' new-cost figures below give.
                    Dim vOldMarginLocalCost As Decimal
                    If vNewSelling > 0 And (vNewSelling - vOldLocalCost) > 0 Then
                        ' The margin is the share of the selling price left after cost: cost 60
                        ' and selling 80 give (1 - 0.75) * 100 = 25.
                        vOldMarginLocalCost = (1 - (vOldLocalCost / vNewSelling)) * 100
                    ElseIf (vNewSelling - vOldLocalCost) < 0 Then
                        vOldMarginLocalCost = 0
                    Else
                        vOldMarginLocalCost = 100
                    End If

                    vOldMarginLocalCost = System.Math.Round(vOldMarginLocalCost, 4)

                    Dim vOldMarkupLocalCost As Decimal
                    If vOldLocalCost > 0 And (vNewSelling - vOldLocalCost) > 0 Then
                        ' The markup is profit over cost: cost 60 and selling 80 give 20 / 60 *
                        ' 100 = 33.3333 after rounding.
                        vOldMarkupLocalCost = ((vNewSelling - vOldLocalCost) / vOldLocalCost) * 100
                    ElseIf (vNewSelling - vOldLocalCost) < 0 Then
                        vOldMarkupLocalCost = 0
                    Else
                        vOldMarkupLocalCost = 100
                    End If
                    vOldMarkupLocalCost = System.Math.Round(vOldMarkupLocalCost, 4)

                    Dim vOldMarginImportCost As Decimal
                    If vNewSelling > 0 And (vNewSelling - vOldImportCost) > 0 Then
                        vOldMarginImportCost = (1 - (vOldImportCost / vNewSelling)) * 100
                    ElseIf (vNewSelling - vOldImportCost) < 0 Then
                        vOldMarginImportCost = 0
                    Else
                        vOldMarginImportCost = 100
                    End If

                    vOldMarginImportCost = System.Math.Round(vOldMarginImportCost, 4)

                    Dim vOldMarkupImportCost As Decimal
                    If vOldImportCost > 0 And (vNewSelling - vOldImportCost) > 0 Then
                        vOldMarkupImportCost = ((vNewSelling - vOldImportCost) / vOldImportCost) * 100
                    ElseIf (vNewSelling - vOldImportCost) < 0 Then
                        vOldMarkupImportCost = 0
                    Else
                        vOldMarkupImportCost = 100
                    End If

                    vOldMarkupImportCost = System.Math.Round(vOldMarkupImportCost, 4)

                    ' These are read after the edit, so a change to column 12 or 13 is already in
                    ' them.
                    Dim vNewLocalCost As Decimal = flxSelling(e.Row, "New Local Cost")
                    Dim vNewImportCost As Decimal = flxSelling(e.Row, "New Import Cost")

                    ' Selling at or below the new local cost gives a margin of 0. For example,
                    ' cost 50 and selling 50 give 0, while cost 40 and selling 50 give (1 - 0.8) *
                    ' 100 = 20.
                    Dim vNewMarginLocalCost As Decimal
                    If vNewSelling > 0 And (vNewSelling - vNewLocalCost) > 0 Then
                        vNewMarginLocalCost = (1 - (vNewLocalCost / vNewSelling)) * 100
                    ElseIf (vNewSelling - vNewLocalCost) <= 0 Then
                        vNewMarginLocalCost = 0
                    Else
                        ' This is reached only when selling is zero or negative yet still above
                        ' cost, which needs a negative cost.
                        vNewMarginLocalCost = 100
                    End If

                    vNewMarginLocalCost = System.Math.Round(vNewMarginLocalCost, 4)

                    Dim vNewMarkupLocalCost As Decimal
                    ' A zero or negative cost skips the division and, with selling above it, falls
                    ' to the else branch. So cost 0 and selling 10 give 100. Cost 40 and selling
                    ' 50 give 10 / 40 * 100 = 25.
                    If vNewLocalCost > 0 And (vNewSelling - vNewLocalCost) > 0 Then
                        vNewMarkupLocalCost = ((vNewSelling - vNewLocalCost) / vNewLocalCost) * 100
                    ElseIf (vNewSelling - vNewLocalCost) <= 0 Then
                        vNewMarkupLocalCost = 0
                    Else
                        vNewMarkupLocalCost = 100
                    End If
                    vNewMarkupLocalCost = System.Math.Round(vNewMarkupLocalCost, 4)

                    Dim vNewMarginImportCost As Decimal
                    ' The import-cost margin follows the same rules as the local one: at or below
                    ' cost gives 0, and cost 80 with selling 100 gives 20.
                    If vNewSelling > 0 And (vNewSelling - vNewImportCost) > 0 Then
                        vNewMarginImportCost = (1 - (vNewImportCost / vNewSelling)) * 100
                    ElseIf (vNewSelling - vNewImportCost) <= 0 Then
                        vNewMarginImportCost = 0
                    Else
                        vNewMarginImportCost = 100
                    End If

                    vNewMarginImportCost = System.Math.Round(vNewMarginImportCost, 4)

                    Dim vNewMarkupImportCost As Decimal
                    ' The import-cost markup follows the local rule too: zero import cost with a
                    ' positive price gives 100, and cost 80 with selling 100 gives 25.
                    If vNewImportCost > 0 And (vNewSelling - vNewImportCost) > 0 Then
                        vNewMarkupImportCost = ((vNewSelling - vNewImportCost) / vNewImportCost) * 100
                    ElseIf (vNewSelling - vNewImportCost) <= 0 Then
                        vNewMarkupImportCost = 0

                    Else
                        vNewMarkupImportCost = 100
                    End If
                    vNewMarkupImportCost = System.Math.Round(vNewMarkupImportCost, 4)

                    ' Only the four figures against the new costs are written back, each rounded
                    ' to 4 places. The grid column names use "Imp" where the tooltips say
                    ' "Import".
                    flxSelling(e.Row, "Markup New Local Cost") = vNewMarkupLocalCost
                    flxSelling(e.Row, "Margin New Local Cost") = vNewMarginLocalCost
                    flxSelling(e.Row, "Markup New Imp Cost") = vNewMarkupImportCost
                    flxSelling(e.Row, "Margin New Imp Cost") = vNewMarginImportCost

                End If

                ' For a selling-price edit the percentage is set again here from the same cells,
                ' so the result matches the one above.
                If e.Col = 14 Then


                    If CDec(flxSelling(e.Row, "Old Selling")) = 0 Then
                        flxSelling(e.Row, "Price Increase %") = Math.Round(Math.Abs((CDec(flxSelling(e.Row, "New Selling Price")) - CDec(flxSelling(e.Row, "Old Selling"))) / 1) * 100, 2)
                    Else
                        flxSelling(e.Row, "Price Increase %") = Math.Round(((CDec(flxSelling(e.Row, "New Selling Price")) - CDec(flxSelling(e.Row, "Old Selling"))) / CDec(flxSelling(e.Row, "Old Selling"))) * 100, 2)
                    End If
                End If

                ' Column 15 is the percentage. Editing it replaces the new selling price, so that
                ' price must be written before the figures below read it.
                If e.Col = 15 Then


                    ' The increase is rounded to 4 places and added with its sign: on an old
                    ' price of 80, 10 gives 88 and -10 gives 72.
                    flxSelling(e.Row, "New Selling Price") = Math.Round((CDec(flxSelling(e.Row, "Price Increase %")) * CDec(flxSelling(e.Row, "Old Selling"))) / 100, 4) + CDec(flxSelling(e.Row, "Old Selling"))

                    Dim vOldLocalCost As Decimal = flxSelling(e.Row, "Old Local Cost")
                    Dim vOldImportCost As Decimal = flxSelling(e.Row, "Old Import Cost")
                    ' This reads back the price just written, which is the rounded increase plus
                    ' the old price, so the figures below use that exact value.
                    Dim vNewSelling As Decimal = flxSelling(e.Row, "New Selling Price")


                    Dim vOldMarginLocalCost As Decimal
                    ' From here on, each markup and margin is worked out the same way and with the
                    ' same cut-offs as in the column 12 to 14 branch above.
                    If vNewSelling > 0 And (vNewSelling - vOldLocalCost) > 0 Then
                        vOldMarginLocalCost = (1 - (vOldLocalCost / vNewSelling)) * 100
                    ElseIf (vNewSelling - vOldLocalCost) < 0 Then
                        vOldMarginLocalCost = 0
                    Else
                        vOldMarginLocalCost = 100
                    End If

                    vOldMarginLocalCost = System.Math.Round(vOldMarginLocalCost, 4)

                    Dim vOldMarkupLocalCost As Decimal
                    If vOldLocalCost > 0 And (vNewSelling - vOldLocalCost) > 0 Then
                        vOldMarkupLocalCost = ((vNewSelling - vOldLocalCost) / vOldLocalCost) * 100
                    ElseIf (vNewSelling - vOldLocalCost) < 0 Then
                        vOldMarkupLocalCost = 0
                    Else
                        vOldMarkupLocalCost = 100
                    End If
                    vOldMarkupLocalCost = System.Math.Round(vOldMarkupLocalCost, 4)

                    Dim vOldMarginImportCost As Decimal
                    If vNewSelling > 0 And (vNewSelling - vOldImportCost) > 0 Then
                        vOldMarginImportCost = (1 - (vOldImportCost / vNewSelling)) * 100
                    ElseIf (vNewSelling - vOldImportCost) < 0 Then
                        vOldMarginImportCost = 0
                    Else
                        vOldMarginImportCost = 100
                    End If

                    vOldMarginImportCost = System.Math.Round(vOldMarginImportCost, 4)

                    Dim vOldMarkupImportCost As Decimal
                    If vOldImportCost > 0 And (vNewSelling - vOldImportCost) > 0 Then
                        vOldMarkupImportCost = ((vNewSelling - vOldImportCost) / vOldImportCost) * 100
                    ElseIf (vNewSelling - vOldImportCost) < 0 Then
                        vOldMarkupImportCost = 0
                    Else
                        vOldMarkupImportCost = 100
                    End If

                    vOldMarkupImportCost = System.Math.Round(vOldMarkupImportCost, 4)

                    Dim vNewLocalCost As Decimal = flxSelling(e.Row, "New Local Cost")
                    Dim vNewImportCost As Decimal = flxSelling(e.Row, "New Import Cost")

                    Dim vNewMarginLocalCost As Decimal
                    ' With the percentage at -100 or below, the new price is zero or negative, so
                    ' every new-cost margin and markup drops to 0 for any positive cost.
                    If vNewSelling > 0 And (vNewSelling - vNewLocalCost) > 0 Then
                        vNewMarginLocalCost = (1 - (vNewLocalCost / vNewSelling)) * 100
                    ElseIf (vNewSelling - vNewLocalCost) <= 0 Then
                        vNewMarginLocalCost = 0
                    Else
                        vNewMarginLocalCost = 100
                    End If

                    vNewMarginLocalCost = System.Math.Round(vNewMarginLocalCost, 4)

                    Dim vNewMarkupLocalCost As Decimal
                    If vNewLocalCost > 0 And (vNewSelling - vNewLocalCost) > 0 Then
                        vNewMarkupLocalCost = ((vNewSelling - vNewLocalCost) / vNewLocalCost) * 100
                    ElseIf (vNewSelling - vNewLocalCost) <= 0 Then
                        vNewMarkupLocalCost = 0
                    Else
                        vNewMarkupLocalCost = 100
                    End If
                    vNewMarkupLocalCost = System.Math.Round(vNewMarkupLocalCost, 4)

                    Dim vNewMarginImportCost As Decimal


                    If vNewSelling > 0 And (vNewSelling - vNewImportCost) > 0 Then
                        vNewMarginImportCost = (1 - (vNewImportCost / vNewSelling)) * 100
                    ElseIf (vNewSelling - vNewImportCost) <= 0 Then
                        vNewMarginImportCost = 0
                    Else
                        vNewMarginImportCost = 100
                    End If

                    vNewMarginImportCost = System.Math.Round(vNewMarginImportCost, 4)


                    Dim vNewMarkupImportCost As Decimal
                    If vNewImportCost > 0 And (vNewSelling - vNewImportCost) > 0 Then
                        vNewMarkupImportCost = ((vNewSelling - vNewImportCost) / vNewImportCost) * 100
                    ElseIf (vNewSelling - vNewImportCost) <= 0 Then
                        vNewMarkupImportCost = 0
                    Else
                        vNewMarkupImportCost = 100
                    End If
                    vNewMarkupImportCost = System.Math.Round(vNewMarkupImportCost, 4)

                    ' These are the same four columns the column 12 to 14 path writes, so both
                    ' paths leave a row consistent.
                    flxSelling(e.Row, "Markup New Local Cost") = vNewMarkupLocalCost
                    flxSelling(e.Row, "Margin New Local Cost") = vNewMarginLocalCost
                    flxSelling(e.Row, "Markup New Imp Cost") = vNewMarkupImportCost
                    flxSelling(e.Row, "Margin New Imp Cost") = vNewMarginImportCost

                End If

                ' This runs for every handled column, including 16 and above, and only after the
                ' derived cells are written, so it sees the updated row. The row's ItemIndex cell
                ' is passed as it stands.
                FlxAfterEdit_Selling(e.Col, e.Row, flxSelling(e.Row, "ItemIndex"))

            Catch ex As Exception
                ' A failure stops the remaining steps, including the FlxAfterEdit_Selling call.
                ' Cells already written before the failure keep their new values.
                ErrorDialog.Show(ex, Me, False)
            End Try


        End If

    End Sub
    Private Sub flxSelling_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSelling.MouseEnterCell
        ' Only row 0 gets a column-specific text. Columns 8 to 19 each map to one label, and
        ' columns 12 to 15 are the four that the edit handler reacts to.
        If e.Row = 0 Then

            If e.Col = 8 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "Markup Old Local Cost")
            ElseIf e.Col = 9 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "Margin Old Local Cost")
            ElseIf e.Col = 10 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "Markup Old Import Cost")
            ElseIf e.Col = 11 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "Margin Old Import Cost")
            ElseIf e.Col = 12 Then
                ' The labels are fixed texts and are not read from the grid. Column 12's label
                ' reads "New Estimated Local Cost", while the edit handler reads that value from
                ' "New Local Cost".
                C1SuperTooltip1.SetToolTip(flxSelling, "New Estimated Local Cost")
            ElseIf e.Col = 13 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "New Estimated Import Cost")
            ElseIf e.Col = 14 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "New Selling Price")
            ElseIf e.Col = 15 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "Price Increase %")
            ElseIf e.Col = 16 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "Markup New Local Cost")
            ElseIf e.Col = 17 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "Margin New Local Cost")
            ElseIf e.Col = 18 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "Markup New Import Cost")
            ElseIf e.Col = 19 Then
                C1SuperTooltip1.SetToolTip(flxSelling, "Margin New Import Cost")
            Else
                ' Header columns outside 8 to 19 are given empty text, which replaces the label
                ' from the last header cell.
                C1SuperTooltip1.SetToolTip(flxSelling, "")

            End If

        Else
            ' Any cell below the header row likewise gets empty text, so a header label does not
            ' carry over into the data rows.
            C1SuperTooltip1.SetToolTip(flxSelling, "")
        End If
    End Sub

End Class
End Namespace
