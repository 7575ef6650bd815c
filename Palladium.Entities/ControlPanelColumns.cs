namespace Palladium.Entities
{
    /// <summary>An item whose quantity on hand differs from that of its locations (the history-close check).</summary>
    public partial class InvClearHistoryEntity
    {
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private decimal _onHand;
        public decimal OnHand { get => _onHand; set => Set(ref _onHand, value); }
        private decimal _locationOnHand;
        public decimal LocationOnHand { get => _locationOnHand; set => Set(ref _locationOnHand, value); }
    }
}

namespace Palladium.Entities
{
    /// <summary>What a customer owes by age, for debt collection by SMS.</summary>
    public partial class SMSDebtCollectionDisplayEntity
    {
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _customerDesc;
        public string CustomerDesc { get => _customerDesc; set => Set(ref _customerDesc, value); }
    }
}
