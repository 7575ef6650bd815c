namespace Palladium.Entities
{
    /// <summary>
    /// An inventory item's defaults as a workshop document line takes them (SalesDB.DefaultInventoryInformation):
    /// its price on the REGULAR price list, its default location with what is available there, the
    /// cost the gross profit is worked on, its own tax code and its kind.
    /// </summary>
    public class InventoryDefaultsEntity
    {
        public string PartNo { get; set; }
        public decimal Price { get; set; }
        public bool DimensionsRequired { get; set; }
        public string LocationName { get; set; }
        public decimal StockQuantity { get; set; }
        public decimal CostPrice { get; set; }
        public string TaxCode { get; set; }
        public string InventoryType { get; set; }
        public bool IsInventorySerial { get; set; }
        public bool IsBuyOutItem { get; set; }
    }
}
