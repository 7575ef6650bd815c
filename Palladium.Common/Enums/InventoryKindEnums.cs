namespace Palladium.Common.Enums
{
    /// <summary>A location's type (tblInvLoc.intType): stock is kept in warehouses (0).</summary>
    public enum InvLocationTypesEnum
    {
        Warehouse = 0,
        InTransit = 1,
        Repairs = 2
    }

    /// <summary>
    /// The item types (tblInv.intType) whose journal entries are expenses and hold no stock: a
    /// service is time charged (4), an expense is bought (5).
    /// </summary>
    public enum StockJournalType
    {
        TimeExpenseEntry = 4,
        BuyExpenseEntry = 5
    }
}
