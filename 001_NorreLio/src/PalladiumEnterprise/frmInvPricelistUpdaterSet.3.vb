' Gives four C1FlexGrid grids, two selling grids and two pricelist selling grids, their internal
' column names and then shows either the markup or the margin columns. The single method works in
' three steps. It sets the header caption of column 2 on the two selling grids. It names every
' existing column per grid and appends one hidden "ItemIndex" column to each. It then toggles
' markup against margin column visibility from cboMarginMarkup. The grids share column names but
' not column order, so each grid's indexes are listed separately.
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assumes flxSellingCopy and flxPLSellingCopy already hold at least 25 columns (indexes 0 to
    ''' 24), flxSelling at least 24 and flxPLSelling at least 23, since each of those indexes is
    ''' addressed directly.
    ''' </summary>
    Private Sub SetColumnNameForFlexGrid()

        ' Caption is the header text users see while Name is the key used to look a column up, so
        ' column 2 reads "Total Usage" on screen but is still found by the name "Sales".
        flxSellingCopy.Cols(2).Caption = "Total Usage"
        flxSelling.Cols(2).Caption = "Total Usage"

        ' This grid's order differs from flxSelling: "New Selling Price" sits at 6 here but at 14
        ' there, and "Landed Cost" at 22 here but at 5 there, so any index-based access must use
        ' the grid's own position.
        flxSellingCopy.Cols(0).Name = "Number"
        flxSellingCopy.Cols(1).Name = "Description"
        flxSellingCopy.Cols(2).Name = "Sales"
        flxSellingCopy.Cols(3).Name = "Pricelist Usage"
        flxSellingCopy.Cols(4).Name = "Last Rec Cost"
        flxSellingCopy.Cols(5).Name = "Price (Stock Unit)"
        flxSellingCopy.Cols(6).Name = "New Selling Price"
        flxSellingCopy.Cols(7).Name = "Price Increase %"
        flxSellingCopy.Cols(8).Name = "OLD SELLING PRICE"
        flxSellingCopy.Cols(9).Name = "Markup Old Local Cost"
        flxSellingCopy.Cols(10).Name = "Margin Old Local Cost"
        flxSellingCopy.Cols(11).Name = "Markup Old Imp Cost"
        flxSellingCopy.Cols(12).Name = "Margin Old Imp Cost"
        flxSellingCopy.Cols(13).Name = "New Local Cost"
        flxSellingCopy.Cols(14).Name = "New Import Cost"
        flxSellingCopy.Cols(15).Name = "Markup New Local Cost"
        flxSellingCopy.Cols(16).Name = "Margin New Local Cost"
        flxSellingCopy.Cols(17).Name = "Markup New Imp Cost"
        flxSellingCopy.Cols(18).Name = "Margin New Imp Cost"
        flxSellingCopy.Cols(19).Name = "Category"
        ' "Flg" is named only in the two copy grids (here at 20, in flxPLSellingCopy at 19);
        ' flxSelling and flxPLSelling have no column of that name.
        flxSellingCopy.Cols(20).Name = "Flg"
        flxSellingCopy.Cols(21).Name = "Sell Unit"
        flxSellingCopy.Cols(22).Name = "Landed Cost"
        flxSellingCopy.Cols(23).Name = "Old Local Cost"
        flxSellingCopy.Cols(24).Name = "Old Import Cost"
        ' Cols.Add appends after the last existing column, so with exactly 25 columns ItemIndex
        ' lands at index 25. Zero width plus Visible False keeps it off screen while it stays
        ' reachable by the name "ItemIndex".
        Dim hiddenCol As Column = flxSellingCopy.Cols.Add()
        hiddenCol.Width = 0
        hiddenCol.Name = "ItemIndex"
        hiddenCol.Caption = "ItemIndex"
        hiddenCol.AllowDragging = False
        hiddenCol.ImageAlign = ImageAlignEnum.CenterCenter
        hiddenCol.TextAlign = TextAlignEnum.LeftCenter
        hiddenCol.Visible = False

        ' Unlike the copy grid, this grid names "Old Selling" rather than "OLD SELLING PRICE",
        ' places "Landed Cost" early at 5, and has no "Flg" column, giving 24 named columns before
        ' ItemIndex.
        flxSelling.Cols(0).Name = "Number"
        flxSelling.Cols(1).Name = "Description"
        flxSelling.Cols(2).Name = "Sales"
        flxSelling.Cols(3).Name = "Pricelist Usage"
        flxSelling.Cols(4).Name = "Last Rec Cost"
        flxSelling.Cols(5).Name = "Landed Cost"
        flxSelling.Cols(6).Name = "Old Selling"
        flxSelling.Cols(7).Name = "Price (Stock Unit)"
        flxSelling.Cols(8).Name = "Markup Old Local Cost"
        flxSelling.Cols(9).Name = "Margin Old Local Cost"
        flxSelling.Cols(10).Name = "Markup Old Imp Cost"
        flxSelling.Cols(11).Name = "Margin Old Imp Cost"
        flxSelling.Cols(12).Name = "New Local Cost"
        flxSelling.Cols(13).Name = "New Import Cost"
        flxSelling.Cols(14).Name = "New Selling Price"
        flxSelling.Cols(15).Name = "Price Increase %"
        flxSelling.Cols(16).Name = "Markup New Local Cost"
        flxSelling.Cols(17).Name = "Margin New Local Cost"
        flxSelling.Cols(18).Name = "Markup New Imp Cost"
        flxSelling.Cols(19).Name = "Margin New Imp Cost"
        flxSelling.Cols(20).Name = "Category"
        flxSelling.Cols(21).Name = "Sell Unit"
        flxSelling.Cols(22).Name = "Old Local Cost"
        flxSelling.Cols(23).Name = "Old Import Cost"
        ' Same hidden ItemIndex setup as the copy grid; here it is appended after index 23.
        Dim hiddenColSelling As Column = flxSelling.Cols.Add()
        hiddenColSelling.Width = 0
        hiddenColSelling.Name = "ItemIndex"
        hiddenColSelling.Caption = "ItemIndex"
        hiddenColSelling.AllowDragging = False
        hiddenColSelling.ImageAlign = ImageAlignEnum.CenterCenter
        hiddenColSelling.TextAlign = TextAlignEnum.LeftCenter
        hiddenColSelling.Visible = False

        ' The pricelist grids drop "Sales" and "Pricelist Usage" and add a "Pricelist" column;
        ' this copy grid also names a "uId" column at 22 that flxPLSelling lacks.
        flxPLSellingCopy.Cols(0).Name = "Number"
        flxPLSellingCopy.Cols(1).Name = "Description"
        flxPLSellingCopy.Cols(2).Name = "Last Rec Cost"
        flxPLSellingCopy.Cols(3).Name = "Price (Stock Unit)"
        flxPLSellingCopy.Cols(4).Name = "Markup Old Local Cost"
        flxPLSellingCopy.Cols(5).Name = "Margin Old Local Cost"
        flxPLSellingCopy.Cols(6).Name = "Markup Old Imp Cost"
        flxPLSellingCopy.Cols(7).Name = "Margin Old Imp Cost"
        flxPLSellingCopy.Cols(8).Name = "New Local Cost"
        flxPLSellingCopy.Cols(9).Name = "New Import Cost"
        flxPLSellingCopy.Cols(10).Name = "New Selling Price"
        flxPLSellingCopy.Cols(11).Name = "Price Increase %"
        flxPLSellingCopy.Cols(12).Name = "Markup New Local Cost"
        flxPLSellingCopy.Cols(13).Name = "Margin New Local Cost"
        flxPLSellingCopy.Cols(14).Name = "Markup New Imp Cost"
        flxPLSellingCopy.Cols(15).Name = "Margin New Imp Cost"
        flxPLSellingCopy.Cols(16).Name = "OLD SELLING PRICE"
        flxPLSellingCopy.Cols(17).Name = "Category"
        flxPLSellingCopy.Cols(18).Name = "Pricelist"
        flxPLSellingCopy.Cols(19).Name = "Flg"
        flxPLSellingCopy.Cols(20).Name = "Sell Unit"
        flxPLSellingCopy.Cols(21).Name = "Landed Cost"
        flxPLSellingCopy.Cols(22).Name = "uId"
        flxPLSellingCopy.Cols(23).Name = "Old Local Cost"
        flxPLSellingCopy.Cols(24).Name = "Old Import Cost"
        ' Appended after index 24 when the grid holds exactly 25 columns, like the other copy
        ' grid.
        Dim hiddenColPLSellingCopy As Column = flxPLSellingCopy.Cols.Add()
        hiddenColPLSellingCopy.Width = 0
        hiddenColPLSellingCopy.Name = "ItemIndex"
        hiddenColPLSellingCopy.Caption = "ItemIndex"
        hiddenColPLSellingCopy.AllowDragging = False
        hiddenColPLSellingCopy.ImageAlign = ImageAlignEnum.CenterCenter
        hiddenColPLSellingCopy.TextAlign = TextAlignEnum.LeftCenter
        hiddenColPLSellingCopy.Visible = False

        ' flxPLSelling has 23 named columns (0 to 22), the fewest of the four, so its ItemIndex is
        ' appended after index 22.
        flxPLSelling.Cols(0).Name = "Number"
        flxPLSelling.Cols(1).Name = "Description"
        flxPLSelling.Cols(2).Name = "Last Rec Cost"
        flxPLSelling.Cols(3).Name = "Price (Stock Unit)"
        flxPLSelling.Cols(4).Name = "Landed Cost"
        flxPLSelling.Cols(5).Name = "Old Selling"
        flxPLSelling.Cols(6).Name = "Markup Old Local Cost"
        flxPLSelling.Cols(7).Name = "Margin Old Local Cost"
        flxPLSelling.Cols(8).Name = "Markup Old Imp Cost"
        flxPLSelling.Cols(9).Name = "Margin Old Imp Cost"
        flxPLSelling.Cols(10).Name = "New Local Cost"
        flxPLSelling.Cols(11).Name = "New Import Cost"
        flxPLSelling.Cols(12).Name = "New Selling Price"
        flxPLSelling.Cols(13).Name = "Price Increase %"
        flxPLSelling.Cols(14).Name = "Markup New Local Cost"
        flxPLSelling.Cols(15).Name = "Margin New Local Cost"
        flxPLSelling.Cols(16).Name = "Markup New Imp Cost"
        flxPLSelling.Cols(17).Name = "Margin New Imp Cost"
        flxPLSelling.Cols(18).Name = "Category"
        flxPLSelling.Cols(19).Name = "Pricelist"
        flxPLSelling.Cols(20).Name = "Sell Unit"
        flxPLSelling.Cols(21).Name = "Old Local Cost"
        flxPLSelling.Cols(22).Name = "Old Import Cost"
        Dim hiddenColPLSelling As Column = flxPLSelling.Cols.Add()
        hiddenColPLSelling.Width = 0
        hiddenColPLSelling.Name = "ItemIndex"
        hiddenColPLSelling.Caption = "ItemIndex"
        hiddenColPLSelling.AllowDragging = False
        hiddenColPLSelling.ImageAlign = ImageAlignEnum.CenterCenter
        hiddenColPLSelling.TextAlign = TextAlignEnum.LeftCenter
        hiddenColPLSelling.Visible = False

        ' Any selection past the first item (SelectedIndex 1 or more) shows markup columns and
        ' hides margin columns. Index 0, or -1 when nothing is selected, falls to Else and shows
        ' margin columns. For example, with index 1, flxSellingCopy hides 10, 12, 16 and 18 (the
        ' four Margin names) and shows 9, 11, 15 and 17 (the four Markup names).
        If cboMarginMarkup.SelectedIndex > 0 Then
            ' These index sets match the Margin names assigned above for each grid; reordering any
            ' name list requires updating these indexes in both branches.
            flxSellingCopy.Cols(10).Visible = False
            flxSellingCopy.Cols(12).Visible = False
            flxSellingCopy.Cols(16).Visible = False
            flxSellingCopy.Cols(18).Visible = False

            ' flxSelling's margin columns sit one position lower than in flxSellingCopy (9, 11,
            ' 17, 19 against 10, 12, 16, 18 for the later pair), so the sets are not
            ' interchangeable.
            flxSelling.Cols(9).Visible = False
            flxSelling.Cols(11).Visible = False
            flxSelling.Cols(17).Visible = False
            flxSelling.Cols(19).Visible = False

            flxPLSellingCopy.Cols(5).Visible = False
            flxPLSellingCopy.Cols(7).Visible = False
            flxPLSellingCopy.Cols(13).Visible = False
            flxPLSellingCopy.Cols(15).Visible = False

            flxPLSelling.Cols(7).Visible = False
            flxPLSelling.Cols(9).Visible = False
            flxPLSelling.Cols(15).Visible = False
            flxPLSelling.Cols(17).Visible = False


            ' Visibility is set explicitly to True as well as False, so calling the method again
            ' after the combo changes swaps the column sets instead of leaving both hidden.
            flxSellingCopy.Cols(9).Visible = True
            flxSellingCopy.Cols(11).Visible = True
            flxSellingCopy.Cols(15).Visible = True
            flxSellingCopy.Cols(17).Visible = True

            flxSelling.Cols(8).Visible = True
            flxSelling.Cols(10).Visible = True
            flxSelling.Cols(16).Visible = True
            flxSelling.Cols(18).Visible = True

            flxPLSellingCopy.Cols(4).Visible = True
            flxPLSellingCopy.Cols(6).Visible = True
            flxPLSellingCopy.Cols(12).Visible = True
            flxPLSellingCopy.Cols(14).Visible = True

            flxPLSelling.Cols(6).Visible = True
            flxPLSelling.Cols(8).Visible = True
            flxPLSelling.Cols(14).Visible = True
            flxPLSelling.Cols(16).Visible = True

        Else

            ' Mirror of the branch above: the Markup columns are hidden and the Margin columns
            ' shown, using the same per-grid indexes.
            flxSellingCopy.Cols(9).Visible = False
            flxSellingCopy.Cols(11).Visible = False
            flxSellingCopy.Cols(15).Visible = False
            flxSellingCopy.Cols(17).Visible = False

            flxSelling.Cols(8).Visible = False
            flxSelling.Cols(10).Visible = False
            flxSelling.Cols(16).Visible = False
            flxSelling.Cols(18).Visible = False

            flxPLSellingCopy.Cols(4).Visible = False
            flxPLSellingCopy.Cols(6).Visible = False
            flxPLSellingCopy.Cols(12).Visible = False
            flxPLSellingCopy.Cols(14).Visible = False

            flxPLSelling.Cols(6).Visible = False
            flxPLSelling.Cols(8).Visible = False
            flxPLSelling.Cols(14).Visible = False
            flxPLSelling.Cols(16).Visible = False

            ' In flxSellingCopy these are Margin Old Local, Margin Old Imp, Margin New Local and
            ' Margin New Imp, in that order.
            flxSellingCopy.Cols(10).Visible = True
            flxSellingCopy.Cols(12).Visible = True
            flxSellingCopy.Cols(16).Visible = True
            flxSellingCopy.Cols(18).Visible = True

            flxSelling.Cols(9).Visible = True
            flxSelling.Cols(11).Visible = True
            flxSelling.Cols(17).Visible = True
            flxSelling.Cols(19).Visible = True

            flxPLSellingCopy.Cols(5).Visible = True
            flxPLSellingCopy.Cols(7).Visible = True
            flxPLSellingCopy.Cols(13).Visible = True
            flxPLSellingCopy.Cols(15).Visible = True

            ' flxPLSelling's margin columns are 7, 9, 15 and 17, which differ from
            ' flxPLSellingCopy's 5, 7, 13 and 15 because "Landed Cost" and "Old Selling" come
            ' earlier in this grid.
            flxPLSelling.Cols(7).Visible = True
            flxPLSelling.Cols(9).Visible = True
            flxPLSelling.Cols(15).Visible = True
            flxPLSelling.Cols(17).Visible = True

        End If
    End Sub

End Class
End Namespace
