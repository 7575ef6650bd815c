/*
 * A data-contract record for a voucher code. It holds a description, window, text value, nullable
 * retail amount and vendor name, all optional when deserializing.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class VoucherCode
    {
        [DataMember(IsRequired = false)]
        public string strVoucherCode
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strDescription
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strWindow
        {
            get;
            set;
        }
        /// <summary>
        /// strValue is text while decRetailValue is a nullable decimal. Nothing here converts
        /// between them or keeps them consistent.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strValue
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public decimal? decRetailValue
        {
            get;
            set;
        }
        [DataMember(IsRequired = false)]
        public string strVendorName
        {
            get;
            set;
        }        
    }
}
