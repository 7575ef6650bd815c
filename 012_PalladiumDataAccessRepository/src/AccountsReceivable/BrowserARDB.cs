/*
 * Provides the accounts-receivable enquiry queries behind a customer browser. On each call, every
 * method reads SharedConstants.IsApiAvail: when it is true the method calls ServiceManager on a
 * remote route, and otherwise it calls the method of the same name on the BrowserARService created
 * in the constructor. Lookups that take one key (or none) append that key to a GET route. Lookups
 * that take several arguments pack them into a positional ArrayList and POST it, with each date
 * first passed through ConvertToUniversalDateFormat. Any exception from either source is rethrown
 * to the caller, and the other source is never tried instead.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using static Palladium.Common.Helpers.CommonFunctions;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    /// <summary>
    /// The only state is the single BrowserARService below. Whether a call goes to the API or to
    /// the local service therefore depends only on the shared flag at the moment of that call.
    /// </summary>
    public class BrowserARDB
    {
        /// <summary>
        /// Used only on the local path. API-path calls never touch it, but it is still created for
        /// every instance.
        /// </summary>
        BrowserARService _browserARService;
        public BrowserARDB()
        {
            // Created here whatever the value of SharedConstants.IsApiAvail, because the flag is
            // read inside each method rather than at construction.
            _browserARService = new BrowserARService();
        }

        /// <summary>
        /// This will return OptFieldsEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<OptFieldsEntity>> GetBrowserOptFields()
        {
            // Opt fields come from the DeliveryPicker route on the API path, not from a BrowserAR
            // route, while the local path uses BrowserARService; both give OptFieldsEntity items.
            try
            {
                IEnumerable<OptFieldsEntity> _optFieldsEntity;

                // The flag is read again on every call, so changing it between calls redirects
                // later calls without recreating this object.
                if (SharedConstants.IsApiAvail)
                    _optFieldsEntity = await ServiceManager<OptFieldsEntity>.GetResponseAsync("DeliveryPicker/GetDeliveryOptFields");
                else
                    _optFieldsEntity = _browserARService.GetBrowserOptFields().ToList();

                // On the local path ToList has already enumerated the service's sequence. Any
                // error raised while reading it therefore surfaces inside this try block rather
                // than later in the caller.
                return _optFieldsEntity;
            }
            catch (Exception error)
            {
                // Rethrows the failure from whichever source was chosen; there is no retry and no
                // switch to the other source. Every method in this class ends the same way.
                throw error;
            }
        }



        /// <summary>
        /// This will return CoOptEntity
        /// </summary>
        /// <returns></returns>
        public async Task<CoOptEntity> GetCompanyOptions()
        {
            // Company options come back as one CoOptEntity rather than a list, so the API path
            // uses GetSingleResponseAsync on a fixed route with no key.
            try
            {
                CoOptEntity _coOptEntity;
                if (SharedConstants.IsApiAvail)
                    _coOptEntity = await ServiceManager<CoOptEntity>.GetSingleResponseAsync("BrowserAR/GetCompanyOptionsAccountEnquiry");
                else
                    _coOptEntity = _browserARService.GetCompanyOptions();

                return _coOptEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return DisplayClientInfoBrowserAREntity
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <param name="isForeign"></param>
        /// <returns></returns>
        public async Task<IEnumerable<DisplayClientInfoBrowserAREntity>> GetClientInfo(string customerNumber, bool isForeign)
        {
            try
            {
                // Values are sent by position with no names: element 0 is customerNumber and
                // element 1 is isForeign, so the list order alone carries their meaning. There are
                // no dates, so nothing is converted.
                var _clientInfoForAREnquiryEntity = new ArrayList { customerNumber, isForeign };
                IEnumerable<DisplayClientInfoBrowserAREntity> _displayClientInfoBrowserAREntity;

                // A POST is used even though there are only two arguments, because the boolean
                // travels in the list instead of in the route.
                if (SharedConstants.IsApiAvail)
                    _displayClientInfoBrowserAREntity = await ServiceManager<DisplayClientInfoBrowserAREntity>.PostResponseAsyncEntity("BrowserAR/GetClientInfo", _clientInfoForAREnquiryEntity);
                else
                    _displayClientInfoBrowserAREntity = _browserARService.GetClientInfo(customerNumber, isForeign).ToList();

                // The local result has been materialised by ToList, so both paths hand back an
                // already-read sequence.
                return _displayClientInfoBrowserAREntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }


        /// <summary>
        /// This will return CustomerContactsEntity
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<CustomerContactsEntity>> GetCustomerContacts(string customerNumber)
        {
            // Unlike the other single-key lookups, this one shapes the route according to whether
            // a customer number was given.
            try
            {
                IEnumerable<CustomerContactsEntity> _customerContactsEntity;
                // For a non-empty number, for example "C001", the route becomes
                // "BrowserAR/GetCustomerContacts/C001". A null or empty number uses the bare route
                // with no trailing segment, while the local path still receives the original null
                // or empty value.
                if (!String.IsNullOrEmpty(customerNumber))
                {
                    if (SharedConstants.IsApiAvail)
                        _customerContactsEntity = await ServiceManager<CustomerContactsEntity>.GetResponseAsync("BrowserAR/GetCustomerContacts/" + customerNumber);
                    else
                        _customerContactsEntity = _browserARService.GetCustomerContacts(customerNumber).ToList()
;
                    return _customerContactsEntity;
                }
                else
                {
                    // The same call as the branch above, without the key segment; the local call
                    // is identical in both branches.
                    if (SharedConstants.IsApiAvail)
                        _customerContactsEntity = await ServiceManager<CustomerContactsEntity>.GetResponseAsync("BrowserAR/GetCustomerContacts");
                    else
                        _customerContactsEntity = _browserARService.GetCustomerContacts(customerNumber).ToList();

                    // Each branch returns directly, so the variable is assigned exactly once
                    // whichever branch runs.
                    return _customerContactsEntity;
                }
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return CustomerLocEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<CustomerLocEntity>> GetCustomerLocations(string customerNumber)
        {
            // The key is concatenated into the route as given. A null customerNumber yields
            // "BrowserAR/GetCustomerLocations/", because string concatenation treats null as
            // empty.
            try
            {
                IEnumerable<CustomerLocEntity> _customerLocEntity;

                // GET with the key in the route, the pattern shared by the other single-customer
                // lookups in this class.
                if (SharedConstants.IsApiAvail)
                    _customerLocEntity = await ServiceManager<CustomerLocEntity>.GetResponseAsync("BrowserAR/GetCustomerLocations/" + customerNumber);
                else
                    _customerLocEntity = _browserARService.GetCustomerLocations(customerNumber).ToList();

                return _customerLocEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return DisplayCustomerProfitabilityEntity
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<DisplayCustomerProfitabilityEntity>> GetCustomerProfitability(string customerNumber)
        {
            try
            {
                IEnumerable<DisplayCustomerProfitabilityEntity> _displayCustomerProfitabilityEntity;

                // Profitability rows for one customer, keyed in the route like locations and
                // contacts; the local result is materialised with ToList.
                if (SharedConstants.IsApiAvail)
                    _displayCustomerProfitabilityEntity = await ServiceManager<DisplayCustomerProfitabilityEntity>.GetResponseAsync("BrowserAR/GetCustomerProfitability/" + customerNumber);
                else
                    _displayCustomerProfitabilityEntity = _browserARService.GetCustomerProfitability(customerNumber).ToList(); ;

                return _displayCustomerProfitabilityEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return OrderDocEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<OrderDocEntity>> GetQuotesInfo(string customerNumber, bool isShowQuotes, DateTime fromDate, DateTime toDate)
        {
            try
            {
                // The payload order is customerNumber, isShowQuotes, fromDate, toDate. The two
                // dates are converted for the API only, while the local call below receives the
                // original DateTime values, so the two paths see the dates in different forms.
                var _clientInfoForAREnquiryEntity = new ArrayList { customerNumber, isShowQuotes, ConvertToUniversalDateFormat(fromDate), ConvertToUniversalDateFormat(toDate) };
                IEnumerable<OrderDocEntity> _orderDocEntity;

                if (SharedConstants.IsApiAvail)
                    _orderDocEntity = await ServiceManager<OrderDocEntity>.PostResponseAsyncEntity("BrowserAR/GetQuotesInfo", _clientInfoForAREnquiryEntity);
                else
                    _orderDocEntity = _browserARService.GetQuotesInfo(customerNumber, isShowQuotes, fromDate, toDate);

                // The local result is returned without ToList. On that path the sequence comes
                // back exactly as the service produced it, and any deferred evaluation runs when
                // the caller enumerates it.
                return _orderDocEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }



        /// <summary>
        /// This will return DisplayOpenOrdersEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<DisplayOpenOrdersEntity>> GetOpenOrdersInfo(string customerNumber, bool isShowOrders, DateTime fromDate, DateTime toDate)
        {
            try
            {
                // Uses the same four-element layout as GetQuotesInfo, with isShowOrders in the
                // flag slot, and posts it to its own route.
                var _clientInfoForAREnquiryEntity = new ArrayList { customerNumber, isShowOrders, ConvertToUniversalDateFormat(fromDate), ConvertToUniversalDateFormat(toDate) };
                IEnumerable<DisplayOpenOrdersEntity> _displayOpenOrdersEntity;

                if (SharedConstants.IsApiAvail)
                    _displayOpenOrdersEntity = await ServiceManager<DisplayOpenOrdersEntity>.PostResponseAsyncEntity("BrowserAR/GetOpenOrdersInfo", _clientInfoForAREnquiryEntity);
                else
                    _displayOpenOrdersEntity = _browserARService.GetOpenOrdersInfo(customerNumber, isShowOrders, fromDate, toDate);

                // Like GetQuotesInfo, the local result is passed back without ToList.
                return _displayOpenOrdersEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return DisplayCustomerEnquiryEntity
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<DisplayCustomerEnquiryEntity>> GetContractBillEnquiriesSelect(string customerNumber)
        {
            try
            {
                IEnumerable<DisplayCustomerEnquiryEntity> _displayCustomerEnquiryEntity;

                // GET keyed by customer number; the local result is materialised with ToList
                // before returning.
                if (SharedConstants.IsApiAvail)
                    _displayCustomerEnquiryEntity = await ServiceManager<DisplayCustomerEnquiryEntity>.GetResponseAsync("BrowserAR/GetContractBillEnquiriesSelect/" + customerNumber);
                else
                    _displayCustomerEnquiryEntity = _browserARService.GetContractBillEnquiriesSelect(customerNumber).ToList();

                return _displayCustomerEnquiryEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return CustTransEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<CustTransEntity>> GetAgeAnalysisData(string customerNumber, int transType, DateTime currentYearEnds, DateTime includePaidInDate, bool isParameterAvailbale)
        {
            try
            {
                // Five positional elements: customer, transType as an int, the converted year-end
                // date, the converted paid-in date, and the boolean last. Here the flag follows
                // the dates, whereas in GetQuotesInfo it precedes them.
                var _ageAnalysisData = new ArrayList { customerNumber, transType, ConvertToUniversalDateFormat(currentYearEnds), ConvertToUniversalDateFormat(includePaidInDate), isParameterAvailbale };
                IEnumerable<CustTransEntity> _custTransEntity;
                // The local call receives the unconverted DateTime values in the same parameter
                // order as the list.
                if (SharedConstants.IsApiAvail)
                    _custTransEntity = await ServiceManager<CustTransEntity>.PostResponseAsyncEntity("BrowserAR/GetAgeAnalysisData", _ageAnalysisData);
                else
                    _custTransEntity = _browserARService.GetAgeAnalysisData(customerNumber, transType, currentYearEnds, includePaidInDate, isParameterAvailbale);

                return _custTransEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return the invoice document IDs
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<string>> GetInvDocIDList(string customerNumber)
        {
            try
            {
                IEnumerable<string> _invDocIDList;

                // The element type is string, so the result is a sequence of invoice document IDs
                // rather than entities.
                if (SharedConstants.IsApiAvail)
                    _invDocIDList = await ServiceManager<string>.GetResponseAsync("BrowserAR/GetInvDocIDList/" + customerNumber);
                else
                    _invDocIDList = _browserARService.GetInvDocIDList(customerNumber).ToList();

                return _invDocIDList;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return CustomerEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<CustomerEntity>> GetLinkedCustomers(string parentCustomerNumber)
        {
            try
            {
                IEnumerable<CustomerEntity> _linkedCustomers;

                // Keyed by the parent's number. Both the route and the local call take
                // parentCustomerNumber, not the linked customers' own numbers.
                if (SharedConstants.IsApiAvail)
                    _linkedCustomers = await ServiceManager<CustomerEntity>.GetResponseAsync("BrowserAR/GetLinkedCustomers/" + parentCustomerNumber);
                else
                    _linkedCustomers = _browserARService.GetLinkedCustomers(parentCustomerNumber).ToList();

                return _linkedCustomers;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return DisplayItemSalesEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<DisplayItemSalesEntity>> GetItemSalesData(string customerNumber, DateTime fromDate, DateTime toDate)
        {
            try
            {
                // Three elements: customer, converted fromDate, converted toDate; there is no flag
                // in this payload.
                var _itemSalesData = new ArrayList { customerNumber, ConvertToUniversalDateFormat(fromDate), ConvertToUniversalDateFormat(toDate) };
                IEnumerable<DisplayItemSalesEntity> _displayItemSalesEntity;
                if (SharedConstants.IsApiAvail)
                    _displayItemSalesEntity = await ServiceManager<DisplayItemSalesEntity>.PostResponseAsyncEntity("BrowserAR/GetItemSalesData", _itemSalesData);
                else
                    _displayItemSalesEntity = _browserARService.GetItemSalesData(customerNumber, fromDate, toDate);

                return _displayItemSalesEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return DisplayCustomerTargetEntity
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<DisplayCustomerTargetEntity>> GetCustomerTargets(string customerNumber)
        {
            try
            {
                IEnumerable<DisplayCustomerTargetEntity> _displayCustomerTargetEntity;

                // A single-customer GET like the other keyed lookups; the local path materialises
                // with ToList.
                if (SharedConstants.IsApiAvail)
                    _displayCustomerTargetEntity = await ServiceManager<DisplayCustomerTargetEntity>.GetResponseAsync("BrowserAR/GetCustomerTargets/" + customerNumber);
                else
                    _displayCustomerTargetEntity = _browserARService.GetCustomerTargets(customerNumber).ToList();

                return _displayCustomerTargetEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return InvCustomerEntity
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<InvCustomerEntity>> GetCustomerItems(string customerNumber)
        {
            try
            {
                IEnumerable<InvCustomerEntity> _invCustomerEntity;
                // Items linked to one customer, fetched by the customer number in the route.
                if (SharedConstants.IsApiAvail)
                    _invCustomerEntity = await ServiceManager<InvCustomerEntity>.GetResponseAsync("BrowserAR/GetCustomerItems/" + customerNumber);
                else
                    _invCustomerEntity = _browserARService.GetCustomerItems(customerNumber).ToList();

                return _invCustomerEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return ManJobEntity
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <param name="jobOpen"></param>
        /// <param name="jobWIP"></param>
        /// <returns></returns>
        public async Task<IEnumerable<ManJobEntity>> GetCustomerManJobs(string customerNumber, int jobOpen, int jobWIP)
        {
            try
            {
                // jobOpen and jobWIP are ints sent as they are, after the customer number. There
                // are no dates, so nothing is converted, and the local call gets the same three
                // values.
                var _customerManJobs = new ArrayList { customerNumber, jobOpen, jobWIP };
                IEnumerable<ManJobEntity> _manJobEntity;
                if (SharedConstants.IsApiAvail)
                    _manJobEntity = await ServiceManager<ManJobEntity>.PostResponseAsyncEntity("BrowserAR/GetCustomerManJobs", _customerManJobs);
                else
                    _manJobEntity = _browserARService.GetCustomerManJobs(customerNumber, jobOpen, jobWIP);

                return _manJobEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return CustTransEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<CustTransEntity>> GetCustomerTransactions(string customerNumber, int transType, bool isChkOpenSalesOrder, bool IsChkZeroReceipt, DateTime fromDate, DateTime toDate)
        {
            try
            {
                // Six elements in this order: customer, transType, isChkOpenSalesOrder,
                // IsChkZeroReceipt, fromDate, toDate. The two flags sit between the type and the
                // converted dates.
                var _getCustomerTransactions = new ArrayList { customerNumber, transType, isChkOpenSalesOrder, IsChkZeroReceipt, ConvertToUniversalDateFormat(fromDate), ConvertToUniversalDateFormat(toDate) };
                IEnumerable<CustTransEntity> _custTransEntity;
                // Posts to its own route, separate from the opening-balance query below, although
                // both return CustTransEntity.
                if (SharedConstants.IsApiAvail)
                    _custTransEntity = await ServiceManager<CustTransEntity>.PostResponseAsyncEntity("BrowserAR/GetCustomerTransactions", _getCustomerTransactions);
                else
                    _custTransEntity = _browserARService.GetCustomerTransactions(customerNumber, transType, isChkOpenSalesOrder, IsChkZeroReceipt, fromDate, toDate);

                return _custTransEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return CustTransEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<CustTransEntity>> GetCustomerTransactionsOpenBal(string customerNumber, int transType, DateTime fromDate)
        {
            try
            {
                // Takes only a start date, giving a three-element list: customer, transType and
                // the converted fromDate.
                var _getCustomerTransactionsOpenBal = new ArrayList { customerNumber, transType, ConvertToUniversalDateFormat(fromDate)};
                IEnumerable<CustTransEntity> _custTransOpenBalEntity;
                if (SharedConstants.IsApiAvail)
                    _custTransOpenBalEntity = await ServiceManager<CustTransEntity>.PostResponseAsyncEntity("BrowserAR/GetCustomerTransactionsOpenBal", _getCustomerTransactionsOpenBal);
                else
                    _custTransOpenBalEntity = _browserARService.GetCustomerTransactionsOpenBal(customerNumber, transType, fromDate);

                return _custTransOpenBalEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will populate DisplayTrendsEntity
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<DisplayTrendsEntity>> GetTrendsData(string customerNumber, DateTime fromDate, DateTime toDate)
        {
            try
            {
                IEnumerable<DisplayTrendsEntity> _displayTrendsEntity;

                // The list posted to GetTrendsData holds customer, converted fromDate and
                // converted toDate in that order.
                var _getCustomerTransactionsOpenBal = new ArrayList { customerNumber, ConvertToUniversalDateFormat(fromDate), ConvertToUniversalDateFormat(toDate) };
                if (SharedConstants.IsApiAvail)
                    _displayTrendsEntity = await ServiceManager<DisplayTrendsEntity>.PostResponseAsyncEntity("BrowserAR/GetTrendsData", _getCustomerTransactionsOpenBal);
                else
                    _displayTrendsEntity = _browserARService.GetTrendsData(customerNumber, fromDate, toDate);

                return _displayTrendsEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return PaymentPlanEntity
        /// </summary>
        /// <param name="invDocID"></param>
        /// <returns></returns>
        public async Task<PaymentPlanEntity> GetPaymentPlanData(string invDocID)
        {
            try
            {

                PaymentPlanEntity _paymentPlanEntity;
                // Keyed by an invoice document ID rather than a customer number, and returns one
                // entity through GetSingleResponseAsync.
                if (SharedConstants.IsApiAvail)
                    _paymentPlanEntity = await ServiceManager<PaymentPlanEntity>.GetSingleResponseAsync("BrowserAR/GetPaymentPlanData/" + invDocID);
                else
                    _paymentPlanEntity = _browserARService.GetPaymentPlanData(invDocID);

                return _paymentPlanEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return HPContractAmountEntity
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <param name="invDocID"></param>
        /// <param name="perionEndDate"></param>
        /// <returns></returns>
        public async Task<IEnumerable<HPContractAmountEntity>> GetAmountForHPContract(string customerNumber, string invDocID, DateTime perionEndDate)
        {
            try
            {
                // Sends customer, invoice document ID and the converted period end date in that
                // order; the local call gets perionEndDate unconverted.
                var _paymentPlanEntity = new ArrayList { customerNumber, invDocID, ConvertToUniversalDateFormat(perionEndDate) };
                IEnumerable<HPContractAmountEntity> _amountForHPContractEntity;
                if (SharedConstants.IsApiAvail)
                    _amountForHPContractEntity = await ServiceManager<HPContractAmountEntity>.PostResponseAsyncEntity("BrowserAR/GetAmountForHPContract", _paymentPlanEntity);
                else
                    _amountForHPContractEntity = _browserARService.GetAmountForHPContract(customerNumber, invDocID, perionEndDate);

                return _amountForHPContractEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return InvoiceDocEntity
        /// </summary>
        /// <param name="invoiceDocID"></param>
        /// <returns></returns>
        public async Task<InvoiceDocEntity> GetHistoryTrans(string invoiceDocID)
        {
            try
            {
                InvoiceDocEntity _invoiceDocEntity;

                // Returns a single InvoiceDocEntity looked up by invoice document ID appended to
                // the route.
                if (SharedConstants.IsApiAvail)
                    _invoiceDocEntity = await ServiceManager<InvoiceDocEntity>.GetSingleResponseAsync("BrowserAR/GetHistoryTrans/" + invoiceDocID);
                else
                    _invoiceDocEntity = _browserARService.GetHistoryTrans(invoiceDocID);

                return _invoiceDocEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return CustomerPayEntity
        /// </summary>
        /// <param name="docNumber"></param>
        /// <returns></returns>
        public async Task<CustomerPayEntity> GetCustPayID(string docNumber)
        {
            try
            {
                CustomerPayEntity _customerPayEntity;

                // A single CustomerPayEntity looked up by document number; like the other
                // single-entity methods, the local result is returned without conversion.
                if (SharedConstants.IsApiAvail)
                    _customerPayEntity = await ServiceManager<CustomerPayEntity>.GetSingleResponseAsync("BrowserAR/GetCustPayID/" + docNumber);
                else
                    _customerPayEntity = _browserARService.GetCustPayID(docNumber);

                return _customerPayEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return CustomerInvoice
        /// </summary>
        /// <param name="customerNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<CustomerInvoice>> GetCustomerHistory(string customerNumber)
        {
            try
            {
                IEnumerable<CustomerInvoice> _GetCustomerHistory;

                // Customer history by customer number. The local result is materialised with
                // ToList, so the method hands back a fully read sequence on both paths.
                if (SharedConstants.IsApiAvail)
                    _GetCustomerHistory = await ServiceManager<CustomerInvoice>.GetResponseAsync("BrowserAR/GetCustomerHistory/" + customerNumber);
                else
                    _GetCustomerHistory = _browserARService.GetCustomerHistory(customerNumber).ToList();

                return _GetCustomerHistory;
            }
            catch (Exception error)
            {
                throw error;
            }
        }
    }
}
