/*
 * Holds six caption strings, Inv1 to Inv6, each written through Set with its backing field by
 * reference; an unset caption stays null, and the count matches the six InventoryField columns on
 * OrderDocEntity.
 */
namespace Palladium.Entities
{
    /// <summary>The captions of the six inventory optional fields (tblOptFields.strInv1 … strInv6).</summary>
    public partial class OptionFieldsEntity
    {
        private string _inv1;
        public string Inv1 { get => _inv1; set => Set(ref _inv1, value); }
        private string _inv2;
        public string Inv2 { get => _inv2; set => Set(ref _inv2, value); }
        private string _inv3;
        public string Inv3 { get => _inv3; set => Set(ref _inv3, value); }
        private string _inv4;
        public string Inv4 { get => _inv4; set => Set(ref _inv4, value); }
        private string _inv5;
        public string Inv5 { get => _inv5; set => Set(ref _inv5, value); }
        private string _inv6;
        public string Inv6 { get => _inv6; set => Set(ref _inv6, value); }
    }
}
