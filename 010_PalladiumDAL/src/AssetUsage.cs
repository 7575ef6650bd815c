/*
 * Records a usage reading for an asset in a given year and month, with a unit and from, to and
 * total amounts.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AssetUsage
    {
        [DataMember(IsRequired = false)]
        public long? lngID {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strAssetCode {  get;  set; }
        [DataMember(IsRequired = false)]
        public int? intYear {  get;  set; }
        [DataMember(IsRequired = false)]
        public int? intMonth {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strUnit {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decFrom {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decTo {  get;  set; }
        /// <summary>
        /// decTotal is stored as given; this class neither computes it from decFrom and decTo nor
        /// checks the ranges of intYear or intMonth.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decTotal {  get;  set; }
        public virtual List<Asset> Assets { get; set; }
    }
}
