/*
 * Holds mapping data in the same two shapes as BMAllocations: plural BindingList collections and
 * singular scalar values, covering mapping names, document and account types, account names and
 * descriptions, comments, tax codes and priorities. The constructor creates all nine lists empty,
 * and bitImportComment stands alone as a flag.
 */
using System.Runtime.Serialization;
using System.ComponentModel;

namespace Palladium.DAL
{
    [DataContract]
    public class BMMappings
    {
        public BMMappings()
        {
            lngIds = new BindingList<long>();
            strMappingNames = new BindingList<string>();
            strDocumentTypes = new BindingList<string>();
            strAccountTypes = new BindingList<string>();
            strAccountNames = new BindingList<string>();
            strAccountDescs = new BindingList<string>();
            strComments = new BindingList<string>();
            strTaxCodes = new BindingList<string>();        
            // lngPrioritys and lngPriority are longs; nothing in this class sorts by priority or
            // checks for duplicate values.
            lngPrioritys = new BindingList<long>();
        }

        public BindingList<long> lngIds { get; set; }
        public long lngId { get; set; }

        public BindingList<string> strMappingNames { get; set; }
        public string strMappingName { get; set; }

        public BindingList<string> strDocumentTypes { get; set; }
        public string strDocumentType { get; set; }

        public BindingList<string> strAccountTypes { get; set; }
        public string strAccountType { get; set; }

        public BindingList<string> strAccountNames { get; set; }
        public string strAccountName { get; set; }

        public BindingList<string> strAccountDescs { get; set; }
        public string strAccountDesc { get; set; }
        
        public BindingList<string> strComments { get; set; }
        public string strComment { get; set; }
        
        public BindingList<string> strTaxCodes { get; set; }
        public string strTaxCode { get; set; }        
        
        public BindingList<long> lngPrioritys { get; set; }
        public long lngPriority { get; set; }

        /// <summary>
        /// bitImportComment is a plain bool and reads false until set; like every member here it
        /// has no [DataMember], so DataContractSerializer leaves it out.
        /// </summary>
        public bool bitImportComment { get; set; }
    }
}
