/*
 * Holds one currency row as a data contract whose nine members are all optional and nullable. An
 * absent element deserializes to null rather than to a default such as 0 or false.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class Currency
    {
        [DataMember(IsRequired = false)]
        public string strCurrency { get; set; }
        [DataMember(IsRequired = false)]
        public string strCurrName { get; set; }
        [DataMember(IsRequired = false)]
        public string strCurrSymbol { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitTrailingSymb { get; set; }
        [DataMember(IsRequired = false)]
        public string strThousSymb { get; set; }
        [DataMember(IsRequired = false)]
        public string strDecSymb { get; set; }
        /// <summary>
        /// A short? rather than an int, so a serialized value must fit in -32768 to 32767. Null
        /// means the element was absent or sent as null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public short? intDecimals { get; set; }
        [DataMember(IsRequired = false)]
        public string strCentsName { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitHome { get; set; }
    }
}
