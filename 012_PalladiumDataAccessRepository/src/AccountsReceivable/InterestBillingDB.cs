/*
 * Wraps interest-billing lookups and updates so that each call goes either to the remote API or to
 * an in-process InterestBillingService, chosen per call by SharedConstants.IsApiAvail. Every
 * method has the same shape. It builds a route or a positional parameter list, then awaits the
 * matching ServiceManager helper when the API flag is set. Otherwise it calls the service method
 * of the same name synchronously and hands its result back through the task. The one service
 * instance is created in the constructor and shared by all methods of a repository object, and no
 * call order is required.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using System.Threading.Tasks;


namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class InterestBillingDB
    {
        /// <summary>
        /// Created once per repository instance even when IsApiAvail is true and the service is
        /// never used, because the flag is only read inside each method.
        /// </summary>
        private readonly InterestBillingService _interestBillingService;

        public InterestBillingDB()
        {
            _interestBillingService = new InterestBillingService();
        }

        public async Task<int> GetTaxCodeCount()
        {
            try
            {
               // The flag is read on every call, so changing it at runtime switches the next call
               // between the API and the local service without recreating this object.
               return  SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync($"InterestBilling/GetTaxCodeCount") : _interestBillingService.GetTaxCodeCount();
            }
            catch (Exception exception)
            {
                // Rethrows the caught exception object without logging or wrapping, so callers
                // must handle failures from whichever branch ran.
                throw exception;
            }
        }

        public async Task<IntBillTrackingEntity> GetTaxCodeForUser(string userName)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<IntBillTrackingEntity>.GetSingleResponseAsync($"InterestBilling/GetTaxCodeForUser/" + userName) : _interestBillingService.GetTaxCodeForUser(userName);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<IEnumerable<CustomerTransactionEntity>> FillCustomerData(bool isHPCheck, DateTime runDate)
        {
            try
            {
                // The list is positional, with the flag first and the run date second. The date is
                // turned into the universal text format by CommonFunctions before it is posted,
                // while the local branch receives the original DateTime.
                var paramList = new ArrayList() { isHPCheck, CommonFunctions.ConvertToUniversalDateFormat(runDate) };

                return SharedConstants.IsApiAvail ? await ServiceManager<CustomerTransactionEntity>.PostResponseAsyncEntity($"InterestBilling/FillCustomerData", paramList) : _interestBillingService.FillCustomerData(isHPCheck, runDate);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<IEnumerable<IntBillTrackingEntity>> GetIntBillTrackingData(string customerName)
        {
            try
            {
                // ToList enumerates the local service's result here, so any error raised while
                // enumerating surfaces inside this try rather than in the caller's loop.
                return SharedConstants.IsApiAvail ? await ServiceManager<IntBillTrackingEntity>.GetResponseAsync($"InterestBilling/GetIntBillTrackingData/" + customerName) : _interestBillingService.GetIntBillTrackingData(customerName).ToList();
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<IEnumerable<IntBillTrackingDTEntity>> GetTrackingDataDTForGrid(long trackID)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<IntBillTrackingDTEntity>.GetResponseAsync($"InterestBilling/GetTrackingDataDTForGrid/" + trackID) : _interestBillingService.GetTrackingDataDTForGrid(trackID).ToList();
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<IEnumerable<InterestItemEntity>> GetInterestBillingCustomerTransactions(IBRunEntity iBRunEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<InterestItemEntity>.GetResponseAsync($"InterestBilling/GetInterestBillingCustomerTransactions/" + iBRunEntity) : _interestBillingService.GetInterestBillingCustomerTransactions(iBRunEntity).ToList();
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<IntBillTrackingEntity> GetTrackingData(long trackID)
        {
            try
            {
                // The id is interpolated as the last path segment; for example trackID 42 gives
                // the route InterestBilling/GetTrackingData/42.
                return SharedConstants.IsApiAvail ? await ServiceManager<IntBillTrackingEntity>.GetSingleResponseAsync($"InterestBilling/GetTrackingData/{trackID}") : _interestBillingService.GetTrackingData(trackID);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<int> GetRecCount(DateTime fromDate)
        {
            try
            {
              // The date is converted to the universal text format before it becomes part of the
              // route, whereas the local service receives the DateTime itself.
              return  SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync($"InterestBilling/GetRecCount/" + CommonFunctions.ConvertToUniversalDateFormat(fromDate)) : _interestBillingService.GetRecCount(fromDate);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<decimal> GetIntRate(string customerName)
        {
            try
            {
                // The customer name is appended to the route as it stands and becomes the final
                // path segment, and the decimal rate comes back from whichever branch runs.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultDecimalAsync($"InterestBilling/GetIntRate/" + customerName) : _interestBillingService.GetIntRate(customerName);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<int> GetDelMethod(string customerName)
        {
            try
            {
               // Same route pattern as the rate lookup, but the API helper parses the response as
               // an int.
               return  SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync($"InterestBilling/GetDelMethod/" + customerName) : _interestBillingService.GetDelMethod(customerName);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<PaymentPlanEntity> GetPaymentPlanData(string customerName)
        {
            try
            {
                // The API route is GetPaymentPlanDataFotIB rather than the method's own name, so
                // the endpoint cannot be found by searching for the method name.
                return SharedConstants.IsApiAvail ? await ServiceManager<PaymentPlanEntity>.GetSingleResponseAsync($"InterestBilling/GetPaymentPlanDataFotIB/{customerName}") : _interestBillingService.GetPaymentPlanData(customerName);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<string> UpdateInvFromInterestBilling(IntBillTrackingEntity intBillTrackingEntity)
        {
            try
            {
                 
                return SharedConstants.IsApiAvail ? await ServiceManager<PaymentPlanEntity>.GetResponseString($"InterestBilling/UpdateInvFromInterestBilling/" + intBillTrackingEntity) : _interestBillingService.UpdateInvFromInterestBilling(intBillTrackingEntity);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<long> GetCustomerTransactionId(string custName, string invoiceNr)
        {
            try
            {
                // Both values become path segments in order; for example custName C001 and
                // invoiceNr 1005 give InterestBilling/GetCustomerTransactionId/C001/1005.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultLongAsync($"InterestBilling/GetCustomerTransactionId/" + custName + "/" + invoiceNr) : _interestBillingService.GetCustomerTransactionId(custName, invoiceNr);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<decimal> GetSumOfAllPeriodIB(string custName, string customerTransactionId, DateTime periodInterestDate)
        {
            try
            {
                // Three segments are joined with slashes: customer name, transaction id and period
                // date. The date goes through DateTime's default string conversion, so its text
                // follows the current culture's format.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultDecimalAsync($"InterestBilling/GetSumOfAllPeriodIB/" + custName + "/" + customerTransactionId + "/" + periodInterestDate) : _interestBillingService.GetSumOfAllPeriodIB(custName, customerTransactionId, periodInterestDate);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
    }
}
