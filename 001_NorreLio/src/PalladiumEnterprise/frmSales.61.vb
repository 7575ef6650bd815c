' Part of the sales form, holding its document-type and grid-column enumerations and a routine
' that updates the receipts button for the current document. GetReceiptDetails checks the form's
' TransactionType against SalesType. For invoices and credit notes it shows the button and then
' awaits the list of payment documents for the given document number. It then writes their count
' into the button caption; for any other type it hides the button.
Imports NorreLio.PalladiumEnterprise.DAL
Imports Palladium.BusinessService
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities.CommonEntity
Imports C1.Win.C1FlexGrid
Imports Palladium.Entities
Imports Palladium.BusinessService.InventoryMaster
Imports SD = System.Data
Imports C1.C1Excel
Imports RennoLia
Imports CrystalDecisions.CrystalReports.Engine
Imports System
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports Palladium.Entities.CustomersEntity
Imports PalComLibSt
Imports PalEntities = Palladium.Entities
Imports cDAL = NorreLio.PalladiumEnterprise.DAL


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each document type has a fixed value from 0 to 6. GetReceiptDetails compares TransactionType
    ''' against these members to decide whether the receipts button appears.
    ''' </summary>
    Enum SalesType
        Invoice = 0
        SalesOrder = 1
        Quote = 2
        CreditRequest = 3
        CreditNote = 4
        DeliveryAdvice = 5
        StockPick = 6
    End Enum
    ''' <summary>
    ''' Values run from 0 to 96 with no gaps. Any code that uses them as positions depends on each
    ''' member keeping its number, so inserting a member mid-list shifts every later value.
    ''' </summary>
    Enum SalesGridCols
        Col0 = 0
        Number = 1
        Description = 2
        Location = 3
        Qty = 4
        BinCode = 5
        OpenQty = 6
        Unit = 7
        Price = 8
        Discount = 9
        Margin = 10
        TaxCode = 11
        Tax = 12
        Amount = 13
        TaxOject = 14
        Type = 15
        AllowChgPrice = 16
        SellQty = 17
        Inv1 = 18
        Inv2 = 19
        Inv3 = 20
        Inv4 = 21
        Inv5 = 22
        Inv6 = 23
        Line1 = 24
        Line2 = 25
        Line3 = 26
        Line4 = 27
        Line5 = 28
        Line6 = 29
        Line7 = 30
        Line8 = 31
        Line9 = 32
        Line10 = 33
        Line11 = 34
        Line12 = 35
        DiscountInvisible = 36
        DiscountTax = 37
        ProjectName = 38
        StockQty = 39
        StockUnit = 40
        OrigSOQtyStock = 41
        SerialLot = 42
        InventorySerialNumber = 43
        OrigPrice = 44
        OrigDiscount = 45
        SellFromStock = 46
        RemainOnSOStock = 47
        Cost = 48
        OrigQtyRemain = 49
        CancelItemOrder = 50
        ImageCount = 51
        SalesPerson = 52
        VoucherEnabled = 53
        VoucherCode = 54
        DimensionProfile = 55
        ContPriceDefault = 56
        ContPriceOverride = 57
        ContPriceValue = 58
        ContPriceTotal = 59
        SOQty = 60
        SOQtyRemain = 61
        ExtendedDescription = 62
        PreviousSalesPerson = 63
        BitSOToSI = 64
        BitSQToSI = 65
        StrSODocNum = 66
        StrSQDocNum = 67
        MarginOverride = 68
        DimensionGUID = 69
        ItemWeight = 70
        VolumetricWeight = 71
        UnitOfMeasureWeight = 72
        BitContainerItem = 73
        BitIsUpSellItem = 74
        BitUpSellItemLaunched = 75
        DelCost = 76
        BillingMethod = 77
        SerialDimentionFlag = 78
        UidTransactionField = 79
        ContainerItemGuid = 80
        UpsellItemGuid = 81
        RowId = 82
        OldQty = 83
        BinId = 84
        OldLocation = 85
        BinLocation = 86
        BitDAToSI = 87
        StrDADocNum = 88
        bitAutobuild = 89
        DALineNo = 90
        BitFromGRV = 91
        StrGRVDocNum = 92
        IntGRVLineNo = 93
        IntSOLineNo = 94
        IsUseMTV = 95
        MinTaxAmount = 96
    End Enum

    ' get the payments documents from attached to the selected credit note 
    Private Async Sub GetReceiptDetails(docnumber As String)
        ' Async Sub lets no exception escape to a caller. This Try therefore also covers failures
        ' that happen after the Await resumes.
        Try

            ' Only these two types show the button. Any other type reaches the Else branch and
            ' hides it.
            If TransactionType = SalesType.CreditNote OrElse TransactionType = SalesType.Invoice Then
                ' The button is shown and captioned before the fetch. If the lookup fails or
                ' returns nothing, the plain "Allocated Receipts" caption stays.
                btnReceipts.Visible = True
                btnReceipts.Enabled = True
                btnReceipts.Text = "Allocated Receipts"

                ' In a WinForms form the Await resumes on the UI context, so the caption update
                ' below runs on the form's thread.
                Dim __PaymentDocumentsLocal = Await (New CommonAccessDB()).GetPaymentDocuments(docnumber)

                ' Copying into a List requires a non-Nothing result. A Nothing result makes the
                ' constructor throw, and the Catch below handles it.
                Dim PaymentDocumentsLocal = New List(Of PalEntities.CommonEntity.DocumentViewEntity)(__PaymentDocumentsLocal)
                'Load data
                If PaymentDocumentsLocal IsNot Nothing AndAlso PaymentDocumentsLocal.Count > 0 Then
                    ' The count is appended to the caption; for example, three documents give
                    ' "Allocated Receipts (3)".
                    btnReceipts.Text = If(PaymentDocumentsLocal.Count.ToString() = "0", "Allocated Receipts",
                                  "Allocated Receipts (" & PaymentDocumentsLocal.Count.ToString() & ")")

                End If
            Else
                btnReceipts.Visible = False
            End If

        Catch ex As Exception
            ' Errors are reported through ErrorDialog rather than rethrown.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
End Class
End Namespace
