namespace Palladium.Common.Enums
{
    /// <summary>
    /// The kinds of value-based pricing line (tblValueBasedPricingDT.intType; Palladium Enterprise names 0 PRICING,
    /// 1 INCLUSIONS, 2 EXCLUSIONS): the value bands that price by growth, and the products left out.
    /// </summary>
    public enum ValuePricingType : byte
    {
        PharmacyGrowth = 0,
        ExcludeProducts = 2,
    }
}
