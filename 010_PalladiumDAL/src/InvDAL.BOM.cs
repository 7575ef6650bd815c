using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    /// <summary>
    /// Stock of one part in one bin, with the bin's flags and the quantity chosen to issue from it.
    /// IsRequired = false on every member means a missing element is not an error: it deserializes
    /// to 0, false or null.
    /// </summary>
    [DataContract]
    public class InvBinExt
    {
        [DataMember(IsRequired = false)]
        public string strPartNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }

        [DataMember(IsRequired = false)]
        public string strUserName { get; set; }

        /// <summary>
        /// A long here, while InvBOM carries its bin id as a string, so matching the two needs a
        /// conversion.
        /// </summary>
        [DataMember(IsRequired = false)]
        public long lngBinId { get; set; }

        [DataMember(IsRequired = false)]
        public string strBinCode { get; set; }

        [DataMember(IsRequired = false)]
        public string strLocName { get; set; }

        [DataMember(IsRequired = false)]
        public string strDescription { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decAvail { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decAlloc { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decOnHand { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decMaximumQty { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitAllowed { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitDefault { get; set; }

        /// <summary>
        /// Quantity taken from this bin. It is set apart from decAvail, decAlloc and decOnHand, so
        /// nothing here limits it to the available stock.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal decIssueQty { get; set; }

        [DataMember(IsRequired = false)]
        public int intRowId { get; set; }

        /// <summary>A bin row the job form sends to the bin picker; the form drops these when a line's location changes.</summary>
        public bool bitGotoBin { get; set; }

        /// <summary>
        /// Together with intRowId, this ties the bin row to a line of the document named by
        /// strDocId.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int intMainRowId { get; set; }

        [DataMember(IsRequired = false)]
        public string strDocId { get; set; }

        [DataMember(IsRequired = false)]
        public bool IsAllowEditing { get; set; }

        [DataMember(IsRequired = false)]
        public int intItemType { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitInactive { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitPickingBin { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitReceivingBin { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitStockingBin { get; set; }

        /// <summary>A bin kept for one item only; the purchase form prefers bins that are not.</summary>
        public bool bitExclusive { get; set; }

        /// <summary>The bin's place in the item's bin order; the purchase form falls back to the default bin at 0.</summary>
        public int intOrder { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitProductionBin { get; set; }

        /// <summary>The lot held in this bin, which the serial/lot dialog matches its lot rows by.</summary>
        [DataMember(IsRequired = false)]
        public string strLot { get; set; }

        /// <summary>The stock-transaction packing line the lot came in on (the serial/lot grid's column 17).</summary>
        [DataMember(IsRequired = false)]
        public long lngInvStockTransPackingLineId { get; set; }

        /// <summary>Whether the user may use this bin (IsAllowEditing), as the sales form reads it.</summary>
        public bool? HasAccess { get { return IsAllowEditing; } }

        /// <summary>The receiving form's name for the document line the bin row belongs to (intRowId).</summary>
        public int intDocumentLineId { get { return intRowId; } set { intRowId = value; } }

        /// <summary>The bin's former code and its zone, which the receiving form also matches a typed bin by; the bin searches fill neither.</summary>
        public string strOldBinCode { get; set; }
        public string strZoneCode { get; set; }

        /// <summary>The sales form's name for the location (strLocName).</summary>
        public string strWarehouseCode { get { return strLocName; } set { strLocName = value; } }

        /// <summary>The sales form's name for the bin code (strBinCode).</summary>
        public string strBinEntryNumber { get { return strBinCode; } set { strBinCode = value; } }

        /// <summary>The sales form's name for the bin id (lngBinId).</summary>
        public long lngBinNo { get { return lngBinId; } set { lngBinId = value; } }

        /// <summary>The delivery advice's name for the default flag (bitDefault).</summary>
        public bool chrIsDefault { get { return bitDefault; } set { bitDefault = value; } }

        /// <summary>The adjustment and repacking forms' name for the quantity available in this bin (decAvail), which they match a line's quantity against, as the assembly form matches decAvail.</summary>
        public decimal decQty { get { return decAvail; } set { decAvail = value; } }

        /// <summary>The adjustment form's name for the document line (intRowId).</summary>
        public int RowID { get { return intRowId; } set { intRowId = value; } }

        /// <summary>The bin row's key, which the adjustment form matches against its line's column 23.</summary>
        public string rowguid { get; set; }

        /// <summary>The assembly form's names for the bin's total (on hand) and working (available) quantities.</summary>
        public decimal decTotalQty { get { return decOnHand; } }
        public decimal decWorkingQty { get { return decAvail; } }

        /// <summary>The batch/expiry record the bin's stock belongs to, which the assembly form matches exactly when asked.</summary>
        [DataMember(IsRequired = false)]
        public long lngItemBatchExpiryId { get; set; }

        /// <summary>The assembly form's match of a bin row to its line's part number.</summary>
        public bool Equals(string strPartNumber, System.StringComparison comparisonType)
        {
            return string.Equals(this.strPartNumber, strPartNumber, comparisonType);
        }

        /// <summary>The assembly form's match of a bin row to its line's bin id.</summary>
        public bool Equals(long lngBinId)
        {
            return this.lngBinId == lngBinId;
        }

        /// <summary>The assembly form's match of a bin row to its line's bin, as the line's grid keeps it: the bin code, or the bin id as text.</summary>
        public bool Equals(string strBin)
        {
            return strBinCode == strBin || lngBinId.ToString() == strBin;
        }
    }

    /// <summary>
    /// One component line of a bill of materials. Most numbers are nullable, so a null quantity can
    /// be told apart from zero.
    /// </summary>
    [DataContract]
    public class InvBOM
    {
        [DataMember(IsRequired = false)]
        public string strPartNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }

        [DataMember(IsRequired = false)]
        public string strDocId { get; set; }

        /// <summary>
        /// Held as a string, unlike the long lngBinId in InvBinExt and InvDocDTBin.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string lngBinId { get; set; }

        [DataMember(IsRequired = false)]
        public string strBinCode { get; set; }

        [DataMember(IsRequired = false)]
        public int intLineNo { get; set; }

        [DataMember(IsRequired = false)]
        public int intMainLineNo { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decQty { get; set; }

        [DataMember(IsRequired = false)]
        public string strItemPartNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strLocName { get; set; }

        [DataMember(IsRequired = false)]
        public string strItemPartNumberDesc { get; set; }

        [DataMember(IsRequired = false)]
        public bool IsAutoBuildSameLoc { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decGLCalc { get; set; }

        /// <summary>
        /// Kept next to decQty so a change in the line's quantity can be worked out from the two.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decOldQty { get; set; }

        [DataMember(IsRequired = false)]
        public string strUOM { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decBOMQty { get; set; }

        [DataMember(IsRequired = false)]
        public string strBinLocation { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decAmount { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decSelling { get; set; }

        [DataMember(IsRequired = false)]
        public decimal? decUsedQty { get; set; }

        /// <summary>
        /// This list and the next have no [DataMember], so the DataContract serializer never writes
        /// them. They stay null after deserialization unless the caller fills them.
        /// </summary>
        public List<InvBinExt> lstInvBinExt { get; set; }

        public List<InvSerialLot> lstSerialLot { get; set; }
    }

    /// <summary>
    /// Quantity of one document line held in one bin; lngId is the row's own key.
    /// </summary>
    [DataContract]
    public class InvDocDTBin
    {
        [DataMember(IsRequired = false)]
        public long lngId { get; set; }

        [DataMember(IsRequired = false)]
        public string strDocId { get; set; }

        [DataMember(IsRequired = false)]
        public int intLineNo { get; set; }

        [DataMember(IsRequired = false)]
        public long lngBinId { get; set; }

        [DataMember(IsRequired = false)]
        public decimal decQty { get; set; }

        [DataMember(IsRequired = false)]
        public string strBinCode { get; set; }

        [DataMember(IsRequired = false)]
        public bool bitPickingBin { get; set; }

        /// <summary>The purchase form's name for the line number (its grid row).</summary>
        public int intRowId { get { return intLineNo; } set { intLineNo = value; } }

        /// <summary>The receiving form's names for the goods received voucher's line number.</summary>
        public int intDocDtPgId { get { return intLineNo; } set { intLineNo = value; } }
        public int lngDocDetId { get { return intLineNo; } set { intLineNo = value; } }

        /// <summary>The line's item on a goods received voucher's bin line.</summary>
        public string strPartNum { get; set; }

        /// <summary>The line's item on a supplier invoice's bin line.</summary>
        public string strPartNumber { get; set; }

        /// <summary>The location of the pick ticket line the bin belongs to (the job close matches a line's bins by item and location).</summary>
        public string strLocName { get; set; }
    }
}
