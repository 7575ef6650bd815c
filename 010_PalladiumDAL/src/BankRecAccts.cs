/*
 * Carries three account numbers as optional data members; despite their int prefixes they are
 * strings, and an omitted one arrives as null.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class BankRecAccts
    {
        [DataMember(IsRequired = false)]
        public string intGLNumber { get; set; }
        [DataMember(IsRequired = false)]
        public string intInterestRev { get; set; }
        [DataMember(IsRequired = false)]
        public string intInterestExp { get; set; }
    }
}
