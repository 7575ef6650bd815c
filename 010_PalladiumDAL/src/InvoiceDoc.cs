/*
 * Holds an invoice header: identifiers, dates, customer and address text, totals, discount,
 * delivery and status fields, plus twelve custom string slots and two custom date slots. All
 * members are plain auto-properties with no logic. Totals, formatted strings and the F-suffixed
 * amounts hold whatever the filling code puts in them.
 */
using System;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class InvoiceDoc
    {
        public string strInvDocID { get; set; }
        /// <summary>
        /// Only a few numbers, such as lngInvTrackID, lngJourID, intDept and intPaidBy, are
        /// nullable. Every DateTime and every decimal is not, so an unset date reads
        /// DateTime.MinValue and an unset decimal reads 0.
        /// </summary>
        public long? lngInvTrackID { get; set; }
        public long? lngJourID { get; set; }
        public DateTime dteSystemDate { get; set; }
        public DateTime dteJournalDate { get; set; }
        public DateTime dteRequired { get; set; }
        public string strUserName { get; set; }
        public string strCustName { get; set; }
        public string strSoldTo { get; set; }
        public string strShipTo { get; set; }
        public string strReference { get; set; }
        /// <summary>
        /// decSubTotal, decVAT and decTotal are independent. Nothing here checks that the total
        /// equals the subtotal plus VAT, and the same holds for the F-suffixed trio further down.
        /// </summary>
        public decimal decSubTotal { get; set; }
        public decimal decVAT { get; set; }
        public decimal decTotal { get; set; }
        /// <summary>
        /// bitFromSO and strOrdDocID are set separately; the class does not require strOrdDocID
        /// when bitFromSO is true.
        /// </summary>
        public bool bitFromSO { get; set; }
        public string strOrdDocID { get; set; }
        public bool bitHistoryTrans { get; set; }
        public string strNotes { get; set; }
        public bool bitPrinted { get; set; }
        public bool bitEmailed { get; set; }
        public int? intPaidBy { get; set; }
        public string intAccount { get; set; }
        public string strSalesName { get; set; }
        public string strAddInfo { get; set; }
        public bool bitReserved { get; set; }
        public string strCurrency { get; set; }
        public bool bitIsForeign { get; set; }
        public decimal decSubTotalF { get; set; }
        public decimal decVATF { get; set; }
        public decimal decTotalF { get; set; }
        /// <summary>
        /// Stored beside both amount groups, but this class does no conversion between decTotal and
        /// decTotalF. An unset value reads 0.
        /// </summary>
        public decimal decExchange { get; set; }
        public string strTerm { get; set; }
        public int? intDept { get; set; }
        public string strField1 { get; set; }
        public string strField2 { get; set; }
        public string strField3 { get; set; }
        public string strField4 { get; set; }
        public string strField5 { get; set; }
        public string strField6 { get; set; }
        public string strField7 { get; set; }
        public string strField8 { get; set; }
        public string strField9 { get; set; }
        public string strField10 { get; set; }
        public string strField11 { get; set; }
        public string strField12 { get; set; }
        /// <summary>
        /// strSubFormated, strVATFormatted, strTotFormatted and the other formatted strings are not
        /// derived from their decimals here. If an amount changes after its string is set, the
        /// string goes stale.
        /// </summary>
        public string strSubFormated { get; set; }
        public string strVATFormatted { get; set; }
        public string strTotFormatted { get; set; }
        public DateTime dteField13 { get; set; }
        public DateTime dteField14 { get; set; }
        /// <summary>
        /// The percentage and both discount amounts are stored separately; none is computed from
        /// another.
        /// </summary>
        public decimal decDiscPerc { get; set; }
        public decimal decDiscAmt { get; set; }
        public decimal decDiscAmtF { get; set; }
        public string strDiscFormatted { get; set; }
        public string strOrdFQDocID { get; set; }
        public string strStatusTypeCode { get; set; }
        public string strCNReasonCode { get; set; }
        public bool bitBookmark { get; set; }
        public DateTime dteSystemDateTime { get; set; }
        /// <summary>
        /// strPaidBy and intPaidBy are kept side by side and set independently.
        /// </summary>
        public string strPaidBy { get; set; }
        public int? intSentDoc { get; set; }
        public string strVAT { get; set; }
        public string strDelMethodCode { get; set; }
        public decimal decTotalWeight { get; set; }
        public decimal decTotalVolWeight { get; set; }
        public decimal decDeliveryCost { get; set; }
        public decimal decDeliveryCostF { get; set; }
        public string strDeliveryCostFormatted { get; set; }
        public bool bitShipmentsAuditTrail { get; set; }
        public int? intRevisionNumber { get; set; }
        public string strStoreNumber { get; set; }
        public string strEDI { get; set; }
        public bool bitNoPODRequired { get; set; }
        public string strDeliveryAdvice { get; set; }
        public string strCustDesc { get; set; }
    }
}
