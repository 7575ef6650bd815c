namespace Palladium.Entities.PointOfSale
{
    /// <summary>An item's stock in one bin of a location (tblInvExtBin), as the POS sales lines take their bins; RowID and DocId tie it to a document line.</summary>
    public class InvBinExt
    {
        public string PartNumber { get; set; }
        public string LocName { get; set; }
        public long BinId { get; set; }
        public string BinCode { get; set; }
        public string Description { get; set; }
        public decimal Avail { get; set; }
        public decimal Alloc { get; set; }
        public decimal OnHand { get; set; }
        public decimal MaximumQty { get; set; }
        public bool IsAllowed { get; set; }
        public bool IsDefault { get; set; }
        public int RowID { get; set; }
        public string DocId { get; set; }
    }
}
