/*
 * Holds the same customer grid row as GridCustomer plus an ImageUri. It is declared as a separate
 * class, not a subclass, so the two share no code. A member added or changed in one must be
 * repeated in the other by hand to keep both grids alike.
 */
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class GridCustomerWithImage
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
        /// A null or false bitInactive maps to Active, and only true maps to Inactive. The property
        /// is not a DataMember, so it is not serialized and is rebuilt from bitInactive wherever it
        /// is read.
        /// </summary>
        public NorreLio.Palladium.Common.Settings.mEntEnums.eActivityType Inactive
        {
            get { return (_inactive = (bitInactive == true) ? mEntEnums.eActivityType.Inactive : mEntEnums.eActivityType.Active); }
        }
        /// <summary>
        /// Optional like every other member; it stays null when the message carries no image link.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string ImageUri { get; set; }
    }
}
