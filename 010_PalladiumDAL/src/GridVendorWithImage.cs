/*
 * Holds the same vendor grid row as GridVendor with an added ImageUri. It is a separate class, not
 * a subclass, so a member added to one must be copied to the other by hand. All members are
 * optional, and missing ones deserialize as null.
 */
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class GridVendorWithImage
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
        /// True gives Inactive, and null or false give Active. It is recalculated on each read and
        /// left out of serialization for lack of DataMember.
        /// </summary>
        public NorreLio.Palladium.Common.Settings.mEntEnums.eActivityType Inactive
        {
            get { return (_inactive = (bitInactive == true) ? mEntEnums.eActivityType.Inactive : mEntEnums.eActivityType.Active); }
        }
        /// <summary>
        /// Optional, and null when no image link is sent.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string ImageUri { get; set; }
    }
}
