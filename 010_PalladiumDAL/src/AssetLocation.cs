/*
 * Records where an asset is placed as of dteTransferDate: building, floor, room, department number
 * and custodian contact details, plus lngBuildingID. Each listed member is optional data, and
 * Assets exists only in memory.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AssetLocation
    {
        [DataMember(IsRequired = false)]
        public long? lngID {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strAssetCode {  get;  set; }
        [DataMember(IsRequired = false)]
        public DateTime? dteTransferDate {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strBuilding {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strFloor {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strRoom {  get;  set; }
        [DataMember(IsRequired = false)]
        public int? intDept {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strCustodian {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strContactNo {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strEmail {  get;  set; }
        /// <summary>
        /// lngBuildingID sits beside the free-text strBuilding; this class keeps the two
        /// independent and checks neither against the other.
        /// </summary>
        [DataMember(IsRequired = false)]
        public long? lngBuildingID { get; set; }      
        public virtual List<Asset> Assets { get; set; }
    }
}
