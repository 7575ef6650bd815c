namespace Palladium.ViewModels.HelperClasses
{
    public partial class FormsSets
    {
        // The receipts' built-in layouts (001's clFormsSets: Ent_Receipts, Ent_CopyReceipts), used
        // when no form is set for the receipt; the POS receipt prints on the same layouts.
        public string RCDefault { get { return SalesDefaultForm("Ent_Receipts"); } }
        public string POSRCDefault { get { return SalesDefaultForm("Ent_Receipts"); } }
        public string POSRCCopyDefault { get { return SalesDefaultForm("Ent_CopyReceipts"); } }
    }
}
