using System.Collections.Generic;
using System.Linq;

namespace Palladium.Entities
{
    /// <summary>
    /// A sales order being converted to an invoice: its lines with what remains on each, and what
    /// the invoice takes of them (QtyONINVOICE, in sales and in stock units).
    /// </summary>
    public class SOConvert
    {
        public string OrdDocID { get; set; }
        public List<SOConvertLine> Lines { get; set; } = new List<SOConvertLine>();

        public bool LineExists(int lineNo) => Lines.Any(l => l.LineNo == lineNo);

        public SOConvertLine SOLinesByLineNo(int lineNo) => Lines.FirstOrDefault(l => l.LineNo == lineNo);

        /// <summary>Whether the invoice takes all that remains on every line.</summary>
        public bool SOCompleted() => Lines.All(l => l.QtyONINVOICE >= l.QtyRemaining);
    }

    public class SOConvertLine
    {
        public int LineNo { get; set; }
        public string PartNumber { get; set; }
        public decimal QtyRemaining { get; set; }
        public decimal QtyStockRemaining { get; set; }
        public decimal QtyONINVOICE { get; set; }
        public decimal QtyONINVOICESTOCK { get; set; }
    }

    /// <summary>An item on a credit note, with the amount credited (home and foreign).</summary>
    public class InvoiceDocDtCreditNote
    {
        public string PartNumber { get; set; }
        public decimal Amount { get; set; }
        public decimal AmountF { get; set; }
        public bool IsForeign { get; set; }
    }
}
