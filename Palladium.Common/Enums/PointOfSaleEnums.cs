namespace Palladium.Common.Enums.ModuleBased.PointOfSale
{
    /// <summary>
    /// The POS processing mode (tblPOSOpts, as mEntEnums.PL_POSProcessingMode): Auto takes the cash
    /// customer, Manual picks a customer; mixed mode (2) asks each time.
    /// </summary>
    public enum PointOfSaleMode
    {
        Auto = 0,
        Manual = 1,
    }

    /// <summary>Columns of the POS sales grid.</summary>
    public enum POSColumns
    {
        InvCode = 1,
    }
}
