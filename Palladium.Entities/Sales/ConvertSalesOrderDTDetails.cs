using System;

namespace Palladium.Entities
{
    /// <summary>
    /// A line of a sales order offered for conversion to an invoice (SPGetSalesOrderConvertDetails):
    /// what was ordered, what remains, what the invoice is to take and whether the line is ticked.
    /// The same shape as Palladium.DAL.Models.Tables.ConvertSalesOrderDTDetails, which the
    /// data access repositories and the view models' sales doc picker do not reference.
    /// </summary>
    public class ConvertSalesOrderDTDetails
    {
        public string strOrdDocID { get; set; }
        public DateTime dteJournalDate { get; set; }
        public string strPartNumber { get; set; }
        public string strPartDesc { get; set; }
        public string strLocation { get; set; }
        public string strUnit { get; set; }
        public decimal decQty { get; set; }
        public decimal decQtyRemaining { get; set; }
        public decimal decInvoiceQty { get; set; }
        public Boolean blnSelected { get; set; }
        public int intLineNo { get; set; }
    }
}
