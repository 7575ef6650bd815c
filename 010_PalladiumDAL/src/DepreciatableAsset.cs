/*
 * Carries one asset's depreciation setup as a WCF data contract. It holds the account numbers and
 * their descriptions, the start date and the value to depreciate, the purchase price, and up to
 * five depreciation codes, each paired with an update flag. Every member is marked IsRequired =
 * false and is a reference or nullable type. A message that omits any member still deserializes,
 * and that member is left null.
 */
using System;
using System.Data.SqlClient;
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class DepreciatableAsset
    {
        [DataMember(IsRequired = false)]
        public string strCode { get; set; }
        /// <summary>
        /// The account numbers are typed as strings despite the int prefix, so they travel and
        /// compare as text rather than as numbers.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string intDepAccNo { get; set; }
        [DataMember(IsRequired = false)]
        public string AccumulatedAccDesc { get; set; }
        [DataMember(IsRequired = false)]
        public string intExpAccNo { get; set; }
        [DataMember(IsRequired = false)]
        public string DepreciationDesc { get; set; }
        [DataMember(IsRequired = false)]
        public DateTime? dteDepreciateFrom { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? DepreciableValue { get; set; }
        /// <summary>
        /// Code slots 1 to 5 each pair with the blnUpdateGLCode flag of the same number. A null
        /// flag means no value was sent, which is distinct from an explicit false.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strDepreciationCode1 { get; set; }   
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode1 { get; set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode2 { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode2 { get; set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode3 { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode3 { get; set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode4 { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode4 { get; set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode5 { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnUpdateGLCode5 { get; set; }
        [DataMember(IsRequired = false)]
        public string strAssetCode { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? PurchasePrice { get; set; }
    }
}
