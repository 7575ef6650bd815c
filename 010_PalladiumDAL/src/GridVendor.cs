/*
 * Holds one vendor row for a list grid as a data contract. It carries name, description, city,
 * phone, an inventory-vendor flag, six free-form fields, currency and two nullable balances. Every
 * member is optional, so a message may omit any of them and the value stays null.
 */
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class GridVendor
    {
        [DataMember(IsRequired = false)]
        public string strVendName { get; set; }
        [DataMember(IsRequired = false)]
        public string strVendDesc { get; set; }
        [DataMember(IsRequired = false)]
        public string strCity { get; set; }
        [DataMember(IsRequired = false)]
        public string strPhone { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitInventoryVendor { get; set; }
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
        /// Maps the three-state bitInactive onto two states: true gives Inactive, while false and
        /// null both give Active. It has no DataMember, so DataContractSerializer skips it and
        /// clients see only bitInactive.
        /// </summary>
        public NorreLio.Palladium.Common.Settings.mEntEnums.eActivityType Inactive
        {
            get { return (_inactive = (bitInactive == true) ? mEntEnums.eActivityType.Inactive : mEntEnums.eActivityType.Active); }
        }
    }
}
