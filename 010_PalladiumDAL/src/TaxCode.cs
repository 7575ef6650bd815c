/*
 * Defines a serializable record for a tax code, holding text fields, a numeric field and four
 * nullable flags, with no logic or validation. Because the class uses DataContract, only the
 * members marked DataMember are serialized, and IsRequired=false lets deserialization succeed when
 * any of them is absent, leaving that property null.
 */
using System;
namespace Palladium.DAL
{
	[System.Runtime.Serialization.DataContractAttribute]
	public class TaxCode
	{
		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strTaxCode
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strDescription
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<int> intAllowedJournals
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<bool> bitDefVendors
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<bool> bitDefCustomers
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<bool> bitDefCBPayments
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<bool> bitDefCBReceipts
		{ get; set; }
	}
}
