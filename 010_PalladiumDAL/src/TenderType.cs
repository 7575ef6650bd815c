/*
 * Describes a tender type as a plain DataContract record with no behavior; each member is opt-in
 * serialized and optional, so a missing element deserializes to null.
 */
using System;
namespace Palladium.DAL
{
	[System.Runtime.Serialization.DataContractAttribute]
	public class TenderType
	{
		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strName
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String strDescription
		{ get; set; }

		/// <summary>
		/// Typed as string, so it keeps whatever text is assigned, with no numeric parsing or
		/// check.
		/// </summary>
		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public System.String intGLNumber
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<bool> bitInActive
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<bool> bitAccount
		{ get; set; }

		[System.Runtime.Serialization.DataMemberAttribute(IsRequired = false)]
		public Nullable<int> intDisplayOrder
		{ get; set; }
	}
}
