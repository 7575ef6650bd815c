/*
 * Carries one item's stock at a named location: on-hand and available quantities and a value, all
 * decimals defaulting to 0, keyed by PartNumber and LocName.
 */
namespace Palladium.Entities
{
    /// <summary>An item's stock at a location (tblInvExt), as the adjustment screen shows it.</summary>
    public partial class GetInvInvExtDataEntity
    {
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private decimal _onHand;
        public decimal OnHand { get => _onHand; set => Set(ref _onHand, value); }
        /// <summary>
        /// Avail is stored beside OnHand, not computed from it here.
        /// </summary>
        private decimal _avail;
        public decimal Avail { get => _avail; set => Set(ref _avail, value); }
        private decimal _value;
        public decimal Value { get => _value; set => Set(ref _value, value); }
    }
}
