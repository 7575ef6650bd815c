Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports C1.C1Excel

Imports Palladium.Controls
Imports Palladium.Views

Imports System.Linq.Enumerable

Imports PalletOptimization
Imports PalletOptimization.PalOptimization
Imports PalletOptimization.Pallet
Imports PalletOptimization.Item

Imports C1.Win.C1Ribbon

Imports Palladium.DAL
Imports Palladium.BusinessService


Imports NorreLio.PalladiumEnterprise.RennoLia

Imports C1.Win.C1PdfDocument

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form


    Private Function CheckBinQtyandRowIds() As Boolean
        Try
            If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then

                ' Row 0 is the grid's fixed header row, so data rows start at 1.
                For i As Integer = 1 To flxPurchases.Rows.Count - 1
                    If CInt(flxPurchases(i, 22)) = 1 Then

                        ' By default the issued quantity is the total across stocking bins that
                        ' share this line's location and item code.
                        Dim sumIssueQty As Object = listInvBinExtRowId.Where(Function(s) s.strLocName.Equals(flxPurchases(i, 3)) And s.strPartNumber.Equals(flxPurchases(i, 1)) And s.bitStockingBin = True).Sum(Function(s) s.decIssueQty)

                        If Not String.IsNullOrWhiteSpace(CStr(flxPurchases(i, 54))) Then
                            ' When column 54 holds text, the line is tied to one bin row, so only
                            ' entries with that row id are summed and the stocking-bin filter no
                            ' longer applies.
                            sumIssueQty = listInvBinExtRowId.Where(Function(s) s.intRowId.Equals(CInt(flxPurchases(i, 60)))).Sum(Function(s) s.decIssueQty)
                        End If

                        'If binRowId is from bininventory , stockingbin will always have blank binrawid in dtorig
                        If TransactionType = PurchaseType.PurchaseReturns Then
                            ' On returns, the issued total takes the sign of the purchase quantity
                            ' before comparing. For example, a purchase quantity of -5 with issued
                            ' bins totalling 5 becomes -5 and passes. A zero on either side is
                            ' left unchanged.
                            If CDec(flxPurchases(i, 4)) > 0 And sumIssueQty < 0 Then
                                sumIssueQty = sumIssueQty * -1D
                            ElseIf CDec(flxPurchases(i, 4)) < 0 And sumIssueQty > 0 Then
                                sumIssueQty = sumIssueQty * -1D
                            End If

                        End If

                        ' The first mismatching line stops the check, and the message names it by
                        ' the value in column 60.
                        If CDec(sumIssueQty) <> CDec(flxPurchases(i, 4)) Then
                            MessageBox.Show("Issued Qty (" & CStr(sumIssueQty) & ") is not equal to Purchase Qty (" & CStr(flxPurchases(i, 4)) & ") on line item " & CStr(flxPurchases(i, 60)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If

                Next
            End If

            Return True


        Catch ex As Exception
            ' Any exception, including a missing bin list, counts as a failed check and shows no
            ' message.
            Return False
        End Try
    End Function

    Private Sub cboDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDepartment.SelectedIndexChanged
        ' Budget details are refreshed only when a department is selected and a vendor name is
        ' set. Len returns 0 for Nothing, so an unset vendor also skips the refresh.
        If cboDepartment.SelectedIndex >= 0 And Len(vendorName) <> 0 Then

            SetBudgetInfo(False, False, False, 0, False, False, True)


        End If
    End Sub


    Private Sub btnPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayments.Click

        Try
            Dim winDocumentViewer As System.Windows.Window = New DocumentViewer(Me.txtDocNumber.Text) With {.Title = "Allocated Payments"}
            winDocumentViewer.ShowDialog()
            ' ShowDialog blocks, so payment details are reloaded only after the viewer window is
            ' closed.
            GetPaymentsDetails(txtDocNumber.Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub



    ''' <summary>
    ''' Checks if the old purchase prices hold the same price list and part number with a different selling price
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    Private Function CheckPurchasePriceIncreaseForUpdate(x As ClPurchasePrice) As Boolean
        ' True only when an old entry has the same price list and part number but a different
        ' selling price. An empty list gives False, and lstOldPurchasePrice must be assigned
        ' before this is called.
        Return lstOldPurchasePrice.Any(Function(y) y.PriceList = x.PriceList AndAlso y.PartNumber = x.PartNumber AndAlso y.SellingPrice <> x.SellingPrice)
    End Function

    ''' <summary>
    ''' Checks if the old purchase prices hold the same price list and part number with a different selling price.
    ''' Used for BasedOnPrice
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    Private Function CheckNewSupplyUnitCostHigherThanOld(x As ClPurchasePrice) As Boolean
        Return lstOldPurchasePrice.Any(Function(y) y.PriceList = x.PriceList AndAlso y.PartNumber = x.PartNumber AndAlso y.SellingPrice <> x.SellingPrice)
    End Function
    ''' <summary>
    ''' Checks if the old purchase prices hold the same price list and part number with a different selling price.
    ''' Used for BasedOnPrice
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    Private Function CheckSupplyUnitCostExistInTheList(x As ClPurchasePrice) As Boolean
        Return lstOldPurchasePrice.Any(Function(y) y.PriceList = x.PriceList AndAlso y.PartNumber = x.PartNumber AndAlso y.SellingPrice <> x.SellingPrice)
    End Function

    ''' <summary>
    ''' Checks initially if ther are BasedOnCost
    ''' Purchase Unit Cost Values
    ''' Used For BasedOnCost(Existing Pricelist)
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    Private Function CheckPurchaseUnitCostExist(x As ClPurchasePrice) As Boolean
        ' Matches on uidPriceBasedID alone, so any old entry with that id counts, whatever its
        ' price.
        Return lstOldPurchasePrice.Any(Function(y) y.uidPriceBasedID = x.uidPriceBasedID)
    End Function

    ''' <summary>
    ''' Checks if there is a PurchaseUnitCost change at BasedOnCost
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    Private Function CheckPurchaseUnitCostIncreaseForUpdate(x As ClPurchasePrice) As Boolean
        ' Requires the same uidPriceBasedID and a different selling price. Equal prices give
        ' False.
        Return lstOldPurchasePrice.Any(Function(y) y.uidPriceBasedID = x.uidPriceBasedID AndAlso y.SellingPrice <> x.SellingPrice)
    End Function


    ''' <summary>
    ''' Checks If The New PurchasePrice Changed From Previous
    ''' Used for BasedOnPrice only
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    Private Function CheckValueChangeForSupplyUnitCost(x As ClPurchasePrice) As Boolean
        Return lstOldPurchasePrice.Any(Function(y) y.PriceList = x.PriceList AndAlso y.PartNumber = x.PartNumber AndAlso y.SellingPrice <> x.SellingPrice)
    End Function

    ''' <summary>
    ''' Checks If The New PurchasePrice Changed From Previous
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    Private Function CheckValueChangeForPurchaseUnitCost(x As ClPurchasePrice) As Boolean
        Return lstOldPurchasePrice.Any(Function(y) y.PriceList = x.PriceList AndAlso y.PartNumber = x.PartNumber AndAlso y.SellingPrice <> x.SellingPrice)
    End Function

    ''' <summary>
    ''' Checks If The New PurchasePrice Changed From Previous
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    Private Function CheckPurchasePriceChanged(x As ClPurchasePrice) As Boolean
        Return lstOldPurchasePrice.Any(Function(y) y.PriceList = x.PriceList AndAlso y.PartNumber = x.PartNumber AndAlso y.SellingPrice <> x.SellingPrice)
    End Function

End Class
End Namespace
