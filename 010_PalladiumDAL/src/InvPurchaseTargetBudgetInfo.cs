/*
 * Carries one row that combines item, document, vendor and approval details with period and
 * year-to-date budget, commitment and variance amounts. Every member is optional, but the numeric
 * and date members are non-nullable. An absent element therefore deserializes to 0 or
 * DateTime.MinValue rather than null, and a maintainer cannot tell a missing amount from a real
 * zero. DateofApproval is the one nullable member.
 */
using System;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class InvPurchaseTargetBudgetInfo
    {
        [DataMember(IsRequired = false)]
        public string PartNumber { get; set; }
        [DataMember(IsRequired = false)]
        public string Description { get; set; }
        [DataMember(IsRequired = false)]
        public int LineNo { get; set; }
        [DataMember(IsRequired = false)]
        public string TransactionType { get; set; }
        [DataMember(IsRequired = false)]
        public string DocNumber { get; set; }
        [DataMember(IsRequired = false)]
        public DateTime Date { get; set; }
        [DataMember(IsRequired = false)]
        public decimal PeriodBudget { get; set; }
        [DataMember(IsRequired = false)]
        public decimal PeriodCommitment { get; set; }
        /// <summary>
        /// Stored, not computed: nothing here ties PeriodVariance or YearToDateVariance to the
        /// matching budget and commitment, so the code that fills the row must set all three
        /// consistently.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal PeriodVariance { get; set; }
        [DataMember(IsRequired = false)]
        public decimal YearToDateBudget { get; set; }
        [DataMember(IsRequired = false)]
        public decimal YearToDateCommitment { get; set; }
        [DataMember(IsRequired = false)]
        public decimal YearToDateVariance { get; set; }
        [DataMember(IsRequired = false)]
        public string VendorName { get; set; }
        [DataMember(IsRequired = false)]
        public decimal Amount { get; set; }
        [DataMember(IsRequired = false)]
        public string Reference { get; set; }
        [DataMember(IsRequired = false)]
        public string ApprovedBy { get; set; }
        /// <summary>
        /// Nullable, so a row can carry no approval date. Date, by contrast, always holds a value.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime? DateofApproval { get; set; }
        [DataMember(IsRequired = false)]
        public string Reason { get; set; }
    }
}
