/*
 * Holds one customer row for a list grid as a data contract: name, description, city, phone, six
 * free-form fields, currency and two nullable balances. Inactive is derived from bitInactive on
 * each read.
 */
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class GridCustomer
    {
        [DataMember(IsRequired = false)]
        public string strCustName { get; set; }
        [DataMember(IsRequired = false)]
        public string strCustDesc { get; set; }
        [DataMember(IsRequired = false)]
        public string strCity { get; set; }
        [DataMember(IsRequired = false)]
        public string strPhone { get; set; }
        [DataMember(IsRequired = false)]
        public string strField1 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField2 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField3 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField4 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField5 { get; set; }
        [DataMember(IsRequired = false)]
        public string strField6 { get; set; }
        [DataMember(IsRequired = false)]
        public string strCurrency { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decBalDue { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decBalDueF { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }
        private NorreLio.Palladium.Common.Settings.mEntEnums.eActivityType _inactive;
        /// <summary>
        /// Only bitInactive == true yields Inactive; both false and null give Active. It has no
        /// DataMember attribute, so DataContractSerializer leaves it out, and a receiver must
        /// recompute it from bitInactive. The result is also written into _inactive on every read.
        /// </summary>
        public NorreLio.Palladium.Common.Settings.mEntEnums.eActivityType Inactive
        {
            get { return (_inactive = (bitInactive == true) ? mEntEnums.eActivityType.Inactive : mEntEnums.eActivityType.Active); }
        }
    }
}
