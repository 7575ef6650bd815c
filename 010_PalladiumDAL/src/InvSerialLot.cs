/*
 * Holds one serial or lot entry with its location, bin, quantity, unit, expiry and line number,
 * next to a parallel set of members prefixed with Old. It has no DataContract attribute and no
 * nullable members. A new instance therefore starts with null strings, zero numbers, false flags
 * and DateTime.MinValue dates.
 */
using System;

namespace Palladium.DAL
{
    public class InvSerialLot
    {
        public string SerialNumber { get; set; }
        public string Location { get; set; }
        public decimal Quantity { get; set; }
        public string Unit { get; set; }
        /// <summary>
        /// ExpiryDate is a non-nullable DateTime, so it reads DateTime.MinValue when unset.
        /// ExpiryDateExists is a separate flag beside it, and nothing here keeps the two in sync.
        /// </summary>
        public bool ExpiryDateExists { get; set; }
        public DateTime ExpiryDate { get; set; }
        public string LastDoc { get; set; }
        public int LastStatus { get; set; }
        public int SerialLotType { get; set; }
        public int LineNumber { get; set; }
        public bool DimensionExists { get; set; }
        public string Dimension { get; set; }
        public string OldSerialNumber { get; set; }
        public string OldSerialNumberGRV { get; set; }
        public string OldLocation { get; set; }
        public decimal OldQuantity { get; set; }
        public DateTime OldExpiryDate { get; set; }
        public string OldLastDoc { get; set; }
        public int OldLastStatus { get; set; }
        public int OldSerialLotType { get; set; }
        public int OldLineNumber { get; set; }
        public string InvSerialType { get; set; }
        public int BinID { get; set; }
        public string Bin { get; set; }
    }
}
