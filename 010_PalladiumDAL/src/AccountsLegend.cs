/*
 * Maps an account type to a range of GL numbers whose bounds are int? values, though GL numbers
 * elsewhere are strings.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AccountsLegend
    {
        [DataMember(IsRequired = false)]
        public int? intAccType { get; set; }

        [DataMember(IsRequired = false)]
        public int? intGLNumberFrom { get; set; }

        [DataMember(IsRequired = false)]
        public int? intGLNumberTo { get; set; }
    }
}
