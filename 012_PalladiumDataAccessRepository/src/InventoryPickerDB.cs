/*
 * Provides tax code and inventory picker lookups through two repositories that share one pattern.
 * Each method checks SharedConstants.IsApiAvail on every call, then either calls a TaxCode or
 * InventoryPicker route through ServiceManager or calls the matching in-process service created in
 * the constructor. Simple keys go in the URL path, while multi-value criteria are packed into a
 * positional ArrayList and posted. The local branch instead receives the full typed argument list,
 * so the paging, search and some filter arguments of the inventory queries reach only the local
 * service. Most local sequence results are materialized with ToList, and exceptions from either
 * branch are rethrown.
 */
using Palladium.BusinessService;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Web.UI;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.BusinessService.Inventory;

namespace Palladium.DataAccess.Repository
{
    /// <summary>
    /// Looks up tax codes by allowed-journal value, by code or by name. One variant ignores the API
    /// flag and always runs locally.
    /// </summary>
    public class TaxCodeAccessDB
    {
        private readonly TaxCodeService _taxCodeService;
        public TaxCodeAccessDB()
        {
            _taxCodeService = new TaxCodeService();
        }
        public async Task<IEnumerable<TaxCodeEntity>> GetTaxCodesByJournals(int allowedJournals)
        {
            try
            {
                IEnumerable<TaxCodeEntity> taxCodeByJournals;
                if (SharedConstants.IsApiAvail)
                {
                    // The int is concatenated as its decimal text, so allowedJournals 3 gives the
                    // route TaxCode/GetTaxCodesByJournals/3.
                    taxCodeByJournals = await ServiceManager<TaxCodeEntity>.GetResponseAsync("TaxCode/GetTaxCodesByJournals/" + allowedJournals);
                }
                else
                {
                    // ToList runs the service query here, so the caller receives a finished list
                    // in both modes.
                    taxCodeByJournals = _taxCodeService.GetTaxCodesByJournals(allowedJournals).ToList();
                }
                return taxCodeByJournals;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TaxCodeExtDefEntity>> GetTaxCodeDefinitionByCode(string code)
        {
            try
            {
                IEnumerable<TaxCodeExtDefEntity>  taxCodeDefinitionByCode;
                if (SharedConstants.IsApiAvail)
                {
                    // The code is appended to the route unchanged, so its full text becomes part
                    // of the path.
                    taxCodeDefinitionByCode = await ServiceManager<TaxCodeExtDefEntity>.GetResponseAsync("TaxCode/GetTaxCodeDefinitionByCode/" + code);
                }
                else
                {
                    taxCodeDefinitionByCode = _taxCodeService.GetTaxCodeDefinitionByCode(code).ToList();
                }
                return taxCodeDefinitionByCode;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<TaxCodeEntity> GetTaxCodeByName(string TaxCodeName)
        {
            try
            {
                TaxCodeEntity taxCodeEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // GetSingleResponseAsync yields one entity for the name rather than a
                    // sequence, matching the single TaxCodeEntity the local service returns.
                    taxCodeEntity = await ServiceManager<TaxCodeEntity>.GetSingleResponseAsync("TaxCode/GetTaxCodeByName/" + TaxCodeName);
                }
                else
                {
                    taxCodeEntity = _taxCodeService.GetTaxCodeByName(TaxCodeName);
                }

                return taxCodeEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Has no API branch and no await. It always calls TaxCodeService directly and returns
        /// synchronously, whatever SharedConstants.IsApiAvail holds.
        /// </summary>
        public TaxCodeEntity GetTaxCodeByNameForVB(string TaxCodeName)
        {
            try
            {
                TaxCodeEntity taxCodeEntity;

                taxCodeEntity = _taxCodeService.GetTaxCodeByName(TaxCodeName);

                return taxCodeEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }

    /// <summary>
    /// Supplies the filter lists, counts and inventory queries behind the inventory picker. Every
    /// method makes the same per-call choice between API and local service.
    /// </summary>
    public class InventoryPickerDB
    {
        private readonly InventoryPickerService _inventoryService;

        public InventoryPickerDB()
        {
            _inventoryService = new InventoryPickerService();
        }
        /// <summary>
        /// Get list of available inventory category
        /// </summary>
        public async Task<IEnumerable<string>> GetInventoryCategoryList(string userName, bool isBPToolsMode)
        {
            try
            {
                // The posted list identifies values only by position, so userName must stay first
                // and isBPToolsMode second.
                var parameters = new ArrayList();
                parameters.Add(userName);
                parameters.Add(isBPToolsMode);
                IEnumerable<string> inventoryCategoryList;
                if (SharedConstants.IsApiAvail)
                {
                    inventoryCategoryList =await ServiceManager<string>.PostResponseAsyncEntity<ArrayList>("InventoryPicker/GetInventoryCategoryList", parameters);
                }
                else
                {
                    inventoryCategoryList = _inventoryService.GetInventoryCategoryList(userName, isBPToolsMode).ToList();
                }
                return inventoryCategoryList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Get list of available inventory sub category
        /// </summary>
        public async Task<IEnumerable<string>> GetInventorySubCategoryList(string selectedCategory)
        {
            try
            {
                // Even a single value is wrapped in a list, so this request posts the same body
                // shape as the other picker queries.
                var parameters = new ArrayList();
                parameters.Add(selectedCategory);
                IEnumerable<string> inventorySubCategoryList;
                if (SharedConstants.IsApiAvail)
                {

                    inventorySubCategoryList = await ServiceManager<string>.PostResponseAsyncEntity<ArrayList>("InventoryPicker/GetInventorySubCategoryList", parameters);
                }
                else
                {
                    inventorySubCategoryList = _inventoryService.GetInventorySubCategoryList(selectedCategory).ToList();
                }
                return inventorySubCategoryList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetInventorySubCategoryGroupList(string selectedCategory, string selectedSubCategory)
        {
            try
            {

                // The posted order is category, then subcategory, mirroring the local call's
                // argument order.
                var parameters = new ArrayList();
                parameters.Add(selectedCategory);
                parameters.Add(selectedSubCategory);
                IEnumerable<string> inventorySubCategoryGroupList;
                if (SharedConstants.IsApiAvail)
                {
                    inventorySubCategoryGroupList =await ServiceManager<string>.PostResponseAsyncEntity<ArrayList>("InventoryPicker/GetInventorySubCategoryGroupList",parameters);
                }
                else
                {
                    inventorySubCategoryGroupList = _inventoryService.GetInventorySubCategoryGroupList(selectedCategory, selectedSubCategory).ToList();
                }
                return inventorySubCategoryGroupList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get list of available locations
        /// </summary>
        public async Task<IEnumerable<string>> GetInventoryLocationList(string userName)
        {
            try
            {
                IEnumerable<string> inventoryLocationList;
                if (SharedConstants.IsApiAvail)
                {
                    // The user name becomes a path segment, inserted as given.
                    inventoryLocationList = await ServiceManager<string>.GetResponseAsync("InventoryPicker/GetInventoryLocationList/" + userName);
                }
                else
                {
                    inventoryLocationList = _inventoryService.GetInventoryLocationList(userName).ToList();
                }
                return inventoryLocationList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetInvVendorList()
        {
            try
            {
                IEnumerable<string> invVendorList;
                if (SharedConstants.IsApiAvail)
                {
                    invVendorList = await ServiceManager<string>.GetResponseAsync("InventoryPicker/GetInvVendorList");
                }
                else
                {
                    // The service result is cast to IEnumerable<string> before ToList. If it holds
                    // another type, the cast throws InvalidCastException, which the catch
                    // rethrows.
                    invVendorList = ((IEnumerable<string>)_inventoryService.GetInvVendorList()).ToList();
                }
                return invVendorList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetInvCustomerList()
        {
            try
            {
                IEnumerable<string> invCustomerList;
                if (SharedConstants.IsApiAvail)
                {
                    invCustomerList = await ServiceManager<string>.GetResponseAsync("InventoryPicker/GetInvCustomerList");
                }
                else
                {
                    // Uses the same cast-then-ToList step as the vendor name list.
                    invCustomerList = ((IEnumerable<string>)_inventoryService.GetInvCustomerList()).ToList();
                }
                return invCustomerList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get All Inventory Records based on selection criteria
        /// </summary>
        public async Task<IEnumerable<InventoryEntity>> GetInvByCriteria(string inventoryType, string priceList, string locationName, DateTime currentPricelistDate, int filterType, int pageSize = 0, int pageIndex = 0, string searchText = "")
        {
            try
            {
                // Only five values are posted: inventory type, price list, location, converted
                // date and filter type. pageSize, pageIndex and searchText go only to the local
                // service, so in API mode neither their defaults nor supplied values are sent.
                var parameters = new ArrayList();
                parameters.Add(inventoryType);
                parameters.Add(priceList);
                parameters.Add(locationName);
                // The request gets the date as converted by
                // CommonFunctions.ConvertToUniversalDateFormat, while the local branch receives
                // the original DateTime.
                parameters.Add(CommonFunctions.ConvertToUniversalDateFormat(currentPricelistDate));
                parameters.Add(filterType);
                IEnumerable<InventoryEntity> invByCriteria;
                if (SharedConstants.IsApiAvail)
                {
                    invByCriteria = await ServiceManager<InventoryEntity>.PostResponseAsyncEntity<ArrayList>("InventoryPicker/GetInvByCriteria", parameters);
                }
                else
                {
                    // The local service receives all eight arguments, including paging (both 0 by
                    // default) and search text (empty by default).
                    invByCriteria = _inventoryService.GetInvByCriteria(inventoryType, priceList, locationName, currentPricelistDate, filterType, pageSize, pageIndex, searchText).ToList();
                }
                return invByCriteria;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get All Inventory Records based on selection criteria
        /// </summary>
        public async Task<IEnumerable<InventoryEntity>> GetInvByUserCriteria(string inventoryType, string userName, string locationName, int filterType, int pageSize = 0, int pageIndex = 0, string searchText = "")
        {
            try
            {
                // Four values are posted, with no date conversion because this query takes no
                // date. Paging and search text again reach only the local branch.
                var parameters = new ArrayList();
                parameters.Add(inventoryType);
                parameters.Add(userName);
                parameters.Add(locationName);
                parameters.Add(filterType);
                IEnumerable<InventoryEntity> invByUserCriteria;
                if (SharedConstants.IsApiAvail)
                {
                    invByUserCriteria =await ServiceManager<InventoryEntity>.PostResponseAsyncEntity<ArrayList>("InventoryPicker/GetInvByUserCriteria", parameters);
                }
                else
                {
                    invByUserCriteria = _inventoryService.GetInvByUserCriteria(inventoryType, userName, locationName, filterType, pageSize, pageIndex, searchText).ToList();                    
                }
                return invByUserCriteria;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get inventory records for pricelist page
        /// </summary>
        /// <param name="type">inventory type</param>
        /// <param name="userName">current username</param>
        /// <param name="priceList">current pricelist name</param>
        /// <param name="locationName">current location name</param>
        /// <param name="currentDate">user's today date</param>
        /// <param name="filterType">current filtertype</param>
        /// <returns>list of inventory records</returns>
        public async Task<IEnumerable<InventoryEntity>> GetInvByUserByPriceListCriteria(string type, string userName, string priceList, string locationName, DateTime currentDate, int filterType, int pageSize = 0, int pageIndex = 0, string searchText = "")
        {
            try
            {
                var parameters = new ArrayList();
                parameters.Add(type);
                parameters.Add(userName);
                parameters.Add(priceList);
                parameters.Add(locationName);
                // The posted date is the converted value, placed fifth after type, user, price
                // list and location.
                parameters.Add(CommonFunctions.ConvertToUniversalDateFormat(currentDate));
                parameters.Add(filterType);

                IEnumerable<InventoryEntity> invByUserByPriceListCriteria;
                if (SharedConstants.IsApiAvail)
                {
                    invByUserByPriceListCriteria =await ServiceManager<InventoryEntity>.PostResponseAsyncEntity<ArrayList>("InventoryPicker/GetInvByUserByPriceListCriteria", parameters);
                }
                else
                {
                    invByUserByPriceListCriteria = _inventoryService.GetInvByUserByPriceListCriteria(type, userName, priceList, locationName, currentDate, filterType, pageSize, pageIndex, searchText).ToList();
                }
                return invByUserByPriceListCriteria;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<InventoryEntity>> GetInvByUserByPriceListCriteriaForPOS(string type, string userName, string priceList, string locationName, DateTime currentDate, int filterType, int pageSize = 0, int pageIndex = 0, string searchText = "", string category="", string subCategory="", string subCategoryGroup="", bool getPartNumberOnly = false)
        {
            try
            {
                // The list starts with the same six values as the non-POS price list query. The
                // category, subcategory and group follow as the seventh to ninth items.
                // getPartNumberOnly, paging and searchText are not posted.
                var parameters = new ArrayList();
                parameters.Add(type);
                parameters.Add(userName);
                parameters.Add(priceList);
                parameters.Add(locationName);
                parameters.Add(CommonFunctions.ConvertToUniversalDateFormat(currentDate));
                parameters.Add(filterType);
                parameters.Add(category);
                parameters.Add(subCategory);
                parameters.Add(subCategoryGroup);
                IEnumerable<InventoryEntity> invByUserByPriceListCriteriaForPOS;
                if (SharedConstants.IsApiAvail)
                {
                    invByUserByPriceListCriteriaForPOS =await ServiceManager<InventoryEntity>.PostResponseAsyncEntity<ArrayList>("InventoryPicker/GetInvByUserByPriceListCriteriaForPOS", parameters);
                }
                else
                {
                    // All thirteen arguments, including getPartNumberOnly, are passed to the local
                    // service.
                    invByUserByPriceListCriteriaForPOS = _inventoryService.GetInvByUserByPriceListCriteriaForPOS(type, userName, priceList, locationName, currentDate, filterType, pageSize, pageIndex, searchText, category, subCategory, subCategoryGroup, getPartNumberOnly).ToList();
                }
                return invByUserByPriceListCriteriaForPOS;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get All Inventory Vendor
        /// </summary>
        public async Task<IEnumerable<InvCustVendPartialEntity>> GetInventoryVendor()
        {
            try
            {
                IEnumerable<InvCustVendPartialEntity> inventoryVendor;
                if (SharedConstants.IsApiAvail)
                {
                    // Returns vendor entities, whereas GetInvVendorList returns only name strings.
                    inventoryVendor = await ServiceManager<InvCustVendPartialEntity>.GetResponseAsync("InventoryPicker/GetInventoryVendor");
                }
                else
                {
                    inventoryVendor = _inventoryService.GetInventoryVendor().ToList();
                }
                return inventoryVendor;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get All Inventory Customer
        /// </summary>
        public async Task<IEnumerable<InvCustVendPartialEntity>> GetInventoryCustomer()
        {
            try
            {
                IEnumerable<InvCustVendPartialEntity> inventoryCustomer;
                if (SharedConstants.IsApiAvail)
                {
                    // Returns customer entities, whereas GetInvCustomerList returns only name
                    // strings.
                    inventoryCustomer = await ServiceManager<InvCustVendPartialEntity>.GetResponseAsync("InventoryPicker/GetInventoryCustomer");
                }
                else
                {
                    inventoryCustomer = _inventoryService.GetInventoryCustomer().ToList();
                }
                return inventoryCustomer;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<String> GetInventoryLastUpdate()
        {
            try
            {
                string inventorylastupdate;
                if (SharedConstants.IsApiAvail)
                {
                    // GetSingleResponseAsync returns the single string value instead of a list.
                    inventorylastupdate = await ServiceManager<string>.GetSingleResponseAsync("InventoryPicker/GetInventoryLastUpdate");
                }
                else
                {
                    inventorylastupdate = _inventoryService.GetInventoryLastUpdate();
                }
                return inventorylastupdate;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<Decimal> GetDefaultSaleQuantity(string partNumnber)
        {
            try
            {
                decimal defaultSaleQuantity;
                if (SharedConstants.IsApiAvail)
                {
                    // The part number is appended to the route, and GetResponseResultDecimalAsync
                    // reads the response as a decimal, matching the decimal the local service
                    // returns.
                    defaultSaleQuantity = await ServiceManager<string>.GetResponseResultDecimalAsync("InventoryPicker/GetDefaultSaleQuantity/" + partNumnber);
                }
                else
                {
                    defaultSaleQuantity = _inventoryService.GetDefaultSaleQuantity(partNumnber);
                }
                return defaultSaleQuantity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<int> GetInvImageCount(string partNumnber) {
            try
            {
                int invImageCount;
                if (SharedConstants.IsApiAvail)
                {
                    // Same path-appended part number as the sale quantity read, but the response
                    // is read as an int.
                    invImageCount = await ServiceManager<string>.GetResponseResultIntAsync("InventoryPicker/GetInvImageCount/" + partNumnber);
                }
                else
                {
                    invImageCount = _inventoryService.GetInvImageCount(partNumnber);
                }
                return invImageCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<int> GetInvByUserByPriceListCriteriaForPOSCount(string type, string userName, string priceList, string locationName, DateTime currentDate, int filterType, int pageSize = 0, int pageIndex = 0, string searchText = "", string category = "", string subCategory = "", string subCategoryGroup = "", bool getPartNumberOnly = false)
        {
            try
            {
                int invByUserByPriceListCriteriaForPOSCount;
                if (SharedConstants.IsApiAvail)
                {
                    // The request carries no arguments, so in API mode every filter passed to this
                    // method goes unused; only the local service receives them.
                    invByUserByPriceListCriteriaForPOSCount = await ServiceManager<string>.GetResponseResultIntAsync("InventoryPicker/GetInvByUserByPriceListCriteriaForPOSCount");
                }
                else
                {
                    // Passes the same thirteen arguments as the POS list query, so for the same
                    // inputs the local count is computed against the same filters.
                    invByUserByPriceListCriteriaForPOSCount = _inventoryService.GetInvByUserByPriceListCriteriaForPOSCount(type, userName, priceList, locationName, currentDate, filterType, pageSize, pageIndex, searchText, category, subCategory, subCategoryGroup, getPartNumberOnly);
                }
                return invByUserByPriceListCriteriaForPOSCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetInvOptionFieldsForInvPicker()
        {
            try
            {
                IEnumerable<string> invOptionFieldsForInvPicker;
                if (SharedConstants.IsApiAvail)
                {
                    invOptionFieldsForInvPicker = await ServiceManager<string>.GetResponseAsync("InventoryPicker/GetInvOptionFieldsForInvPicker");
                }
                else
                {
                    // Returned without ToList, unlike the other local lists, so the service's
                    // result reaches the caller as is, including any deferred query.
                    invOptionFieldsForInvPicker = _inventoryService.GetInvOptionFieldsForInvPicker();
                }
                return invOptionFieldsForInvPicker;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
