/*
 * Describes one building, floor and room combination by lngID; fullLocationDisplay is not
 * serialized and is not built from the other fields here, so callers must set it.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AssetLocationBuilding
    {
        [DataMember(IsRequired = false)]
        public long? lngID {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strBuildingName {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strFloor {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strRoom {  get;  set; }

        public string fullLocationDisplay { get;  set; }
        
    }
}
