/*
 * Holds one row of aged inventory value as a data contract: a journal date, a location, and two
 * decimal results named Expr1 and Expr2, all optional and nullable.
 */
using System;
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class InvAgedValue
    {
        [DataMember(IsRequired = false)]
        public DateTime? dteJournalDate { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? Expr2 { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? Expr1 { get; set; }
        [DataMember(IsRequired = false)]
        public string Location { get; set; }
    }
}
