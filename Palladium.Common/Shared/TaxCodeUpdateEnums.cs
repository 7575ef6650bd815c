namespace Palladium.Common.Shared
{
    /// <summary>Where a tax code may be chosen (tblTaxCodes.intAllowedJournals); 0 is everywhere.</summary>
    public enum TaxCodeAllowedJournals
    {
        SalesMenu = 1,
        PurchaseMenu = 2,
    }

    /// <summary>The areas the tax code update moves from one code to the other (prTaxCode_Update @SQOption).</summary>
    public enum TaxCodeUpdateOption
    {
        OverrideTax = 1,
        OpenDA_GRV = 2,
        OpenOrders = 3,
        OpenQuotes = 4,
        OpenFreehandQuotes = 5,
        ContractBillingInvoices = 6,
        WithholdingTax = 7,
        WHSEDeliveryMethods = 8,
        SavedInvoices = 9,
        SavedJE = 10,
        SavedRPJ = 11,
        TaxInclusivePricelists = 12,
    }
}
