namespace Palladium.Common.Enums
{
    /// <summary>
    /// The kinds of item search the POS profile screens start the inventory picker with; each value
    /// is the InventoryTypeFind of the same number (OnlyStock: the stock items, InventoryTypeFind.Stock).
    /// </summary>
    public enum InventoryFindType
    {
        OnlyStock = 28,
    }
}
