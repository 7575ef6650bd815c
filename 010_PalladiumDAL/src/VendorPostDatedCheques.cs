/*
 * Holds one vendor post-dated cheque as a data contract whose members are all optional and
 * nullable, so an absent field deserializes to null.
 */
using System;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class VendorPostDatedCheques
    {
        [DataMember(IsRequired = false)]
        public long? lngID { get; set; }
        [DataMember(IsRequired = false)]
        public string strVendName { get; set; }
        [DataMember(IsRequired = false)]
        public string strVendDesc { get; set; }
        [DataMember(IsRequired = false)]
        public string strCurrency { get; set; }
        [DataMember(IsRequired = false)]
        public DateTime? dteChequeDate { get; set; }
        [DataMember(IsRequired = false)]
        public string strChequeNumber { get; set; }
        /// <summary>
        /// A decimal? keeps exact decimal fractions and lets null stand apart from 0.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decAmount { get; set; }
        /// <summary>
        /// dteDepositDate and bitIsDeposited are separate members. Nothing here keeps them
        /// consistent, so a deposit date may be present while the flag is null or false.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime? dteDepositDate { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitIsDeposited { get; set; }
    }
}
