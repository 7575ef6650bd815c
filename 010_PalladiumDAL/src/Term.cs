/*
 * Carries a payment term as a DataContract record of optional members with no logic. Every
 * property is either a string or a nullable value, so a missing element on deserialization leaves
 * null instead of a default zero or false.
 */
using System;
namespace Palladium.DAL
{
	[System.Runtime.Serialization.DataContractAttribute]
	public class Term
	{
		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strTerm
        { get; set; }

		/// <summary>
		/// Short-typed fields such as this one hold values from -32768 to 32767; this class applies
		/// no further range check, so codes are stored as given.
		/// </summary>
		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<short> intAllowedIn
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<int> intNetDue
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<short> intNetCalcBy
        { get; set; }

		/// <summary>
		/// Decimal keeps the value exactly as assigned, with no rounding or scaling done here.
		/// </summary>
		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<decimal> decSettleDisc
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<int> intSettleDays
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<short> intSettleCalcBy
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<short> intStatCalculated
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<bool> bitCOD
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<bool> bitDefCustomers
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<bool> bitDefVendors
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<int> intTermType
        { get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<int> intCalCalcBy
        { get; set; }
	}
}
