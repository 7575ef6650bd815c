/*
 * Mirrors an account's last-year record: its members, their types and their order are those of
 * AccountsHist without uidYearID, so nothing here marks which year a record belongs to. Each
 * member is an optional DataContract member that deserializes as null when absent. Both balance
 * sets, plain and F-suffixed, are stored rather than calculated. Inactive is worked out on each
 * read and is not serialized.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class AccountsLY
    {
        /// <summary>
        /// A string, like the GL number in Account, so values compare as text, not as numbers.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string intGLNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }

        /// <summary>
        /// The type, group and class codes are plain nullable ints; no enum or range check applies
        /// to them in this class.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intAccType { get; set; }

        [DataMember(IsRequired = false)]
        public int? intGroupCode { get; set; }

        [DataMember(IsRequired = false)]
        public int? intAccClass { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }

        /// <summary>
        /// Current and last-year balances are independent stored values; setting one does not
        /// update the others.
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
        /// Generic string members with no meaning fixed by this class.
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
        /// Held as a long, so values past the int range fit.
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
        /// Overwritten on every read of Inactive, so it keeps no state between reads.
        /// </summary>
        private eActivityType _inactive;
        public eActivityType Inactive
        {
            // True in bitInactive gives Inactive; false or a missing value both give Active.
            get { _inactive = bitInactive == true ? eActivityType.Inactive : eActivityType.Active; return _inactive; }
        }
    }
}
