' Shows how many payments are allocated to a purchase document and defines the grid column
' ordinals, transaction kinds and a price record used by the purchase form. GetPaymentsDetails
' reads the form's TransactionType, so that must be set before it runs. ClPurchasePrice carries
' pricelist, cost, margin and part data and exposes its price base string as a Guid.
Imports Palladium.Common
Imports Palladium.Entities
Imports NorreLio.PalladiumEnterprise.clsCommon
Imports Palladium.DAL
Imports Palladium.ViewModels
Imports Palladium.Entities.CommonEntity
Imports Palladium.DataAccess.Repository
Imports Palladium.Views

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Async Sub, so callers cannot await it; the button caption updates after the payment lookup
    ''' completes.
    ''' </summary>
    Private Async Sub GetPaymentsDetails(docnumber As String)
        Try
            If TransactionType = PurchaseType.PurchaseInvoice OrElse TransactionType = PurchaseType.PurchaseReturns Then
                btnPayments.Visible = True
                btnPayments.Text = "Allocated Payments"
                btnPayments.Enabled = True
                ' The result is copied into a List; a Nothing result makes the List constructor
                ' throw, which the Catch below reports.
                Dim lstPayments As New List(Of DocumentViewEntity)(Await New CommonAccessDB().GetPaymentDocuments(docnumber))
                If lstPayments IsNot Nothing AndAlso lstPayments.Count > 0 Then
                    ' Three payments give "Allocated Payments (3)"; with no payments the plain
                    ' caption set above stays.
                    btnPayments.Text = If(lstPayments.Count.ToString() = "0", "Allocated Payments", "Allocated Payments (" & lstPayments.Count.ToString() & ")")
                End If
            Else
                ' Orders and requisitions have no allocated payments, so the button is hidden.
                btnPayments.Visible = False
            End If
        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so the form stays usable.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Numbering starts at 1 and each member counts up: Description is 2, Location 3, Qty 4.
    ''' </summary>
    Friend Enum PurchaseGrid
        PartNumber = 1
        Description
        Location
        Qty
        BinCode
        RemainingQty
        Unit
        StockQty
        StockUnit
        Price
        Discount
        TaxCode
        Tax
        Amount
        TaxObj
        BuyToStock
        OrigPOStockQty
        RemainOnPOStockQty
        LPPBuyUnit
        FixedCost
        UseLPP
        ItemType
        InvField1
        InvField2
        InvField3
        InvField4
        InvField5
        InvField6
        LineField1
        LineField2
        LineField3
        LineField4
        LineField5
        LineField6
        LineField7
        LineField8
        LineField9
        LineField10
        LineField11
        LineField12
        BuyQty
        Discount1
        DiscountTax
        SODocNumber
        SOCustName
        ProjectName
        SerialLotNo
        InventorySerial
        ImageCount
        ExtendedDesc
        Weight
        VolumetricWeight
        UOMWeight
        PODocNo
        DimensionProfile
        DimensionGuid
        SerialDimension
        UidTransctionField
        BinId
        RowId
        OldQty
        OldLocation
        Bin
        OriginalPrice
        OriginalDiscount
        SODocItemLineNo
        ProcessJobDocID
        PJDocItemLineNo
        GRVDocItemLineNo
    End Enum

    ''' <summary>
    ''' Default numbering from 0; only PurchaseInvoice and PurchaseReturns show the payments button.
    ''' </summary>
    Friend Enum PurchaseType
        PurchaseInvoice
        PurchaseOrder
        Requisition
        PurchaseReturns
    End Enum


End Class

Public Class ClPurchasePrice
    Friend PriceList As String
    Friend SellingPrice As Decimal
    Friend Cost As Decimal
    Friend Margin As Decimal
    Friend DocumentDate As Date
    Friend PartNumber As String
    Friend uidPriceBasedID As String
    Friend PricelistTypeId As Integer

    ''' <summary>The price base (uidPriceBasedID) as the pricelist updates compare it.</summary>
    Friend ReadOnly Property PriceBaseId As Guid
        Get
            ' Throws if uidPriceBasedID is Nothing or not in a GUID format.
            Return New Guid(uidPriceBasedID)
        End Get
    End Property
    Friend blnRowValueChanged As Boolean

End Class


End Namespace
