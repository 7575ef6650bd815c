using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>Importing and exporting the customers' own codes for items (tblInvCust).</summary>
    public class CustomersItemsImportExportService : ServiceBase
    {
        private const string Map = "strCustName=CustomerName";

        /// <summary>The customer's item codes (blank: every customer's).</summary>
        public IEnumerable<CustomerItemEntity> GetCustomerItemsData(string customerName)
        {
            return Query<CustomerItemEntity>("SELECT strPartNumber, strCustName, strItemCode, strItemDesc FROM tblInvCust WHERE @SQCust = '' OR strCustName = @SQCust ORDER BY strCustName, strPartNumber", new { SQCust = customerName ?? string.Empty }, Map);
        }

        /// <summary>The rows in one transaction: "Success: rows", or "Error n: message" with nothing kept.</summary>
        public string ImportCustomerItems(ObservableCollection<CustomerItemEntity> customerItemsEntities) => Import("tblInvCust", "strPartNumber,strCustName", customerItemsEntities, Map);

        /// <summary>One row: "Success: 1" added, "Success: 0" updated, "Error n: message" refused.</summary>
        public string ImportCustomerItems(CustomerItemEntity customerItemsEntities) => ImportRow("tblInvCust", "strPartNumber,strCustName", customerItemsEntities, Map);
    }
}
