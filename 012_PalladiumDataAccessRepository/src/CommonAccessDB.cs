/*
 * Looks up shared reference data and performs bin, inventory and document operations, sending each
 * call either to a remote HTTP API through the generic ServiceManager helpers or to an in-process
 * CommonService. The choice is made inside every method by reading SharedConstants.IsApiAvail at
 * call time, so one instance can serve both paths and follow a flag that changes while the program
 * runs. The only instance state is the CommonService built by the constructor, which is created
 * even when every call goes to the API. API routes are mostly under "Common/", with a few under
 * "Sales/" or "Customer/". Simple arguments become route segments, and richer ones travel in POST
 * bodies, often as positional ArrayLists whose element order must match what the receiver reads.
 * Most methods catch and rethrow, so failures reach the awaiting caller, and a few synchronous
 * variants exist beside the async ones.
 */
using Palladium.BusinessService;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Xml;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Entities;
using Palladium.Common.Helpers;
using static Palladium.Entities.QBEntity;
using Palladium.Entities.CommonEntity;

namespace Palladium.DataAccess.Repository
{
    /// <summary>
    /// One method per lookup or update, each following the same shape: pre-fill a result variable,
    /// branch on IsApiAvail, assign from the remote helper or from _commonService, and return it.
    /// Because both branches assign, the pre-filled value never reaches a caller; it only satisfies
    /// definite assignment.
    /// </summary>
    public class CommonAccessDB
    {
        #region Private Variable
        /// <summary>
        /// Assigned once in whichever constructor runs and readonly afterwards, so every local-path
        /// call on one instance goes through the same service object. Nothing here disposes it or
        /// shares it between instances.
        /// </summary>
        private readonly CommonService _commonService;
        #endregion

        #region Constructors
        /// <summary>
        /// Uses CommonService's parameterless constructor and leaves the choice of connection to
        /// that class.
        /// </summary>
        public CommonAccessDB()
        {
            _commonService = new CommonService();
        }
        public CommonAccessDB(string connectionString)
        {
            // Null and empty strings both fall back to the parameterless service, so new
            // CommonAccessDB("") behaves exactly like new CommonAccessDB(). Any other value,
            // including whitespace such as " ", is passed on as the connection string, because
            // IsNullOrEmpty does not trim.
            if (!string.IsNullOrEmpty(connectionString))
                _commonService = new CommonService(connectionString);
            else
                _commonService = new CommonService();
        }
        #endregion

        #region Methods

        /// <summary>
        /// Returns one inventory record for a part from whichever source is active. The new
        /// InvEntity created first is replaced in both branches, so the caller always gets what the
        /// chosen source returned, never that placeholder.
        /// </summary>
        public async Task<InvEntity> GetHSCodeByPartNumber(string strPartNumber)
        {
            try
            {
                var oIInvEntity = new InvEntity();
                // IsApiAvail is read fresh on each call and not cached in the instance, so
                // flipping the flag at runtime reroutes the very next call of any method here.
                if (SharedConstants.IsApiAvail)
                {
                    // The part number is appended as the last route segment without any change.
                    // GetSingleResponseAsync on ServiceManager<InvEntity> yields one InvEntity,
                    // which matches the return type.
                    oIInvEntity = await ServiceManager<InvEntity>.GetSingleResponseAsync("Common/GetHSCodeByPartNumber/"+ strPartNumber);
                }
                else
                {
                    // On this branch the method reaches no await, so it runs to completion
                    // synchronously on the caller's thread and returns an already finished Task. A
                    // slow database call here blocks that thread.
                    oIInvEntity = _commonService.GetHSCodeByPartNumber(strPartNumber);
                }
                return oIInvEntity;
            }
            catch (Exception ex)
            {
                // An exception thrown inside an async method is stored in the returned Task, so
                // callers see it when they await the result rather than at the call itself.
                throw ex;
            }
        }

        /// <summary>
        /// Returns the journal date as a string, not a DateTime, so parsing and culture handling
        /// are left to the caller. The empty string set first is replaced by both branches.
        /// </summary>
        public async Task<string> GetMaxJournalDate()
        {
            try
            {
                string strMaxDate = "";
                if (SharedConstants.IsApiAvail)
                {
                    // Read through ServiceManager<string>.GetSingleResponseAsync, so the server's
                    // single value arrives already typed as a string.
                    strMaxDate = await ServiceManager<string>.GetSingleResponseAsync("Common/GetMaxJournalDate");
                }
                else
                {
                    strMaxDate = _commonService.GetMaxJournalDate();
                }
                return strMaxDate;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns an integer from either source unchanged. Nothing here limits it to 0 or 1, so
        /// callers testing it as a flag should compare against zero.
        /// </summary>
        public async Task<int> GetAccountsLYCount()
        {
            try
            {
                int iLastYearExists = 0;
                if (SharedConstants.IsApiAvail)
                {
                    // The string type argument only selects the ServiceManager instantiation; the
                    // int-reading helper is what gives this branch its int result.
                    iLastYearExists = await ServiceManager<string>.GetResponseResultIntAsync("Common/GetAccountsLYCount");
                }
                else
                {
                     iLastYearExists = _commonService.GetAccountsLYCount();
                } 
                
                return iLastYearExists;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Version rows. The remote path asks for the whole IEnumerable&lt;VersionEntity&gt; as one
        /// value through GetSingleResponseAsync, unlike the collection methods that use
        /// GetResponseAsync with the element type. The local result is returned as given, without
        /// ToList.
        /// </summary>
        public async Task<IEnumerable<VersionEntity>> GetVersionData()
        {
            try
            {
                IEnumerable<VersionEntity> iVersionEntity = new List<VersionEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iVersionEntity = await ServiceManager<IEnumerable<VersionEntity>>.GetSingleResponseAsync("Common/GetVersionData");
                }
                else
                {
                    iVersionEntity = _commonService.GetVersionData();
                }
                return iVersionEntity;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sends a database name so the selected source can change that database's user mode, and
        /// returns the source's string result. On the API path the name becomes a route segment as
        /// typed.
        /// </summary>
        public async Task<string> SetDBSingleUser(string databaseName)
        {
            try
            {
                string result="";
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetSingleResponseAsync("Common/SetDBSingleUser/" + databaseName);
                }
                else
                {
                    result = _commonService.SetDBSingleUser(databaseName);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same shape as SetDBSingleUser. Nothing in this class pairs the two calls or enforces
        /// their order, so restoring multi-user mode after a single-user switch is the caller's
        /// responsibility.
        /// </summary>
        public async Task<string> SetDBMultiUser(string databaseName)
        {
            try
            {
                string result ="";
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetSingleResponseAsync("Common/SetDBMultiUser/" + databaseName);
                }
                else
                {
                    result = _commonService.SetDBMultiUser(databaseName);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Category list. GetResponseAsync on ServiceManager&lt;InvCatEntity&gt; yields a
        /// collection of that element type, which is assigned directly to the IEnumerable.
        /// </summary>
        public async Task<IEnumerable<InvCatEntity>> GetInvCategory()
        {
            try
            {
                IEnumerable<InvCatEntity> iInvCatEntity = new List<InvCatEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iInvCatEntity = await ServiceManager<InvCatEntity>.GetResponseAsync("Common/GetInvCategory");
                }
                else
                {
                    iInvCatEntity = _commonService.GetInvCategory();
                }
                return iInvCatEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// One SMS control record, using the same replace-the-placeholder pattern as the other
        /// single-entity lookups in this class.
        /// </summary>
        public async Task<SMSControlEntity> GetSMSControlData()
        {
            try
            {
                SMSControlEntity smsControl = new SMSControlEntity();
                if (SharedConstants.IsApiAvail)
                {
                   smsControl =await ServiceManager<SMSControlEntity>.GetSingleResponseAsync("Common/GetSMSControlData");
                }else
                { 
                    smsControl = _commonService.GetSMSControlData();
                }
                return smsControl;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Counts documents for a number and an optional type. The type defaults to "" and is still
        /// added, so the posted list always has two elements: index 0 is the document number and
        /// index 1 is the type.
        /// </summary>
        public async Task<int> GetDocumentCount(string documentNumber, string type = "")
        {
            try
            {
                // An ArrayList carries unnamed values in Add order, so swapping the Add calls
                // would change what sits at each index. The local path receives the same two
                // values as named arguments instead of a list.
                ArrayList req = new ArrayList();
                req.Add(documentNumber);
                req.Add(type);
                var iCount = 0;
                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncInt sends the list as the request body and returns an int,
                    // which replaces the zero set above.
                    iCount =await ServiceManager<string>.PostResponseAsyncInt("Common/GetDocumentCount", req);
                }
                else
                {
                    iCount = _commonService.GetDocumentCount(documentNumber, type);
                }
                return iCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Contract price rows for a contract at a transaction date. The request is built before
        /// the branch, so it is also built when the local path runs and then goes unused.
        /// </summary>
        public async Task<IEnumerable<ContractPriceEntity>> GetContractPrice(string contractPrice, DateTime transactionDate)
        {
            try
            {
                var req = new ArrayList();
                req.Add(contractPrice);
                // Only the API request carries the date converted by
                // CommonFunctions.ConvertToUniversalDateFormat. The local call below receives the
                // original DateTime, so the two paths see the date in different forms.
                req.Add(CommonFunctions.ConvertToUniversalDateFormat(transactionDate));

                IEnumerable<ContractPriceEntity> iEntity = new List<ContractPriceEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    // Element types are fixed by the ServiceManager type argument:
                    // ContractPriceEntity here yields IEnumerable<ContractPriceEntity> from
                    // PostResponseAsyncEntity.
                    iEntity =await ServiceManager<ContractPriceEntity>.PostResponseAsyncEntity("Common/GetContractPrice", req);
                }
                else
                {
                    iEntity = _commonService.GetContractPrice(contractPrice, transactionDate);
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }


        }

        /// <summary>
        /// Same two-element request as GetContractPrice: index 0 holds the matrix type and index 1
        /// the converted transaction date. The local path again takes the raw DateTime.
        /// </summary>
        public async Task<IEnumerable<TradeDiscountsEntity>> GetTradeDiscounts(string matrixType, DateTime transactionDate)
        {

            try
            {
                var req = new ArrayList();
                req.Add(matrixType);
                req.Add(CommonFunctions.ConvertToUniversalDateFormat(transactionDate));
                IEnumerable<TradeDiscountsEntity> iEntity = new List<TradeDiscountsEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<TradeDiscountsEntity>.PostResponseAsyncEntity("Common/GetTradeDiscounts", req);
                }else
                {
                    iEntity = _commonService.GetTradeDiscounts(matrixType, transactionDate);
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

       

        /// <summary>
        /// A customer's description text. The API path uses ServiceManager's GetResponseString
        /// helper, a different reader from GetSingleResponseAsync, so changing the route's response
        /// format means checking which helper fits.
        /// </summary>
        public async Task<string> GetCustomerDescription(string customerName)
        {
            try
            {
                string strDescription = "";
                if (SharedConstants.IsApiAvail)
                {
                    // A null customer name concatenates as an empty string in C#, giving
                    // "Common/GetCustomerDescription/" with a trailing slash.
                    strDescription = await ServiceManager<string>.GetResponseString("Common/GetCustomerDescription/" + customerName);
                }
                else
                {
                    strDescription = _commonService.GetCustomerDescription(customerName);
                }
                return strDescription;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Vendor counterpart of GetCustomerDescription, with the same helper and the same routing
        /// of the name into the final path segment.
        /// </summary>
        public async Task<string> GetVendorDescription(string vendorName)
        {
            try
            {
                string strDescription = "";
                if (SharedConstants.IsApiAvail)
                {
                    strDescription = await ServiceManager<string>.GetResponseString("Common/GetVendorDescription/" + vendorName);
                }
                else
                {
                    strDescription = _commonService.GetVendorDescription(vendorName);
                }
                return strDescription;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Location names for a user. The name is posted in a one-element list rather than placed
        /// in the route, so it is never turned into a path segment.
        /// </summary>
        public async Task<IEnumerable<string>> GetInvLocationList(string userName)
        {
            try
            {
                var req = new ArrayList();
                req.Add(userName);
                IEnumerable<string> iEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<string>.PostResponseAsyncEntity("Common/GetInvLocationList", req);
                }else
                {
                    iEntity = _commonService.GetInvLocationList(userName);
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same single-element request as GetInvLocationList, but both sources return full
        /// InventoryLocationCustomEntity rows instead of names.
        /// </summary>
        public async Task<IEnumerable<InventoryLocationCustomEntity>> GetInventoryLocationData(string userName)
        {
            try
            {
                var req = new ArrayList();
                req.Add(userName);
                IEnumerable<InventoryLocationCustomEntity> iEntity = new List<InventoryLocationCustomEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<InventoryLocationCustomEntity>.PostResponseAsyncEntity("Common/GetInventoryLocationData", req);
                } else
                {
                    iEntity = _commonService.GetInventoryLocationData(userName);
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Department names as plain strings. GetDepartments returns the same data as
        /// DepartmentEntity objects.
        /// </summary>
        public async Task<IEnumerable<string>> GetAllDepartments()
        {
            try
            {
                IEnumerable<string >iEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity = await ServiceManager<string>.GetResponseAsync("Common/GetAllDepartments");
                }else
                {
                    iEntity = _commonService.GetAllDepartments();
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Category names as strings, with no argument in either path and the empty list replaced
        /// by whichever source answers.
        /// </summary>
        public async Task<IEnumerable<string>> GetAllCategories()
        {
            try
            {
                IEnumerable<string> iEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity = await ServiceManager<string>.GetResponseAsync("Common/GetAllCategories");
                }
                else
                {
                    iEntity = _commonService.GetAllCategories();
                }
                return iEntity;
                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Barcodes for a barcode value placed in the route. An empty or null argument leaves the
        /// route ending in "GetBarcodes/".
        /// </summary>
        public async Task<IEnumerable<string>> GetBarcodes(string barcode)
        {
            try
            {
                IEnumerable<string> iEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity = await ServiceManager<string>.GetResponseAsync("Common/GetBarcodes/"+barcode);
                }else
                {
                    iEntity = _commonService.GetBarcodes(barcode);
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delivery method names. There are no inputs, so the result depends only on the source
        /// that IsApiAvail selects.
        /// </summary>
        public async Task<IEnumerable<string>> GetDeliveryMethodsList()
        {
            try
            {
                IEnumerable<string> iEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<string>.GetResponseAsync("Common/GetDeliveryMethodsList");
                }else
                {
                    iEntity = _commonService.GetDeliveryMethodsList();
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Vendor picker rows filtered by the form-data entity, which is posted whole as the body
        /// rather than wrapped in an ArrayList.
        /// </summary>
        public async Task<IEnumerable<VendorCustomEntity>> GetVendorPickerData(GetVendorPickerFormDataSetEntity getVendorPickerFormDataSetEntity)
        {
            try
            {
                IEnumerable<VendorCustomEntity> iResults = new List<VendorCustomEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iResults = await ServiceManager<VendorCustomEntity>.PostResponseAsyncEntity("Common/GetVendorPickerData",getVendorPickerFormDataSetEntity);
                }
                else
                {
                    // ToList forces the local query to run here, so any error while enumerating
                    // surfaces inside this method's try and not later at the caller.
                    iResults = _commonService.GetVendorPickerData(getVendorPickerFormDataSetEntity).ToList();
                }
                return iResults;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Department entities. The local result is materialized with ToList, while the API result
        /// is returned exactly as the helper produced it.
        /// </summary>
        public async Task<IEnumerable<DepartmentEntity>> GetDepartments()
        {
            try
            {
                IEnumerable<DepartmentEntity> iDepartmentEntities = new List<DepartmentEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iDepartmentEntities = await ServiceManager<DepartmentEntity>.GetResponseAsync("Common/GetDepartments");
                }else
                {
                    iDepartmentEntities = _commonService.GetDepartments().ToList();
                }

                return iDepartmentEntities;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Purchase documents matching the search entity, posted as the body. ToList on the local
        /// path fixes the result set before returning.
        /// </summary>
        public async Task<IEnumerable<PurchaseDocPickerCustomEntity>> GetPurchaseDocuments(GetPurchaseDocumentSetEntity getPurchaseDocumentSetEntity)
        {
            try
            {
                IEnumerable<PurchaseDocPickerCustomEntity> iPurchaseDocs = new List<PurchaseDocPickerCustomEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iPurchaseDocs = await ServiceManager<PurchaseDocPickerCustomEntity>.PostResponseAsyncEntity("Common/GetPurchaseDocuments", getPurchaseDocumentSetEntity);
                }
                else
                {
                    iPurchaseDocs = _commonService.GetPurchaseDocuments(getPurchaseDocumentSetEntity).ToList();
                }
                return iPurchaseDocs;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Option fields for a module number. String concatenation turns the int into route text,
        /// so module 3 gives "Common/GetOptionFields/3".
        /// </summary>
        public async Task<OptionFieldsEntity> GetOptionFields(int moduleType)
        {
            try
            {
                var iOptFields = new OptionFieldsEntity();
                if (SharedConstants.IsApiAvail)
                {
                    iOptFields = await ServiceManager<OptionFieldsEntity>.GetSingleResponseAsync("Common/GetOptionFields/" + moduleType);
                }
                else
                {
                    iOptFields = _commonService.GetOptionFields(moduleType);
                }
                return iOptFields;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Invoice locations, optionally for one user. A non-empty name is appended to the route,
        /// and null or empty uses the bare route.
        /// </summary>
        public async Task<IEnumerable<InvLocEntity>> GetInvoiceLocations(string userName)
        {
            try
            {             
                // Both branches call the local service with the same userName, so a null or ""
                // name reaches CommonService unchanged and that service decides what it means.
                if (!string.IsNullOrEmpty(userName))
                {
                    IEnumerable<InvLocEntity> aInvLocs = new List<InvLocEntity>();
                    if (SharedConstants.IsApiAvail)
                    {
                        aInvLocs = await ServiceManager<InvLocEntity>.GetResponseAsync("Common/GetInvoiceLocations/" + userName);
                    }
                    else
                    {
                        aInvLocs = _commonService.GetInvoiceLocations(userName).ToList();
                    }
                    return aInvLocs;
                }
                else
                {
                    IEnumerable<InvLocEntity> aInvLocs = new List<InvLocEntity>();
                    if (SharedConstants.IsApiAvail)
                    {
                        aInvLocs = await ServiceManager<InvLocEntity>.GetResponseAsync("Common/GetInvoiceLocations");
                    }
                    else
                    {
                        // Same local call as the other branch; only the remote route differs
                        // between the two halves of this method.
                        aInvLocs = _commonService.GetInvoiceLocations(userName).ToList();
                    }
                    return aInvLocs;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Advance search results, returned as the same PurchaseDocPickerCustomEntity type that
        /// GetPurchaseDocuments uses, but driven by a different criteria entity and route.
        /// </summary>
        public async Task<IEnumerable<PurchaseDocPickerCustomEntity>> GetAdvanceSearchData(GetAdvanceSearchFormDataSetEntity getAdvanceSearchFormDataSetEntity)
        {
            try
            {
                IEnumerable<PurchaseDocPickerCustomEntity> iDocs = new List<PurchaseDocPickerCustomEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iDocs = await ServiceManager<PurchaseDocPickerCustomEntity>.PostResponseAsyncEntity("Common/GetAdvanceSearchData", getAdvanceSearchFormDataSetEntity);
                }
                else
                {
                    iDocs = _commonService.GetAdvanceSearchData(getAdvanceSearchFormDataSetEntity).ToList();
                }
                return iDocs;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Vendor advance search. The criteria entity is posted directly, and the local result is
        /// materialized with ToList.
        /// </summary>
        public async Task<IEnumerable<VendorAdvSearchPickerCustomEntity>> GetVendorAdvanceSearchData(GetVendorAdvSearchPickerSetEntity getVendorAdvSearchPickerSetEntity)
        {
            try
            {
                IEnumerable<VendorAdvSearchPickerCustomEntity> iVendors = new List<VendorAdvSearchPickerCustomEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iVendors = await ServiceManager<VendorAdvSearchPickerCustomEntity>.PostResponseAsyncEntity("Common/GetVendorAdvanceSearchData", getVendorAdvSearchPickerSetEntity);
                }
                else
                {
                    iVendors = _commonService.GetVendorAdvanceSearchData(getVendorAdvSearchPickerSetEntity).ToList();
                }
                return iVendors;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Customer advance search, mirroring the vendor version: the entity is posted as the body
        /// and the rows come back as CustomerAdvSearchPickerCustomEntity.
        /// </summary>
        public async Task<IEnumerable<CustomerAdvSearchPickerCustomEntity>> GetCustomerAdvanceSearchData(GetCustomerAdvSearchPickerSetEntity getCustomerAdvSearchPickerSetEntity)
        {
            try
            {
                IEnumerable<CustomerAdvSearchPickerCustomEntity> iCustomers = new List<CustomerAdvSearchPickerCustomEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iCustomers = await ServiceManager<CustomerAdvSearchPickerCustomEntity>.PostResponseAsyncEntity("Common/GetCustomerAdvanceSearchData", getCustomerAdvSearchPickerSetEntity);
                }
                else
                {
                    iCustomers = _commonService.GetCustomerAdvanceSearchData(getCustomerAdvSearchPickerSetEntity).ToList();
                }
                return iCustomers;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Project picker rows filtered by three flags posted in the order isAll, isActive,
        /// isInactive. Nothing here checks them against each other, so a combination such as all
        /// three true is sent as it is.
        /// </summary>
        public async Task<IEnumerable<ProjectsPickerEntity>> GetProjectsPickerData(bool isAll, bool isActive, bool isInactive)
        {
            try
            {
                ArrayList req = new ArrayList();
                req.Add(isAll);
                req.Add(isActive);
                req.Add(isInactive);
                IEnumerable<ProjectsPickerEntity> projectsCollection = new List<ProjectsPickerEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    projectsCollection = await ServiceManager<ProjectsPickerEntity>.PostResponseAsyncEntity("Common/GetProjectsPickerData", req);
                }
                else
                {
                    projectsCollection = _commonService.GetProjectsPickerData(isAll, isActive, isInactive).ToList();
                }
                return projectsCollection;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Active sales names as strings. The list is pre-filled and then replaced by the remote or
        /// the local answer.
        /// </summary>
        public async Task<IEnumerable<string>> GetActiveSalesNames()
        {
            try
            {
                IEnumerable<string> iEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<string>.GetResponseAsync("Common/GetActiveSalesNames");
                }else
                {
                    iEntity = _commonService.GetActiveSalesNames();
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Active status type names. GetActiveStatusTypesDT returns the same kind of data as
        /// entities, through a different route.
        /// </summary>
        public async Task<IEnumerable<string>> GetActiveStatusTypes()
        {
            try
            {
                IEnumerable<string> iEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<string>.GetResponseAsync("Common/GetActiveStatusTypes");
                }else
                {
                    iEntity = _commonService.GetActiveStatusTypes();
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Status types as entities. The API route is under "Sales/" rather than "Common/", and the
        /// local method is named GetStatusTypeCodeDT, so renaming either side means updating this
        /// mapping by hand.
        /// </summary>
        public async Task<IEnumerable<StatusTypesEntity>> GetActiveStatusTypesDT()
        {
            try
            {
                IEnumerable<StatusTypesEntity> statusTypes = new List<StatusTypesEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    statusTypes = await ServiceManager<StatusTypesEntity>.GetResponseAsync("Sales/GetStatusTypeCodeDT");
                }else
                {
                    statusTypes = _commonService.GetStatusTypeCodeDT();
                }
                return statusTypes;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Active CN reasons as strings, fetched with no inputs from whichever source is active.
        /// </summary>
        public async Task<IEnumerable<string>> GetActiveCNReasons()
        {
            try
            {
                IEnumerable<string> iEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<string>.GetResponseAsync("Common/GetActiveCNReasons");
                } else
                {
                    iEntity = _commonService.GetActiveCNReasons();
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The module value is stored in the ArrayList as a boxed byte, so the posted element
        /// carries a byte such as 2, not an int.
        /// </summary>
        public async Task<IEnumerable<AutoCompleteEntity>> GetAutoCompleteData(byte module)
        {
            try
            {
                var req = new ArrayList();
                req.Add(module);
                IEnumerable<AutoCompleteEntity> iEntity = new List<AutoCompleteEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<AutoCompleteEntity>.PostResponseAsyncEntity("Common/GetAutoCompleteData", req);
                }else
                {
                    iEntity = _commonService.GetAutoCompleteData(module);
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Asset types matching the given entity, which is posted directly. The remote route is
        /// named GetAssetType, singular, while this method is plural.
        /// </summary>
        public async Task<IEnumerable<AssetTypeEntity>> GetAssetTypes(AssetTypeEntity assetType)
        {
            try
            {
                IEnumerable<AssetTypeEntity> iEntity = new List<AssetTypeEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<AssetTypeEntity>.PostResponseAsyncEntity("Common/GetAssetType",assetType);
                }else
                {
                    iEntity = _commonService.GetAssetType(assetType).ToList();
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes an asset type by code. The local result goes through ToString, so whatever type
        /// CommonService returns reaches the caller only as text, while the API path returns
        /// DeleteResponseAsync's string directly.
        /// </summary>
        public async Task<string> DeleteAssetType(string code)
        {
            try
            {
                var iResult = "";
                if (SharedConstants.IsApiAvail)
                {
                    iResult = await ServiceManager<AssetTypeEntity>.DeleteResponseAsync("Common/DeleteAssetType/"+code);
                }
                else
                {
                    iResult = _commonService.DeleteAssetType(code).ToString();
                }
                return iResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Center picker tree data. The three arguments become route segments in order, and
        /// bool.ToString yields "True" or "False". For example, useLastYear=true, GL "1000" and
        /// search "ab" give "Common/GetCenterPickerData/True/1000/ab", and an empty search leaves a
        /// trailing slash.
        /// </summary>
        public async Task<IEnumerable<CenterPickerTreeViewDataEntity>> GetCenterPickerData(bool useLastYear, string gLNumber, string search)
        {
            try
            {
                IEnumerable<CenterPickerTreeViewDataEntity> iResult = new List<CenterPickerTreeViewDataEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iResult = await ServiceManager<CenterPickerTreeViewDataEntity>.GetResponseAsync("Common/GetCenterPickerData/" + useLastYear.ToString() + "/" + gLNumber + "/" + search);
                }
                else
                {
                    iResult = _commonService.GetCenterPickerData(useLastYear, gLNumber, search).ToList();
                }
                return iResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// AccountSelect
        /// </summary>
        /// <param name="glNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<AccountEntity>> AccountSelect(string glNumber="")
        {
            try
            {
                // Starts as null rather than an empty list, but every branch below assigns it, so
                // null reaches the caller only if the chosen source returns null.
                IEnumerable<AccountEntity> aAccounts = null;
                // A non-empty GL number selects the route with a trailing segment. The local
                // service receives the same argument in both branches, including "" for the
                // default.
                if(!string.IsNullOrEmpty(glNumber))
                {
                    if(SharedConstants.IsApiAvail)
                    {
                        aAccounts = await ServiceManager<AccountEntity>.GetResponseAsync("Common/AccountSelect/"+glNumber);
                    }
                    else
                    {
                        // ToList materializes the local rows so the returned IEnumerable is a List
                        // whatever CommonService handed back.
                        aAccounts = _commonService.AccountSelect(glNumber).ToList();
                    }
                    return aAccounts;
                }
                else
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        aAccounts = await ServiceManager<AccountEntity>.GetResponseAsync("Common/AccountSelect");
                    }else
                    {
                        aAccounts = _commonService.AccountSelect(glNumber).ToList();
                    }
                    return aAccounts;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// SingleAccountSelect
        /// </summary>
        /// <param name="glNumber"></param>
        /// <returns></returns>
        public async Task<AccountEntity> SingleAccountSelect(string glNumber="")
        {
            try
            {
                // The placeholder account is replaced in every branch, so callers can rely on
                // getting the source's answer and not a blank AccountEntity.
                var oAccount = new AccountEntity();
                // Route selection mirrors AccountSelect: a GL segment when one is supplied, the
                // bare route otherwise, and an unchanged argument to the local service either way.
                if (!string.IsNullOrEmpty(glNumber))
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        oAccount =await ServiceManager<AccountEntity>.GetSingleResponseAsync("Common/SingleAccountSelect/" + glNumber);
                    }else
                    {
                        oAccount = _commonService.SingleAccountSelect(glNumber);
                    }
                    return oAccount;
                }
                else
                {
                    if (SharedConstants.IsApiAvail)
                    {
                        oAccount =await ServiceManager<AccountEntity>.GetSingleResponseAsync("Common/SingleAccountSelect");
                    }else
                    {
                        oAccount = _commonService.SingleAccountSelect(glNumber);
                    }
                    return oAccount;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// AccountSearch
        /// </summary>
        /// <param name="bitDefBank"></param>
        /// <returns></returns>
        public async Task<IEnumerable<AccountEntity>> AccountsSearch(bool bitDefBank)
        {
            try
            {
                // The flag is posted as the only list element. The route name is "AccountSearch",
                // singular, while the local method is AccountsSearch.
                var req = new ArrayList();
                req.Add(bitDefBank);
                IEnumerable<AccountEntity> aAccounts = new List<AccountEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    aAccounts =await ServiceManager<AccountEntity>.PostResponseAsyncEntity("Common/AccountSearch",req);
                }else
                {
                    aAccounts =_commonService.AccountsSearch(bitDefBank).ToList();
                }
                return aAccounts;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves an asset type and returns the source's string result. The entity is posted
        /// directly with PostResponseAsync, not wrapped in a list.
        /// </summary>
        public async Task<string> SaveAssetType(AssetTypeEntity assetTypeEntity)
        {
            try
            {
                var result = "";
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.PostResponseAsync("Common/SaveAssetType",assetTypeEntity);
                }
                else
                {
                    result = _commonService.SaveAssetType(assetTypeEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Inventory option field names as strings, with no inputs and the usual
        /// replace-the-default flow.
        /// </summary>
        public async Task<IEnumerable<string>> GetInvOptionFields()
        {
            try
            {
                IEnumerable<string> iEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iEntity =await ServiceManager<string>.GetResponseAsync("Common/GetInvOptionFields");
                }else
                {
                    iEntity = _commonService.GetInvOptionFields();
                }
                return iEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Depreciation method-year rows matching the given entity, which serves as both filter and
        /// body. Local rows are materialized with ToList.
        /// </summary>
        public async Task<IEnumerable<DepreciationMethodYearEntity>> GetDepreciationMethodYearData(DepreciationMethodYearEntity depreciationMethodYearEntity)
        {
            try
            {
                IEnumerable<DepreciationMethodYearEntity> iResult = new List<DepreciationMethodYearEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iResult =await ServiceManager<DepreciationMethodYearEntity>.PostResponseAsyncEntity("Common/GetDepreciationMethodYearData", depreciationMethodYearEntity);
                }else
                {
                    iResult = _commonService.GetDepreciationMethodYearData(depreciationMethodYearEntity).ToList();
                }
                return iResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Documents matching searchText, returned as CustomerEntity rows. The text is appended as
        /// a route segment as typed.
        /// </summary>
        public async Task<IEnumerable<CustomerEntity>> GetDocumentList(string searchText)
        {
            try
            {
                IEnumerable<CustomerEntity> iResult = new List<CustomerEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iResult =await ServiceManager<CustomerEntity>.GetResponseAsync("Common/GetDocumentList/" + searchText);
                }else
                {
                    iResult = _commonService.GetDocumentList(searchText);
                }               
                return iResult;
            }
            catch (Exception)
            {
                // A bare throw rethrows the caught exception and keeps its original stack trace.
                throw;
            }
        }
        /// <summary>
        /// Home currency code as a string, read as one value on the API path.
        /// </summary>
        public async Task<string> GetHomeCurrency()
        {
            try
            {
                string homeCurr = "";
                if (SharedConstants.IsApiAvail)
                {
                    homeCurr = await ServiceManager<string>.GetSingleResponseAsync("Common/GetHomeCurrency");
                }
                else
                {
                    homeCurr = _commonService.GetHomeCurrency();
                }
                return homeCurr;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Despite the count-like name it returns bool, because both the API helper and the local
        /// call yield bool, so callers get true or false and not a number.
        /// </summary>
        public async Task<bool> GetOrderReceiptCount(string docId)
        {
            try
            {
                bool recCount = false;
                if (SharedConstants.IsApiAvail)
                {
                    recCount =await ServiceManager<string>.GetResponseResultBoolAsync("Common/GetOrderReceiptCount/" + docId);
                }
                else
                {
                    recCount = _commonService.GetOrderReceiptCount(docId);
                }
                return recCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Default notes held in a CoOptEntity. For a blocking call, GetDefaultNotesForVB reads the
        /// same data synchronously.
        /// </summary>
        public async Task<CoOptEntity> GetDefaultNotes()
        {
            try
            {
                var oCoOptEntity = new CoOptEntity();
                if(SharedConstants.IsApiAvail)
                {
                    oCoOptEntity =await ServiceManager<CoOptEntity>.GetSingleResponseAsync("Common/GetDefaultNotes");
                }else
                {
                    oCoOptEntity = _commonService.GetDefaultNotes();
                }
                return oCoOptEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Synchronous variant that ignores IsApiAvail and always reads through the local
        /// CommonService, even when the async GetDefaultNotes would call the API. The object
        /// created first is replaced on the next line.
        /// </summary>
        public CoOptEntity GetDefaultNotesForVB()
        {
            try
            {
                var oCoOptEntity = new CoOptEntity();                
                oCoOptEntity = _commonService.GetDefaultNotes();
                return oCoOptEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Tender types. The local rows are copied into a List, so later changes in the source
        /// cannot alter the returned sequence.
        /// </summary>
        public async Task<IEnumerable<TenderTypesEntity>> GetTenderTypes()
        {
            try
            {
                IEnumerable<TenderTypesEntity> tenderTypes = new List<TenderTypesEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    tenderTypes =await ServiceManager<TenderTypesEntity>.GetResponseAsync("Common/GetTenderTypes");
                }else
                {
                    tenderTypes = _commonService.GetTenderTypes().ToList();
                }
                return tenderTypes;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Air information stored in a CoOptEntity, the same entity type as the default notes but
        /// filled through a separate route and service method.
        /// </summary>
        public async Task<CoOptEntity> GetAirInformation()
        {
            try
            {
                var coOpt = new CoOptEntity();                
                if (SharedConstants.IsApiAvail)
                {
                    coOpt =await ServiceManager<CoOptEntity>.GetSingleResponseAsync("Common/GetAirInformation");
                }else
                {
                    coOpt = _commonService.GetAirInformation();
                }
                return coOpt;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Optional field names as OptFieldsEntity rows. ToList applies only on the local path.
        /// </summary>
        public async Task<IEnumerable<OptFieldsEntity>> GetOptionalFieldNames()
        {
            try
            {
                IEnumerable<OptFieldsEntity> mOptFld = new List<OptFieldsEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    mOptFld = await ServiceManager<OptFieldsEntity>.GetResponseAsync("Common/GetOptionalFieldNames");
                }
                else
                {
                    mOptFld = _commonService.GetOptionalFieldNames().ToList();
                }
                
                return mOptFld;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Profile code as an int. The API path reads it with the int helper and the local path
        /// returns an int directly.
        /// </summary>
        public async Task<int> GetProfileCode()
        {
            try
            {
                var profileCode = 0;
                if (SharedConstants.IsApiAvail)
                {
                    profileCode = await ServiceManager<string>.GetResponseResultIntAsync("Common/GetProfileCode");
                }
                else
                {
                    profileCode = _commonService.GetProfileCode();
                }
                return profileCode;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// One TenderTypesEntity for a payment type, with the payment type passed as the final
        /// route segment.
        /// </summary>
        public async Task<TenderTypesEntity> GetPaymentMethodList(string paymentType)
        {
            try
            {
                var paym = new TenderTypesEntity();
                if (SharedConstants.IsApiAvail)
                {
                    paym =await ServiceManager<TenderTypesEntity>.GetSingleResponseAsync("Common/GetPaymentMethodList/"+paymentType);
                }else
                {
                    paym = _commonService.GetPaymentMethodList(paymentType);
                }
                return paym;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// A bool status looked up by the value passed as paymentType, which becomes the route
        /// segment. False is only the pre-assigned default and is always overwritten.
        /// </summary>
        public async Task<bool> GetAccountStatus(string paymentType)
        {
            try
            {
                var ischeck = false;
                if (SharedConstants.IsApiAvail)
                {
                    ischeck = await ServiceManager<string>.GetResponseResultBoolAsync("Common/GetAccountStatus/" + paymentType);
                }
                else
                {
                    ischeck = _commonService.GetAccountStatus(paymentType);
                }
                return ischeck;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// A bool flag for a customer name, read with the bool helper on the API path.
        /// </summary>
        public async Task<bool> GetUserCategory(string customerName)
        {
            try
            {
                var ischeck = false;
                if (SharedConstants.IsApiAvail)
                {
                    ischeck = await ServiceManager<string>.GetResponseResultBoolAsync("Common/GetUserCategory/"+customerName);
                }
                else
                {
                    ischeck = _commonService.GetUserCategory(customerName);
                }
                return ischeck;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Distinct terms filtered by a flag that becomes "True" or "False" in the route, for
        /// example "Common/GetDistinctTerms/True".
        /// </summary>
        public async Task<IEnumerable<string>> GetDistinctTerms(bool isUserCategoryIS)
        {
            try
            {
                IEnumerable<string> terms = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    terms = await ServiceManager<string>.GetResponseAsync("Common/GetDistinctTerms/" + isUserCategoryIS.ToString());
                }
                else
                {
                    terms = _commonService.GetDistinctTerms(isUserCategoryIS);
                }
                return terms;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Customer settings for one customer name. GetCustomerSettingsForVB is a synchronous,
        /// local-only version.
        /// </summary>
        public async Task<CustomerEntity> GetCustomerSettings(string customerName)
        {
            try
            {
                var cust = new CustomerEntity();
                if (SharedConstants.IsApiAvail)
                {
                    cust = await ServiceManager<CustomerEntity>.GetSingleResponseAsync("Common/GetCustomerSettings/" + customerName);
                }
                else
                {
                    cust = _commonService.GetCustomerSettings(customerName);
                }
                return cust;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Synchronous and local-only: IsApiAvail is not consulted, so this reads through
        /// CommonService even in API mode.
        /// </summary>
        public CustomerEntity GetCustomerSettingsForVB(string customerName)
        {
            try
            {
                var cust = _commonService.GetCustomerSettings(customerName);                
                return cust;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The return type is bool?, so a nullable result from either source can reach the caller
        /// as null, and a plain bool converts implicitly. Both branches return directly, with no
        /// placeholder variable.
        /// </summary>
        public async Task<bool?> GetCODTerm(string term)
        {
            try
            {                
                if (SharedConstants.IsApiAvail)
                {
                    return  await ServiceManager<string>.GetResponseResultBoolAsync("Common/GetCODTerm/" + term);
                }
                else
                {
                    return _commonService.GetCODTerm(term);
                }                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// All terms as strings, without a filter. GetDistinctTerms is the filtered variant.
        /// </summary>
        public async Task<IEnumerable<string>> GetTerms()
        {
            try
            {
                IEnumerable<string> terms = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                   terms =await ServiceManager<string>.GetResponseAsync("Common/GetTerms");
                }
                else
                {
                    terms = _commonService.GetTerms();
                }
                return terms;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sales names for a customer, returned as a collection. GetSingleSalesName returns one
        /// name as a string.
        /// </summary>
        public async Task<IEnumerable<string>> GetSalesName(string customerName)
        {
            try
            {
                IEnumerable<string> salesName = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    salesName =await ServiceManager<string>.GetResponseAsync("Common/GetSalesName/" + customerName);
                }
                else
                {
                    salesName = _commonService.GetSalesName(customerName);
                }
                return salesName;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Exchange rate returned as a string, so callers must parse it. The currency code and the
        /// converted date form two route segments, while the local call gets the raw DateTime.
        /// </summary>
        public async Task<string> GetExchangeRate(string customerCurrencycode, DateTime documentDate)
        {
            try
            {
                string customerCurrencycodeEx = "";
                if (SharedConstants.IsApiAvail)
                {
                    customerCurrencycodeEx =await ServiceManager<string>.GetResponseString("Common/GetExchangeRate/"+ customerCurrencycode+"/"+CommonFunctions.ConvertToUniversalDateFormat(documentDate));
                }else
                {
                    customerCurrencycodeEx = _commonService.GetExchangeRate(customerCurrencycode, documentDate);
                }
                return customerCurrencycodeEx;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Tax names for a customer, with the name placed in the route.
        /// </summary>
        public async Task<IEnumerable<string>> GetTaxName(string customerName)
        {
            try
            {
                IEnumerable<string> taxNames = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    taxNames =await ServiceManager<string>.GetResponseAsync("Common/GetTaxName/"+customerName);
                }
                else
                {
                    taxNames = _commonService.GetTaxName(customerName);
                }
                return taxNames;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same shape as GetTaxName with a separate route and local method ending in WT. The two
        /// result lists are independent.
        /// </summary>
        public async Task<IEnumerable<string>> GetTaxNameWT(string customerName)
        {
            try
            {
                IEnumerable<string> taxNames = new List<string>();                
                if (SharedConstants.IsApiAvail)
                {
                    taxNames =await ServiceManager<string>.GetResponseAsync("Common/GetTaxNameWT/"+customerName);
                }
                 else
                {
                    taxNames = _commonService.GetTaxNameWT(customerName);
                }

                return taxNames;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Overdue amount as a decimal. The customer name and the converted session date become two
        /// route segments, and the local path receives the DateTime unchanged.
        /// </summary>
        public async Task<decimal> GetOverDueAmount(string customerName, DateTime sessionDate)
        {
            try
            {
                decimal overDueAmount=0;
                if (SharedConstants.IsApiAvail)
                {
                    overDueAmount =await ServiceManager<string>.GetResponseResultDecimalAsync("Common/GetOverDueAmount/"+customerName+"/"+CommonFunctions.ConvertToUniversalDateFormat(sessionDate));
                }
                else
                {
                    overDueAmount = _commonService.GetOverDueAmount(customerName, sessionDate);
                }
                return overDueAmount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Account information for a customer, returned in a CustomerEntity like
        /// GetCustomerSettings but from a different route and service method.
        /// </summary>
        public async Task<CustomerEntity> GetCustomerAccountInfo(string customerName)
        {
            try
            {
                var customers = new CustomerEntity();
                if (SharedConstants.IsApiAvail)
                {
                    customers = await ServiceManager<CustomerEntity>.GetSingleResponseAsync("Common/GetCustomerAccountInfo/" + customerName);
                }
                else
                {
                    customers = _commonService.GetCustomerAccountInfo(customerName);
                }
                return customers;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Location entities for a customer. ToList materializes the local rows.
        /// </summary>
        public async Task<IEnumerable<CustomerLocEntity>> GetLocationName(string customerName)
        {
            try
            {
                IEnumerable<CustomerLocEntity> locEntity = new List<CustomerLocEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    locEntity =await ServiceManager<CustomerLocEntity>.GetResponseAsync("Common/GetLocationName/"+customerName);
                }
                else
                {
                    locEntity = _commonService.GetLocationName(customerName).ToList();
                }
                return locEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Location names only, as strings, for the same customer input as GetLocationName.
        /// </summary>
        public async Task<IEnumerable<string>> GetLocationNames(string customerName)
        {
            try
            {
                IEnumerable<string> locEntity = new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    locEntity = await ServiceManager<string>.GetResponseAsync("Common/GetLocationNames/" + customerName);
                }
                else
                {
                    locEntity = _commonService.GetLocationNames(customerName).ToList();
                }
                return locEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Standard cost of a part as a decimal. The 0.0M starting value is replaced in both
        /// branches.
        /// </summary>
        public async Task<decimal> GetStandardCost(string part)
        {
            try
            {
                var stdCost = 0.0M;
                if (SharedConstants.IsApiAvail)
                {
                    stdCost =await ServiceManager<string>.GetResponseResultDecimalAsync("Common/GetStandardCost/" + part);
                }
                else
                {
                    stdCost = _commonService.GetStandardCost(part);
                }
                return stdCost;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The comma-separated part string is posted as one list element and is not split here, so
        /// any splitting happens in the called code.
        /// </summary>
        public async Task<IEnumerable<InvEntity>> GetStandardCostForPartNumbers(string partCSV)
        {
            try
            {
                ArrayList req = new ArrayList();
                req.Add(partCSV);
                IEnumerable<InvEntity> stdCostEntity = new List<InvEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    stdCostEntity =await ServiceManager<InvEntity>.PostResponseAsyncEntity("Common/GetStandardCostForPartNumbers", req);
                }
                else
                {
                    stdCostEntity = _commonService.GetStandardCostForPartNumbers(partCSV);
                }
                return stdCostEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Packs the seven inputs into one InventoryDataEntity so both paths receive the same
        /// object. GetInventoryDataForPartNumbers and GetInventoryDataContract build the same
        /// object, so adding a field means setting it in all three.
        /// </summary>
        public async Task<InvEntity> GetInventoryData(string part, string priceList, int calcInvLevel, int calcLPP, string invLocation, string userName, bool isBPToolsMode)
        {
            try
            {
                InventoryDataEntity invDataSheet = new InventoryDataEntity();
                invDataSheet.Part = part;
                invDataSheet.PriceList = priceList;
                invDataSheet.CalcInvLevel = calcInvLevel;
                invDataSheet.CalcLPP = calcLPP;
                invDataSheet.InvLocation = invLocation;
                invDataSheet.UserName = userName;
                invDataSheet.IsBPToolsMode = isBPToolsMode;
                ArrayList req = new ArrayList();
                // The API path wraps the entity in a one-element ArrayList, while the local path
                // below takes the entity itself.
                req.Add(invDataSheet);

                InvEntity currInv = new InvEntity();
                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncSingle reads one InvEntity from the response, matching the
                    // single-part lookup.
                    currInv =await ServiceManager<InvEntity>.PostResponseAsyncSingle("Common/GetInventoryData", req);
                }
                else
                {
                    currInv = _commonService.GetInventoryData(invDataSheet);
                }
                return currInv;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same packing as GetInventoryData, except that Part holds partCSV unchanged. The API
        /// response is read as a collection, and the local call goes to
        /// GetInventoryDataForPartNumber.
        /// </summary>
        public async Task<IEnumerable<InvEntity>> GetInventoryDataForPartNumbers(string partCSV, string priceList, int calcInvLevel, int calcLPP, string invLocation, string userName, bool isBPToolsMode)
        {
            try
            {
                InventoryDataEntity invDataSheet = new InventoryDataEntity();
                invDataSheet.Part = partCSV;
                invDataSheet.PriceList = priceList;
                invDataSheet.CalcInvLevel = calcInvLevel;
                invDataSheet.CalcLPP = calcLPP;
                invDataSheet.InvLocation = invLocation;
                invDataSheet.UserName = userName;
                invDataSheet.IsBPToolsMode = isBPToolsMode;
                ArrayList req = new ArrayList();
                req.Add(invDataSheet);
                IEnumerable<InvEntity> currInvEntity = new List<InvEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    currInvEntity =await ServiceManager<InvEntity>.PostResponseAsyncEntity("Common/GetInventoryData", req);
                }
                else
                {
                    currInvEntity = _commonService.GetInventoryDataForPartNumber(invDataSheet);
                }
                return currInvEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns an int for the given number string, taken from the int helper or from the local
        /// service.
        /// </summary>
        public async Task<int> GetDecimalQuantity(string number)
        {
            try
            {
                int result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("Common/GetDecimalQuantity/" + number);
                }
                else
                {
                    result = _commonService.GetDecimalQuantity(number);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Discount for a customer and part, with the two values placed in the route in that order.
        /// </summary>
        public async Task<decimal> GetDiscount(string customerName, string part)
        {
            try
            {
                var discount = 0.0M;
                if (SharedConstants.IsApiAvail)
                {
                    discount =await ServiceManager<string>.GetResponseResultDecimalAsync("Common/GetDiscount/" + customerName+"/"+ part);
                }
                else
                {
                    discount = _commonService.GetDiscount(customerName, part);
                }
                return discount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Available quantity as a decimal, with the part number and then the location as route
        /// segments.
        /// </summary>
        public async Task<decimal> GetAvailFromInvExt(string partNumber, string location)
        {
            try
            {
                decimal availQty = 0;
                if (SharedConstants.IsApiAvail)
                {
                    availQty = await ServiceManager<string>.GetResponseResultDecimalAsync("Common/GetAvailFromInvExt/"+partNumber+"/"+location);
                }
                else
                {
                    availQty = _commonService.GetAvailFromInvExt(partNumber, location);
                }
                return availQty;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Discount rows for several parts. The customer name and the CSV string both go into the
        /// route, so the comma-separated list travels as one segment.
        /// </summary>
        public async Task<IEnumerable<InvEntity>> GetDiscountForPartNumbers(string customerName, string partNumberCSV)
        {
            try
            {
                IEnumerable<InvEntity> iResult = new List<InvEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iResult =await ServiceManager<InvEntity>.GetResponseAsync("Common/GetDiscountForPartNumbers/" + customerName + "/" + partNumberCSV);
                }
                else
                {
                    iResult = _commonService.GetDiscountForPartNumbers(customerName, partNumberCSV);
                }
                return iResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Tax inventory names for one part. ToList materializes the local result.
        /// </summary>
        public async Task<IEnumerable<string>> GetTaxInvName(string part)
        {
            try
            {
                IEnumerable<string>  iResult=new List<string>();
                if (SharedConstants.IsApiAvail)
                {
                    iResult =await ServiceManager<string>.GetResponseAsync("Common/GetTaxInvName/" + part);
                }
                else
                {
                    iResult = _commonService.GetTaxInvName(part).ToList();
                }
                return iResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Multi-part version of GetTaxInvName. The local method is spelled
        /// GetTaxInvNameForPartNnumbers, and the CSV goes into the route as one segment.
        /// </summary>
        public async Task<IEnumerable<InvExEntity>> GetTaxInvNameForPartNumbers(string partNumbersCSV)
        {
            try
            {
                IEnumerable<InvExEntity> iResult = new List<InvExEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iResult =await ServiceManager<InvExEntity>.GetResponseAsync("Common/GetTaxInvNameForPartNumbers/"+partNumbersCSV);
                }
                else
                {
                    iResult = _commonService.GetTaxInvNameForPartNnumbers(partNumbersCSV);
                }
                return iResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// An int for the given part number string, read with the int helper on the API path.
        /// </summary>
        public async Task<int> GetPartItemNumber(string partNumbers)
        {
            try
            {
                int iCount = 0;
                if (SharedConstants.IsApiAvail)
                {
                    iCount =await ServiceManager<string>.GetResponseResultIntAsync("Common/GetPartItemNumber/" + partNumbers);
                }
                else
                {
                    iCount = _commonService.GetPartItemNumber(partNumbers);
                }
                return iCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Value-based rows with no inputs. The local result is copied with ToList.
        /// </summary>
        public async Task<IEnumerable<ValueBasedEntity>> GetValueBasedData()
        {
            try
            {
                IEnumerable<ValueBasedEntity> iResult = new List<ValueBasedEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iResult =await ServiceManager<ValueBasedEntity>.GetResponseAsync("Common/GetValueBasedData");
                }
                else
                {
                    iResult = _commonService.GetValueBasedData().ToList();
                }
                return iResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Warehouse details for a part at a location, with two route segments in that order and a
        /// single entity read back.
        /// </summary>
        public async Task<InvLocationPickerEntity> GetWarehouseDetails(string partNumber, string location)
        {
            try
            {
                var warehouse = new InvLocationPickerEntity();
                if (SharedConstants.IsApiAvail)
                {
                    warehouse = await ServiceManager<InvLocationPickerEntity>.GetSingleResponseAsync("Common/GetWarehouseDetails/"+partNumber+"/"+location);
                }
                else
                {
                    warehouse = _commonService.GetWarehouseDetails(partNumber, location);
                }
                return warehouse;                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Users returned as UserEntity rows, with no inputs on either path.
        /// </summary>
        public async Task<IEnumerable<UserEntity>> GetARUsers()
        {
            try
            {
                IEnumerable<UserEntity> currentUsers = new List<UserEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    currentUsers = await ServiceManager<UserEntity>.GetResponseAsync("Common/GetARUsers");
                }
                else
                {
                    currentUsers = _commonService.GetARUsers();
                }
                return currentUsers;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The only method here without a try block. Exceptions from either source still reach the
        /// caller through the returned Task, just without the rethrow step.
        /// </summary>
        public async Task<InvEntity> GetHiddenColumns(string partNumber)
        {
            InvEntity result;
            if (SharedConstants.IsApiAvail)
            {
                result =await ServiceManager<InvEntity>.GetSingleResponseAsync("Common/GetHiddenColumns/" + partNumber);
            }
            else
            {
                result = _commonService.GetHiddenColumns(partNumber);
            }
            return result;            
        }

        /// <summary>
        /// Returns an int for a price list name, read with the int helper on the API path.
        /// </summary>
        public async Task<int> GetPriceList(string priceList)
        {
            try
            {
                int count = 0;
                if (SharedConstants.IsApiAvail)
                {
                    count = await ServiceManager<string>.GetResponseResultIntAsync("Common/GetPriceList/" + priceList);
                }
                else
                {
                    count = _commonService.GetPriceList(priceList);
                }
                return count; 
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes a customer contact by id. The route is under "Customer/", and the long is
        /// written as decimal digits, so id 42 gives "Customer/DeleteCustomerContacts/42". The
        /// result is a message string.
        /// </summary>
        public async Task<string> DeleteCustomerContacts(long contactId)
        {
            try
            {
                string outMsg = "";
                if (SharedConstants.IsApiAvail)
                {
                    outMsg =await ServiceManager<string>.GetResponseResultStringAsync("Customer/DeleteCustomerContacts/"+contactId);
                }
                else
                {
                    outMsg = _commonService.DeleteCustomerContacts(contactId);
                }
                return outMsg;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Highest customer transaction id as a long, from a "Customer/" route on the API path.
        /// </summary>
        public async Task<long> GetMaxCustomerTranID()
        {
            try
            {
                long tranId = 0;
                if (SharedConstants.IsApiAvail)
                {
                    tranId =await ServiceManager<string>.GetResponseResultLongAsync("Customer/GetMaxCustomerTranID");
                }
                else
                {
                    tranId = _commonService.GetMaxCustomerTranID();
                }
                return tranId;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Invoice document parcel ids, with no inputs, as InvoiceDocParcelsEntity rows.
        /// </summary>
        public async Task<IEnumerable<InvoiceDocParcelsEntity>> GetAllInvoiceDocParcelsID()
        {
            try
            {
                IEnumerable<InvoiceDocParcelsEntity> docParcelEntity = new List<InvoiceDocParcelsEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    docParcelEntity =await ServiceManager<InvoiceDocParcelsEntity>.GetResponseAsync("Common/GetAllInvoiceDocParcelsID");
                }
                else
                {
                    docParcelEntity = _commonService.GetAllInvoiceDocParcelsID();
                }
                return docParcelEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Order document parcel ids. It reuses InvoiceDocParcelsEntity as the element type even
        /// though the data is order-side.
        /// </summary>
        public async Task<IEnumerable<InvoiceDocParcelsEntity>> GetAllOrderDocParcelsID()
        {
            try
            {
                IEnumerable<InvoiceDocParcelsEntity> ordDocParcelEntity = new List<InvoiceDocParcelsEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    ordDocParcelEntity =await ServiceManager<InvoiceDocParcelsEntity>.GetResponseAsync("Common/GetAllOrderDocParcelsID");
                }
                else
                {
                    ordDocParcelEntity = _commonService.GetAllOrderDocParcelsID();
                }
                return ordDocParcelEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// One sales name for a customer as a string, read with GetResponseResultStringAsync rather
        /// than the collection helper GetSalesName uses.
        /// </summary>
        public async Task<string> GetSingleSalesName(string customerName)
        {
            try
            {
                var STR_SALES = "";
                if (SharedConstants.IsApiAvail)
                {
                    STR_SALES =await ServiceManager<string>.GetResponseResultStringAsync("Common/GetSingleSalesName/" + customerName);
                }
                else
                {
                    STR_SALES = _commonService.GetSingleSalesName(customerName);
                }
                return STR_SALES;
            }
            catch (Exception ex)
            {
                throw ex;
            }            
        }
        /// <summary>
        /// Date-ranged price list rows for a price list name, with the name in the route and local
        /// rows materialized with ToList.
        /// </summary>
        public async Task<IEnumerable<PriceListByStartEndDateEntity>> GetPriceListDatewise(string priceList)
        {
            try
            {
                IEnumerable<PriceListByStartEndDateEntity> priceEnitity = new List<PriceListByStartEndDateEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    priceEnitity =await ServiceManager<PriceListByStartEndDateEntity>.GetResponseAsync("Common/GetPriceListDatewise/"+priceList);
                }else
                {
                    priceEnitity = _commonService.GetPriceListDatewise(priceList).ToList();
                }
                return priceEnitity;
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Default locations for an item and user, posted in that order as a two-element list.
        /// </summary>
        public async Task<IEnumerable<DefaultLocationEntity>> GetLocations(string item, string username)
        {
            try
            {
                var req = new ArrayList();
                req.Add(item);
                req.Add(username);
                IEnumerable<DefaultLocationEntity> defaultLocation = new List<DefaultLocationEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    defaultLocation =await ServiceManager<DefaultLocationEntity>.PostResponseAsyncEntity("Common/GetLocations", req);
                }
                else
                {
                    defaultLocation = _commonService.GetLocations(item, username).ToList();
                }
                return defaultLocation;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Contacts selected by an int option, which is posted as a boxed int in a one-element
        /// list.
        /// </summary>
        public async Task<IEnumerable<ContactEntity>> GetContacts(int contactOption)
        {
            try
            {
                var req = new ArrayList();
                req.Add(contactOption);
                IEnumerable<ContactEntity> iResult = new List<ContactEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iResult =await ServiceManager<ContactEntity>.PostResponseAsyncEntity("Common/GetContacts", req);
                }
                else
                {
                    iResult = _commonService.GetContacts(contactOption).ToList();
                }
                return iResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Vendor currency for a vendor name. The name is posted in a list, and a single
        /// CurrencyEntity is read back.
        /// </summary>
        public async Task<CurrencyEntity> GetVendorCurrency(string vendname)
        {
            try
            {
                var req = new ArrayList();
                req.Add(vendname);
                CurrencyEntity currencyEntity = new CurrencyEntity();
                if (SharedConstants.IsApiAvail)
                {
                    currencyEntity =await ServiceManager<CurrencyEntity>.PostResponseAsyncSingle("Common/GetVendorCurrency", req);
                }
                else
                {
                    currencyEntity = _commonService.GetVendorCurrency(vendname);
                }
                return currencyEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Rate for a currency as a decimal. The currency code is posted in a one-element list, and
        /// the decimal helper reads the reply.
        /// </summary>
        public async Task<decimal> GetVendorCurrencyRate(string currency)
        {
            try
            {
                var req = new ArrayList();
                req.Add(currency);
                decimal decRate = 0;
                if (SharedConstants.IsApiAvail)
                {
                     decRate= await ServiceManager<string>.PostResponseAsyncDecimal("Common/GetVendorCurrencyRate", req);
                }
                else
                {
                    decRate = _commonService.GetVendorCurrencyRate(currency);
                }
                return decRate;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Serial number rows for a type byte, posted as a boxed byte.
        /// </summary>
        public async Task<IEnumerable<InvSerialNumberTypeEntity>> GetInvSerialNumbers(byte type)
        {
            try
            {
               
                var req = new ArrayList();
                req.Add(type);
                IEnumerable<InvSerialNumberTypeEntity> invSerialNumber = new List<InvSerialNumberTypeEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invSerialNumber =await ServiceManager<InvSerialNumberTypeEntity>.PostResponseAsyncEntity("Common/GetInvSerialNumbers", req);
                }
                else
                {
                    invSerialNumber = _commonService.GetInvSerialNumbers(type).ToList();
                }
                return invSerialNumber;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns a DataTable rather than entities. The local path passes both type and
        /// partNumber, with partNumber defaulting to "".
        /// </summary>
        public async Task<DataTable> GetLatestNextLotNumber(string type, string partNumber = "")
        {
            try
            {
                DataTable resultTable;

                if (SharedConstants.IsApiAvail)
                {
                    resultTable = await ServiceManager<DataTable>.PostDataTableResponseAsync("Common/GetInvSerialNumbers", type);
                }
                else
                {
                    resultTable = _commonService.GetLatestNextLotNumber(type, partNumber);
                }
                return resultTable;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
       
        /// <summary>
        /// Revision rows for a document. The list holds docNumber, module and revisionNumber in
        /// that order, and the three sibling methods below use the same order.
        /// </summary>
        public async Task<IEnumerable<OrderDocDAEntity>> GetInvoiceDocREV(string docNumber, int module, int revisionNumber)
        {
            try
            {
                var req = new ArrayList();
                req.Add(docNumber);
                req.Add(module);
                req.Add(revisionNumber);
                IEnumerable<OrderDocDAEntity> invoiceDocEntity = new List<OrderDocDAEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invoiceDocEntity =await ServiceManager<OrderDocDAEntity>.PostResponseAsyncEntity("Common/GetInvoiceDocREV", req);
                }
                else
                {
                    invoiceDocEntity = _commonService.GetInvoiceDocREV(docNumber, module, revisionNumber).ToList();
                }
                return invoiceDocEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same three-element request as GetInvoiceDocREV, returning InvoiceDocREVEntity rows from
        /// a separate route.
        /// </summary>
        public async Task<IEnumerable<InvoiceDocREVEntity>> GetInvoiceDocREVSales(string docNumber, int module, int revisionNumber)
        {
            try
            {
                var req = new ArrayList();
                req.Add(docNumber);
                req.Add(module);
                req.Add(revisionNumber);
                IEnumerable<InvoiceDocREVEntity> invoiceDocEntity = new List<InvoiceDocREVEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invoiceDocEntity =await ServiceManager<InvoiceDocREVEntity>.PostResponseAsyncEntity("Common/GetInvoiceDocREVSales", req);
                }
                else
                {
                    invoiceDocEntity = _commonService.GetInvoiceDocREVSales(docNumber, module, revisionNumber).ToList();
                }
                return invoiceDocEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Detail rows for a revision, with the same docNumber, module, revisionNumber ordering as
        /// the header lookups.
        /// </summary>
        public async Task<IEnumerable<InvoiceDocREVDTEntity>> GetInvoiceDocREVDT(string docNumber, int module, int revisionNumber)
        {
            try
            {
                var req = new ArrayList();
                req.Add(docNumber);
                req.Add(module);
                req.Add(revisionNumber);
                IEnumerable<InvoiceDocREVDTEntity> invoiceDocREVDTEntity = new List<InvoiceDocREVDTEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invoiceDocREVDTEntity =await ServiceManager<InvoiceDocREVDTEntity>.PostResponseAsyncEntity("Common/GetInvoiceDocREVDT", req);
                }
                else
                {
                    invoiceDocREVDTEntity = _commonService.GetInvoiceDocREVDT(docNumber, module, revisionNumber).ToList();
                }
                return invoiceDocREVDTEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Revision detail rows read as SalesEntity, with the same three-element request as the
        /// other REV methods.
        /// </summary>
        public async Task<IEnumerable<SalesEntity>> GetInvoiceDocREVDTSales(string docNumber, int module, int revisionNumber)
        {
            try
            {
                var req = new ArrayList();
                req.Add(docNumber);
                req.Add(module);
                req.Add(revisionNumber);
                IEnumerable<SalesEntity> salesEntity = new List<SalesEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    salesEntity =await ServiceManager<SalesEntity>.PostResponseAsyncEntity("Common/GetInvoiceDocREVDTSales", req);
                }
                else
                {
                    salesEntity = _commonService.GetInvoiceDocREVDTSales(docNumber, module, revisionNumber).ToList();
                }
                return salesEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Two-element variant without the module: index 0 is docNumber and index 1 is
        /// revisionNumber.
        /// </summary>
        public async Task<IEnumerable<OrderDocDAEntity>> GetInvoiceDocREVForUserEnter(string docNumber, int revisionNumber)
        {
            try
            {
                var req = new ArrayList();
                req.Add(docNumber);
                req.Add(revisionNumber);
                IEnumerable<OrderDocDAEntity> orderDocDAEntity = new List<OrderDocDAEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    orderDocDAEntity =await ServiceManager<OrderDocDAEntity>.PostResponseAsyncEntity("Common/GetInvoiceDocREVForUserEnter", req);
                }
                else
                {
                    orderDocDAEntity = _commonService.GetInvoiceDocREVForUserEnter(docNumber, revisionNumber).ToList();
                }
                return orderDocDAEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Contract variant of GetInventoryData. It builds the same InventoryDataEntity and reads
        /// one InvEntity, but through the Contract route and service method.
        /// </summary>
        public async Task<InvEntity> GetInventoryDataContract(string part, string priceList, int calcInvLevel, int calcLPP, string invLocation, string userName, bool isBPToolsMode)
        {
            try
            {
                InventoryDataEntity invDataSheet = new InventoryDataEntity();
                invDataSheet.Part = part;
                invDataSheet.PriceList = priceList;
                invDataSheet.CalcInvLevel = calcInvLevel;
                invDataSheet.CalcLPP = calcLPP;
                invDataSheet.InvLocation = invLocation;
                invDataSheet.UserName = userName;
                invDataSheet.IsBPToolsMode = isBPToolsMode;
                ArrayList req = new ArrayList();
                req.Add(invDataSheet);

                InvEntity currInv = new InvEntity();
                if (SharedConstants.IsApiAvail)
                {
                    currInv =await ServiceManager<InvEntity>.PostResponseAsyncSingle("Common/GetInventoryDataContract", req);
                }
                else
                {
                    currInv = _commonService.GetInventoryDataContract(invDataSheet);
                }
                return currInv;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Journal report rows for a journal id. The year flag comes first in the posted list and
        /// the id second.
        /// </summary>
        public async Task<IEnumerable<JournalEntryReportEntity>> GetJournalEntryReportData(bool isCurrentYear, long journalID)
        {
            try
            {
                var req = new ArrayList();
                req.Add(isCurrentYear);
                req.Add(journalID);
                IEnumerable<JournalEntryReportEntity> iResult = new List<JournalEntryReportEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    iResult =await ServiceManager<JournalEntryReportEntity>.PostResponseAsyncEntity("Common/GetJournalEntryReportData", req);
                }
                else
                {
                    iResult = _commonService.GetJournalEntryReportData(isCurrentYear, journalID).ToList();
                }
                return iResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes by temporary id and type through DeleteResponseAsync, with both values as route
        /// segments, so the default type "" leaves a trailing slash. The local result is converted
        /// with ToString.
        /// </summary>
        public async Task<string> DocumentSearchAndDelete(string tempGuid, string type = "")
        {
            try
            {
                var result ="";
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.DeleteResponseAsync("Common/DocumentSearchAndDelete/"+tempGuid+"/"+type);
                }
                else
                {
                    result = _commonService.DocumentSearchAndDelete(tempGuid, type).ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds a location criteria string from four inputs. On the API path they become four
        /// route segments in parameter order, and locally the result is turned into text with
        /// ToString.
        /// </summary>
        public async Task<string> GetLocationCriteria(string detailTable, string detailField, string detailValue,
        string locationHandle)
        {
            try
            {
                var result = "";
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseString("Common/GetLocationCriteria/"+detailTable+"/"+detailField+"/"+detailValue+"/"+locationHandle);
                }
                else
                {
                    result = _commonService.GetLocationCriteria(detailTable, detailField, detailValue, locationHandle).ToString();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Synchronous, local-only session lookup for one user name. IsApiAvail is not consulted.
        /// </summary>
        public UserEntity GetUserSessionListByUserName(string Username)
        {
            try
            {
                var entity = _commonService.GetUserSessionListByUserName(Username);
                return entity;
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves a bin location and returns a long. The entity is wrapped in a one-element list by
        /// the collection initializer.
        /// </summary>
        public async Task<long> SaveInvBinLocation(InvLocationBinEntity invLocationBin)
        {
            try
            {
                var result=0L;
                if (SharedConstants.IsApiAvail)
                {
                    // The API helper yields a decimal, and the explicit cast truncates toward
                    // zero, so 17.9 becomes 17. A value outside long's range throws
                    // OverflowException, which the catch rethrows.
                    result = (long)await ServiceManager<string>.PostResponseAsyncDecimal("Common/SaveInvBinLocation", new ArrayList { invLocationBin });
                }
                else
                {
                     result = _commonService.SaveInvBinLocation(invLocationBin);
                }               
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Bin search using the entity as criteria, with the entity first and searchText second in
        /// the posted list.
        /// </summary>
        public async Task<IEnumerable<InvLocationBinEntity>> BinLocationSearch(InvLocationBinEntity invLocationBin, string searchText = "")
        {
            try
            {
                var req = new ArrayList();
                req.Add(invLocationBin);
                req.Add(searchText);                
                IEnumerable<InvLocationBinEntity> invBinList = new List<InvLocationBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invBinList = await ServiceManager<InvLocationBinEntity>.PostResponseAsyncEntity("Common/BinLocationSearch", req);
                }
                else
                {
                    invBinList = _commonService.BinLocationSearch(invLocationBin, searchText);
                }
                return invBinList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Total bin quantity for a location, with the location name in the route and one entity
        /// read back.
        /// </summary>
        public async Task<InvExtBinEntity> GetTotalBinQtyByLocation(string locName)
        {
            try
            {
                var invBinQty = new InvExtBinEntity();
                if (SharedConstants.IsApiAvail)
                {
                    invBinQty =await ServiceManager<InvExtBinEntity>.GetSingleResponseAsync("Common/GetTotalBinQtyByLocation/"+locName);
                }
                else
                {
                    invBinQty = _commonService.GetTotalBinQtyByLocation(locName);
                }
                return invBinQty;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Whether a bin id can be deleted, as a bool. The id is written into the route as digits.
        /// </summary>
        public async Task<bool> CanDeleteInvBinLocation(long binId)
        {
            try
            {
                var result = false;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.GetResponseResultBoolAsync("Common/CanDeleteInvBinLocation/"+binId);
                }
                else
                {
                    result = _commonService.CanDeleteInvBinLocation(binId);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Overload keyed only by location name. The two-argument overload below adds a bin code
        /// segment before the location.
        /// </summary>
        public async Task<int> DeleteInvBinLocation(string locName)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.GetResponseResultIntAsync("Common/DeleteInvBinLocation/"+locName);
                }
                else
                {
                    result = _commonService.DeleteInvBinLocation(locName);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Two-segment route: bin code first, location name second. The local overload receives
        /// them in the same order.
        /// </summary>
        public async Task<int> DeleteInvBinLocation(string binCode, string locationName)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.GetResponseResultIntAsync("Common/DeleteInvBinLocation/"+binCode+"/"+locationName);
                }
                else
                {
                    result = _commonService.DeleteInvBinLocation(binCode, locationName);
                }               
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Bin extension search. The entity and search text are posted in that order, and
        /// searchText defaults to "".
        /// </summary>
        public async Task<IEnumerable<InvExtBinEntity>> BinExt_Search(InvExtBinEntity invBinExt, string searchText = "")
        {


            try
            {               
                var req = new ArrayList();
                req.Add(invBinExt);
                req.Add(searchText);                
                IEnumerable<InvExtBinEntity> invBinExtList = new List<InvExtBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invBinExtList =await ServiceManager<InvExtBinEntity>.PostResponseAsyncEntity("Common/BinExt_Search", req);
                }else
                {
                    invBinExtList = _commonService.BinExt_Search(invBinExt, searchText);
                }               
                return invBinExtList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Transaction-side variant of BinExt_Search, with the same two-element request and element
        /// type but a separate route.
        /// </summary>
        public async Task<IEnumerable<InvExtBinEntity>> BinExt_SearchTrans(InvExtBinEntity invBinExt, string searchText = "")
        {
            try
            {               
                var req = new ArrayList();
                req.Add(invBinExt);
                req.Add(searchText);               
                IEnumerable<InvExtBinEntity> invBinExtList = new List<InvExtBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invBinExtList =await ServiceManager<InvExtBinEntity>.PostResponseAsyncEntity("Common/BinExt_SearchTrans", req);
                }else
                {
                    invBinExtList = _commonService.BinExt_SearchTrans(invBinExt, searchText);
                }                
                return invBinExtList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The collection initializer adds the whole list as one element, so the body is a list
        /// holding one list. The local path receives the list directly.
        /// </summary>
        public async Task<int> SaveInvBinExtItems(List<InvExtBinEntity> invBinExt)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result=await ServiceManager<string>.PostResponseAsyncInt("Common/SaveInvBinExtItems", new ArrayList { invBinExt });
                } else
                {
                    result= _commonService.SaveInvBinExtItems(invBinExt);
                }                
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves by part number and location name, both placed in the route, and returns an int.
        /// </summary>
        public async Task<int> SaveInvBinExtByItemByLocation(string partNumber, string locName)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("Common/SaveInvBinExtByItemByLocation/" + partNumber+"/"+locName);
                }
                else
                {
                    result = _commonService.SaveInvBinExtByItemByLocation(partNumber, locName);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Uses the same one-element wrapping as SaveInvBinExtItems, with the entire list as the
        /// single element.
        /// </summary>
        public async Task<int> DeleteInvBinExtItem(List<InvExtBinEntity> invBinExt)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.PostResponseAsyncInt("Common/DeleteInvBinExtItem", new ArrayList { invBinExt });
                }
                else
                {
                    result = _commonService.DeleteInvBinExtItem(invBinExt);
                }
                
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Renames a location in the bin data. The old name comes first and the new name second,
        /// both on the route and in the local call, so swapping them would rename in the wrong
        /// direction.
        /// </summary>
        public async Task<int> UpdateLocationNameToInvBinTable(string oldLocationName, string newLocationName)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("Common/UpdateLocationNameToInvBinTable/" + oldLocationName+"/"+newLocationName);
                }
                else
                {
                    result = _commonService.UpdateLocationNameToInvBinTable(oldLocationName, newLocationName);
                }               
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Bins for a location and part. The posted list holds locationName, partNumber,
        /// searchText, binIds and zeroOnHand at indexes 0 to 4, and optional arguments are still
        /// added, as "" or false.
        /// </summary>
        public async Task<IEnumerable<InvExtBinEntity>> GetLocationBins(string locationName, string partNumber, string searchText = "", string binIds = "", bool zeroOnHand = false, string username = "")
        {
            try
            {
                var req = new ArrayList();
                req.Add(locationName);
                req.Add(partNumber);
                req.Add(searchText);
                req.Add(binIds);
                req.Add(zeroOnHand);
                IEnumerable<InvExtBinEntity> invBins = new List<InvExtBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invBins = await ServiceManager<InvExtBinEntity>.PostResponseAsyncEntity("Common/GetLocationBins", req);
                }
                else
                {
                    invBins = _commonService.GetLocationBins(locationName, partNumber, searchText, binIds, zeroOnHand, username);
                }                
                return invBins;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the whole list as the single element of an ArrayList and returns the int result.
        /// </summary>
        public async Task<int> SaveInvIssReqDocDTBin(List<InvDocDTBinEntity> invDocDTBin)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.PostResponseAsyncInt("Common/SaveInvIssReqDocDTBin", new ArrayList { invDocDTBin });
                }
                else
                {
                    result = _commonService.SaveInvIssReqDocDTBin(invDocDTBin);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same wrapping and int result as SaveInvIssReqDocDTBin, through a different route and
        /// local method.
        /// </summary>
        public async Task<int> SaveInvoiceDocBin(List<InvDocDTBinEntity> invDocDTBin)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.PostResponseAsyncInt("Common/SaveInvoiceDocBin", new ArrayList { invDocDTBin });
                }else
                {
                    result = _commonService.SaveInvoiceDocBin(invDocDTBin);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Takes one entity rather than a list. It is still wrapped as the single element of an
        /// ArrayList.
        /// </summary>
        public async Task<int> SaveSalesREDTBin(InvDocDTBinEntity invDocDTBin)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.PostResponseAsyncInt("Common/SaveSalesREDTBin", new ArrayList { invDocDTBin });
                } else
                {
                    result = _commonService.SaveSalesREDTBin(invDocDTBin);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the int from whichever source runs. The local path hands the entity straight to
        /// SavePurchaseREDTBin.
        /// </summary>
        public async Task<int> SavePurchaseREDTBin(InvDocDTBinEntity invDocDTBin)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.GetResponseResultIntAsync("Common/SavePurchaseREDTBin/"+invDocDTBin);
                }else
                {
                    result = _commonService.SavePurchaseREDTBin(invDocDTBin);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<InvDocDTBinEntity>> GetInvoiceDocBin(string docId, int lineNo)
        {
            try
            {
                IEnumerable<InvDocDTBinEntity> invDocBin = new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invDocBin =await ServiceManager<InvDocDTBinEntity>.GetResponseAsync("Common/GetInvoiceDocBin/"+docId+"/"+lineNo);
                }
                else
                {
                    invDocBin = _commonService.GetInvoiceDocBin(docId, lineNo);
                }
                return invDocBin;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same document-and-line route shape as GetInvoiceDocBin, returning the rows from the
        /// SalesREBin source.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> GetSalesREBin(string docId, int lineNo)
        {
            try
            {
                IEnumerable<InvDocDTBinEntity> invDocBin = new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invDocBin =await ServiceManager<InvDocDTBinEntity>.GetResponseAsync("Common/GetSalesREBin/"+docId+"/"+lineNo);
                }else
                {
                    invDocBin = _commonService.GetSalesREBin(docId, lineNo);
                }                
                return invDocBin;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Purchase-side counterpart of GetSalesREBin, with identical argument order and element
        /// type.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> GetPurchaseREBin(string docId, int lineNo)
        {
            try
            {
                IEnumerable<InvDocDTBinEntity> invDocBin =new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invDocBin =await ServiceManager<InvDocDTBinEntity>.GetResponseAsync("Common/GetPurchaseREBin/"+docId+"/"+lineNo);
                }else
                {
                    invDocBin = _commonService.GetPurchaseREBin(docId, lineNo);
                }
                return invDocBin;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves pick ticket bin rows. The list is posted as the single element of an ArrayList.
        /// </summary>
        public async Task<int> SavePickTicketsDTBin(List<InvDocDTBinEntity> invDocDT)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.PostResponseAsyncInt("Common/SavePickTicketsDTBin", new ArrayList { invDocDT });
                }
                else
                {
                    result = _commonService.SavePickTicketsDTBin(invDocDT);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes pick ticket bin rows for a document id placed in the route, returning an int.
        /// </summary>
        public async Task<int> DeletePickTicketsDTBin(string PkTkDocID)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("Common/DeletePickTicketsDTBin/" + PkTkDocID);
                } else
                {
                    result = _commonService.DeletePickTicketsDTBin(PkTkDocID);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Lists pick ticket bin rows for a document id, with the id in the route rather than in a
        /// body.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> ListPickTicketsDTBin(string PkTkDocId)
        {
            try
            {
                IEnumerable<InvDocDTBinEntity> tickDTBinEntity = new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    tickDTBinEntity =await ServiceManager<InvDocDTBinEntity>.GetResponseAsync("Common/ListPickTicketsDTBin/"+PkTkDocId);
                }else
                {
                    tickDTBinEntity = _commonService.ListPickTicketsDTBin(PkTkDocId);
                }                
                return tickDTBinEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Repack bin rows, saved by posting the list as one wrapped element.
        /// </summary>
        public async Task<int> SaveInvRepackDocDTBin(List<InvDocDTBinEntity> invDocDTBin)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsyncInt("Common/SaveInvRepackDocDTBin", new ArrayList { invDocDTBin });
                }
                else
                {
                    result = _commonService.SaveInvRepackDocDTBin(invDocDTBin);
                }               
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes repack bin rows for the given document id, returning the int from the chosen
        /// source.
        /// </summary>
        public async Task<int> DeleteInvRepackDocDTBin(string repackDockId)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("Common/DeleteInvRepackDocDTBin/"+repackDockId);
                }
                else
                {
                    result = _commonService.DeleteInvRepackDocDTBin(repackDockId);
                }                
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the int from whichever source runs. The local path passes the list directly to
        /// SaveOrderDocPGDTBin.
        /// </summary>
        public async Task<int> SaveOrderDocPGDTBin(List<InvDocDTBinEntity> invDocDTBin)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("Common/SaveOrderDocPGDTBin/"+invDocDTBin);
                }else
                {
                    result = _commonService.SaveOrderDocPGDTBin(invDocDTBin);
                }                
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Unlike ListPickTicketsDTBin, the document id is posted in a one-element list instead of
        /// being placed in the route.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> ListOrderDocPGDTBin(string ordPGDocId)
        {
            try
            {               
                var req = new ArrayList();
                req.Add(ordPGDocId);
                IEnumerable<InvDocDTBinEntity> tickDTBinEntity = new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    tickDTBinEntity =await ServiceManager<InvDocDTBinEntity>.PostResponseAsyncEntity("Common/ListOrderDocPGDTBin", req);
                }else
                {
                    tickDTBinEntity = _commonService.ListOrderDocPGDTBin(ordPGDocId);
                }
                return tickDTBinEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the int from whichever source runs. The local path passes the list directly to
        /// SaveInvAsmDocDTBin.
        /// </summary>
        public async Task<int> SaveInvAsmDocDTBin(List<InvDocDTBinEntity> invDocDTBin)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("Common/SaveInvAsmDocDTBin/"+invDocDTBin);
                }
                else
                {
                    result = _commonService.SaveInvAsmDocDTBin(invDocDTBin);
                } 
                
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes assembly bin rows for a document id in the route.
        /// </summary>
        public async Task<int> DeleteInvAsmDocDTBin(string asmDocId)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.GetResponseResultIntAsync("Common/DeleteInvAsmDocDTBin/"+asmDocId);
                }else
                {
                    result = _commonService.DeleteInvAsmDocDTBin(asmDocId);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Assembly bin rows for a document line, posted as document id then line number.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> GetInvAsmDocDTBin(string strDocId, int lineNo)
        {
            try
            {                
                var req = new ArrayList();
                req.Add(strDocId);
                req.Add(lineNo);
                IEnumerable<InvDocDTBinEntity> tickDTBinEntity = new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    tickDTBinEntity =await ServiceManager<InvDocDTBinEntity>.PostResponseAsyncEntity("Common/GetInvAsmDocDTBin", req);
                }
                else
                {
                    tickDTBinEntity = _commonService.GetInvAsmDocDTBin(strDocId, lineNo);
                }
                
                return tickDTBinEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves one bin entity, wrapped in a list, and returns a string rather than an int, unlike
        /// the other bin saves.
        /// </summary>
        public async Task<string> SaveOrderDocDABin(InvDocDTBinEntity invDocDTBin)
        {
            try
            {
                var result = "";
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.PostResponseAsync("Common/SaveOrderDocDABin", new ArrayList { invDocDTBin });
                }
                else
                {
                    result = _commonService.SaveOrderDocDABin(invDocDTBin);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Lists bin rows for a document id posted in a one-element list.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> ListOrderDocDADTBin(string orderDADocID)
        {
            try
            {
                var req = new ArrayList();
                req.Add(orderDADocID);
                IEnumerable<InvDocDTBinEntity> tickDTBinEntity = new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    tickDTBinEntity =await ServiceManager<InvDocDTBinEntity>.PostResponseAsyncEntity("Common/ListOrderDocDADTBin", req);
                }else
                {
                    tickDTBinEntity = _commonService.ListOrderDocDADTBin(orderDADocID);
                }                
                return tickDTBinEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Generates inventory XML. transType defaults to "C", and the request list holds the
        /// document, the part number and the type in that order.
        /// </summary>
        public async Task<string> GenerateInventoryXML(XmlDataDocument xmlDataDocument, string partNumber = "", string transType = "C")
        {
            try
            {              
                var req = new ArrayList();
                req.Add(xmlDataDocument);
                req.Add(partNumber);
                req.Add(transType);

                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("Common/GenerateInventoryXML", req);
                }
                else
                {
                    // The service receives the parameter by ref. If it replaces the document
                    // object, only this method's parameter changes and the caller keeps its
                    // original reference, but edits made to the document's contents are visible to
                    // the caller because both refer to the same object.
                    result = _commonService.GenerateInventoryXML(ref xmlDataDocument, partNumber, transType);
                }               

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same request order and ref handling as GenerateInventoryXML, through the OX route and
        /// service method.
        /// </summary>
        public async Task<string> GenerateOX_XML(XmlDataDocument xmlDataDocument, string partNumber = "", string transType = "C")
        {
            try
            {               
                var req = new ArrayList();
                req.Add(xmlDataDocument);
                req.Add(partNumber);
                req.Add(transType);

                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.PostResponseAsync("Common/GenerateOX_XML", req);
                }
                else
                {
                    result = _commonService.GenerateOX_XML(ref xmlDataDocument, partNumber, transType);
                }                

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The list is document, isFromLocation, trfDocId, then transType, and the local call
        /// receives the document by ref as in the other XML generators.
        /// </summary>
        public async Task<string> GenerateRX_XML(XmlDataDocument xmlDataDocument, bool isFromLocation, string trfDocId = "", string transType = "C")
        {
            try
            {              
                var req = new ArrayList();
                req.Add(xmlDataDocument);
                req.Add(isFromLocation);
                req.Add(trfDocId);
                req.Add(transType);

                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.PostResponseAsync("Common/GenerateRX_XML", req);
                }
                else
                {
                    result = _commonService.GenerateRX_XML(ref xmlDataDocument, isFromLocation, trfDocId, transType);
                }                

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the int from whichever source runs. The local path passes the list directly to
        /// SaveManWIPCompInvBin.
        /// </summary>
        public async Task<int> SaveManWIPCompInvBin(List<InvDocDTBinEntity> invDocDTBin)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.GetResponseResultIntAsync("Common/SaveManWIPCompInvBin/"+invDocDTBin);
                }
                else
                {
                    result = _commonService.SaveManWIPCompInvBin(invDocDTBin);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Bin rows for a document id posted in a one-element list.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> ListInvoiceDocPDTBin(string docID)
        {
            try
            {
                var req = new ArrayList();
                req.Add(docID);
                IEnumerable<InvDocDTBinEntity> tickDTBinEntity = new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    tickDTBinEntity =await ServiceManager<InvDocDTBinEntity>.PostResponseAsyncEntity("Common/ListInvoiceDocPDTBin", req);
                }
                else
                {
                    tickDTBinEntity = _commonService.ListInvoiceDocPDTBin(docID);
                }
                return tickDTBinEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the int from whichever source runs. The local path passes the list directly to
        /// SaveManCloseJobBin.
        /// </summary>
        public async Task<int> SaveManCloseJobBin(List<InvDocDTBinEntity> invDocDTBin)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.GetResponseResultIntAsync("Common/SaveManCloseJobBin/"+invDocDTBin);
                }
                else
                {
                    result = _commonService.SaveManCloseJobBin(invDocDTBin);
                }                
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Close-job bin rows for a document id, posted as the single list element.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> ListManCloseJobBin(string ordPGDocID)
        {
            try
            {               
                var req = new ArrayList();
                req.Add(ordPGDocID);
                IEnumerable<InvDocDTBinEntity> tickDTBinEntity = new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    tickDTBinEntity =await ServiceManager<InvDocDTBinEntity>.PostResponseAsyncEntity("Common/ListManCloseJobBin", req);
                }
                else
                {
                    tickDTBinEntity = _commonService.ListManCloseJobBin(ordPGDocID);
                }                
                return tickDTBinEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// WIP bin rows for a job document id, using the same single-element body as the other list
        /// methods.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> ListManWIPBin(string jobDocID)
        {
            try
            {                
                var req = new ArrayList();
                req.Add(jobDocID);
                IEnumerable<InvDocDTBinEntity> invBins = new List<InvDocDTBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invBins = await ServiceManager<InvDocDTBinEntity>.PostResponseAsyncEntity("Common/ListManWIPBin", req);
                }else
                {
                    invBins = _commonService.ListManWIPBin(jobDocID);
                }              
                return invBins;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Item bin report rows. The list holds locName, search, isIncludeInActive and isItem in
        /// that order, and the defaults ("", false, true) are still sent.
        /// </summary>
        public async Task<IEnumerable<InvExtBinEntity>> RptListItemBin(string locName, string search = "", bool isIncludeInActive = false, bool isItem = true)
        {
            try
            {              
                var req = new ArrayList();
                req.Add(locName);
                req.Add(search);
                req.Add(isIncludeInActive);
                req.Add(isItem);               
                IEnumerable<InvExtBinEntity> invBins = new List<InvExtBinEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    invBins = await ServiceManager<InvExtBinEntity>.PostResponseAsyncEntity("Common/RptListItemBin", req);
                }
                else
                {
                    invBins = _commonService.RptListItemBin(locName, search, isIncludeInActive, isItem);
                }

                return invBins;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes a subcategory under a parent, with the category first and the parent second in
        /// both the route and the local call.
        /// </summary>
        public async Task<int> DeleteSubCategory(string category, string parentCategory)
        {
            try
            {
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("Common/DeleteSubCategory/" + category+"/"+parentCategory);
                }
                else
                {
                    result = _commonService.DeleteSubCategory(category, parentCategory);
                }               
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// A bool setting with no inputs, read with the bool helper on the API path.
        /// </summary>
        public async Task<bool> GetNegativeInv()
        {
            try
            {
                var result = false;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.GetResponseResultBoolAsync("Common/GetNegativeInv");
                }else
                {
                    result = _commonService.GetNegativeInv();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Synchronous and IsApiAvail-aware, with the test written the other way round: the local
        /// service is used when the flag is false and the blocking ServiceManager.GetResponse when
        /// it is true. Local results are materialized with ToList.
        /// </summary>
        public IEnumerable<string> GetTaxInvNameForSync(string part)
        {
            try
            {
                if (!SharedConstants.IsApiAvail)
                    return _commonService.GetTaxInvName(part).ToList();
                else
                    return ServiceManager<string>.GetResponse("Common/GetTaxInvName/" + part);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Contract bill invoice search. The criteria entity is wrapped as the single list element
        /// on the API path and passed directly on the local path.
        /// </summary>
        public async Task<IEnumerable<ContractBillInvoiceEntity>> ContractBillInvoiceSearch(ContractBillInvoiceEntity contractBillInvoiceEntity)
        {
            try
            {
                var req = new ArrayList();
                req.Add(contractBillInvoiceEntity);
                IEnumerable<ContractBillInvoiceEntity> recCollection = new List<ContractBillInvoiceEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    recCollection =await ServiceManager<ContractBillInvoiceEntity>.PostResponseAsyncEntity("Common/ContractBillInvoiceSearch", req);
                }
                else
                {
                    recCollection = _commonService.ContractBillInvoiceSearch(contractBillInvoiceEntity);
                }                
                return recCollection;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// An int for a contract document id in the route, read with the int helper.
        /// </summary>
        public async Task<int> GetProcessCount(string contractDocID)
        {
            try
            {               
                var result = 0;
                if (SharedConstants.IsApiAvail)
                {
                    result =await ServiceManager<string>.GetResponseResultIntAsync("Common/GetProcessCount/"+contractDocID);
                }else
                {
                    result = _commonService.GetProcessCount(contractDocID);
                }                
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// One billing type entity for a bill type code, with the code as the route segment.
        /// </summary>
        public async Task<ContractBillingTypesEntity> GetContractBillTypesData(string contractBillType)
        {
            try
            {
                var resultEntity = new ContractBillingTypesEntity();
                if (SharedConstants.IsApiAvail)
                {
                    resultEntity =await ServiceManager<ContractBillingTypesEntity>.GetSingleResponseAsync("Common/GetContractBillTypesData/"+contractBillType);
                }
                else
                {
                    resultEntity = _commonService.GetContractBillTypesData(contractBillType);
                }

                return resultEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Lot number rows, fetched with no inputs from whichever source is active.
        /// </summary>
        public async Task<IEnumerable<InvLotExtEntity>> GetLotNumbers()
        {
            try
            {
                IEnumerable<InvLotExtEntity> lotExtCollection = new List<InvLotExtEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    lotExtCollection =await ServiceManager<InvLotExtEntity>.GetResponseAsync("Common/GetLotNumbers");
                }else
                {
                    lotExtCollection = _commonService.GetLotNumbers();
                }
                return lotExtCollection;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The document argument is appended to the remote route, and the response is read as one
        /// collection value.
        /// </summary>
        public async Task<IEnumerable<DocumentViewEntity>> GetPaymentDocuments(string strDocument)
        {
            try
            {
                IEnumerable<DocumentViewEntity> documents = new List<DocumentViewEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    documents =await ServiceManager<IEnumerable<DocumentViewEntity>>.GetSingleResponseAsync("Common/GetPaymentDocuments/" + strDocument);
                }else
                {
                    // The local result is returned as given, without ToList, unlike most
                    // collection lookups here.
                    documents = _commonService.GetPaymentDocuments(strDocument);
                }                
                return documents;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Session rows for all users. The local rows are materialized with ToList, while
        /// GetUserSessionListByUserName is the synchronous, local-only single-user variant.
        /// </summary>
        public async Task<IEnumerable<UserEntity>> GetUserSessionList()
        {
            try
            {
                IEnumerable<UserEntity> sessionData = new List<UserEntity>();
                if (SharedConstants.IsApiAvail)
                {
                    sessionData = await ServiceManager<UserEntity>.GetResponseAsync("Common/GetUserSessionList");
                }
                else
                {
                    sessionData = _commonService.GetUserSessionList().ToList();
                }               
                return sessionData;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
