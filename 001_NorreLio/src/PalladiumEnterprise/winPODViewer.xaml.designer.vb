Namespace NorreLio.PalladiumEnterprise

Partial Public Class winPODViewer
    Inherits System.Windows.Window
    
    '''<summary>
    '''Enumeration transaction types.
    '''</summary>
    Public Enum eTransactionTypes
        None = 0
        ARSalesInvoice
        ARSalesOrder
        WHReceiving
        ARSalesQuote
        WHContainers
        WHShipments
        GLJournalEntry
        GLReceiptAndPaymentJournal
        GLBankTransfer
        GLDepositSlip
        APAccountEnquiry
        APPurchaseInvoice
        APPurchaseOrder
        APRequisitionsAndQuotations
        APBulkRequestForQuotations
        APPaymentApprovals
        APTaxPayments
        ARAccountEnquiry
        ARFreehandQuote
        APPurchaseReturns
        ARCreditNote
        ARCreditRequest
        APPayments
        InvAssembly
        InvAdjustments
        InvTransfers
        WHStockPick
        ARDeliveryAdvice
        MFBillOfMaterial
        MFJob
        MFWorkInProgress
        InvWorkOrder
        InvRepackaging
        APPurchaseReOrder
        POD
    End Enum
    
End Class
End Namespace
