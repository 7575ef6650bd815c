/*
 * Lookup queries for pickers, dashboards and small settings, each a ServiceBase subclass running
 * SQL through the inherited Query, Scalar, Values and Execute helpers. The classes share no state
 * and need no call order. Only the reorder vendor lookup does work in C#, merging per-item vendor
 * lists into one list.
 */
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService
{
    /// <summary>The top 20 customers and vendors (by purchases this year) and items (by sales this year).</summary>
    public class CustVendInvDocumentsService : ServiceBase
    {
        /// <summary>
        /// Customers ranked by year-to-date purchases, most first.
        /// </summary>
        public IEnumerable<CustomerEntity> GetTop20Customers()
        {
            // Fewer than 20 rows come back when there are fewer customers, and ties at the cut are
            // ordered however the server picks them.
            return Query<CustomerEntity>("SELECT TOP 20 strCustName AS CustomerName, strCustDesc AS Description, strCity, strCurrency, decBalDue, decYTDPurch FROM tblCustomers ORDER BY decYTDPurch DESC");
        }

        /// <summary>
        /// Vendors ranked the same way as customers, by year-to-date purchases.
        /// </summary>
        public IEnumerable<VendorEntity> GetTop20Vendors()
        {
            // strVendName is aliased VendorName so it binds to that entity property, while the
            // other columns keep their table names.
            return Query<VendorEntity>("SELECT TOP 20 strVendName AS VendorName, strVendDesc, strCity, strCurrency, decYTDPurch FROM tblVendors ORDER BY decYTDPurch DESC");
        }

        /// <summary>
        /// Items ranked by what was sold this year, not by stock on hand.
        /// </summary>
        public IEnumerable<InvEntity> GetTop20Inventory()
        {
            // Ordering uses decSumAmtSoldYTD, the sold amount, so a cheap item sold in bulk can
            // rank below a few costly sales.
            return Query<InvEntity>("SELECT TOP 20 strPartNumber, strDesc AS Description, strCategory, decSumAvail, decSumAmtSoldYTD FROM tblInv ORDER BY decSumAmtSoldYTD DESC");
        }
    }

    /// <summary>Records what an EFT terminal was asked and answered for a document.</summary>
    public class EFTTransactionDetailsService : ServiceBase
    {
        /// <summary>
        /// Keeps one row per call, so repeated calls for the same document add rows instead of
        /// replacing any.
        /// </summary>
        public string AddEFTTransactionDetails(EFTTransactionDetailsEntity feftTransactionDetails)
        {
            // dteCreated comes from GETDATE(), so it uses the database server's clock, not the
            // caller's.
            Execute("INSERT INTO tblEFTDetails (strInvoiceDocID, strEFTType, intModuleType, strRequestData, strResponseData, dteCreated) VALUES (@strInvoiceDocID, @strEFTType, @intModuleType, @strRequestData, @strResponseData, GETDATE())",
                new { strInvoiceDocID = feftTransactionDetails.InvoiceDocID, strEFTType = feftTransactionDetails.EFTType, intModuleType = feftTransactionDetails.ModuleType, strRequestData = feftTransactionDetails.RequestData, strResponseData = feftTransactionDetails.ResponseData });
            // The shared Success value is returned after the insert.
            return Success;
        }
    }

    /// <summary>Whether the company allows negative inventory, for the bin picker.</summary>
    public class InvLocBinPickerService : ServiceBase
    {
        /// <summary>
        /// Only the first row of tblCoOpts is read, and a null flag counts as false.
        /// </summary>
        public bool GetNegInvCheck() => Scalar<bool>("SELECT TOP 1 ISNULL(bitNegInv, 0) FROM tblCoOpts");
    }

    /// <summary>The vendors that supply the items being reordered.</summary>
    public class PurchaseReorderFilterVendorsService : ServiceBase
    {
        /// <summary>
        /// The base class's default constructor picks the connection.
        /// </summary>
        public PurchaseReorderFilterVendorsService()
        {
        }

        /// <summary>
        /// The connection string is handed to the base helpers, so the queries run against that
        /// database.
        /// </summary>
        public PurchaseReorderFilterVendorsService(string connectionString) : base(connectionString)
        {
        }

        /// <summary>Vendors linked (tblInvVend) to any of the comma-separated items.</summary>
        public IEnumerable<VendorEntity> GetVendors(string selectedPartNumbers)
        {
            // Items are split on commas, trimmed of spaces and single quotes, and blanks and
            // duplicates are dropped. For example, "'A1', 'B2',A1,," gives A1 and B2, and null
            // gives an empty list.
            var parts = (selectedPartNumbers ?? string.Empty).Split(',').Select(p => p.Trim().Trim('\'')).Where(p => p.Length > 0).Distinct().ToList();
            // Keyed by vendor name, so a vendor that supplies several of the items appears once.
            var vendors = new Dictionary<string, VendorEntity>();
            // One connection serves every per-item query.
            using (var db = Open())
            {
                // Items are taken in input order and the first row seen for a vendor is kept. A
                // vendor's IsPreferred therefore comes from the earliest listed item it supplies.
                foreach (string part in parts)
                    foreach (var vendor in db.Query<VendorEntity>("SELECT V.strVendName AS VendorName, V.strVendDesc, V.strCurrency, V.strCity, IV.bitPreferred AS IsPreferred FROM tblInvVend IV INNER JOIN tblVendors V ON V.strVendName = IV.strVendName WHERE IV.strPartNumber = @SQPartNumber", new { SQPartNumber = part }))
                        if (!vendors.ContainsKey(vendor.VendorName)) vendors.Add(vendor.VendorName, vendor);
            }
            // The result is sorted by vendor name, and it is empty when no item has a linked
            // vendor.
            return vendors.Values.OrderBy(v => v.VendorName).ToList();
        }
    }

    /// <summary>The active sales order reasons.</summary>
    public class SalesOrderReasonCodeService : ServiceBase
    {
        /// <summary>
        /// The third argument maps the lngID column onto the ID property; all other columns bind by
        /// name.
        /// </summary>
        public IEnumerable<SalesOrderReasonEntity> GetSalesOrderReasonsData() => Query<SalesOrderReasonEntity>("SELECT * FROM tblSalesOrderReasons WHERE bitInactive = 0 ORDER BY strSOReasonCode", null, "lngID=ID");
    }

    /// <summary>Voucher codes not yet given to an item.</summary>
    public class VoucherPickerService : ServiceBase
    {
        /// <summary>
        /// Codes come back sorted, with their descriptions aliased to VoucherDescription.
        /// </summary>
        public IEnumerable<VoucherPickerEntity> GetAllVouchers()
        {
            // A code is left out once any voucher-enabled item carries it.
            return Query<VoucherPickerEntity>("SELECT strVoucherCode, strDescription AS VoucherDescription FROM tblVoucherCodes WHERE strVoucherCode NOT IN (SELECT strVoucherCode FROM tblInv WHERE bitVoucherEnabled = 1) ORDER BY strVoucherCode");
        }
    }
}

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>The sales order reason codes for back orders.</summary>
    public class BackOrdersService : ServiceBase
    {
        /// <summary>
        /// Only the codes themselves are returned, as plain strings, in code order.
        /// </summary>
        public IEnumerable<string> GetSOReasons() => Values<string>("SELECT strSOReasonCode FROM tblSalesOrderReasons WHERE bitInactive = 0 ORDER BY strSOReasonCode");
    }

    /// <summary>Customers that can be linked under a parent: those not linked already.</summary>
    public class CustomerAddLinkedService : ServiceBase
    {
        /// <summary>
        /// Candidates for linking under a parent customer.
        /// </summary>
        public IEnumerable<CustomerAddLinkedEntity> GetCustomerAddLinked()
        {
            // A null parent counts as blank and a null inactive flag as active. So a customer that
            // already has a parent, or is inactive, is never offered.
            return Query<CustomerAddLinkedEntity>("SELECT strCustName, strCustDesc FROM tblCustomers WHERE ISNULL(strParentCust, '') = '' AND ISNULL(bitInactive, 0) = 0 ORDER BY strCustName");
        }
    }

    /// <summary>The company options an order item import reads.</summary>
    public class OrderItemImportService : ServiceBase
    {
        /// <summary>
        /// Every company option column is read; the map binds the column named bitESDEanbled to
        /// IsESDEnabled.
        /// </summary>
        public IEnumerable<CoOptEntity> GetCoOpts() => Query<CoOptEntity>("SELECT * FROM tblCoOpts", null, "bitESDEanbled=IsESDEnabled");
    }

    /// <summary>An item's prices on every price list, with the dates each is in force.</summary>
    public class SalesPricePickerService : ServiceBase
    {
        /// <summary>
        /// One row per price list per dated period of the item.
        /// </summary>
        public IEnumerable<InvPriceEntity> GetSalesPriceData(string partNumber)
        {
            // The LEFT JOIN keeps undated lists: they get PriceListType 0 and null dates, and
            // dated ones get 1. Inactive dated periods are dropped, and a list with two active
            // periods yields two rows, ordered by list and start date.
            return Query<InvPriceEntity>("SELECT P.strPartNumber, I.strDesc AS PartDescription, P.strPricelist, P.uidPriceBasedID AS PriceBasedID, P.decSelling, D.dteStartDate AS StartDate, D.dteFinishDate AS EndDate, CASE WHEN D.uidPriceBasedID IS NULL THEN 0 ELSE 1 END AS PriceListType " +
                "FROM tblInvPrice P INNER JOIN tblInv I ON I.strPartNumber = P.strPartNumber LEFT JOIN tblPriceListsByDate D ON D.uidPriceBasedID = P.uidPriceBasedID WHERE P.strPartNumber = @SQPartNumber AND (D.uidPriceBasedID IS NULL OR ISNULL(D.bitInactive, 0) = 0) ORDER BY P.strPricelist, D.dteStartDate",
                new { SQPartNumber = partNumber });
        }
    }
}
