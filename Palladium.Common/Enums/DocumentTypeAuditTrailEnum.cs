using System.ComponentModel;

namespace Palladium.Common.Enums
{
    /// <summary>
    /// The document lists of the shipments audit trail (the main program's FrmShipmentsAuditTrail
    /// document types): invoices or orders not yet sent, and those already sent (the "return"
    /// lists, shown for review only).
    /// </summary>
    public enum DocumentTypeAuditTrailEnum
    {
        [Description("Invoice (Not Sent)")]
        SalesInvoice = 0,
        [Description("Invoice (Sent)")]
        SalesReturnInvoice = 1,
        [Description("Order (Not Sent)")]
        SalesOrder = 2,
        [Description("Order (Sent)")]
        SalesReturnOrder = 3
    }
}
