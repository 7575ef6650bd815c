/*
 * Holds a reconciliation header and lines like VendorRecon, but keyed by the string strREName
 * instead of a numeric id and without a user name. The header adds dteLastProcDate. Neither that
 * date nor the VendorReconDT list has a DataMember, so neither is serialized. Lines repeat
 * strREName, but nothing checks that it matches the header.
 */
using System;
using System.Runtime.Serialization;
using System.Collections.Generic;
namespace Palladium.DAL
{
    [DataContract]
    public class VendorReconRE
    {     

        [DataMember(IsRequired = false)]
        public string strREName
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strVendorNo
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strVendorName
        {
            get;
            set;
        }
        /// <summary>
        /// Non-nullable, so if the element is absent it keeps default(DateTime).
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime dteReconDate
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public decimal decLedgerBalance
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public decimal decStatementBalance
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strComment
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strCurrency
        {
            get;
            set;
        }
        /// <summary>
        /// Named VendorReconDT like the VendorRecon property, but typed
        /// List&lt;VendorReconREDT&gt;, so the two classes' lists are not interchangeable.
        /// </summary>
        public List<VendorReconREDT> VendorReconDT
        {
            get;
            set;
        }
        /// <summary>
        /// Not a data member, so it is not serialized and starts at default(DateTime) on a new
        /// object.
        /// </summary>
        public DateTime dteLastProcDate
        {
            get;
            set;
        }
    }
    [DataContract]
    public class VendorReconREDT
    {
        [DataMember(IsRequired = false)]
        public string strREName
         {
             get;
             set;
         }
        [DataMember(IsRequired = false)]
        public long? lngReconReason
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strSource
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public DateTime dteDate
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strComment
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public decimal decDebit
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public decimal decCredit
        {
            get;
            set;
        }
    }
}
