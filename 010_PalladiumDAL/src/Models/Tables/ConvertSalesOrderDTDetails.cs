/*
 * A plain property bag for one order line, with document id, journal date, part, location, unit,
 * three quantities, a selection flag and a line number.
 */
using System;
using System.Runtime.Serialization;

namespace Palladium.DAL.Models.Tables
{
    [DataContract]
    public class ConvertSalesOrderDTDetails
    {
        public string strOrdDocID { get; set; }
        public DateTime dteJournalDate { get; set; }
        public string strPartNumber { get; set; }
        public string strPartDesc { get; set; }
        public string strLocation { get; set; }
        public string strUnit { get; set; }
        /// <summary>
        /// No code here links decQty, decQtyRemaining and decInvoiceQty or keeps them within any
        /// range.
        /// </summary>
        public decimal decQty { get; set; }
        public decimal decQtyRemaining { get; set; }
        public decimal decInvoiceQty { get; set; }
        public Boolean blnSelected { get; set; }
        public int intLineNo { get; set; }
    }
}
