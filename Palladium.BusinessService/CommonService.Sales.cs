using System.Collections.Generic;

namespace Palladium.BusinessService
{
    public partial class CommonService
    {
        /// <summary>The active status type codes a sales document can carry.</summary>
        public IEnumerable<string> GetStatusTypeCode() => GetActiveStatusTypes();

        /// <summary>Removes the files attached to the document.</summary>
        public string DeleteDocument(string documentNumber)
        {
            Execute("DELETE FROM tblDocuments WHERE strDocumentNumber = @SQDoc", new { SQDoc = documentNumber });
            return Success;
        }
    }
}
