/*
 * Holds one inventory row for a lookup grid as a data contract: type, part number, description,
 * available sum, two barcodes, and an item code and description. All members are optional,
 * nullable or reference types, so absent values deserialize as null.
 */
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class GridInventory
    {
        [DataMember(IsRequired = false)]
        public int? intType { get; set; }
        [DataMember(IsRequired = false)]
        public string strPartNumber { get; set; }
        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumAvail { get; set; }
        [DataMember(IsRequired = false)]
        public string strBarCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strBarCode2 { get; set; }
        [DataMember(IsRequired = false)]
        public string strItemCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strItemDesc { get; set; }
    }
}
