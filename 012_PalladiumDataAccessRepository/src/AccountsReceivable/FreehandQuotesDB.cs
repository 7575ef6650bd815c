/*
 * Routes freehand-quote reads and updates either to a remote API through ServiceManager or to
 * in-process service objects, choosing the branch on each call by reading
 * SharedConstants.IsApiAvail. Nearly every method has the same shape: when the flag is true it
 * awaits a ServiceManager helper given a "Controller/Action" route, and otherwise it calls the
 * matching method on FreehandQuotesService or CommonService synchronously. Reads add their
 * arguments to the route as slash-separated path segments. Updates put their arguments into an
 * ArrayList in a fixed order and post it. The two service objects are built once in the
 * constructor and shared by all calls; there is no other state and no required call order.
 */
using System;
using System.Linq;
using Palladium.Model;
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using System.Collections.Generic;
using Palladium.Common;
using Palladium.BusinessService;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Entities.AccountsReceivable;
using System.Threading.Tasks;
using Palladium.Common.Services;
using Palladium.Common.Helpers;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    /// <summary>
    /// Holds no per-call data, only the two service instances, so one instance can serve any number
    /// of calls in any order. Callers receive only the Task result and cannot tell which branch
    /// produced it.
    /// </summary>
    public class FreehandQuotesDB
    {
        #region Variable Declarations

        /// <summary>
        /// Supplies lookups that live outside the quote service: status types in both list shapes,
        /// and departments. Only the local branch uses it.
        /// </summary>
        private readonly CommonService _commonService;
        /// <summary>
        /// Backs the local branch for quote-specific work. Most routes under FreehandQuotes/ share
        /// their action name with a method here, but a few differ, so match by code rather than by
        /// name.
        /// </summary>
        private readonly FreehandQuotesService _freehandQuotesService;

        #endregion

        #region Constructor

        /// <summary>
        /// Both services are created even when IsApiAvail is true and they will never be called, so
        /// constructing this class always runs both of their constructors.
        /// </summary>
        public FreehandQuotesDB()
        {
            _freehandQuotesService = new FreehandQuotesService();
            _commonService = new CommonService();
        }
        #endregion

        #region ASYNC

        #region Get Next Quote System Number


        /// <summary>
        /// The flag is read fresh on every call rather than cached, so changing
        /// SharedConstants.IsApiAvail at run time redirects the very next call. The ServiceManager
        /// type argument is string here, while the awaited value from the Long helper goes straight
        /// into a long.
        /// </summary>
        public async Task<long> GetNextQuoteSystemNumber()
        {
            long result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultLongAsync("FreehandQuotes/GetNextQuoteSystemNumber");
                }
                else
                {
                    // This branch has no await, so when the flag is false the async method
                    // completes synchronously and hands the caller an already finished task.
                    result = _freehandQuotesService.GetNextQuoteSystemNumber();
                }
                return result;
            }
            catch (Exception ex)
            {
                // The catch does no handling of its own; the exception reaches whoever awaits this
                // task.
                throw ex;
            }
        }
        #endregion


        #region Get Status Type Code
        /// <summary>
        /// Returns status type codes as plain strings. GetStatusTypeCodeDT calls the same API route
        /// but passes StatusTypesEntity as the type argument, while locally the two use separate
        /// CommonService methods.
        /// </summary>
        public async Task<IEnumerable<string>> GetStatusTypeCode()
        {
            IEnumerable<string> result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseAsync("Sales/GetStatusTypeCode");
                }
                else
                {
                    // ToList enumerates the service's sequence now, inside the try, so a failure
                    // during enumeration surfaces here rather than later when the caller iterates.
                    // The caller also gets a materialized list instead of a deferred query.
                    result = _commonService.GetStatusTypeCode().ToList();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Entity-shaped twin of GetStatusTypeCode: the remote route is identical, and only the
        /// requested element type and the local CommonService method differ.
        /// </summary>
        public async Task<IEnumerable<StatusTypesEntity>> GetStatusTypeCodeDT()
        {
            IEnumerable<StatusTypesEntity> result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Same route string as the string version above; only the type argument to
                    // ServiceManager changes the result type.
                    result = await ServiceManager<StatusTypesEntity>.GetResponseAsync("Sales/GetStatusTypeCode");
                }
                else
                {
                    result = _commonService.GetStatusTypeCodeDT().ToList();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
        #region Get Default Notes Options

        /// <summary>
        /// Single-object read: GetSingleResponseAsync is used instead of GetResponseAsync because
        /// one DefaultNotesOptionsEntity is expected, not a sequence.
        /// </summary>
        public async Task<DefaultNotesOptionsEntity> GetDefaultNotesOptions()
        {
            DefaultNotesOptionsEntity result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<DefaultNotesOptionsEntity>.GetSingleResponseAsync("FreehandQuotes/GetDefaultNotesOptions");
                }
                else
                {
                    result = _freehandQuotesService.GetDefaultNotesOptions();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Salespersons Department
        /// <summary>
        /// Parameterless single-object read returning a CoOptEntity, with the same flag-based
        /// choice between the API route and FreehandQuotesService.
        /// </summary>
        public async Task<CoOptEntity> GetSalesPersonDepartment()
        {
            CoOptEntity result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CoOptEntity>.GetSingleResponseAsync("FreehandQuotes/GetSalesPersonDepartment");
                }
                else
                {
                    result = _freehandQuotesService.GetSalesPersonDepartment();
                }
                return result;
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion

        #region Get Default Tax Code

        /// <summary>
        /// Returns the tax code text exactly as the chosen branch supplies it; this method does no
        /// parsing or defaulting.
        /// </summary>
        public async Task<string> GetDefaultTaxCode()
        {
            string result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseString is awaited here, so despite the missing Async suffix it
                    // returns an awaitable string.
                    result = await ServiceManager<string>.GetResponseString("FreehandQuotes/GetDefaultTaxCode");
                }
                else
                {
                    result = _freehandQuotesService.GetDefaultTaxCode();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Currency List
        /// <summary>
        /// The remote route lives under Currency/ rather than FreehandQuotes/, while the local
        /// branch still goes through FreehandQuotesService.GetAllCurrencies.
        /// </summary>
        public async Task<IEnumerable<CurrencyEntity>> GetCurrencyList()
        {
            IEnumerable<CurrencyEntity> result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CurrencyEntity>.GetResponseAsync("Currency/GetAllCurrencies");
                }
                else
                {
                    result = _freehandQuotesService.GetAllCurrencies().ToList();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Departments
        /// <summary>
        /// Fetches department descriptions. Remotely the route is Common/GetAllDepartments; locally
        /// the data comes from CommonService, not the quote service.
        /// </summary>
        public async Task<IEnumerable<string>> GetDepartmentDescription()
        {
            IEnumerable<string> result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseAsync("Common/GetAllDepartments");
                }
                else
                {
                    // The cast fixes the element type as string before ToList. A return value that
                    // is not an IEnumerable<string> would throw InvalidCastException here, which
                    // the catch passes on.
                    result = ((IEnumerable<string>)_commonService.GetAllDepartments()).ToList();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Terms For Combo
        /// <summary>
        /// This method has no try block, so any exception from either branch propagates directly to
        /// the awaiting caller.
        /// </summary>
        public async Task<IEnumerable<TermEntity>> GetTermList()
        {
            IEnumerable<TermEntity> result;
            if (SharedConstants.IsApiAvail)
            {
                result = await ServiceManager<TermEntity>.GetResponseAsync("FreehandQuotes/GetAllTerms");
            }
            else
            {
                // ToList runs the service's sequence immediately, so the caller receives a list
                // rather than a deferred query.
                result = _freehandQuotesService.GetAllTerms().ToList();
            }
            return result;
        }
        #endregion

        #region Get Next Invoice Number
        /// <summary>
        /// Reads the next invoice number as a long. The remote helper returns the value already
        /// typed as long, and the local branch returns the service's long unchanged.
        /// </summary>
        public async Task<long> GetNextInvNumber()
        {
            long result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultLongAsync("FreehandQuotes/GetNextInvNumber");
                }
                else
                {
                    result = _freehandQuotesService.GetNextInvNumber();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Sales Order Number
        /// <summary>
        /// Same pattern as GetNextInvNumber, but it reads the next sales order number from its own
        /// route and service method.
        /// </summary>
        public async Task<long> GetNextSONumber()
        {
            long result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultLongAsync("FreehandQuotes/GetNextSONumber");
                }
                else
                {
                    result = _freehandQuotesService.GetNextSONumber();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Next Quote Number
        /// <summary>
        /// Reads the next quote number. GetNextQuoteSystemNumber and GetQuoteSysNumber read
        /// separate routes, so the three values come from different sources.
        /// </summary>
        public async Task<long> GetNextQuoteNumber()
        {
            long result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultLongAsync("FreehandQuotes/GetNextQuoteNumber");
                }
                else
                {
                    result = _freehandQuotesService.GetNextQuoteNumber();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Order Document Q
        /// <summary>
        /// docNumber becomes one path segment: "Q1001" yields
        /// "FreehandQuotes/GetOrderDocQDT/Q1001". The text is concatenated as is, so any slash
        /// inside it would add further segments. There is no try block and no ToList, so the local
        /// sequence is returned exactly as the service produced it.
        /// </summary>
        public async Task<IEnumerable<OrderDocDTEntity>> GetOrderDocQDT(string docNumber)
        {
            IEnumerable<OrderDocDTEntity> result;
            if (SharedConstants.IsApiAvail)
            {
                result = await ServiceManager<OrderDocDTEntity>.GetResponseAsync("FreehandQuotes/GetOrderDocQDT/" + docNumber);
            }
            else
            {
                result = _freehandQuotesService.GetOrderDocQDT(docNumber);
            }
            return result;
        }
        #endregion

        #region Get Currency Customer
        /// <summary>
        /// Looks up a currency by customer name carried in the route path. A null custName
        /// concatenates as an empty string, leaving the route "FreehandQuotes/GetCurrencyCust/"
        /// with a trailing slash, while the local branch receives the null itself.
        /// </summary>
        public async Task<string> GetCurrencyCust(string custName)
        {
            string result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseString("FreehandQuotes/GetCurrencyCust/" + custName);
                }
                else
                {
                    result = _freehandQuotesService.GetCurrencyCust(custName);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Currency Vendor
        /// <summary>
        /// Vendor counterpart of GetCurrencyCust. vendorName is the last path segment remotely and
        /// the sole argument locally.
        /// </summary>
        public async Task<string> GetCurrencyVend(string vendorName)
        {
            string result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseString("FreehandQuotes/GetCurrencyVend/" + vendorName);
                }
                else
                {
                    result = _freehandQuotesService.GetCurrencyVend(vendorName);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Update Tranfer Account Receivable
        /// <summary>
        /// Builds a positional payload: docNumber, customerNumber and customerInfo are added in
        /// that order, which matches the local call's argument order. Reordering the Add calls
        /// changes which slot each value occupies in the list posted to the API.
        /// </summary>
        public async Task<string> UpdateTranferAR(string docNumber, string customerNumber, string customerInfo)
        {
            try
            {
                ArrayList inputParam = new ArrayList();
                inputParam.Add(docNumber);
                inputParam.Add(customerNumber);
                inputParam.Add(customerInfo);
                string result;

                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsync returns a string, the same type the local update method
                    // returns, so both branches hand back their status text unchanged.
                    result = await ServiceManager<string>.PostResponseAsync("FreehandQuotes/UpdateTranferAR", inputParam);
                }
                else
                {
                    result = _freehandQuotesService.UpdateTranferAR(docNumber, customerNumber, customerInfo);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Update Printed Flag
        /// <summary>
        /// Even a single argument is wrapped in an ArrayList, so this post uses the same
        /// list-shaped payload as the other updates.
        /// </summary>
        public async Task<string> UpdatePrintedFlag(string docNumber)
        {
            try
            {
                ArrayList inputParam = new ArrayList();
                inputParam.Add(docNumber);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("FreehandQuotes/UpdatePrintedFlag", inputParam);
                }
                else
                {
                    result = _freehandQuotesService.UpdatePrintedFlag(docNumber);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Fetch Deliver Costs
        /// <summary>
        /// Returns OrderDocQDTEntity items, whereas GetOrderDocQDT returns OrderDocDTEntity items
        /// for the same docNumber shape. There is no try block and no ToList.
        /// </summary>
        public async Task<IEnumerable<OrderDocQDTEntity>> FetchDeliveryCosts(string docNumber)
        {
            IEnumerable<OrderDocQDTEntity> result;
            if (SharedConstants.IsApiAvail)
            {
                result = await ServiceManager<OrderDocQDTEntity>.GetResponseAsync("FreehandQuotes/FetchDeliveryCosts/" + docNumber);
            }
            else
            {
                result = _freehandQuotesService.FetchDeliveryCosts(docNumber);
            }
            return result;
        }
        #endregion

        #region Get Inv Upsell List
        /// <summary>
        /// partNumber is appended raw as the final route segment. The local branch returns the
        /// service's sequence without materializing it.
        /// </summary>
        public async Task<IEnumerable<UpsellItemEntity>> GetInvUpsellList(string partNumber)
        {
            IEnumerable<UpsellItemEntity> result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<UpsellItemEntity>.GetResponseAsync("FreehandQuotes/GetInvUpsellList/" + partNumber);
                }
                else
                {
                    result = _freehandQuotesService.GetInvUpsellList(partNumber);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Remove Document
        /// <summary>
        /// Posts three strings in a fixed order: userName at index 0, soReasonCode at index 1 and
        /// docNumber at index 2. The local call takes the same three in the same order.
        /// </summary>
        public async Task<string> RemoveDocument(string userName, string soReasonCode, string docNumber)
        {
            try
            {
                ArrayList inputParam = new ArrayList();
                inputParam.Add(userName);
                inputParam.Add(soReasonCode);
                inputParam.Add(docNumber);
                string result;

                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("FreehandQuotes/RemoveDocument", inputParam);
                }
                else
                {
                    result = _freehandQuotesService.RemoveDocument(userName, soReasonCode, docNumber);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Navigate Document By Number
        
        /// <summary>
        /// Moves to the neighbouring document; isPrevious chooses the direction, and the result
        /// comes back as a string from either branch.
        /// </summary>
        public async Task<string> NavigateDocumentByNumber(string documentId, bool isPrevious)
        {
            try
            {
                // The collection initializer calls Add in written order, so keyValuePairs holds
                // two plain values: documentId at index 0 and the boxed bool isPrevious at index
                // 1.
                ArrayList keyValuePairs = new ArrayList() { documentId, isPrevious };
                string result;
               

                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("FreehandQuotes/NavigateDocumentByNumber", keyValuePairs);
                }
                else
                {
                    result = _freehandQuotesService.NavigateDocumentByNumber(documentId, isPrevious);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get User Data

        /// <summary>
        /// Single-object read keyed by docNumber in the route path, returning an OrderDocEntity.
        /// </summary>
        public async Task<OrderDocEntity> GetUserData(string docNumber)
        {
            OrderDocEntity result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("FreehandQuotes/GetUserData/" + docNumber);
                }
                else
                {
                    result = _freehandQuotesService.GetUserData(docNumber);
                }
                return result;
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion

        #region Update Order Docuemnt Q
        /// <summary>
        /// Posts userName, docNumber and the boxed bool isApprove at indexes 0, 1 and 2, matching
        /// the local call's argument order.
        /// </summary>
        public async Task<string> UpdateOrderDocQ(string userName, string docNumber, bool isApprove)
        {
            try
            {
                ArrayList inputParam = new ArrayList();
                inputParam.Add(userName);
                inputParam.Add(docNumber);
                inputParam.Add(isApprove);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("FreehandQuotes/UpdateOrderDocQ", inputParam);
                }
                else
                {
                    result = _freehandQuotesService.UpdateOrderDocQ(userName, docNumber, isApprove);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get FreehandInventory Data

        /// <summary>
        /// Builds a three-segment route. For example, partNumber "A1" and priceList "P2" give
        /// "FreehandQuotes/GetFreehandInventoryData/A1/P2/" followed by the formatted date.
        /// </summary>
        public async Task<InvEntity> GetFreehandInventoryData(string partNumber, string priceList, DateTime docDate)
        {
            try
            {
                InvEntity result;
                if (SharedConstants.IsApiAvail)
                {
                    // Only the route gets the date through
                    // CommonFunctions.ConvertToUniversalDateFormat; the local branch receives the
                    // DateTime itself, unconverted.
                    result = await ServiceManager<InvEntity>.GetSingleResponseAsync("FreehandQuotes/GetFreehandInventoryData/" + partNumber + "/" + priceList + "/" + CommonFunctions.ConvertToUniversalDateFormat(docDate));
                }
                else
                {
                    result = _freehandQuotesService.GetFreehandInventoryData(partNumber, priceList, docDate);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Grid Data
        /// <summary>
        /// Returns one grid row for a part in the chosen currency; partNumber and selectedCurrency
        /// are the two path segments, in that order.
        /// </summary>
        public async Task<OrderDocQDTEntity> GetGridData(string partNumber, string selectedCurrency)
        {
            try
            {
                OrderDocQDTEntity result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<OrderDocQDTEntity>.GetSingleResponseAsync("FreehandQuotes/GetGridData/" + partNumber + "/" + selectedCurrency);
                }
                else
                {
                    result = _freehandQuotesService.GetGridData(partNumber, selectedCurrency);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Vendor Price
        /// <summary>
        /// The Decimal helper returns the remote price already typed as decimal. The route order is
        /// partNumber then vendorName, the same order as the method's parameters.
        /// </summary>
        public async Task<decimal> GetVendorPrice(string partNumber, string vendorName)
        {
            try
            {
                decimal result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultDecimalAsync("FreehandQuotes/GetVendorPrice/" + partNumber + "/" + vendorName);
                }
                else
                {
                    result = _freehandQuotesService.GetVendorPrice(partNumber, vendorName);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
        #region Update Vendor Info
        /// <summary>
        /// Posts cost as a boxed decimal at index 0, followed by vendorName and partNumber. Note
        /// that this order differs from GetVendorPrice, which puts partNumber first.
        /// </summary>
        public async Task<string> UpdateVendorInfo(decimal cost, string vendorName, string partNumber)
        {
            try
            {
                ArrayList inputParam = new ArrayList();
                inputParam.Add(cost);
                inputParam.Add(vendorName);
                inputParam.Add(partNumber);
                string result;

                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("FreehandQuotes/UpdateVendorInfo", inputParam);
                }
                else
                {
                    result = _freehandQuotesService.UpdateVendorInfo(cost, vendorName, partNumber);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
        #region Get Price Data
        /// <summary>
        /// Returns every price entry for a part. The local sequence is passed through without
        /// ToList.
        /// </summary>
        public async Task<IEnumerable<InvPriceEntity>> GetPriceData(string partNumber)
        {
            IEnumerable<InvPriceEntity> result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<InvPriceEntity>.GetResponseAsync("FreehandQuotes/GetPriceData/" + partNumber);
                }
                else
                {
                    result = _freehandQuotesService.GetPriceData(partNumber);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
        #region Get Part Number Count
        /// <summary>
        /// The Int helper returns the remote count as an int, matching the local service's return
        /// type.
        /// </summary>
        public async Task<int> GetPartNumberCount(string partNumber)
        {
            int result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("FreehandQuotes/GetPartNumberCount/" + partNumber);
                }
                else
                {
                    result = _freehandQuotesService.GetPartNumberCount(partNumber);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Delivery Method Rate Billing Freehand
        /// <summary>
        /// selectedDeliveryMethod is the only path segment. The result is a sequence of rate and
        /// billing entries, passed through as returned.
        /// </summary>
        public async Task<IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity>> GetDeliveryMethodRateBillingFreehand(string selectedDeliveryMethod)
        {
            try
            {
                IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<DisplayDeliveryMethodRateServicesAndBillingEntity>.GetResponseAsync("FreehandQuotes/GetDeliveryMethodRateBillingFreehand/" + selectedDeliveryMethod);
                }
                else
                {
                    result = _freehandQuotesService.GetDeliveryMethodRateBillingFreehand(selectedDeliveryMethod);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Calculate Delivery Cost Freehand
        /// <summary>
        /// Posts the helper entity itself, not wrapped in an ArrayList, and PostResponseAsyncSingle
        /// expects one DeliveryCostHelperEntity back. The local branch passes the same object
        /// straight to the service.
        /// </summary>
        public async Task<DeliveryCostHelperEntity> CalcDeliveryCostFreehand(CalcDeliveryCostHelperEntity calcDeliveryCostHelperEntity)
        {
            try
            {
                DeliveryCostHelperEntity result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<DeliveryCostHelperEntity>.PostResponseAsyncSingle<CalcDeliveryCostHelperEntity>("FreehandQuotes/CalcDeliveryCostFreehand", calcDeliveryCostHelperEntity);
                }
                else
                {
                    result = _freehandQuotesService.CalcDeliveryCostFreehand(calcDeliveryCostHelperEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Quote Sys Number
        /// <summary>
        /// The remote call uses the Int helper, and its int result widens implicitly to the long
        /// declared here, so any value the helper can return fits.
        /// </summary>
        public async Task<long> GetQuoteSysNumber()
        {
            long result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultIntAsync("FreehandQuotes/GetQuoteSysNumber");
                }
                else
                {
                    result = _freehandQuotesService.GetQuoteSysNumber();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Location
        /// <summary>
        /// Takes partNumber and location as two ordered path segments and returns the service's
        /// string unchanged.
        /// </summary>
        public async Task<string> GetLocation(string partNumber, string location)
        {
            string result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseString("FreehandQuotes/GetLocation/" + partNumber + "/" + location);
                }
                else
                {
                    result = _freehandQuotesService.GetLocation(partNumber, location);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Process Order Document
        /// <summary>
        /// Sends a whole SalesHelperEntity for processing and returns a SalesHelperEntity from
        /// whichever branch ran.
        /// </summary>
        public async Task<SalesHelperEntity> ProcessDocument(SalesHelperEntity salesHelperEntity)
        {
            try
            {
                // The entity is wrapped as the only element of an ArrayList, and that list is the
                // body PostResponseAsyncSingle receives. CalcDeliveryCostFreehand, by contrast,
                // posts its entity directly.
                ArrayList inputParam = new ArrayList() { salesHelperEntity };
                SalesHelperEntity result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<SalesHelperEntity>.PostResponseAsyncSingle<ArrayList>("FreehandQuotes/ProcessDocument", inputParam);
                }
                else
                {
                    result = _freehandQuotesService.ProcessDocument(salesHelperEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Part Numbers Inv Containers
        /// <summary>
        /// The remote action name is GetPartNumberInvContainers, with Number in the singular, so it
        /// differs from this method's name; keep the route string exactly as it is.
        /// </summary>
        public async Task<IEnumerable<string>> GetPartNumbersInvContainers()
        {
            try
            {
                IEnumerable<string> result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseAsync("FreehandQuotes/GetPartNumberInvContainers");
                }
                else
                {
                    result = _freehandQuotesService.GetPartNumbersInvContainers().ToList();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Documents Search
        /// <summary>
        /// The same DocumentEntity type serves as the posted search criteria and as the element
        /// type of the results. Locally the results are materialized with ToList inside the try.
        /// </summary>
        public async Task<IEnumerable<DocumentEntity>> DocumentsSearch(DocumentEntity documentEntity)
        {
            try
            {
                IEnumerable<DocumentEntity> result;

                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<DocumentEntity>.PostResponseAsyncEntity<DocumentEntity>("FreehandQuotes/DocumentsSearch", documentEntity);
                }
                else
                {
                    result = _freehandQuotesService.DocumentsSearch(documentEntity).ToList();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get FHQuotes Data For Report
        /// <summary>
        /// Unlike every other method here, this one never reads IsApiAvail: it always calls
        /// ServiceManager, whatever the flag says. Report data comes back as a DataSet keyed by
        /// docNumber in the route.
        /// </summary>
        public async Task<DataSet> GetFHQuotesDataForReport(string docNumber)
        {
            try
            {
                return await ServiceManager<DataSet>.GetDatasetAsResponseAsync("FreehandQuotes/GetFHQuotesDataForReport/" + docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Vendor Local Price
        /// <summary>
        /// Single-argument price lookup; the Decimal helper types the remote result, and the local
        /// service's decimal is returned unchanged.
        /// </summary>
        public async Task<decimal> GetVendorLocalPrice(string partNumber)
        {
            try
            {
                decimal result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.GetResponseResultDecimalAsync("FreehandQuotes/GetVendorLocalPrice/" + partNumber);
                }
                else
                {
                    result = _freehandQuotesService.GetVendorLocalPrice(partNumber);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
        #endregion
    }
}
