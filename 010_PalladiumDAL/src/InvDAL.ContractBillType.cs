/*
 * Describes contract billing as data. ContractBillInvoice holds one billing document's header
 * together with the fields of a single line, and ContractBillType holds the schedule settings of a
 * billing type; both carry a strContBillType code. Both map a nullable inactive flag to an
 * eActivityType value on read. Every member is optional on the wire, so a missing value arrives as
 * its type's default, which is null for the nullable ones. No totals, dates or schedules are
 * computed here, so callers must keep the values consistent.
 */
using System;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class ContractBillInvoice
    {
        /// <summary>
        /// Scratch field for Inactive; it is overwritten on each read.
        /// </summary>
        private eActivityType _inactive;

        [DataMember(IsRequired = false)]
        public string strContDocID { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteSystemDate { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteJournalDate { get; set; }

        [DataMember(IsRequired = false)]
        public string strUserName { get; set; }

        [DataMember(IsRequired = false)]
        public string strCustName { get; set; }

        [DataMember(IsRequired = false)]
        public string strCustNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strContractTo { get; set; }

        [DataMember(IsRequired = false)]
        public string strShipTo { get; set; }

        [DataMember(IsRequired = false)]
        public string strReference { get; set; }

        /// <summary>
        /// decSubTotal, decVAT, decDiscAmt and decTotal are stored as given. This class does not
        /// derive decTotal from the others, so changing one leaves the rest as they were.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal decSubTotal { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decTotal { get; set; }

        [DataMember(IsRequired = false)]
        public string strNotes { get; set; }

        [DataMember(IsRequired = false)]
        public string strOrdDocID { get; set; }

        /// <summary>
        /// Nullable, so null (never set or not sent) is a third state distinct from false, as for
        /// bitEmailed below.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitPrinted { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitEmailed { get; set; }

        [DataMember(IsRequired = false)]
        public string strSalesName { get; set; }

        [DataMember(IsRequired = false)]
        public string strDepartment { get; set; }

        [DataMember(IsRequired = false)]
        public string strAddInfo { get; set; }

        [DataMember(IsRequired = false)]
        public string strCurrency { get; set; }

        [DataMember(IsRequired = false)]
        public string strTerm { get; set; }

        /// <summary>
        /// strField1 to strField12 and dtpField13 and dtpField14 are generic slots; this class
        /// gives them no meaning or checks.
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
        public string strField7 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField8 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField9 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField10 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField11 { get; set; }

        [DataMember(IsRequired = false)]
        public string strField12 { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtpField13 { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtpField14 { get; set; }

        /// <summary>
        /// The formatted strings are stored beside the decimals, not produced from them, so they go
        /// stale if a decimal changes and the string is not reset.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strSubFormated { get; set; }

        [DataMember(IsRequired = false)]
        public string strTotFormatted { get; set; }

        [DataMember(IsRequired = false)]
        public string strVATFormatted { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decDiscPerc { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decVAT { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decDiscAmt { get; set; }

        /// <summary>
        /// decDiscAmtF, like decSubTotalF, decVATF and decTotalF below, is a separate stored value
        /// next to its plain counterpart. Nothing here converts between them using decExchange.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal decDiscAmtF { get; set; }

        [DataMember(IsRequired = false)]
        public string strDiscFormatted { get; set; }

        [DataMember(IsRequired = false)]
        public string strPaidBy { get; set; }

        [DataMember(IsRequired = false)]
        public string strDelMethodCode { get; set; }

        [DataMember(IsRequired = false)]
        public string strContBillType { get; set; }

        /// <summary>
        /// blnAllowAnnualIncrease, intContractPriceIncrease and dtpIncreaseStartDate are
        /// independent: an increase value or date may be present while the flag is false, and the
        /// class does not check them.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool blnAllowAnnualIncrease { get; set; }

        [DataMember(IsRequired = false)]
        public int intContractPriceIncrease { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtpIncreaseStartDate { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }

        /// <summary>
        /// Both are nullable, so null stands apart from a count of 0 or a real date.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime? dtpLastProcessDate { get; set; }

        [DataMember(IsRequired = false)]
        public int? intTotalProcessCount { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decSubTotalF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decVATF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decTotalF { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decExchange { get; set; }

        /// <summary>
        /// Evaluated as bitInactive == true, so only true gives Inactive, and both false and null
        /// give Active. Not a DataMember, so it is not serialized.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                _inactive = bitInactive == true ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }

        /// <summary>
        /// From here the members describe one line (intLineNo) rather than the document, so one
        /// instance carries the header and a single line's values.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int intLineNo { get; set; }

        [DataMember(IsRequired = false)]
        public string strPartNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strLocation { get; set; }

        [DataMember(IsRequired = false)]
        public string strPartDesc { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decQty { get; set; }

        [DataMember(IsRequired = false)]
        public string strUnit { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decPrice { get; set; }

        /// <summary>
        /// decLineTot and decLineTaxAmt are stored, not computed. For example, decQty 3 and
        /// decPrice 10 do not set decLineTot to 30 here.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal decLineTot { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decLineTaxAmt { get; set; }

        [DataMember(IsRequired = false)]
        public string strTaxCode { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitIsForeign { get; set; }

        /// <summary>
        /// The contract dates are all nullable and unrelated by the class. Nothing orders
        /// activation before expiry or derives dtpNextBillDate from dtpLastBillDate and
        /// strBillingFrequncy.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime? dtpSetUpDate { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtpActivationDate { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtpTerminationDate { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtpExpirationDate { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtpBillingSchduleStart { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtpLastBillDate { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dtpNextBillDate { get; set; }

        [DataMember(IsRequired = false)]
        public string strBillingFrequncy { get; set; }

        [DataMember(IsRequired = false)]
        public int intRevisionNumber { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decTotalWeight { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decTotalVolWeight { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decDeliveryCost { get; set; }
    }

    [DataContract]
    public class ContractBillType
    {
        private eActivityType _inactive;

        /// <summary>
        /// Nullable, so an unset id reads as null, unlike the non-nullable ints below, which read
        /// as 0.
        /// </summary>
        [DataMember(IsRequired = false)]
        public long? lngID { get; set; }

        [DataMember(IsRequired = false)]
        public string strContBillType { get; set; }

        [DataMember(IsRequired = false)]
        public string strContBillTypeDesc { get; set; }

        /// <summary>
        /// The four charge ints are plain numbers with no range checks; an omitted one arrives as
        /// 0.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int intChargeonFreq { get; set; }

        [DataMember(IsRequired = false)]
        public int intChargeonFreqType { get; set; }

        [DataMember(IsRequired = false)]
        public int intChargeonDay { get; set; }

        [DataMember(IsRequired = false)]
        public int intChargeonEveryDay { get; set; }

        /// <summary>
        /// Each nullable flag here has three states (true, false, null). Inactive below reads null
        /// as false; other readers must choose for themselves.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitIsActivateonCreation { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteActivateFrom { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitIsTerminate { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteTerminateOn { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitChargeImmediate { get; set; }

        /// <summary>
        /// bitLimitOccourance and intLimitOccouranceTimes are independent; a count may be set while
        /// the flag is false or null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitLimitOccourance { get; set; }

        [DataMember(IsRequired = false)]
        public int intLimitOccouranceTimes { get; set; }

        /// <summary>
        /// Unlike the other dates, this one is not nullable, so an omitted value arrives as
        /// DateTime.MinValue rather than null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime dteSystemDate { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }

        /// <summary>
        /// Same mapping as ContractBillInvoice.Inactive: true gives Inactive, and false or null
        /// give Active.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                _inactive = bitInactive == true ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }
    }
}
