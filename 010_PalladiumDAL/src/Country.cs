/*
 * Carries one country row as a data contract of four optional strings; members missing from the
 * serialized data stay null after deserialization.
 */
using System.Runtime.Serialization;
namespace Palladium.DAL
{
    [DataContract]
    public class Country
    {
        [DataMember(IsRequired = false)]
        public string strCountryCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strCountryName { get; set; }
        [DataMember(IsRequired = false)]
        public string strTelCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strDisplayName { get; set; }
    }
}
