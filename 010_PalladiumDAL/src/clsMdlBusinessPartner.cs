/*
 * Three independent data-contract records: a customer contact with address, social and picture
 * fields; a customer post-dated cheque with amount and deposit state; and a department. Department
 * turns its nullable inactive flag into an eActivityType through a read-only property. That
 * property and the contact's JobTitles list carry no DataMember, so they are not part of the
 * serialized contract and must be rebuilt or recomputed on the receiving side.
 */
namespace Palladium.DAL
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;
 
    [DataContract]
    public class CustomerContact
    {
        [DataMember(IsRequired = false)]
        public long? lngID { get; set; }

        [DataMember(IsRequired = false)]
        public string strName { get; set; }

        [DataMember(IsRequired = false)]
        public string strCustName { get; set; }

        [DataMember(IsRequired = false)]
        public long? intJobTitle { get; set; }

        [DataMember(IsRequired = false)]
        public string strEmail { get; set; }

        [DataMember(IsRequired = false)]
        public string strTel { get; set; }

        [DataMember(IsRequired = false)]
        public string strFax { get; set; }

        [DataMember(IsRequired = false)]
        public string strCell { get; set; }

        [DataMember(IsRequired = false)]
        public string strStreet1 { get; set; }

        [DataMember(IsRequired = false)]
        public string strStreet2 { get; set; }

        [DataMember(IsRequired = false)]
        public string strCity { get; set; }

        [DataMember(IsRequired = false)]
        public string strProvince { get; set; }

        [DataMember(IsRequired = false)]
        public string strPostal { get; set; }

        [DataMember(IsRequired = false)]
        public string strNotes { get; set; }

        [DataMember(IsRequired = false)]
        public string strFacebook { get; set; }

        [DataMember(IsRequired = false)]
        public string strLinkedIn { get; set; }

        [DataMember(IsRequired = false)]
        public string strSkype { get; set; }

        /// <summary>
        /// Raw image bytes. The DataContract serializer writes a byte array as base64, so large
        /// pictures noticeably enlarge each serialized contact.
        /// </summary>
        [DataMember(IsRequired = false)]
        public byte[] imgPicture { get; set; }

        /// <summary>
        /// No DataMember, so this list is dropped on serialization and arrives null after
        /// deserialization.
        /// </summary>
        public virtual List<JobTitle> JobTitles { get; set; }
    }


    [DataContract]
    public class CustomerPostDatedCheques
    {
        [DataMember(IsRequired=false)]
        public Nullable<long> lngID {get; set;}

        [DataMember(IsRequired=false)]
        public String strCustDesc {get; set;}

        [DataMember(IsRequired=false)]
        public String strCustName {get; set;}

        [DataMember(IsRequired=false)]
        public String strCurrency {get; set;}

        [DataMember(IsRequired=false)]
        public Nullable<DateTime> dteChequeDate {get; set;}

        [DataMember(IsRequired=false)]
        public String strChequeNumber {get; set;}

        [DataMember(IsRequired=false)]
        public Nullable<decimal> decAmount {get; set;}

        [DataMember(IsRequired=false)]
        public Nullable<DateTime> dteDepositDate {get; set;}

        [DataMember(IsRequired=false)]
        public Nullable<bool> bitIsDeposited {get; set;}
    }


    [DataContract]
    public class Department
    {
        /// <summary>
        /// Overwritten on every read of Inactive, so it keeps no state of its own beyond the last
        /// computed value.
        /// </summary>
        private eActivityType _inactive;

        [DataMember(IsRequired=false)]
        public Nullable<int> intDept { get; set; }

        [DataMember(IsRequired=false)]
        public string strDesc { get; set; }

        [DataMember(IsRequired=false)]
        public Nullable<bool> bitInactive { get; set; }

        public eActivityType Inactive
        {
            get
            {
                // Null and false both map to Active; only an explicit true gives Inactive. For
                // example, bitInactive = null yields Active. To change the result, set
                // bitInactive, because Inactive has no setter.
                _inactive = (bitInactive != null && (bool)bitInactive == true) ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }
    }
}
