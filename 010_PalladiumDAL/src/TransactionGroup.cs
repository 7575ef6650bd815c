/*
 * Holds a transaction group as a serializable record of an optional ID, name and description, each
 * left null when absent from incoming data.
 */
using System;
namespace Palladium.DAL
{
	[System.Runtime.Serialization.DataContractAttribute]
	public class TransactionGroup
	{
		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<int> intTransactionGroupID
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strName
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strDescription
		{ get; set; }
	}
}
