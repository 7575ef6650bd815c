/*
 * Describes one bin at a location as data, with its capacity and unit and four role flags. The
 * flags are independent, so a bin may be marked for several roles or none.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class InvLocationBin
    {
        [DataMember(IsRequired = false)]
        public long lngId { get; set; }

        [DataMember(IsRequired = false)]
        public string strBinCode { get; set; }

        [DataMember(IsRequired = false)]
        public string strDescription { get; set; }

        [DataMember(IsRequired = false)]
        public string strLocName { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decCapacity { get; set; }

        [DataMember(IsRequired = false)]
        public string strCapacityUnit { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitPickingBin { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitReceivingBin { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitProductionBin { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitStockingBin { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitInactive { get; set; }

        /// <summary>
        /// IsEdit and IsEditFullRow travel with the bin like the other members; this class gives
        /// them no behavior and does not relate them to bitInactive.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool IsEdit { get; set; }

        [DataMember(IsRequired = false)]
        public bool IsEditFullRow { get; set; }
    }
}
