/*
 * Carries a narrower inventory row than GridInventory, without the item code and description. It
 * is a data contract whose six members are all optional and come back null when missing from the
 * message.
 */
using System.Runtime.Serialization;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    [DataContract]
    public class GridInventoryJournal
    {
        [DataMember(IsRequired = false)]
        public string strPartNumber { get; set; }
        [DataMember(IsRequired = false)]
        public int? intType { get; set; }
        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decSumAvail { get; set; }
        [DataMember(IsRequired = false)]
        public string strBarCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strBarCode2 { get; set; }
    }
}
