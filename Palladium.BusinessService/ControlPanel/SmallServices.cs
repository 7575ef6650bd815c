/*
 * Holds small Control Panel services, each built on ServiceBase. Each reads its table with Query,
 * some with a map string of column=name pairs. Most write imported rows with Import for a
 * collection or ImportRow for one entity, giving the table name and its matching columns. The rest
 * run a single Execute and return Success.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>Items whose stock at a location has gone below zero.</summary>
    public class NegativeStockItemsService : ServiceBase
    {
        public IEnumerable<InvExtEntity> GetNegativeStockitemsData()
        {
            // Only a negative on-hand quantity qualifies; zero does not. On-order and value come
            // back as text, in the OnOrder and Value columns.
            return Query<InvExtEntity>("SELECT strPartNumber, strLocName, decOnHand, decAlloc, decAvail, CAST(decOnOrder AS nvarchar(50)) AS OnOrder, CAST(decValue AS nvarchar(50)) AS Value, decOpenQty, decOpenValue FROM tblInvExt WHERE decOnHand < 0 ORDER BY strPartNumber, strLocName");
        }
    }

    /// <summary>The SQL Server login's password.</summary>
    public class ServerPasswordService : ServiceBase
    {
        public string ChangeServerPassword(string username, string password)
        {
            // sp_password is called with a NULL old password, then the new password, then the
            // login. Both values are passed as parameters.
            Execute("EXEC sp_password NULL, @SQPassword, @SQLogin", new { SQPassword = password, SQLogin = username });
            return Success;
        }
    }

    /// <summary>Payment terms for the term picker (tblTerms), with where each may be used as text.</summary>
    public class TermPickerService : ServiceBase
    {
        /// <summary>
        /// intAllowedIn 0 reads as Receivables and 1 as Payables. Any other value, NULL included,
        /// falls to the ELSE text, "Receivables / Payables".
        /// </summary>
        public IEnumerable<TermPickerEntity> GetAllTerms() => Query<TermPickerEntity>("SELECT strTerm, CASE intAllowedIn WHEN 0 THEN 'Receivables' WHEN 1 THEN 'Payables' ELSE 'Receivables / Payables' END AS AllowedIn FROM tblTerms ORDER BY strTerm");
    }

    /// <summary>Assets exported to and imported from a sheet (tblAssets).</summary>
    public class AssetsImpExpService : ServiceBase
    {
        public IEnumerable<AssetsEntity> GetAssets() => Query<AssetsEntity>("SELECT * FROM tblAssets ORDER BY strAssetCode");

        /// <summary>
        /// Assets are matched on strAssetCode.
        /// </summary>
        public string ImportAssets(ObservableCollection<AssetsEntity> assetsEntities) => Import("tblAssets", "strAssetCode", assetsEntities);

        public string ImportAssets(AssetsEntity assetsEntities) => ImportRow("tblAssets", "strAssetCode", assetsEntities);
    }

    /// <summary>Customer contacts exported and imported (tblCustomerContacts, one per customer and name).</summary>
    public class CustomersContactImportService : ServiceBase
    {
        /// <summary>
        /// This map is shared by the read query and both imports of customer contacts.
        /// </summary>
        internal const string Map = "lngID=,strCustName=CustomerName,strTel=Telephone,strCell=CellPhone,intJobTitle=,imgPicture=Picture";

        public IEnumerable<CustomerContactsEntity> GetCustomerContactsData()
        {
            // JobTitle comes from tblJobTitles through intJobTitle and is null when no title has
            // that ID. lngID is also returned as ID.
            return Query<CustomerContactsEntity>("SELECT *, lngID AS ID, (SELECT strJobTitle FROM tblJobTitles WHERE tblJobTitles.lngID = tblCustomerContacts.intJobTitle) AS JobTitle FROM tblCustomerContacts ORDER BY strCustName, strName", null, Map);
        }

        /// <summary>
        /// Contacts are matched on customer name together with contact name.
        /// </summary>
        public string ImportCustomerContacts(ObservableCollection<CustomerContactsEntity> customerContactsEntities) => Import("tblCustomerContacts", "strCustName,strName", customerContactsEntities, Map);

        public string ImportCustomerContacts(CustomerContactsEntity customerContactsEntities) => ImportRow("tblCustomerContacts", "strCustName,strName", customerContactsEntities, Map);
    }

    /// <summary>Vendor contacts exported and imported (tblVendorContacts).</summary>
    public class VendorsContactImportService : ServiceBase
    {
        private const string Map = "lngID=";

        public IEnumerable<VendorContactsEntity> GetVendorContactsData() => Query<VendorContactsEntity>("SELECT *, lngID AS ID FROM tblVendorContacts ORDER BY strVendName, strName", null, Map);

        /// <summary>
        /// Vendor contacts are matched on strEmail only, although they are listed in vendor and
        /// name order.
        /// </summary>
        public string ImportVendorContacts(ObservableCollection<VendorContactsEntity> vendorContactsEntities) => Import("tblVendorContacts", "strEmail", vendorContactsEntities, Map);

        public string ImportVendorContacts(VendorContactsEntity vendorContactsEntities) => ImportRow("tblVendorContacts", "strEmail", vendorContactsEntities, Map);
    }

    /// <summary>Customers' delivery locations exported and imported (tblCustomerLoc).</summary>
    public class CustomersDelLocImportExportService : ServiceBase
    {
        private const string Map = "strLocName=LocationName,strCustName=CustomerName";

        public IEnumerable<CustomerLocEntity> GetCustomerDelLocData() => Query<CustomerLocEntity>("SELECT * FROM tblCustomerLoc ORDER BY strCustName, strLocName", null, Map);

        /// <summary>
        /// Delivery locations are matched on customer name together with location name.
        /// </summary>
        public string ImportCustomerDelLoc(ObservableCollection<CustomerLocEntity> customersLocEntities) => Import("tblCustomerLoc", "strCustName,strLocName", customersLocEntities, Map);

        public string ImportCustomerDelLoc(CustomerLocEntity customersLocEntities) => ImportRow("tblCustomerLoc", "strCustName,strLocName", customersLocEntities, Map);
    }

    /// <summary>The items a container item holds (tblInvContainers).</summary>
    public class InvContainerItemsImportService : ServiceBase
    {
        public IEnumerable<InvContainerEntity> GetInvContainerData() => Query<InvContainerEntity>("SELECT * FROM tblInvContainers ORDER BY strPartNumber, strPartItemNumber");

        /// <summary>
        /// A container line is matched on the container part together with the held item's part.
        /// </summary>
        public string ImportInvContainers(ObservableCollection<InvContainerEntity> invContainerItems) => Import("tblInvContainers", "strPartNumber,strPartItemNumber", invContainerItems);

        public string ImportInvContainers(InvContainerEntity invContainerItem) => ImportRow("tblInvContainers", "strPartNumber,strPartItemNumber", invContainerItem);
    }

    /// <summary>Inventory items exported and imported (tblInv).</summary>
    public class InvImportService : ServiceBase
    {
        private const string Map = "strDesc=Desc,bitInvSerialType=IsSerialType,decDefSaleQty=DefaultSaleQty,bitAllowPriceChg=AllowPriceChg";

        /// <summary>Items of the type (0 all) and status (0 all, 1 active, 2 inactive) in the category range.</summary>
        public IEnumerable<InvEntity> GetInventoryData(int selectedFormat, int selectedInvType, int selectedStatus, string startCategory, string endCategory, bool isInvSortDescription)
        {
            // A type or status of 0 turns that filter off. Status 1 keeps rows where bitInactive
            // is 0 or NULL, and status 2 keeps rows where it is 1. A null or empty category bound
            // is left open, so start "B" with end "" lists every category from "B" up. Only the
            // sort column is built into the text, as strDesc or strPartNumber.
            return Query<InvEntity>("SELECT * FROM tblInv WHERE (@SQType = 0 OR intType = @SQType) AND (@SQStatus = 0 OR ISNULL(bitInactive, 0) = CASE WHEN @SQStatus = 2 THEN 1 ELSE 0 END) " +
                "AND (@SQStart = '' OR strCategory >= @SQStart) AND (@SQEnd = '' OR strCategory <= @SQEnd) ORDER BY " + (isInvSortDescription ? "strDesc" : "strPartNumber"),
                new { SQType = selectedInvType, SQStatus = selectedStatus, SQStart = startCategory ?? string.Empty, SQEnd = endCategory ?? string.Empty }, Map);
        }

        public string ImportInventory(ObservableCollection<InvEntity> inventoryEntities, int selectedFormat, int selectedInvType)
        {
            // A nonzero type overwrites Type on every item passed in, which changes the caller's
            // objects, before the import. A type of 0 leaves each item's own type as it is.
            if (selectedInvType != 0)
                foreach (var item in inventoryEntities) item.Type = selectedInvType;
            // Items are matched on strPartNumber.
            return Import("tblInv", "strPartNumber", inventoryEntities, Map);
        }
    }

    /// <summary>Closing a period: the earliest date a transaction may take and the period-close date (tblCompany).</summary>
    public class PeriodCloseService : ServiceBase
    {
        /// <summary>
        /// The given connection is handed to ServiceBase.
        /// </summary>
        public PeriodCloseService(System.Data.SqlClient.SqlConnection conn) : base(conn)
        {
        }

        public string UpdateCompanyOnClosePeriod(DateTime earliestTran, DateTime periodClose)
        {
            // There is no WHERE clause, so both dates are set on every row of tblCompany.
            Execute("UPDATE tblCompany SET dteEarliestTran = @SQEarliest, dtePeriodClose = @SQPeriodClose", new { SQEarliest = earliestTran, SQPeriodClose = periodClose });
            return Success;
        }

        /// <summary>
        /// CompanyName repeats strName. The map also pairs imgLogo with Logo and strCloudUsername
        /// with CloudUserName.
        /// </summary>
        public IEnumerable<CompanyEntity> GetAllCompanies() => Query<CompanyEntity>("SELECT *, strName AS CompanyName FROM tblCompany", null, "imgLogo=Logo,strCloudUsername=CloudUserName");
    }
}
