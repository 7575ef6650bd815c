/*
 * Holds twelve per-period budget amounts for one GL account as optional DataContract members.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AcctBudgets
    {
        [DataMember(IsRequired = false)]
        public string intGLNumber { get; set; }

        /// <summary>
        /// Each period is nullable, so a missing period arrives as null rather than 0; for example,
        /// 100, null and 50 in periods 1 to 3 add up to 150 only if the summing code counts null as
        /// zero.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decPeriod1 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod2 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod3 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod4 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod5 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod6 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod7 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod8 { get; set; }
        
        [DataMember(IsRequired = false)]
        public decimal? decPeriod9 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod10 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod11 { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decPeriod12 { get; set; }
    }
}
