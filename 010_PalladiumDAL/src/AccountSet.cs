/*
 * Groups an account-set code and description with yes/no flags and four GL account references as
 * optional DataContract members, so any member can be omitted and arrive as null; the GL
 * references are strings, like Account.intGLNumber.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AccountSet
    {
        [DataMember(IsRequired = false)]
        public string strAcctSet { get; set; }

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }

        [DataMember(IsRequired = false)]
        public bool? blnService { get; set; }

        [DataMember(IsRequired = false)]
        public bool? blnInactive { get; set; }

        [DataMember(IsRequired = false)]
        public string intGLAsset { get; set; }

        [DataMember(IsRequired = false)]
        public string intGLRevenue { get; set; }

        [DataMember(IsRequired = false)]
        public string intGLExpCOGS { get; set; }

        [DataMember(IsRequired = false)]
        public string intGLVariance { get; set; }

        [DataMember(IsRequired = false)]
        public bool? blnBuyout { get; set; }
    }
}
