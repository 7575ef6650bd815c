/*
 * Describes a transaction type as a DataContract record whose scalar members serialize while the
 * group list does not.
 */
using System;
using System.Collections.Generic;
namespace Palladium.DAL
{
	[System.Runtime.Serialization.DataContractAttribute]
	public class TransactionType
	{
		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<int> intTransactionTypeID
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<int> intTransactionGroupID
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strName
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strDescription
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strTableName
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strFieldName
		{ get; set; }

		/// <summary>
		/// Lacks DataMember, so the serializer skips it and it stays null after deserialization
		/// until set; nothing here keeps it in step with intTransactionGroupID.
		/// </summary>
		public virtual List<TransactionGroup> TransactionGroups
        { get; set; }

	}
}
