/*
 * Pairs strAssetCode with one strSubAssetCode, one instance per pair, with an in-memory Assets
 * list that is not serialized.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AssetsSub
    {
        [DataMember(IsRequired = false)]
        public string strAssetCode {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strSubAssetCode {  get;  set; }
        public virtual List<Asset> Assets { get; set; }
    }
}
