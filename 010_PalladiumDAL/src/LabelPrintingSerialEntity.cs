/*
 * Carries one serial or lot line for label printing as a data contract, with part details,
 * location and bin. It also holds a set of Old-prefixed members beside the current ones, so both
 * the prior and the present state travel together. Several strings start as empty for instances
 * built in code. The non-nullable numbers, dates and flags cannot signal absence and fall back to
 * their type defaults.
 */
using System;

using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class LabelPrintingSerialEntity
    {
        /// <summary>
        /// A nullable int rather than a bool, so a selection can be null, zero or any other number.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? bitSelect { get; set; }
        /// <summary>
        /// The empty-string initializers apply only to instances built with new.
        /// DataContractSerializer does not run initializers when deserializing, so a member absent
        /// from the message arrives as null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strPartNumber { get; set; } = "";
        [DataMember(IsRequired = false)]
        public string strDesc { get; set; } = "";
        [DataMember(IsRequired = false)]
        public string strCategory { get; set; } = "";
        /// <summary>
        /// Non-nullable, so a value missing from the message and an explicit 0 look the same.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal decSelling { get; set; }
        [DataMember(IsRequired = false)]
        public decimal decSumOnHand { get; set; }
        [DataMember(IsRequired = false)]
        public string intGLNumber { get; set; } = "";
        [DataMember(IsRequired = false)]
        public string strAcctSet { get; set; } = "";
        [DataMember(IsRequired = false)]
        public string strLocName { get; set; } = "";
        [DataMember(IsRequired = false)]
        public int? intAmount { get; set; }
        [DataMember(IsRequired = false)]
        public DateTime? dteUpdatedDate { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decPriceFrom { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decPriceTo { get; set; }
        [DataMember(IsRequired = false)]
        public int? intRowCount { get; set; } = 0;
        [DataMember(IsRequired = false)]
        public string SerialNumber { get; set; }
        [DataMember(IsRequired = false)]
        public string Location { get; set; }
        [DataMember(IsRequired = false)]
        public decimal Quantity { get; set; }
        [DataMember(IsRequired = false)]
        public string Unit { get; set; }
        /// <summary>
        /// The only member without DataMember, so it is not serialized and is false after
        /// deserialization regardless of the sender's value.
        /// </summary>
        public bool ExpiryDateExists { get; set; }
        /// <summary>
        /// A non-nullable DateTime defaults to DateTime.MinValue when unset, which is why a
        /// separate flag records whether an expiry date exists.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime ExpiryDate { get; set; }
        [DataMember(IsRequired = false)]
        public int LastStatus { get; set; }
        [DataMember(IsRequired = false)]
        public string LastDoc { get; set; } = "";
        [DataMember(IsRequired = false)]
        public int SerialLotType { get; set; }
        [DataMember(IsRequired = false)]
        public int LineNumber { get; set; }
        [DataMember(IsRequired = false)]
        public bool DimensionExists { get; set; }
        [DataMember(IsRequired = false)]
        public string Dimension { get; set; } = "";
        [DataMember(IsRequired = false)]
        public decimal OldQuantity { get; set; }
        /// <summary>
        /// Unlike ExpiryDate, this one is nullable, so a missing previous expiry date shows as null
        /// rather than DateTime.MinValue.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime? OldExpiryDate { get; set; }
        [DataMember(IsRequired = false)]
        public int OldLastStatus { get; set; }
        /// <summary>
        /// OldSerialNumberGRV has no current counterpart among these members.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string OldSerialNumber { get; set; } = "";
        [DataMember(IsRequired = false)]
        public string OldSerialNumberGRV { get; set; } = "";
        [DataMember(IsRequired = false)]
        public string OldLocation { get; set; } = "";
        [DataMember(IsRequired = false)]
        public string OldLastDoc { get; set; } = "";
        [DataMember(IsRequired = false)]
        public int OldSerialLotType { get; set; }
        [DataMember(IsRequired = false)]
        public int OldLineNumber { get; set; }
        [DataMember(IsRequired = false)]
        public string strInvSerialType { get; set; } = "";
        [DataMember(IsRequired = false)]
        public long BinID { get; set; }
        [DataMember(IsRequired = false)]
        public string Bin { get; set; } = "";
        [DataMember(IsRequired = false)]
        public bool InventorySerial { get; set; }
        [DataMember(IsRequired = false)]
        public string strSubCategory { get; set; } = "";
        [DataMember(IsRequired = false)]
        public bool isUpdated { get; set; }
    }
}
