/*
 * Records one repair or cost entry against an asset: date, cost code, vendor, invoice document ID,
 * cost, part number and notes, plus intAssetCostType and the in-memory CostTypes and intLineNo.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AssetRepair
    {
        [DataMember(IsRequired = false)]
        public long? lngID {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strAssetCode {  get;  set; }
        [DataMember(IsRequired = false)]
        public DateTime? dteRepairDate {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strCostCode {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strVendNumber {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strInvPDocID {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decCost {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strAddInfo {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strPartNumber {  get;  set; }        
        /// <summary>
        /// Unlike the other members, intAssetCostType is a non-nullable int, so a message that
        /// omits it yields 0 rather than null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int intAssetCostType {  get;  set; }        
        /// <summary>
        /// Assets, intLineNo and CostTypes carry no [DataMember] and never appear in serialized
        /// data.
        /// </summary>
        public virtual List<Asset> Assets { get; set; }
        public int? intLineNo { get; set; }
        public virtual List<CostType> CostTypes { get; set; }
    }
}
