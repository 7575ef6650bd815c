/*
 * Holds one cost type row as a data contract whose stored members are all optional and nullable.
 * Inactive is a read-only value worked out from bitInactive each time it is read.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class CostType
    {
        [DataMember(IsRequired = false)]
        public long? lngID { get; set; }
        [DataMember(IsRequired = false)]
        public string strCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strDescription { get; set; }
        [DataMember(IsRequired = false)]
        public string strUOM { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }

        /// <summary>
        /// Overwritten on every read of Inactive, so it only ever mirrors bitInactive.
        /// </summary>
        private eActivityType _inactive;
        /// <summary>
        /// Not a DataMember, so DataContractSerializer leaves it out. A null or false bitInactive
        /// both give Active.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                _inactive = (bitInactive == true) ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }
    }

    
}
