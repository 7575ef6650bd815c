/*
 * Defines an asset category keyed by strCode: four account numbers, five numbered depreciation
 * code slots, each with a blnUpdateGLCode and a blnNBVDisplay flag of the same number, an inactive
 * flag and a profit or loss on sale account. As in Asset, Inactive is derived from bitInactive on
 * each read, and DepreciationMethods is an in-memory list that serialization skips.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AssetType
    {
        [DataMember(IsRequired = false)]
        public string strCode {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strDescription {  get;  set; }
        /// <summary>
        /// Despite the int prefix, these four account numbers are strings, so leading zeros or
        /// letters are kept and no numeric check happens here.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string intDepAccNo {  get;  set; }
        [DataMember(IsRequired = false)]
        public string intExpAccNo {  get;  set; }
        [DataMember(IsRequired = false)]
        public string intAssetAccNo {  get;  set; }
        [DataMember(IsRequired = false)]
        public string intRepairAccNo {  get;  set; }
        /// <summary>
        /// Slot n pairs strDepreciationCode n with blnUpdateGLCode n; the flags are nullable, so an
        /// unset flag is null rather than false.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strDepreciationCode1 {  get;  set; }
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode1 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode2 {  get;  set; }
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode2 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode3 {  get;  set; }
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode3 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode4 {  get;  set; }
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode4 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode5 {  get;  set; }
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode5 {  get;  set; }
        [DataMember(IsRequired = false)]
        public bool? bitInactive {  get;  set; }
        [DataMember(IsRequired = false)]
        public bool? blnNBVDisplay1 { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnNBVDisplay2 { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnNBVDisplay3 { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnNBVDisplay4 { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnNBVDisplay5 { get; set; }
        [DataMember(IsRequired = false)]
        public string strProfitLossOnSaleAccNo { get; set; }
        /// <summary>
        /// Holds only the last result of the Inactive getter.
        /// </summary>
        private eActivityType _inactive;

        public virtual List<DepreciationMethod> DepreciationMethods { get; set; }
        /// <summary>
        /// A true bitInactive gives eActivityType.Inactive; false or null gives
        /// eActivityType.Active.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                _inactive = bitInactive == true ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        } 
    }
}
