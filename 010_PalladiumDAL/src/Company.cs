/*
 * Carries one company's details as a data contract: name, address and contact strings, several
 * nullable dates, a country code, a logo as bytes, cloud account fields and a list of countries.
 * There is no logic here; every member is a plain auto-property.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class Company
    {
        /// <summary>
        /// IsRequired = false lets DataContractSerializer read data that omits a member, and the
        /// property then keeps its default, which is null for every member in this class.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strName { get; set; }

        [DataMember(IsRequired = false)]
        public string strStreet1 { get; set; }

        [DataMember(IsRequired = false)]
        public string strStreet2 { get; set; }

        [DataMember(IsRequired = false)]
        public string strCity { get; set; }

        [DataMember(IsRequired = false)]
        public string strProvince { get; set; }

        [DataMember(IsRequired = false)]
        public string strPostal { get; set; }

        [DataMember(IsRequired = false)]
        public string strCountry { get; set; }

        [DataMember(IsRequired = false)]
        public string strPhone1 { get; set; }

        [DataMember(IsRequired = false)]
        public string strPhone2 { get; set; }

        [DataMember(IsRequired = false)]
        public string strFax { get; set; }

        [DataMember(IsRequired = false)]
        public string strEmail { get; set; }

        [DataMember(IsRequired = false)]
        public string strCK { get; set; }

        [DataMember(IsRequired = false)]
        public string strVAT { get; set; }

        /// <summary>
        /// The dates are nullable, so a missing or unset date is null rather than
        /// DateTime.MinValue.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime? dteLYStarted { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteLYEnded { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteYearStarts { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteYearEnds { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteEarliestTran { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtePeriodClose { get; set; }

        [DataMember(IsRequired = false)]
        public string strCountryCode { get; set; }

        /// <summary>
        /// The logo is kept as raw bytes; nothing here checks their image format or size.
        /// </summary>
        [DataMember(IsRequired = false)]
        public byte[] imgLogo { get; set; }

        [DataMember(IsRequired = false)]
        public string strCoSerial { get; set; }

        [DataMember(IsRequired = false)]
        public string strCloudUsername { get; set; }

        [DataMember(IsRequired = false)]
        public string strCloudPassword { get; set; }

        /// <summary>
        /// Countries has no DataMember attribute, so under DataContract the serializer neither
        /// writes nor reads it.
        /// </summary>
        public virtual List<Country> Countries { get; set; }
    }
}
