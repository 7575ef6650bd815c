/*
 * A data-contract record for one vendor contact. It holds an id, the owning vendor name, a numeric
 * job title, phone, address, social handles and a picture. All serialized members are optional and
 * nullable or reference types, and the JobTitles list is not serialized.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class VendorContact
    {
        [DataMember(IsRequired = false)]
        public long? lngID { get; set; }
        [DataMember(IsRequired = false)]
        public string strName { get; set; }
        [DataMember(IsRequired = false)]
        public string strVendName { get; set; }
        /// <summary>
        /// A nullable long with no code here tying it to an entry in JobTitles.
        /// </summary>
        [DataMember(IsRequired = false)]
        public long? intJobTitle { get; set; }

        /// <summary>
        /// No DataMember, so the list is outside the contract and null unless a caller sets it.
        /// </summary>
        public virtual List<JobTitle> JobTitles { get; set; }
        [DataMember(IsRequired = false)]
        public string strEmail { get; set; }
        [DataMember(IsRequired = false)]
        public string strTel { get; set; }
        [DataMember(IsRequired = false)]
        public string strFax { get; set; }
        [DataMember(IsRequired = false)]
        public string strCell { get; set; }
        [DataMember(IsRequired = false)]
        public string strStreet1 { get; set; }
        [DataMember(IsRequired = false)]
        public string strStreet2 { get; set; }
        [DataMember(IsRequired = false)]
        public string strCity { get; set; }
        [DataMember(IsRequired = false)]
        public string strProvince { get; set; }
        [DataMember(IsRequired = false)]
        public string strPostal { get; set; }
        [DataMember(IsRequired = false)]
        public string strNotes { get; set; }
        [DataMember(IsRequired = false)]
        public string strFacebook { get; set; }
        [DataMember(IsRequired = false)]
        public string strLinkedIn { get; set; }
        [DataMember(IsRequired = false)]
        public string strSkype { get; set; }
        /// <summary>
        /// The data-contract serializer writes a byte array as base64 text. A missing picture
        /// leaves null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public byte[] imgPicture { get; set; }
    }
}
