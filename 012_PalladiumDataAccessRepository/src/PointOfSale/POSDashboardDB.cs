/*
 * Sends each point-of-sale data request either to a remote HTTP API through the static
 * ServiceManager or to a local POSDashboardService. Most methods choose the branch by reading
 * SharedConstants.IsApiAvail at the moment of the call. Online, GET requests build a relative
 * route by joining the arguments as path segments in a fixed order. POST requests send one value,
 * often an ArrayList of values in a fixed order, as the body. Offline, the typed arguments go
 * straight to the service instance created in the constructor, which is the only per-instance
 * state. Because the service methods return plain values, the async methods finish synchronously
 * in offline mode and return an already completed task.
 */
using Palladium.BusinessService.PointOfSale;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.AutoComplete;
using Palladium.Entities.PointOfSale;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using static NorreLio.Palladium.Common.Tax.modTxFunctions;

namespace Palladium.DataAccess.Repository.PointOfSale
{
    /// <summary>
    /// Apart from the service field, instances hold no data. Several can exist side by side, each
    /// pointing its offline service at its own connection string, while all of them share the
    /// static ServiceManager for online calls.
    /// </summary>
    public class POSDashboardDB
    {
        /// <summary>
        /// Assigned exactly once, by whichever constructor runs, and read by the offline branches.
        /// The offline collection reads also use it to fetch local data before the mode check.
        /// </summary>
        private readonly POSDashboardService _posDashboardService;
        /// <summary>
        /// The parameterless constructor builds the offline service with that service's own
        /// default, so the local data source is whatever POSDashboardService picks when given no
        /// connection string.
        /// </summary>
        public POSDashboardDB()
        {
            _posDashboardService = new POSDashboardService();
        }
        public POSDashboardDB(string connectionString)
        {
            // A null and an empty string are both treated as absent. For example, new
            // POSDashboardDB("") and new POSDashboardDB(null) both end up with the same default
            // service as new POSDashboardDB().
            if (!string.IsNullOrEmpty(connectionString))
            {
                _posDashboardService = new POSDashboardService(connectionString);
            }
            else
            {
                _posDashboardService = new POSDashboardService();
            }
        }

        /// <summary>
        /// Online, the list comes from the Currency controller's route rather than from a
        /// POSDashboard route. Offline, ToList copies the service's sequence into a list before it
        /// is returned, so any deferred query runs here, inside the try, rather than later when the
        /// caller enumerates.
        /// </summary>
        public async Task<IEnumerable<CurrencyEntity>> GetCurrencyList()
        {
            try
            {
                // IsApiAvail is read again on every call and never cached in the instance, so a
                // switch between online and offline takes effect on the very next request made
                // through this object.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CurrencyEntity>.GetResponseAsync("Currency/GetAllCurrencies");
                }
                else
                {
                    return _posDashboardService.GetAllCurrencies().ToList();
                }

            }
            catch (Exception ex)
            {

                // An exception from either branch reaches the caller. Nothing is logged, wrapped
                // or converted on the way out.
                throw ex;
            }
        }

        /// <summary>
        /// Every argument is joined into the URL path in the order the route expects. The date is
        /// written with ConvertToUniversalDateFormat, so no separator of the current culture becomes
        /// part of the path.
        /// </summary>
        public async Task<InvEntity> GetPOSInventoryData(string part, string barCode, string priceList, string docNumber, DateTime date, int calcInvLevel, int calcLPP, string location)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The integer flags and the location follow the date in this route. For
                    // example, part "A1", barcode "600123", price list "Retail", document "INV1",
                    // calcInvLevel 1, calcLPP 0 and location "MAIN" give
                    // POSDashboard/GetPOSInventoryData/A1/600123/Retail/INV1/<date>/1/0/MAIN.
                    return await ServiceManager<InvEntity>.GetSingleResponseAsync("POSDashboard/GetPOSInventoryData/" + part + "/" + barCode + "/" + priceList + "/" + docNumber + "/" + date.ConvertToUniversalDateFormat() + "/" + calcInvLevel + "/" + calcLPP + "/" + location);
                }
                else
                {
                    // Offline, the DateTime is passed as a value, so no text form of the date is
                    // produced and culture formatting plays no part.
                    return _posDashboardService.GetPOSInventoryData(part, barCode, priceList, docNumber, date, calcInvLevel, calcLPP, location);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<PriceListByStartEndDateEntity>> GetPriceListByDocDate(string partNumber, string priceList)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The route carries the part number and then the price list, in that order.
                    // The trailing empty string literal adds nothing to the path.
                    return await ServiceManager<PriceListByStartEndDateEntity>.GetResponseAsync("POSDashboard/GetProfileItems/" + partNumber + "/" + priceList + "");
                }
                else
                {
                    return _posDashboardService.GetPriceListByDocDate(partNumber, priceList);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> FetchInvLocation(string partNumber, string location)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseResultStringAsync reads the response as a single string. The part
                    // number comes first and the location second in the route.
                    return await ServiceManager<string>.GetResponseResultStringAsync("ContractBilling/FetchInvLocation/" + partNumber + "/" + location + "");
                }
                else
                {
                    return _posDashboardService.FetchInvLocation(partNumber, location);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> FetchInvLocationDesc(string location)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The route has the same base as FetchInvLocation but one segment instead of
                    // two, so only the location is sent.
                    return await ServiceManager<string>.GetResponseResultStringAsync("ContractBilling/FetchInvLocation/" + location + "");
                }
                else
                {
                    // Offline, a separate service method, FetchInvLocationDesc, answers this,
                    // rather than the one used by FetchInvLocation.
                    return _posDashboardService.FetchInvLocationDesc(location);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<CustomerEntity> GetCustomerForCreditCheck(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The customer name forms one path segment, and a whole CustomerEntity is
                    // returned. Which of its fields the credit check reads is decided by the
                    // caller.
                    return await ServiceManager<CustomerEntity>.GetSingleResponseAsync("Sales/GetCustomerForCreditCheck/" + customerName + "");
                }
                else
                {
                    return _posDashboardService.GetCustomerForCreditCheck(customerName);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<InvoiceDocEntity> GetInvoiceDoc(string docNumber)
        {
            // This method has no try/catch, so an exception thrown by either branch propagates
            // unchanged. Since the wrapped methods only rethrow, callers see the same outcome
            // either way.
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<InvoiceDocEntity>.GetSingleResponseAsync("Summary/GetInvoiceDoc/" + docNumber + "");
            }
            else
            {
                return _posDashboardService.GetInvoiceDoc(docNumber);
            }
        }
        public async Task<SalesHelperEntity> ProcessInvoice(SalesHelperEntity salesHelperEntity, bool isSync, bool isTerminal)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Online, the whole SalesHelperEntity is posted to the Sales controller, and
                    // the SalesHelperEntity read back from the response is the result.
                    return await ServiceManager<SalesHelperEntity>.PostResponseAsyncSingle<SalesHelperEntity>("Sales/ProcessInvoice", salesHelperEntity);
                }
                else
                {
                    // Offline, the service receives the entity together with the two flags, and
                    // its returned entity becomes the result of this method.
                    return _posDashboardService.ProcessInvoice(salesHelperEntity, isSync, isTerminal);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<SalesHelperEntity> RecordOrder(SalesHelperEntity salesHelperEntity, Boolean isSync)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Order, quote and layby recording share one pattern: post the full
                    // SalesHelperEntity to a document-specific POSDashboard route and return the
                    // entity sent back.
                    return await ServiceManager<SalesHelperEntity>.PostResponseAsyncSingle<SalesHelperEntity>("POSDashboard/RecordOrder", salesHelperEntity);
                }
                else
                {
                    return _posDashboardService.RecordOrder(salesHelperEntity, isSync);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<SalesHelperEntity> RecordQuote(SalesHelperEntity salesHelperEntity, Boolean isSync)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<SalesHelperEntity>.PostResponseAsyncSingle<SalesHelperEntity>("POSDashboard/RecordQuote", salesHelperEntity);
                }
                else
                {
                    // The quote is recorded through the local service with the same entity and
                    // sync flag that the order path uses.
                    return _posDashboardService.RecordQuote(salesHelperEntity, isSync);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<SalesHelperEntity> RecordLayby(SalesHelperEntity salesHelperEntity, Boolean isSync)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<SalesHelperEntity>.PostResponseAsyncSingle<SalesHelperEntity>("POSDashboard/RecordLayby", salesHelperEntity);
                }
                else
                {
                    // The offline method name differs in spelling from this method's name, and it
                    // is called as it stands.
                    return _posDashboardService.RecordLyby(salesHelperEntity, isSync);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<string> SaveOfflineInvoiceData(string salesHelperEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The whole string argument is appended to the route as path text, so its
                    // entire content forms the final part of the URL sent with the GET request.
                    return await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/SaveOfflineInvoiceData/" + salesHelperEntity);
                }
                else
                {
                    return _posDashboardService.SaveOfflineInvoiceData(salesHelperEntity);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> SaveOfflineDocumentData(string salesHelperEntity,int DocumentType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // DocumentType follows the data as a final segment written as a decimal
                    // integer. For example, a value of 3 makes the route end in /3.
                    return await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/SaveOfflineDocumentData/" + salesHelperEntity + "/" + DocumentType);
                }
                else
                {
                    return _posDashboardService.SaveOfflineDocumentData(salesHelperEntity, DocumentType);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public IEnumerable<OfflineInvoiceDTEntity> GetOfflineInvoiceData()
        {
            try
            {
                // The local read runs first on every call, before the mode is checked. Offline,
                // this is the value returned. Online, it is replaced by the API response. An
                // exception from the local read therefore propagates in both modes.
                var result = _posDashboardService.GetOfflineInvoiceData();

                if (SharedConstants.IsApiAvail)
                {
                    // GetResponse is called without await, so the calling thread waits for the API
                    // response before this method returns.
                    result = ServiceManager<OfflineInvoiceDTEntity>.GetResponse("POSDashboard/GetOfflineInvoiceData");
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public IEnumerable<OfflineOrderAndQuoteDTEntity> GetOfflineOrderAndQuoteData()
        {
            try
            {
                // This follows the same sequence as GetOfflineInvoiceData: read locally first,
                // then replace the result with the API response when the API is available.
                var result = _posDashboardService.GetOfflineOrderAndQuoteData();

                if (SharedConstants.IsApiAvail)
                {
                    result = ServiceManager<OfflineOrderAndQuoteDTEntity>.GetResponse("POSDashboard/GetOfflineOrderAndQuoteData");
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// The terminal configuration comes from the API when it is available, else from the
        /// local service, which is not asked in online mode.
        /// </summary>
        public TerminalServerConfiguration GetTerminalServerConfiguration()
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? ServiceManager<TerminalServerConfiguration>.GetSingleResponse("TerminalSetup/GetTerminalServerConfiguration")
                    : _posDashboardService.GetTerminalServerConfiguration();
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        public async Task<string> UpdateOfflineInvoiceDTSyncStatus(int status, int invoiceid)
        {
            // The values are boxed into an untyped ArrayList in a fixed order, status first and
            // then invoiceid. The posted body carries them in that order. This method has no
            // try/catch, so exceptions propagate directly.
            ArrayList parameters = new ArrayList
            {
                status,
                invoiceid
            };
            if (SharedConstants.IsApiAvail)
            {

                // PostResponseAsyncSingle is closed over ArrayList for the body and over string
                // for the result, so the API's reply comes back as one string.
                return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("POSDashboard/UpdateOfflineInvoiceDTSyncStatus", parameters);
            }
            else
            {
                return _posDashboardService.UpdateOfflineInvoiceDTSyncStatus(status, invoiceid);
            }
        }

        public async Task<string> UpdateOfflineOrderAndQuoteDTSyncStatus(int status, int id)
        {
            // This builds the same two-element body as the invoice variant, status first then id,
            // but sends it to the order-and-quote route.
            ArrayList parameters = new ArrayList
            {
                status,
                id
            };
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("POSDashboard/UpdateOfflineOrderAndQuoteDTSyncStatus", parameters);
            }
            else
            {
                return _posDashboardService.UpdateOfflineOrderAndQuoteDTSyncStatus(status, id);
            }

        }

        public async Task<string> UpdateOfflineCustomerDTSyncStatus(int status, int id, string errorMessage)
        {
            // The posted list holds status and then id, in that order.
            ArrayList parameters = new ArrayList
            {
                status,
                id
            };
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("POSDashboard/UpdateOfflineCustomerDTSyncStatus", parameters);
            }
            else
            {
                // Offline, the error message goes to the service together with status and id.
                return _posDashboardService.UpdateOfflineCustomerDTSyncStatus(status, id, errorMessage);
            }

        }

        public async Task<string> UpdateOfflineReceiptsDTSyncStatus(int status, int id, string errorMessage)
        {
            // The receipts variant builds the same status-then-id list as the other sync-status
            // updates.
            ArrayList parameters = new ArrayList
            {
                status,
                id
            };
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("POSDashboard/UpdateOfflineReceiptsDTSyncStatus", parameters);
            }
            else
            {
                return _posDashboardService.UpdateOfflineReceiptsDTSyncStatus(status, id, errorMessage);
            }

        }

        public async Task<string> SaveOptionalFieldsAutoComplete(List<AutoCompleteEntity> autoCompleteList)
        {
            // The whole list is added as one element, so the posted ArrayList has exactly one
            // element, which is the list itself, not its items spread out.
            ArrayList parameters = new ArrayList
            {
               autoCompleteList
            };
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("Sales/SaveOptionalFieldsAutoComplete", parameters);
            }
            else
            {
                return _posDashboardService.SaveOptionalFieldsAutoComplete(autoCompleteList);
            }

        }

        public async Task<string> SMSMessageInsert(string cellNumber, string message, string username)
        {
            try
            {
                // The posted values are ordered as cell number, message, then user name. Offline,
                // the service receives the same three values as separate arguments.
                ArrayList parameters = new ArrayList
                {
                    cellNumber,
                    message,
                    username
                };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("Sales/SMSMessageInsert", parameters);
                }
                else
                {
                    return _posDashboardService.SMSMessageInsert(cellNumber, message, username);
                }
            }
            catch (Exception ex)
            {

                // A bare throw rethrows the caught exception, so its original stack trace is kept.
                throw;
            }
        }

        public async Task<decimal> GetPOSDrsCashBalanceByuidSessionID(string sessionID)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // ServiceManager is closed over string here, while
                    // GetResponseResultDecimalAsync turns the reply into a decimal. The session id
                    // is the only path segment.
                    return await ServiceManager<string>.GetResponseResultDecimalAsync("POSDashboard/GetPOSDrsCashBalanceByuidSessionID/" + sessionID + "");
                }
                else
                {
                    return _posDashboardService.GetPOSDrsCashBalanceByuidSessionID(sessionID);
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        public async Task<LastIDEntity> GetNextDocNumbersSales()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This takes no arguments. Both branches return one LastIDEntity holding the
                    // next sales document numbers.
                    return await ServiceManager<LastIDEntity>.GetSingleResponseAsync("POSDashboard/GetNextDocNumbersSales");
                }
                else
                {
                    return _posDashboardService.GetNextDocNumbersSales();
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<IEnumerable<UpsellItemEntity>> GetInvUpsellList(string partNumber, string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The route comes from the ContractBilling controller. The part number and
                    // then the customer name form its last two segments.
                    return await ServiceManager<UpsellItemEntity>.GetResponseAsync("ContractBilling/GetInvUpsellLists/" + partNumber + "/" + customerName);
                }
                else
                {
                    return _posDashboardService.GetInvUpsellList(partNumber, customerName);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<ProfileEntity> GetProfile(int profileId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ProfileEntity>.GetSingleResponseAsync("Profile/GetProfiles/" + profileId);
                }
                else
                {
                    // Offline, the lookup goes to the service method GetProfiles, called with the
                    // single id, and its ProfileEntity is returned.
                    return _posDashboardService.GetProfiles(profileId);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        /// <summary>
        /// This method returns the raw image bytes directly rather than a task, so in online mode
        /// the caller blocks until the response arrives.
        /// </summary>
        public byte[] GetItemImageByPartName(string partName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return ServiceManager<byte[]>.GetSingleResponse("POSDashboard/GetItemImageByPartName/" + partName + "");
                }
                else
                {
                    return _posDashboardService.GetItemImageByPartName(partName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        /// <summary>
        /// This method is synchronous like GetItemImageByPartName, so in online mode the caller
        /// blocks until the description arrives. It takes the part name as the only segment.
        /// </summary>
        public string GetItemDescriptionByPartName(string partName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return ServiceManager<string>.GetSingleResponse("POSDashboard/GetItemDescriptionByPartName/" + partName + "");
                }
                else
                {
                    return _posDashboardService.GetItemDescriptionByPartName(partName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        public async Task<IEnumerable<ProfileItemEntity>> GetProfileItems(int profileId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ProfileItemEntity>.GetResponseAsync("Profile/GetProfileItems/" + profileId);
                }
                else
                {
                    // ToList copies the offline sequence into a list inside the try, so a failure
                    // while enumerating it surfaces here rather than in the caller.
                    return _posDashboardService.GetProfileItems(profileId).ToList();
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        /// <summary>
        /// When strSearchText is omitted, it defaults to the empty string. The filter entity and
        /// then the search text are posted in that order, and a collection of InvBinExt is read
        /// back.
        /// </summary>
        public async Task<IEnumerable<InvBinExt>> BinExt_Search(InvBinExt invBinExt, string strSearchText = "")
        {
            try
            {
                ArrayList parameters = new ArrayList
                {
                    invBinExt,
                    strSearchText
                };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InvBinExt>.PostResponseAsyncEntity<ArrayList>("Common/BinExt_Search", parameters);
                }
                else
                {
                    return _posDashboardService.BinExt_Search(invBinExt, strSearchText);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> GetDefaultTaxCode()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The reply is read as a single string, the default tax code.
                    return await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/GetDefaultTaxCode");
                }
                else
                {
                    return _posDashboardService.GetDefaultTaxCode();
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<int> GetDefaultDashboardMenuScreenId()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseResultIntAsync converts the reply to an int, so both branches
                    // return a screen id as a number.
                    return await ServiceManager<string>.GetResponseResultIntAsync("POSDashboard/GetDefaultDashboardMenuScreenId");
                }
                else
                {
                    return _posDashboardService.GetDefaultDashboardMenuScreenId();
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<DefaultSalesPersonDepartmentEntity> GetDefaultSalesPersonAndDepartment()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // One entity carries both the default salesperson and the default department.
                    return await ServiceManager<DefaultSalesPersonDepartmentEntity>.GetSingleResponseAsync("POSDashboard/GetDefaultSalesPersonAndDepartment");
                }
                else
                {
                    return _posDashboardService.GetDefaultSalesPersonAndDepartment();
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public NextDocNumbersPosSalesEntity GetNextDocNumbersPosSales()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method is synchronous: it returns the entity directly, and the caller
                    // waits for the API in online mode.
                    return ServiceManager<NextDocNumbersPosSalesEntity>.GetSingleResponse("POSDashboard/GetNextDocNumbersPosSales");
                }
                else
                {
                    return _posDashboardService.GetNextDocNumbersPosSales();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        public async Task<IEnumerable<string>> GetSalesPersons()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The API branch returns the names as plain strings. GetSalesPersonList
                    // returns full SalesPersonEntity objects instead.
                    return await ServiceManager<string>.GetResponseAsync("POSDashboard/GetSalesPersons");
                }
                else
                {
                    return _posDashboardService.GetSalesPersons();
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<string>> GetInventoryItemCodes()
        {
            try
            {
                // Unlike the surrounding lookups, this method does not read
                // SharedConstants.IsApiAvail. It always reads through the local service and
                // returns a completed task.
                return _posDashboardService.GetInventoryItemCodes();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public IEnumerable<SalesPersonEntity> GetSalesPersonList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponse is not awaited, so this list of entities is fetched on the
                    // calling thread in online mode.
                    return ServiceManager<SalesPersonEntity>.GetResponse("POSDashboard/GetSalesPersonList");
                }
                else
                {
                    return _posDashboardService.GetSalesPersonList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<string>> GetCreditNoteReasons()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The reasons come back as a list of plain strings in both modes.
                    return await ServiceManager<string>.GetResponseAsync("POSDashboard/GetCreditNoteReasons");
                }
                else
                {
                    return _posDashboardService.GetCreditNoteReasons();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        public async Task<DefaultNoteOptionPosEntity> GetDefaultNotesOptions()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Both branches return a single DefaultNoteOptionPosEntity.
                    return await ServiceManager<DefaultNoteOptionPosEntity>.GetSingleResponseAsync("POSDashboard/GetDefaultNotesOptions");
                }
                else
                {
                    return _posDashboardService.GetDefaultNotesOptions();
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<ReceiptAmountDetailsEntity> GetReceiptAmountDetails(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ReceiptAmountDetailsEntity>.GetSingleResponseAsync("POSDashboard/GetReceiptAmountDetails");
                }
                else
                {
                    // Offline, docNumber is handed to the service to select the document whose
                    // receipt amounts are returned.
                    return _posDashboardService.GetReceiptAmountDetails(docNumber);

                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<LoadOptionalFieldNamesEntity> GetOptionalFieldNames()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This takes no arguments. Both branches return one
                    // LoadOptionalFieldNamesEntity.
                    return await ServiceManager<LoadOptionalFieldNamesEntity>.GetSingleResponseAsync("POSDashboard/GetOptionalFieldNames");
                }
                else
                {
                    return _posDashboardService.GetOptionalFieldNames();
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<POSDrawersEntity> GetUserAssignedDrawerPOS(string UserName, int terminalId = 0)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // terminalId defaults to 0 and is always appended. For example,
                    // GetUserAssignedDrawerPOS("clerk") requests
                    // POSDashboard/GetUserAssignedDrawerPOS/clerk/0.
                    return await ServiceManager<POSDrawersEntity>.GetSingleResponseAsync("POSDashboard/GetUserAssignedDrawerPOS/"+ UserName+"/"+terminalId);
                }
                else
                {
                    // Offline, the call goes to the service method GetUserAssignedDrawer with the
                    // same user name and terminal id.
                    return _posDashboardService.GetUserAssignedDrawer(UserName, terminalId);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<GetDrawerInfoByDrawerNameEntity> GetDrawerInfoByDrawerName(string DrawerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The drawer name is the final path segment. The reply becomes one
                    // GetDrawerInfoByDrawerNameEntity.
                    return await ServiceManager<GetDrawerInfoByDrawerNameEntity>.GetSingleResponseAsync("POSDashboard/GetDrawerInfoByDrawerName/" + DrawerName);
                }
                else
                {
                    return _posDashboardService.GetDrawerInfoByDrawerName(DrawerName);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<POSOptionsEntity> GetPOSOptions()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The point-of-sale options are read as one POSOptionsEntity, with no
                    // arguments in either mode.
                    return await ServiceManager<POSOptionsEntity>.GetSingleResponseAsync("POSDashboard/GetPOSOptions");
                }
                else
                {
                    return _posDashboardService.GetPOSOptions();
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<CoOptEntity> GetAllCompanyOptionsN()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The company options come from the CompanyOptions controller rather than from
                    // POSDashboard.
                    return await ServiceManager<CoOptEntity>.GetSingleResponseAsync("CompanyOptions/GetAllCompanyOptionsN");
                }
                else
                {
                    return _posDashboardService.GetAllCompanyOptionsN();

                }
            }
            catch (Exception ex)
            {

                throw;
            }
        }
        public async Task<GetCustomerCountEntity> GetCustomerCount(string CustomerName, string Currency)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The customer name and then the currency code form the last two segments. The
                    // trailing empty string literal adds nothing.
                    return await ServiceManager<GetCustomerCountEntity>.GetSingleResponseAsync("ImportPastelConvWizard/GetCustomerCount/" + CustomerName + "/" + Currency + "");
                }
                else
                {
                    return _posDashboardService.GetCustomerCount(CustomerName, Currency);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<GetDrawerDeptReciptByDrawerNameEntity> GetDrawerDeptReciptByDrawerName(string DrawerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The drawer name is the only argument in both branches, and one
                    // GetDrawerDeptReciptByDrawerNameEntity is returned.
                    return await ServiceManager<GetDrawerDeptReciptByDrawerNameEntity>.GetSingleResponseAsync("POSDashboard/GetDrawerDeptReciptByDrawerName/" + DrawerName + "");
                }
                else
                {
                    return _posDashboardService.GetDrawerDeptReciptByDrawerName(DrawerName);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<GetPoleDisplayEntity> GetPOSDisplay(string Machine)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The machine name selects the display settings and is the last segment of the
                    // route.
                    return await ServiceManager<GetPoleDisplayEntity>.GetSingleResponseAsync("POSDashboard/GetPOSDisplay/" + Machine + "");
                }
                else
                {
                    return _posDashboardService.GetPOSDisplay(Machine);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<GetUserDetailFromuserEntity> GetUserDetailFromuser(string Username)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The user name is the single path segment. The reply becomes one
                    // GetUserDetailFromuserEntity.
                    return await ServiceManager<GetUserDetailFromuserEntity>.GetSingleResponseAsync("POSDashboard/GetUserDetailFromuser/" + Username + "");
                }
                else
                {
                    return _posDashboardService.GetUserDetailFromuser(Username);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<OrderDocEntity> GetOrderDoc(string docNumber)
        {
            // As in GetInvoiceDoc, this method has no try/catch, so exceptions leave it exactly as
            // thrown.
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("POSDashboard/GetOrderDoc/" + docNumber + "");
            }
            else
            {
                return _posDashboardService.GetOrderDoc(docNumber);
            }

        }
        public async Task<IEnumerable<OrderDocDTEntity>> GetOrderDocDT(string docNumber, int gpCalcInvLevel, int gpCalcLPP, string location)
        {
            if (SharedConstants.IsApiAvail)
            {
                // For example, document "SO10" with gpCalcInvLevel 1, gpCalcLPP 0 and location
                // "MAIN" requests POSDashboard/GetOrderDocDT/SO10/1/0/MAIN. The integers are
                // written in decimal.
                return await ServiceManager<OrderDocDTEntity>.GetResponseAsync("POSDashboard/GetOrderDocDT/" + docNumber + "/" + gpCalcInvLevel + "/" + gpCalcLPP + "/" + location + "");
            }
            else
            {
                return _posDashboardService.GetOrderDocDT(docNumber, gpCalcInvLevel, gpCalcLPP, location);
            }
        }

        public async Task<IEnumerable<PickTicketsEntity>> GetPickTicketsData(string documentId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // documentId is appended as the only segment, and a collection of
                    // PickTicketsEntity is read back.
                    return await ServiceManager<PickTicketsEntity>.GetResponseAsync("POSDashboard/GetPickTicketsDTData/" + documentId);
                }
                else
                {
                    return _posDashboardService.GetPickTicketsData(documentId);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<PickTicketsDTEntity>> GetPickTicketsDTData(string existingSONumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The existing sales order number selects the pick ticket lines, which are
                    // read from the Sales controller.
                    return await ServiceManager<PickTicketsDTEntity>.GetResponseAsync("Sales/GetPickTicketsDTData/" + existingSONumber);
                }
                else
                {
                    return _posDashboardService.GetPickTicketsDTData(existingSONumber);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<IEnumerable<PickTicketsDTEntity>> GetPickedItemsForDocConversion(string existingSONumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The picked lines to carry into the converted document are fetched under the
                    // Sales controller, keyed by the existing sales order number.
                    return await ServiceManager<PickTicketsDTEntity>.GetResponseAsync("Sales/GetPickedItemsForDocConversion/" + existingSONumber);
                }
                else
                {
                    return _posDashboardService.GetPickedItemsForDocConversion(existingSONumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> GetAccountDesc(string accountNumber)
        {
            if (SharedConstants.IsApiAvail)
            {
                // GetResponseString is awaited, so its result is already a task of string. This
                // method has no try/catch.
                return await ServiceManager<string>.GetResponseString("Sales/GetAccountDesc/" + accountNumber + "");
            }
            else
            {
                return _posDashboardService.GetAccountDesc(accountNumber);
            }
        }
        /// <summary>
        /// As in GetPOSInventoryData, the date is written into the path with
        /// ConvertToUniversalDateFormat. The order of the segments must match the server route.
        /// </summary>
        public async Task<IEnumerable<OrderDocDTEntity>> GetOrderDocDTData(string docNumber, int gpCalcInvLevel, int gpCalcLPP,
            string defaultLocation, string priceList, DateTime date)
        {
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<OrderDocDTEntity>.GetResponseAsync("Sales/GetOrderDocumentDT/" + docNumber + "/" + gpCalcInvLevel + "/" + gpCalcLPP + "/" + defaultLocation + "/"
                    + priceList + "/" + date.ConvertToUniversalDateFormat() + "");
            }
            else
            {
                // Offline, the DateTime is passed as a value, so no text form of the date is built
                // on this branch.
                return _posDashboardService.GetOrderDocDTData(docNumber, gpCalcInvLevel, gpCalcLPP, defaultLocation, priceList, date);
            }
        }
        public async Task<CustomerEntity> GetCustomerSettings(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The customer name is the only segment, and a CustomerEntity holding the
                    // settings is returned.
                    return await ServiceManager<CustomerEntity>.GetSingleResponseAsync("POSDashboard/GetCustomerSettings/" + customerName);
                }
                else
                {
                    return _posDashboardService.GetCustomerSettings(customerName);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<bool> IsValidOfflinePOSPeriod(int hours)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // hours is written as a decimal integer, and the reply is converted to a bool
                    // by GetResponseResultBoolAsync. For example, 48 requests
                    // POSDashboard/IsValidOfflinePOSPeriod/48.
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/IsValidOfflinePOSPeriod/" + hours + "");
                }
                else
                {
                    return _posDashboardService.IsValidOfflinePOSPeriod(hours);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<bool> ExtendOfflinePOSPeriodHours(int hours)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method is built the same way as IsValidOfflinePOSPeriod: hours is the
                    // last segment, and the bool reply reports the outcome of the extension.
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/ExtendOfflinePOSPeriodHours/" + hours + "");
                }
                else
                {
                    return _posDashboardService.ExtendOfflinePOSPeriodHours(hours);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<CompanyEntity> GetCompanyData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This takes no arguments. Both branches return one CompanyEntity.
                    return await ServiceManager<CompanyEntity>.GetSingleResponseAsync("POSDashboard/GetCompanyData");
                }
                else
                {
                    return _posDashboardService.GetCompanyData();
                }

            }
            catch (Exception ex)
            {
                throw;
            }
        }
        public async Task<DataSet> FillDataPOSSalesInvoice(string docNumber, string location, string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The whole DataSet is read through GetDatasetAsResponseAsync. The segments
                    // are, in order, document number, location and customer name.
                    return await ServiceManager<DataSet>.GetDatasetAsResponseAsync("POSDashboard/FillDataPOSSalesInvoice/" + docNumber + "/" + location + "/" + customerName + "");
                }
                else
                {
                    return _posDashboardService.FillDataPOSSalesInvoice(docNumber, location, customerName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public int GetPOSDrawerStatusBySessionID(string uidSessionID)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Convert.ToInt32 on a string turns null into 0 and throws FormatException for
                    // text that is not an integer. For example, a reply of "2" gives a status of
                    // 2.
                    return Convert.ToInt32(ServiceManager<string>.GetSingleResponse("POSDashboard/GetPOSDrawerStatusBySessionID/" + uidSessionID + ""));
                }
                else
                {
                    return _posDashboardService.GetPOSDrawerStatusBySessionID(uidSessionID);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<bool> IsValidTerminalForCashOutDrawer(string sessionId, int terminalId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The session id and then the terminal id are appended, and the reply becomes
                    // a bool.
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/IsValidTerminalForCashOutDrawer/" + sessionId + "/" + terminalId + "");
                }
                else
                {
                    return _posDashboardService.IsValidTerminalForCashOutDrawer(sessionId, terminalId);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> UpdatePOSDrsStatusAndSession(int status, string sessionId, int terminalId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // For example, status 1, session "S1" and terminal 4 produce
                    // POSDashboard/UpdatePOSDrsStatusAndSession/1/S1/4. The reply is read as a
                    // string.
                    return await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/UpdatePOSDrsStatusAndSession/" + status + "/" + sessionId + "/" + terminalId + "");
                }
                else
                {
                    return _posDashboardService.UpdatePOSDrsStatusAndSession(status, sessionId, terminalId);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> UpdatePrintedFlag(string docId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This route is under the FreehandQuotes controller. The document id is its
                    // only segment.
                    return await ServiceManager<string>.GetResponseResultStringAsync("FreehandQuotes/UpdatePrintedFlag/" + docId + "");
                }
                else
                {
                    return _posDashboardService.UpdatePrintedFlag(docId);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> UpdatePOSDrsStatusAndTerminal(POSDrsStatusHelperEnity pOSDrsStatusHelperEnity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/UpdatePOSDrsStatusAndTerminal");
                }
                else
                {
                    // Offline, the whole helper entity goes to the service, which returns the
                    // string result.
                    return _posDashboardService.UpdatePOSDrsStatusAndTerminal(pOSDrsStatusHelperEnity);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> UpdatePOSDrawerUserName(string userName, string uidSessionID)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The user name comes before the session id in the route.
                    return await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/UpdatePOSDrawerUserName/" + userName + "/" + uidSessionID);
                }
                else
                {
                    return _posDashboardService.UpdatePOSDrawerUserName(userName, uidSessionID);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<bool> CheckDocumentIsAvailable(string DocNumber, bool isInvoice)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/CheckDocumentIsAvailable");
                }
                else
                {
                    // Offline, the isInvoice flag is passed along with the document number to the
                    // service.
                    return _posDashboardService.CheckDocumentIsAvailable(DocNumber, isInvoice);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<bool> CheckPOSDocumentSynced(string DocNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/CheckPOSDocumentSynced");
                }
                else
                {
                    // Offline, the service receives the document number and answers with a bool.
                    return _posDashboardService.CheckPOSDocumentSynced(DocNumber);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<bool> CheckDocumentReceiptIsAvailable(string DocNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/CheckDocumentReceiptIsAvailable");
                }
                else
                {
                    // Offline, the lookup goes to the service method CheckReceiptByDocumentNo,
                    // called with the document number.
                    return _posDashboardService.CheckReceiptByDocumentNo(DocNumber);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<decimal> GetAdvancePaymentValue(string documentNo)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The API reply is read as a long, which converts implicitly and without loss
                    // to the decimal this method returns.
                    return await ServiceManager<string>.GetResponseResultLongAsync("SplitPayments/GetAdvancePaymentValue/" + documentNo + "");
                }
                else
                {
                    return _posDashboardService.GetAdvancePaymentValue(documentNo);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<string> UpdateNextDocNumberForTerminal(SalesHelperEntity salesHelperEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/UpdateNextDocNumberForTerminal");
                }
                else
                {
                    // Offline, the service receives the whole SalesHelperEntity and returns a
                    // string result.
                    return _posDashboardService.UpdateNextDocNumberForTerminal(salesHelperEntity);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        /// <summary>
        /// nextRCNumber is the last path segment.
        /// </summary>
        public async Task<string> UpdateNextRCNumberForTerminal(long nextRCNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // nextRCNumber is written as a plain decimal integer. For example, 100245
                    // makes the route end in /100245.
                    return await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/UpdateNextRCNumberForTerminal/" + nextRCNumber + "");
                }
                else
                {
                    return _posDashboardService.UpdateNextRCNumberForTerminal(nextRCNumber);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> UpdateLastIdsForTerminalOrderQuoteLayby(SalesHelperEntity salesHelperEntity, int doctype)
        {
            // The entity comes first and the document type second in the posted list. This method
            // has no try/catch, so exceptions propagate directly.
            ArrayList parameters = new ArrayList
            {
                salesHelperEntity,
                doctype
            };
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("POSDashboard/UpdateLastIdsForTerminalOrderQuoteLayby", parameters);
            }
            else
            {
                return _posDashboardService.UpdateLastIdsForTerminalOrderQuoteLayby(salesHelperEntity, doctype);
            }
        }

        public async Task<InvEntity> GetInvTypeForBOM(string partNumber, string location)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The part number and then the location form the last two segments. One
                    // InvEntity is returned.
                    return await ServiceManager<InvEntity>.GetSingleResponseAsync("POSDashboard/GetInvTypeForBOM/" + partNumber + "/" + location);
                }
                else
                {
                    return _posDashboardService.GetInvTypeForBOM(partNumber, location);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<DiscountEntity> GetTblAccountsByFormDiscountType(PL_TaxType pL_TaxType)
        {
            try
            {
                // The enum value is boxed as the single element of the posted list. Offline, it
                // goes to the service as a typed argument.
                ArrayList parameters = new ArrayList
                {
                    pL_TaxType
                };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<DiscountEntity>.PostResponseAsyncSingle<ArrayList>("Discount/GetTblAccountsByFormDiscountType", parameters);
                }
                else
                {
                    return _posDashboardService.GetTblAccountsByFormDiscountType(pL_TaxType);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<IEnumerable<InvLocSecEntity>> GetLocationSecurityDataForPOS()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This takes no arguments. Both branches return a collection of
                    // InvLocSecEntity.
                    return await ServiceManager<InvLocSecEntity>.GetResponseAsync("POSDashboard/GetLocationSecurityDataForPOS");
                }
                else
                {
                    return _posDashboardService.GetLocationSecurityDataForPOS();
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<decimal> GetCustTransTotalRecAmount(string orderDocID)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The order document id is the only segment. The reply is parsed as a decimal
                    // total.
                    return await ServiceManager<string>.GetResponseResultDecimalAsync("Sales/GetCustTransTotalRecAmount/" + orderDocID + "");
                }
                else
                {
                    return _posDashboardService.GetCustTransTotalRecAmount(orderDocID);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<int> GetProductVersion()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseResultIntAsync turns the reply into an int version number. The
                    // bare throw keeps the original stack trace.
                    return await ServiceManager<string>.GetResponseResultIntAsync("POSDashboard/GetProductVersion");
                }
                else
                {
                    return _posDashboardService.GetProductVersion();
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        public async Task<int> GetOfflinePOSServerDataDownloadPeriod()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The download period comes back as an int in both branches.
                    return await ServiceManager<string>.GetResponseResultIntAsync("POSDashboard/GetOfflinePOSServerDataDownloadPeriod");
                }
                else
                {
                    return _posDashboardService.GetOfflinePOSServerDataDownloadPeriod();
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        public async Task<string> UpdateOfflineInvoiceDTSyncAttemptAndError(int id, string syncError, int syncErrorCode, string syncDocID, int syncErrorType, bool requiredAdminAction, string displayErrorMessage)
        {
            ArrayList parameters = new ArrayList
            {
                id,
                syncError
            };
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("POSDashboard/UpdateOfflineInvoiceDTSyncAttemptAndError", parameters);
            }
            else
            {
                // Offline, every argument reaches the service in its declared order.
                return _posDashboardService.UpdateOfflineInvoiceDTSyncAttemptAndError(id, syncError, syncErrorCode, syncDocID, syncErrorType, requiredAdminAction, displayErrorMessage);
            }
        }

        public async Task<string> UpdateOfflineOrderAndQuoteDTSyncAttemptAndError(int id, string syncError, int syncErrorCode, string syncDocID, int syncErrorType, bool requiredAdminAction, string displayErrorMessage)
        {
            ArrayList parameters = new ArrayList
            {
                id,
                syncError
            };
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("POSDashboard/UpdateOfflineOrderAndQuoteDTSyncAttemptAndError", parameters);
            }
            else
            {
                // The local service receives all seven values, in the same order as the invoice
                // variant.
                return _posDashboardService.UpdateOfflineOrderAndQuoteDTSyncAttemptAndError(id, syncError, syncErrorCode, syncDocID, syncErrorType, requiredAdminAction, displayErrorMessage);
            }
        }

        public async Task<string> UpdateOfflineReceiptsDTSyncError(int id, string syncError, int syncErrorCode, string syncDocID, int syncErrorType, bool requiredAdminAction, string displayErrorMessage)
        {
            ArrayList parameters = new ArrayList
            {
                id,
                syncError
            };
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("POSDashboard/UpdateOfflineReceiptsDTSyncError", parameters);
            }
            else
            {
                // The receipts variant passes the same seven values to its own service method.
                return _posDashboardService.UpdateOfflineReceiptsDTSyncError(id, syncError, syncErrorCode, syncDocID, syncErrorType, requiredAdminAction, displayErrorMessage);
            }

        }
        public async Task<string> GetCustomerEmailOso(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The customer name is the last segment. The awaited GetResponseString yields
                    // the email address as text.
                    return await ServiceManager<string>.GetResponseString("POSDashboard/GetCustomerEmailOso/" + customerName + "");
                }
                else
                {
                    return _posDashboardService.GetCustomerEmailOso(customerName);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> GetCustomerEmailInv(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This works like GetCustomerEmailOso but reads from a separate route and a
                    // separate service method.
                    return await ServiceManager<string>.GetResponseString("POSDashboard/GetCustomerEmailInv/" + customerName + "");
                }
                else
                {
                    return _posDashboardService.GetCustomerEmailInv(customerName);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<FileEntity>> GetFileInfo(string partNumber, int salesDocument, int salesInvoice)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The "" + "/" pair joins into a single slash. For example, part "P1" with
                    // salesDocument 2 and salesInvoice 5 requests
                    // ContractBilling/GetContractInvoiceDetails/P1/2/5.
                    return await ServiceManager<FileEntity>.GetResponseAsync("ContractBilling/GetContractInvoiceDetails/" + partNumber + "" +
                        "/" + salesDocument + "/" + salesInvoice);
                }
                else
                {
                    return _posDashboardService.GetFileInfo(partNumber, salesDocument, salesInvoice);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> UpdateDocumentsEmailDetails(string docNumber, string emailId, bool newsSubscribed, DocumentTypeEnum documentTypeEnum)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The document number is posted on its own as the request body, not wrapped in
                    // an ArrayList.
                    return await ServiceManager<string>.PostResponseAsync("POSDashboard/UpdateDocumentsEmailDetails", docNumber);
                }
                else
                {
                    // Offline, the service receives the email address, the subscription flag and
                    // the document type along with the number.
                    return _posDashboardService.UpdateDocumentsEmailDetails(docNumber, emailId, newsSubscribed, documentTypeEnum);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<DocumentsEmailDetails> GetDocumentsEmailDetails(string docNumber, DocumentTypeEnum documentTypeEnum)
        {
            try
            {
                // The posted ArrayList has one element, the document number. Offline, the document
                // type is also passed.
                ArrayList parameters = new ArrayList
                {
                    docNumber
                };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<DocumentsEmailDetails>.PostResponseAsyncSingle<ArrayList>("POSDashboard/GetDocumentsEmailDetails", parameters);
                }
                else
                {
                    return _posDashboardService.GetDocumentsEmailDetails(docNumber, documentTypeEnum);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> UpdateInvoicePrint(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The document number is posted as the body to the Sales controller. The
                    // string reply is the result.
                    return await ServiceManager<string>.PostResponseAsync("Sales/UpdateInvoicePrint", docNumber);
                }
                else
                {
                    return _posDashboardService.UpdateInvoicePrint(docNumber);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> UpdateOrderPrint(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method is built like UpdateInvoicePrint but targets the order print
                    // route and service method.
                    return await ServiceManager<string>.PostResponseAsync("Sales/UpdateOrderPrint", docNumber);
                }
                else
                {
                    return _posDashboardService.UpdateOrderPrint(docNumber);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<IEnumerable<OrderDocDTSerialEntity>> GetOrderDocDTForConversion(string documentNumber, int docLineNumber)
        {
            try
            {
                ArrayList parameters = new ArrayList();
                parameters.Add(documentNumber);
                // Convert.ToInt32 on an int returns the same value, so the list holds the document
                // number and then the line number unchanged.
                parameters.Add(Convert.ToInt32(docLineNumber));
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<OrderDocDTSerialEntity>.PostResponseAsyncEntity<ArrayList>("Sales/GetOrderDocDTForConversion", parameters);
                }
                else
                {
                    return _posDashboardService.GetOrderDocDTForConversion(documentNumber, docLineNumber);
                }

            }
            catch (Exception ex)
            {

                throw;
            }
        }
        public async Task<InvSerialTypeEntity> GetInvSerialTypeData(string partNumber, decimal quantity, bool isDimension)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // bool.ToString writes "True" or "False". With a point decimal separator, part
                    // "P1", quantity 2.5 and isDimension true give
                    // POSDashboard/GetInvSerialTypeData/P1/2.5/True.
                    return await ServiceManager<InvSerialTypeEntity>.GetSingleResponseAsync("POSDashboard/GetInvSerialTypeData/" + partNumber + "/" + quantity + "/" + isDimension.ToString());
                }
                else
                {
                    return _posDashboardService.GetInvSerialTypeData(partNumber, quantity, isDimension);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<int> GetSerialLotTypes(ARSalesType transactionType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Concatenating an enum writes the member's name for a defined value and its
                    // number for any other value.
                    return await ServiceManager<string>.GetResponseResultIntAsync("POSDashboard/GetSerialLotTypes/" + transactionType);
                }
                else
                {
                    return _posDashboardService.GetSerialLotTypes(transactionType);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<IEnumerable<InvoiceOrderDocDTSerialEntity>> GetInvoiceDocDTSerialData(string docNumber, string partNumber)
        {
            if (SharedConstants.IsApiAvail)
            {
                // This method has no try/catch. The document number comes before the part number
                // in the route.
                return await ServiceManager<InvoiceOrderDocDTSerialEntity>.GetResponseAsync("Sales/GetInvoiceDocDTSerialData/" + docNumber + "/" + partNumber + "");
            }
            else
            {
                // Offline, the lookup goes to the service method
                // GetInvoiceDocDTSerialDataByPartNumber.
                return _posDashboardService.GetInvoiceDocDTSerialDataByPartNumber(docNumber, partNumber);
            }
        }
        public async Task<IEnumerable<InvSerialTypeEntity>> GetAllInventoryBarcodeBreakdownEnabledRules()
        {
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<InvSerialTypeEntity>.GetResponseAsync("POSDashboard/GetAllInventoryBarcodeBreakdownEnabledRules");
            }
            else
            {
                // ToList copies the offline rules into a list before they are returned. This
                // method has no try/catch.
                return _posDashboardService.GetAllInventoryBarcodeBreakdownEnabledRules().ToList();
            }
        }

        public async Task<IEnumerable<InvImgEntity>> GetDefaultInvImages(DateTime? syncDate)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InvImgEntity>.GetResponseAsync("POSDashboard/GetDefaultInvImages");
                }
                else
                {
                    // syncDate may be null, and the offline service receives it exactly as given.
                    return _posDashboardService.GetDefaultInvImages(syncDate);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<SerialNumberEntity>> PrepareBinForAdjustStockPick(string PkTkDocID, int lineNo, string location)
        {
            try
            {
                // The posted values are ordered as pick ticket id, line number, then location.
                ArrayList parameters = new ArrayList
                {
                    PkTkDocID,
                    lineNo,
                    location
                };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<SerialNumberEntity>.PostResponseAsyncEntity<ArrayList>("POSDashboard/PrepareBinForAdjustStockPick", parameters);
                }
                else
                {
                    return _posDashboardService.PrepareBinForAdjustStockPick(PkTkDocID, lineNo, location);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<IEnumerable<PickTicketsDTSerialEntity>> GetPickTicketsDTSerialForDocConversion(string docNumber, string partNumber, string location, string lineNo)
        {
            try
            {
                // All four values are strings, including the line number, and they are added in
                // the order document, part, location, line.
                ArrayList parameters = new ArrayList();
                parameters.Add(docNumber);
                parameters.Add(partNumber);
                parameters.Add(location);
                parameters.Add(lineNo);
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<PickTicketsDTSerialEntity>.PostResponseAsyncEntity<ArrayList>("POSDashboard/GetPickTicketsDTSerialForDocConversion", parameters);
                }
                else
                {
                    return _posDashboardService.GetPickTicketsDTSerialForDocConversion(docNumber, partNumber, location, lineNo);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<string>> GetPOSChangeUsers()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This takes no arguments. Both branches return a list of user names as
                    // strings.
                    return await ServiceManager<string>.GetResponseAsync("POSDashboard/GetPOSChangeUsers");
                }
                else
                {
                    return _posDashboardService.GetPOSChangeUsers();
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<bool> IsInActiveLocation(string partNumber, string location)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The part number and then the location form the last two segments. The reply
                    // becomes a bool.
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/IsInActiveLocation/" + partNumber + "/" + location + "");
                }
                else
                {
                    return _posDashboardService.IsInActiveLocation(partNumber, location);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<OfflineChangeUserEntity> GetOfflineChangeData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This takes no arguments. Both branches return one OfflineChangeUserEntity.
                    return await ServiceManager<OfflineChangeUserEntity>.GetSingleResponseAsync("POSDashboard/GetOfflineChangeData");
                }
                else
                {
                    return _posDashboardService.GetOfflineChangeData();
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> UpdateOfflineChangeUserDTSyncStatus(int status, int id, string errorMessage)
        {
            try
            {
                // The posted list holds status and then id, like the other sync-status updates.
                ArrayList parameters = new ArrayList
                {
                    status,
                    id
                };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("POSDashboard/UpdateOfflineChangeUserDTSyncStatus", parameters);
                }
                else
                {
                    // Offline, the error message reaches the service together with status and id.
                    return _posDashboardService.UpdateOfflineChangeUserDTSyncStatus(status, id, errorMessage);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> SaveOfflineChangeUserData(string changeUserDT)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The string argument is appended as the final path text of a GET request, as
                    // in SaveOfflineInvoiceData.
                    return await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/SaveOfflineChangeUserData/" + changeUserDT + "");
                }
                else
                {
                    return _posDashboardService.SaveOfflineChangeUserData(changeUserDT);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<bool> IsUserAssignedInDrawer(string userName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/IsUserAssignedInDrawer");
                }
                else
                {
                    // Offline, the user name is passed to the service, which returns a bool.
                    return _posDashboardService.IsUserAssignedInDrawer(userName);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        /// <summary>
        /// docNumber is the last path segment.
        /// </summary>
        public async Task<RePrintLastInvoiceEntity> GetPOSRePrintLastInvoiceDetails(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The reply becomes one RePrintLastInvoiceEntity.
                    return await ServiceManager<RePrintLastInvoiceEntity>.GetSingleResponseAsync("POSDashboard/GetPOSRePrintLastInvoiceDetails/" + docNumber + "");
                }
                else
                {
                    return _posDashboardService.GetPOSRePrintLastInvoiceDetails(docNumber);

                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<IEnumerable<POSUnsyncDocumentsEntity>> GetPOSUnsyncDocuments()
        {
            try
            {
                // The list is created empty and posted as an empty body. The reply is read as a
                // collection of unsynced documents.
                ArrayList parameters = new ArrayList();
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<POSUnsyncDocumentsEntity>.PostResponseAsyncEntity<ArrayList>("POSDashboard/GetPOSUnsyncDocuments", parameters);
                }
                else
                {
                    return _posDashboardService.GetPOSUnsyncDocuments();
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<bool> IsDrawerSessionIdAvailable(string sessionId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/IsDrawerSessionIdAvailable");
                }
                else
                {
                    // Offline, the session id goes to the service, which answers whether it is
                    // available.
                    return _posDashboardService.IsDrawerSessionIdAvailable(sessionId);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<bool> InsertPOSDrs(SalesHelperEntity salesHelperEntity)
        {
            try
            {
                ArrayList parameters = new ArrayList();
                // The posted list holds one element, the whole entity. PostResponseAsyncBool reads
                // the reply as a bool.
                parameters.Add(salesHelperEntity);
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsyncBool<ArrayList>("POSDashboard/InsertPOSDrs", parameters);
                }
                else
                {
                    return _posDashboardService.InsertPOSDrs(salesHelperEntity);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<DataTable> GetLaybyForSync(DateTime? syncDate)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // syncDate is turned into text by string concatenation. A null value adds no
                    // text, which leaves the route ending in a slash.
                    return await ServiceManager<DataTable>.GetDatatTableResponseAsync("POSDashboard/GetOpenLaybyForSync/" + syncDate + "");
                }
                else
                {
                    return _posDashboardService.GetLaybyForSync(syncDate);
                }

            }
            catch (Exception)
            {
                // The catch declares no variable and rethrows with a bare throw, so the stack
                // trace is kept.
                throw;
            }
        }
        public async Task<DataTable> DownloadOrderDocDtData(string docNumer)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The document number is appended as the last segment, and the reply is read
                    // as a DataTable.
                    return await ServiceManager<DataTable>.GetDatatTableResponseAsync("POSDashboard/DownloadOrderDocDtData/" + docNumer + "");
                }
                else
                {
                    return _posDashboardService.DownloadOrderDocDtData(docNumer);
                }

            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<DataTable> DownloadCustTransData(string docNumer)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method has the same shape as DownloadOrderDocDtData but uses the
                    // customer transaction route and service method.
                    return await ServiceManager<DataTable>.GetDatatTableResponseAsync("POSDashboard/DownloadCustTransData/" + docNumer + "");
                }
                else
                {
                    return _posDashboardService.DownloadCustTransData(docNumer);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<DataTable> DownloadCustPayData(string custPayIds)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The ids string goes into the route as given, as one piece of path text.
                    return await ServiceManager<DataTable>.GetDatatTableResponseAsync("POSDashboard/DownloadCustPayData/" + custPayIds + "");
                }
                else
                {
                    return _posDashboardService.DownloadCustPayData(custPayIds);
                }

            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<DataTable> DownloadJournalData(string journalIds)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The journal ids string forms the final path text. A DataTable is returned.
                    return await ServiceManager<DataTable>.GetDatatTableResponseAsync("POSDashboard/DownloadJournalData/" + journalIds + "");
                }
                else
                {
                    return _posDashboardService.DownloadJournalData(journalIds);

                }
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<DataTable> DownloadJournalEntData(string journalIds)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method uses the same ids-in-path pattern as DownloadJournalData, but
                    // for journal entries.
                    return await ServiceManager<DataTable>.GetDatatTableResponseAsync("POSDashboard/DownloadJournalEntData/" + journalIds + "");
                }
                else
                {
                    return _posDashboardService.DownloadJournalEntData(journalIds);
                }

            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<DataTable> DownloadCustTransDTData(long custTransId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The long id is written as a plain decimal integer in the route.
                    return await ServiceManager<DataTable>.GetDatatTableResponseAsync("POSDashboard/DownloadCustTransDTData/" + custTransId + "");
                }
                else
                {
                    return _posDashboardService.DownloadCustTransDTData(custTransId);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
        public string DeleteExistingOpenLayby(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method is synchronous: the document number is posted as the body, and
                    // the caller waits for the string reply.
                    return ServiceManager<string>.PostResponse<string>("POSDashboard/DeleteExistingOpenLayby", docNumber);
                }
                else
                {
                    return _posDashboardService.DeleteExistingOpenLayby(docNumber);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<int> InsertCustTransData(DataTable dataTable)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The DataTable is posted as the body. PostResponseAsyncInt reads the reply as
                    // an int.
                    return await ServiceManager<string>.PostResponseAsyncInt<DataTable>("POSDashboard/InsertCustTransData", dataTable);
                }
                else
                {
                    return _posDashboardService.InsertCustTransData(dataTable);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<int> InsertCustPayData(DataTable dataTable)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method is the same as InsertCustTransData but posts to the customer
                    // payments route.
                    return await ServiceManager<string>.PostResponseAsyncInt<DataTable>("POSDashboard/InsertCustPayData", dataTable);
                }
                else
                {
                    return _posDashboardService.InsertCustPayData(dataTable);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<int> InsertJornalData(DataTable dataTable)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The table goes to the journal route, and the reply is read as an int.
                    return await ServiceManager<string>.PostResponseAsyncInt<DataTable>("POSDashboard/InsertJornalData", dataTable);
                }
                else
                {
                    return _posDashboardService.InsertJornalData(dataTable);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> InsertJornalEntData(DataTable dataTable)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Unlike the other inserts, the reply here is read as a string, through
                    // PostResponseAsync.
                    return await ServiceManager<string>.PostResponseAsync("POSDashboard/InsertJornalEntData", dataTable);
                }
                else
                {
                    return _posDashboardService.InsertJornalEntData(dataTable);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> GetOrderDocIdByUid(Guid uId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The Guid is posted as the body. The reply is the order document id as text.
                    return await ServiceManager<string>.PostResponseAsync("POSDashboard/GetOrderDocIdByUid", uId);
                }
                else
                {
                    return _posDashboardService.GetOrderDocIdByUid(uId);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<bool> IsOpenDocument(string DocNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/IsOpenDocument");
                }
                else
                {
                    // Offline, the document number goes to the service, which reports whether the
                    // document is open.
                    return _posDashboardService.IsOpenDocument(DocNumber);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public string UpdateLaybyBitClearedFlag(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method is synchronous: the document number is posted, and the string
                    // reply is returned directly.
                    return ServiceManager<string>.PostResponse<string>("POSDashboard/UpdateLaybyBitClearedFlag", docNumber);
                }
                else
                {
                    return _posDashboardService.UpdateLaybyBitClearedFlag(docNumber);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<IEnumerable<JournalIdEntity>> GetJournalId(string docNumber, int salesDocType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The document number and then the sales document type are appended. The type
                    // is written as a decimal integer.
                    return await ServiceManager<JournalIdEntity>.GetResponseAsync("Sales/GetJournalId/" + docNumber + "/" + salesDocType + "");
                }
                else
                {
                    return _posDashboardService.GetJournalId(docNumber, salesDocType);
                }

            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public string SyncDefaultDataMainServerToLocalServer(DataTable dataTable)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method is synchronous: the DataTable is posted to the TerminalSetup
                    // route, and the caller blocks until the string reply arrives.
                    return ServiceManager<string>.PostResponse<DataTable>("TerminalSetup/SyncDefaultDataMainServerToLocalServer", dataTable);
                }
                else
                {
                    return _posDashboardService.SyncDefaultDataMainServerToLocalServer(dataTable);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<bool> PricelistDataAvailableOnterminal(string priceList)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The price list name is the final segment. The bool reply reports whether
                    // that list's data is present.
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/PricelistDataAvailableOnterminal/" + priceList);
                }
                else
                {
                    return _posDashboardService.PricelistDataAvailableOnterminal(priceList);

                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<bool> IsOpenCashDrawerTenderType(string tenderTypeName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The tender type name is the only segment, and the reply becomes a bool.
                    return await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/IsOpenCashDrawerTenderType/" + tenderTypeName + "");
                }
                else
                {
                    return _posDashboardService.IsOpenCashDrawerTenderType(tenderTypeName);
                }
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }
        public async Task<CustomerLocEntity> GetCustomerDeliveryLocation(string customerNumber, string locationName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The customer number and then the location name form the last two segments.
                    // One CustomerLocEntity is returned.
                    return await ServiceManager<CustomerLocEntity>.GetSingleResponseAsync("Sales/GetCustomerDeliveryLocation/" + customerNumber + "/" 
                        + locationName +"");
                }
                else
                {
                    return _posDashboardService.GetCustomerDeliveryLocation(customerNumber, locationName);

                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public string RecordCustomerTPIN(string customerNumber, string customerTPIN)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The record call is made as a synchronous GET, with the customer number
                    // followed by the value to store as path segments.
                    return ServiceManager<string>.GetSingleResponse("POSDashboard/RecordCustomerTPIN/" + customerNumber + "/"
                        + customerTPIN + "");
                }
                else
                {
                    return _posDashboardService.RecordCustomerTPIN(customerNumber, customerTPIN);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public string GetCustomerTPIN(string customerNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This method is synchronous: the customer number is the only segment, and the
                    // string reply is returned directly.
                    return ServiceManager<string>.GetSingleResponse("POSDashboard/GetCustomerTPIN/" + customerNumber + "");
                }
                else
                {
                    return _posDashboardService.GetCustomerTPIN(customerNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
