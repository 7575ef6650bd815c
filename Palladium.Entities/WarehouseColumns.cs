/*
 * Adds grid columns to three partial classes. Each column has a private field that is read
 * directly and written through Set. Since the classes are partial, these properties join the
 * members the class declares elsewhere, and nothing here derives one column from another.
 */
namespace Palladium.Entities
{
    // Columns of the warehouse lists (Palladium Enterprise's pick ticket, shipment picker and stock pick grids)
    // that the warehouse services fill.

    public partial class PickTicketsPartialEntity
    {
        private string _location;
        public string Location { get => _location; set => Set(ref _location, value); }
        private string _department;
        public string Department { get => _department; set => Set(ref _department, value); }
        /// <summary>
        /// TotalItems and ItemsRemain are int counts, while the Qty columns are decimal. No code
        /// here keeps QtyRemain equal to QtyIssued minus QtyPicked (for example 10 - 4 = 6), so
        /// whoever fills the row must set all three.
        /// </summary>
        private int _totalItems;
        public int TotalItems { get => _totalItems; set => Set(ref _totalItems, value); }
        private int _itemsRemain;
        public int ItemsRemain { get => _itemsRemain; set => Set(ref _itemsRemain, value); }
        /// <summary>
        /// PickStatus is a free string, not an enum, so its values are whatever the filling code
        /// writes.
        /// </summary>
        private string _pickStatus;
        public string PickStatus { get => _pickStatus; set => Set(ref _pickStatus, value); }
        private decimal _qtyIssued;
        public decimal QtyIssued { get => _qtyIssued; set => Set(ref _qtyIssued, value); }
        private decimal _qtyPicked;
        public decimal QtyPicked { get => _qtyPicked; set => Set(ref _qtyPicked, value); }
        private decimal _qtyRemain;
        public decimal QtyRemain { get => _qtyRemain; set => Set(ref _qtyRemain, value); }
    }

    public partial class ShipmentPickEntity
    {
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private decimal _quantity;
        public decimal Quantity { get => _quantity; set => Set(ref _quantity, value); }
        /// <summary>
        /// ShippedQty is kept apart from Quantity, and nothing here bounds it by Quantity.
        /// </summary>
        private decimal _shippedQty;
        public decimal ShippedQty { get => _shippedQty; set => Set(ref _shippedQty, value); }
    }

    public partial class ShipmentDTPartialEntity
    {
        private string _partDesc;
        public string PartDesc { get => _partDesc; set => Set(ref _partDesc, value); }
        private string _unit;
        public string Unit { get => _unit; set => Set(ref _unit, value); }
        /// <summary>
        /// PriceEaExc is a decimal held exactly as given. No tax or quantity is applied to it here.
        /// </summary>
        private decimal _priceEaExc;
        public decimal PriceEaExc { get => _priceEaExc; set => Set(ref _priceEaExc, value); }
    }
}
