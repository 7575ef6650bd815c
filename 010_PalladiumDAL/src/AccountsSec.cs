/*
 * Pairs a GL number string with a user name as a two-member optional data contract.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AccountsSec
    {
        [DataMember(IsRequired = false)]
        public string intGLNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strUserName { get; set; }
    }
}
