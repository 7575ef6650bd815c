/*
 * Carries the same members as GridInventoryMaster plus ImageUri, as an unrelated class. The
 * members are declared in a different order, but without an Order setting DataContractSerializer
 * sorts them alphabetically. The declaration order therefore does not change the serialized form.
 */
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class GridInventoryMasterWithImage
    {
        [DataMember(IsRequired = false)]
        public int? intType { get; set; }
        [DataMember(IsRequired = false)]
        public string strPartNumber { get; set; }
        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }
        [DataMember(IsRequired = false)]
        public string strCategory { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumAvail { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumAlloc { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumManuf { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumOnHand { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumOnOrder { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumValue { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }
        private NorreLio.Palladium.Common.Settings.mEntEnums.eActivityType _inactive;
        /// <summary>
        /// Derived, not stored: a null or false bitInactive reads as Active. Being outside the data
        /// contract, it is recomputed on the receiving side.
        /// </summary>
        public NorreLio.Palladium.Common.Settings.mEntEnums.eActivityType Inactive
        {
            get { return (_inactive = (bitInactive == true) ? mEntEnums.eActivityType.Inactive : mEntEnums.eActivityType.Active); }
        }
        [DataMember(IsRequired = false)]
        public string ImageUri { get; set; }
    }
}
