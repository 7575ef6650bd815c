/*
 * Holds an item number format built from up to four segments, as a data contract. Each segment has
 * the same nullable members: enabled and checked flags, a name, an attribute, places, a type and a
 * start-at string. Every member is optional, so a payload may leave out a whole segment and its
 * members deserialize to null. The class enforces no link between the flags, places and start-at
 * values.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class ItemSegmentFormatSetup
    {
        [DataMember(IsRequired = false)]
        public string strInvNumConv { get; set; }
        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }
        [DataMember(IsRequired = false)]
        public int? intType { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitAllowHyphens { get; set; }
        /// <summary>
        /// bitSegNEnabled and bitSegNChecked are separate nullable flags. A null means the value
        /// was absent or sent as null, which code reading them should treat apart from false.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitSeg1Enabled { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitSeg1Checked { get; set; }
        [DataMember(IsRequired = false)]
        public string strSeg1Name { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg1Attribute { get; set; }
        /// <summary>
        /// A plain nullable int with no range check, so zero, negative and null values all pass
        /// through unchanged; the same holds for the Places member of every segment.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intSeg1Places { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitSeg2Enabled { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitSeg2Checked { get; set; }
        [DataMember(IsRequired = false)]
        public string strSeg2Name { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg2Attribute { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg2Places { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitSeg3Enabled { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitSeg3Checked { get; set; }
        [DataMember(IsRequired = false)]
        public string strSeg3Name { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg3Attribute { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg3Places { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitSeg4Enabled { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitSeg4Checked { get; set; }
        [DataMember(IsRequired = false)]
        public string strSeg4Name { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg4Attribute { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg4Places { get; set; }
        /// <summary>
        /// Nothing here keeps bitDefault unique across records or stops an inactive format from
        /// also being the default.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitInactive { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitDefault { get; set; }
        [DataMember(IsRequired = false)]
        public int? intNumberType { get; set; }
        /// <summary>
        /// Segment 4's type and start-at members come before those of segments 1 to 3. Their
        /// position does not change the wire format, because no DataMember sets Order, and
        /// DataContractSerializer then writes members in alphabetical order by name.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intSeg4Type { get; set; }
        /// <summary>
        /// A string rather than a number, so a value such as "0010" keeps its leading zeros as
        /// written.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strSeg4StartAt { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg1Type { get; set; }
        [DataMember(IsRequired = false)]
        public string strSeg1StartAt { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg2Type { get; set; }
        [DataMember(IsRequired = false)]
        public string strSeg2StartAt { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSeg3Type { get; set; }
        [DataMember(IsRequired = false)]
        public string strSeg3StartAt { get; set; }

    }
}
