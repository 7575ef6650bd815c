/*
 * Holds one inventory master row for a grid as a data contract. It carries type, part number,
 * description, category, nullable sums for available, allocated, on-hand, on-order, manufactured
 * and value, and an inactive flag.
 */
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class GridInventoryMaster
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
        public decimal? decSumOnHand { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumOnOrder { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumValue { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumManuf { get; set; }
        private NorreLio.Palladium.Common.Settings.mEntEnums.eActivityType _inactive;
        /// <summary>
        /// Computed on each read: only bitInactive == true gives Inactive, and null counts as
        /// Active. It lacks DataMember, so it never reaches the wire.
        /// </summary>
        public NorreLio.Palladium.Common.Settings.mEntEnums.eActivityType Inactive
        {
            get { return (_inactive = (bitInactive == true) ? mEntEnums.eActivityType.Inactive : mEntEnums.eActivityType.Active); }
        }
    }
}
