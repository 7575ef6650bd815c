/*
 * Holds a line number, an OrdDocID and a quantity as one record.
 */
namespace Palladium.ViewModels
{
    public class OrderDocSalesDocPicker
    {
        public int LineNo { get; set; }
        public string OrdDocID { get; set; }
        public decimal Qty { get; set; }
    }
}
