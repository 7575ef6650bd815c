namespace Palladium.Common.Enums
{
    /// <summary>
    /// tblPricelists.intPricelistType: the kinds Palladium Enterprise's price list screen stores (clPricelist.PricelistType),
    /// and the special sales-order list that is kept as a child of another list (uidLinkPricelistId) and so is
    /// not imported on its own.
    /// </summary>
    public enum PriceListType
    {
        Standard = 0,
        MakupOnCostByCategory = 1,
        MarkupOnCostByItem = 2,
        LinkToOtherPriceListByCategory = 3,
        LinkToOtherPriceListByItem = 4,
        SpecialSO = 5
    }
}
