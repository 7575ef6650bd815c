/*
 * Records an account as it stood for one year, tagged by uidYearID alongside intGLNumber. Apart
 * from that year member, it carries Account's members from intGLNumber through bitLinkAddCost,
 * except strOldDesc, with the same types. Every member is an optional DataContract member, so an
 * absent value deserializes as null. Inactive is derived on each read and, having no DataMember
 * tag, is not serialized.
 */
using System;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AccountsHist
    {
        /// <summary>
        /// Nullable, so a record sent without it carries no year at all, and code that groups or
        /// filters by year must handle null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Guid? uidYearID { get; set; }

        [DataMember(IsRequired = false)]
        public string intGLNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }

        [DataMember(IsRequired = false)]
        public int? intAccType { get; set; }

        [DataMember(IsRequired = false)]
        public int? intGroupCode { get; set; }

        [DataMember(IsRequired = false)]
        public int? intAccClass { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }

        /// <summary>
        /// Opening, current and last-year balances are stored values; the F-suffixed set further
        /// down is kept separately and is not computed from these.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decOpenBalance { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decBalance { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYOpenBalance { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYEndBalance { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitBank { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitRecon { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitInventory { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitBudget { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitUsed { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitUsedLY { get; set; }

        /// <summary>
        /// Each link flag is an independent nullable bool; nothing in this class stops several
        /// accounts, or none, from carrying the same flag.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitLinkREarnings { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkCEarnings { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAP { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkPurDisc { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAR { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkSalesDisc { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAssCosts { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAdjWriteOff { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitIsLinkedAccount { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitDefBank { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkDeposit { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkPrePay { get; set; }

        /// <summary>
        /// Six free-form string members with no format or rule attached in this class.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strField1 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField2 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField3 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField4 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField5 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField6 { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkExc { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitAllowCenters { get; set; }

        /// <summary>
        /// A long, so cheque numbers beyond the int range still fit.
        /// </summary>
        [DataMember(IsRequired = false)]
        public long? intCheqNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strCurrency { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decOpenBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYOpenBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decLYEndBalanceF { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkGRV { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitLinkAddCost { get; set; }

        /// <summary>
        /// Backing field for Inactive; it is rewritten on every read, so setting it anywhere else
        /// has no lasting effect.
        /// </summary>
        private eActivityType _inactive;
        public eActivityType Inactive
        {
            // True in bitInactive maps to Inactive, while false or null maps to Active.
            get { _inactive = bitInactive == true ? eActivityType.Inactive : eActivityType.Active; return _inactive; }
        }
    }
}
