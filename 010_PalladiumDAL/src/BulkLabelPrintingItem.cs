/*
 * Describes one row for bulk label printing, exchanged through data contract serialization; every
 * member is optional, so an element missing from incoming data leaves that property at its
 * default.
 */
using System;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class BulkLabelPrintingItem
    {
        [DataMember(IsRequired = false)]
        public Nullable<int> bitSelect
        {get;set;}

        [DataMember(IsRequired = false)]
        public string strPartNumber
        { get; set; }

        [DataMember(IsRequired = false)]
        public string strDesc
        { get; set; }

        [DataMember(IsRequired = false)]
        public string strCategory
        { get; set; }

        /// <summary>
        /// Unlike the nullable int members, this non-nullable decimal reads as 0 when absent, so a
        /// missing value cannot be told apart from zero.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal decSelling
        { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decSumOnHand
        { get; set; }

        /// <summary>
        /// Declared as a string, so it holds text as supplied.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string intGLNumber
        { get; set; }

        [DataMember(IsRequired = false)]
        public string strAcctSet
        { get; set; }

        [DataMember(IsRequired = false)]
        public Nullable<int> intAmount
        { get; set; }
    }
}
