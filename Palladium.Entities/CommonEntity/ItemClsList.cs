namespace Palladium.Entities
{
    /// <summary>One item classification of Kenya's eTIMS list (code and name), as tblKenyaeTIMSItemClassifications keeps it.</summary>
    public partial class ItemClsList : BaseEntity
    {
        private string _itemClsCd;
        public string ItemClsCd { get => _itemClsCd; set => Set(ref _itemClsCd, value); }
        private string _itemClsNm;
        public string ItemClsNm { get => _itemClsNm; set => Set(ref _itemClsNm, value); }
    }
}
