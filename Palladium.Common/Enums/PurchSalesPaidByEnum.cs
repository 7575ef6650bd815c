namespace Palladium.Common.Enums
{
    /// <summary>
    /// How a sales or purchase document is settled, numbered as the settings' PL_PurchSalesPaidBy
    /// (on account, i.e. by invoice, 0; cash 1).
    /// </summary>
    public enum PurchSalesPaidByEnum
    {
        Invoice = 0,
        Cash = 1
    }
}
