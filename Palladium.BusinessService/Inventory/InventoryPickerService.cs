/*
 * Reads the inventory picker's lists with plain SQL and its item pages with stored procedures. The
 * lists of categories and locations filter by the user's security rows, and the location list gets
 * a placeholder in front. Each item page method builds one parameter dictionary through Criteria,
 * adds the keys its procedure needs, and maps the result columns through ItemMap. The POS page and
 * the POS count build identical fields through ByUserByPriceList, so both see the same filters.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>
    /// The inventory picker's lists: categories, locations and vendor/customer filters as the
    /// picker form read them, and the item pages from the procedures 007's tblInv pages use
    /// (GettblInvByCriteria…).
    /// </summary>
    public class InventoryPickerService : ServiceBase
    {
        // The procedures' columns under the entity's names.
        private const string ItemMap = "strDesc=Description,intType=Type,strCategory=Category,decSumAvail=SumAvail,intRowCount=TotalRows,strCuVeID=";

        // A category with rows in tblInvCatSec is for the users it names only (tblInvCat.IsCatForUSer).
        private const string CategoryForUser = "(NOT EXISTS (SELECT 1 FROM tblInvCatSec S WHERE S.strCategory = C.strCategory) OR EXISTS (SELECT 1 FROM tblInvCatSec S WHERE S.strCategory = C.strCategory AND S.strUserName = @SQUserName))";

        /// <summary>The active categories the user may see; in tools mode every active category.</summary>
        public IEnumerable<string> GetInventoryCategoryList(string userName, bool isBPToolsMode)
        {
            // In tools mode the security clause is left out and the user parameter goes unused.
            // Otherwise CategoryForUser is joined with AND, and its outer parentheses keep its OR
            // inside that AND. For example, a category secured only for another user is hidden,
            // and a category with no security rows is shown.
            return Values<string>("SELECT C.strCategory FROM tblInvCat C WHERE ISNULL(C.bitInactive, 0) = 0" + (isBPToolsMode ? "" : " AND " + CategoryForUser) + " ORDER BY C.strCategory", new { SQUserName = userName });
        }

        /// <summary>
        /// Subcategories are matched to their parent by exact category name.
        /// </summary>
        public IEnumerable<string> GetInventorySubCategoryList(string selectedCategory) => Values<string>("SELECT strCategory FROM tblInvSubCat WHERE strParentCategory = @SQCategory ORDER BY strCategory", new { SQCategory = selectedCategory });

        /// <summary>
        /// Groups are matched on both parent names, so two subcategories with the same name under
        /// different categories keep separate groups.
        /// </summary>
        public IEnumerable<string> GetInventorySubCategoryGroupList(string selectedCategory, string selectedSubCategory)
        {
            return Values<string>("SELECT strCategory FROM tblInvGroupSubCat WHERE strParentCategory = @SQCategory AND strParentSubCategory = @SQSubCategory ORDER BY strCategory", new { SQCategory = selectedCategory, SQSubCategory = selectedSubCategory });
        }

        /// <summary>"&lt;&lt;All Locations&gt;&gt;" and the locations the user may use (a location with rows in tblInvLocSec is for the users it names only).</summary>
        public IEnumerable<string> GetInventoryLocationList(string userName)
        {
            // A location is kept when it has no security rows at all or has a row for this user.
            var locations = Values<string>("SELECT L.strLocName FROM tblInvLoc L WHERE NOT EXISTS (SELECT 1 FROM tblInvLocSec S WHERE S.strLocName = L.strLocName) OR EXISTS (SELECT 1 FROM tblInvLocSec S WHERE S.strLocName = L.strLocName AND S.strUserName = @SQUserName) ORDER BY L.strLocName", new { SQUserName = userName });
            // The placeholder is inserted after the sorted query, so it is always first.
            locations.Insert(0, "<<All Locations>>");
            return locations;
        }

        /// <summary>The vendors that supply items, as "name - description".</summary>
        public IEnumerable<string> GetInvVendorList() => Values<string>("SELECT DISTINCT V.strVendName + ' - ' + ISNULL((SELECT strVendDesc FROM tblVendors WHERE strVendName = V.strVendName), '') FROM tblInvVend V ORDER BY 1");

        /// <summary>The customers with item codes of their own, as "name - description".</summary>
        public IEnumerable<string> GetInvCustomerList() => Values<string>("SELECT DISTINCT C.strCustName + ' - ' + ISNULL((SELECT strCustDesc FROM tblCustomers WHERE strCustName = C.strCustName), '') FROM tblInvCustomer C ORDER BY 1");

        /// <summary>
        /// The vendor name is aliased to CustVendName so that vendor and customer rows fill the
        /// same entity type.
        /// </summary>
        public IEnumerable<InvCustVendPartialEntity> GetInventoryVendor() => Query<InvCustVendPartialEntity>("SELECT strVendName AS CustVendName, strPartNumber FROM tblInvVend");

        /// <summary>
        /// The customer name gets the same alias as the vendor list above.
        /// </summary>
        public IEnumerable<InvCustVendPartialEntity> GetInventoryCustomer() => Query<InvCustVendPartialEntity>("SELECT strCustName AS CustVendName, strPartNumber FROM tblInvCust");

        /// <summary>
        /// The category filters go in as empty strings, and the date is formatted by Criteria.
        /// </summary>
        public IEnumerable<InventoryEntity> GetInvByCriteria(string inventoryType, string priceList, string locationName, DateTime currentPricelistDate, int filterType, int pageSize, int pageIndex, string searchText)
        {
            var fields = Criteria(inventoryType, locationName, currentPricelistDate, filterType, pageSize, pageIndex, searchText, "", "", "");
            // The strPricelist key is added only for a non-empty price list; otherwise the fields
            // have no such key.
            if (!string.IsNullOrEmpty(priceList))
                fields["strPricelist"] = priceList;
            return Query<InventoryEntity>("GettblInvByCriteria", fields, ItemMap);
        }

        public IEnumerable<InventoryEntity> GetInvByUserCriteria(string inventoryType, string userName, string locationName, int filterType, int pageSize, int pageIndex, string searchText)
        {
            // The date is null here, so the Date field is null rather than formatted text.
            var fields = Criteria(inventoryType, locationName, null, filterType, pageSize, pageIndex, searchText, "", "", "");
            fields["UserName"] = userName;
            // UserName is added after Criteria, on top of the shared keys.
            return Query<InventoryEntity>("GettblInvByCriteriaByUser", fields, ItemMap);
        }

        public IEnumerable<InventoryEntity> GetInvByUserByPriceListCriteria(string type, string userName, string priceList, string locationName, DateTime currentDate, int filterType, int pageSize, int pageIndex, string searchText)
        {
            // This is the same procedure as the POS page, but with empty category, subcategory and
            // group filters.
            return Query<InventoryEntity>("GettblInvByCriteriaByUserByPriceList", ByUserByPriceList(type, userName, priceList, locationName, currentDate, filterType, pageSize, pageIndex, searchText, "", "", ""), ItemMap);
        }

        /// <summary>The POS page of items, filtered by category levels too; only the part numbers when asked.</summary>
        public IEnumerable<InventoryEntity> GetInvByUserByPriceListCriteriaForPOS(string type, string userName, string priceList, string locationName, DateTime currentDate, int filterType, int pageSize, int pageIndex, string searchText, string category, string subCategory, string subCategoryGroup, bool getPartNumberOnly)
        {
            // The category levels are passed through to the procedure's Category, SubCategory and
            // SubCategoryGroup keys.
            var items = Query<InventoryEntity>("GettblInvByCriteriaByUserByPriceList", ByUserByPriceList(type, userName, priceList, locationName, currentDate, filterType, pageSize, pageIndex, searchText, category, subCategory, subCategoryGroup), ItemMap);
            // In part number mode each row becomes a new entity holding only its PartNumber; every
            // other property keeps its default.
            return getPartNumberOnly ? items.Select(i => new InventoryEntity { PartNumber = i.PartNumber }).ToList() : items;
        }

        /// <summary>How many items the POS search finds in all (the count procedure ignores the page).</summary>
        public int GetInvByUserByPriceListCriteriaForPOSCount(string type, string userName, string priceList, string locationName, DateTime currentDate, int filterType, int pageSize, int pageIndex, string searchText, string category, string subCategory, string subCategoryGroup, bool getPartNumberOnly)
        {
            // These are the same fields as the POS page, including its page size and index.
            return Scalar<int>("GettblInvByCriteriaByUserByPriceListCount", ByUserByPriceList(type, userName, priceList, locationName, currentDate, filterType, pageSize, pageIndex, searchText, category, subCategory, subCategoryGroup));
        }

        /// <summary>When an item was last changed (tblInv.dteLastUpdated), as text; null when there are none.</summary>
        public string GetInventoryLastUpdate() => Scalar<DateTime?>("SELECT MAX(dteLastUpdated) FROM tblInv")?.ToString();

        /// <summary>
        /// The part is looked up by exact part number.
        /// </summary>
        public decimal GetDefaultSaleQuantity(string partNumber) => Scalar<decimal>("SELECT decDefSaleQty FROM tblInv WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = partNumber });

        /// <summary>
        /// The result is 0 when the part has no image rows.
        /// </summary>
        public int GetInvImageCount(string partNumber) => Scalar<int>("SELECT COUNT(*) FROM tblInvImg WHERE strPartNumber = @SQPart", new { SQPart = partNumber });

        /// <summary>The names of the six optional inventory fields (tblOptFields.strInv1…6).</summary>
        public IEnumerable<string> GetInvOptionFieldsForInvPicker()
        {
            // FirstOrDefault gives null when tblOptFields has no rows.
            var row = Table("SELECT TOP 1 strInv1, strInv2, strInv3, strInv4, strInv5, strInv6 FROM tblOptFields").Rows.Cast<System.Data.DataRow>().FirstOrDefault();
            // With no row the result is an empty list. Otherwise it holds six strings in column
            // order, with a NULL name read as "". For example, "Color" and NULL give "Color" and
            // "".
            return row == null ? new List<string>() : row.ItemArray.Select(v => v is DBNull ? "" : (string)v).ToList();
        }

        /// <summary>
        /// The keys are the procedures' parameter names. PageNum takes the page index as given, and
        /// a null date stays null instead of being formatted.
        /// </summary>
        private static Dictionary<string, object> Criteria(string type, string location, DateTime? date, int filterType, int pageSize, int pageIndex, string search, string category, string subCategory, string subCategoryGroup)
        {
            return new Dictionary<string, object>
            {
                ["strLocName"] = location, ["intType"] = type, ["Date"] = date?.ToString("yyyy-MM-dd HH:mm:ss"), ["FilterType"] = filterType,
                ["PageSize"] = pageSize, ["PageNum"] = pageIndex, ["Search"] = search, ["Category"] = category, ["SubCategory"] = subCategory, ["SubCategoryGroup"] = subCategoryGroup
            };
        }

        /// <summary>
        /// This shapes the fields for the by-user, by-price-list procedure and its count. The date
        /// is never null here, so Date is always formatted.
        /// </summary>
        private static Dictionary<string, object> ByUserByPriceList(string type, string userName, string priceList, string location, DateTime date, int filterType, int pageSize, int pageIndex, string search, string category, string subCategory, string subCategoryGroup)
        {
            // Criteria builds a new dictionary on each call, so adding keys here changes no other
            // call's fields.
            var fields = Criteria(type, location, date, filterType, pageSize, pageIndex, search, category, subCategory, subCategoryGroup);
            fields["UserName"] = userName;
            // PriceList is set even when it is null or empty, unlike strPricelist in
            // GetInvByCriteria.
            fields["PriceList"] = priceList;
            return fields;
        }
    }
}
