namespace Palladium.Entities
{
    // The customers and items the sales cycle wizard picks: made from the picked values, or read
    // from the cycle's tables.
    public partial class UserPickerSalesCyclesEntity
    {
        private string _custDesc;
        public string CustDesc { get => _custDesc; set => Set(ref _custDesc, value); }

        public UserPickerSalesCyclesEntity()
        {
        }

        public UserPickerSalesCyclesEntity(string custName, string custDesc, bool isActive)
        {
            CustName = custName;
            CustDesc = custDesc;
            IsActive = isActive;
        }
    }

    public partial class InventoryPickerSalesCyclesEntity
    {
        public InventoryPickerSalesCyclesEntity()
        {
        }

        public InventoryPickerSalesCyclesEntity(string number, string description, decimal qty, decimal price)
        {
            Number = number;
            Description = description;
            Qty = qty;
            Price = price;
        }
    }
}
