/*
 * Holds one department's share of a GL account, named by the GL number string and a department
 * number, with current and last-year balances in two sets (the second with an F suffix) and usage
 * flags. All of these are optional DataContract members.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AccountsDept
    {
        [DataMember(IsRequired = false)]
        public string intGLNumber { get; set; }

        [DataMember(IsRequired = false)]
        public int? intDept { get; set; }

        [DataMember(IsRequired = false)]
        public string strAcctDept { get; set; }

        /// <summary>
        /// Each balance is nullable, so an omitted value reads as null instead of 0, and any code
        /// that totals balances has to decide how to treat null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decOpenBalance { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decBalance { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYOpenBalance { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYEndBalance { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitBudget { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitUsed { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitUsedLY { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decOpenBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYOpenBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYEndBalanceF { get; set; }
    }
}
