using System.ComponentModel;

namespace Palladium.Common.Enums
{
    /// <summary>The kind of invoice the Uganda EFRIS register issues; the setting stores 1 for a regular invoice, 2 otherwise.</summary>
    public enum UgandaEFRISInvoiceKind
    {
        [Description("Regular Invoice")]
        RegularInvoice = 1,
        [Description("Local Purchase Order")]
        LocalPurchaseOrder = 2,
    }
}
