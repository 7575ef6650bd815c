/*
 * Gives payout screens payment recording, currency and exchange-rate lookups, the next payment
 * document number, the cash tender type and drawer balances. Most methods read
 * SharedConstants.IsApiAvail per call and either call a ServiceManager route or the
 * POSPayoutService built by the constructor. GetCashTenderTypesByDrawer and GetAccountCurrency
 * call the local service without checking the flag. Lookups put their arguments in the route,
 * while RecordPaymentProcess and GetCurrency post theirs as the body.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService.PointOfSale;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;

namespace Palladium.DataAccess.Repository.PointOfSale
{
    public class POSPayoutDB
    {
        /// <summary>
        /// The only constructor builds this service with no arguments, and every method that takes
        /// a local branch shares it.
        /// </summary>
        private readonly POSPayoutService _POSPayoutService;
        public POSPayoutDB()
        {
            _POSPayoutService = new POSPayoutService();
        }

        public async Task<POSPayoutEntity> RecordPaymentProcess(POSPayoutEntity salesHelperEntity)
        {
            try
            {
                // Posts the whole entity and reads the response as a POSPayoutEntity, so the
                // caller should use the returned entity from whichever path ran.
                return SharedConstants.IsApiAvail ? await ServiceManager<POSPayoutEntity>.PostResponseAsyncSingle<POSPayoutEntity>("POSPayout/RecordPaymentProcess", salesHelperEntity) : _POSPayoutService.RecordPaymentProcess(salesHelperEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetCurrency(string GLNumber)
        {
            try
            {
                // The GL number is posted as the body to a Receipts route, not a payout route.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncSingle<string>("Receipts/GetCurrency", GLNumber) : _POSPayoutService.GetCurrency(GLNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<VendorCurrencyEntity> GetVendorCurrencyCode(string vendorCode)
        {
            try
            {
                // vendorCode goes into the API route, or to the local service.
                return SharedConstants.IsApiAvail ? await ServiceManager<VendorCurrencyEntity>.GetSingleResponseAsync("POSPayout/GetVendorCurrencyCode/" + vendorCode) : _POSPayoutService.GetVendorCurrencyCode(vendorCode);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<long> GetNextPaymentDocNumber()
        {
            try
            {
                // The call is typed on string, but GetResponseResultLongAsync hands back a long,
                // matching the local service's return type.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultLongAsync("POSPayout/GetNextPaymentDocNumber") : _POSPayoutService.GetNextPaymentDocNumber();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<TenderTypesEntity> GetCashTenderTypeForPayouts()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<TenderTypesEntity>.GetSingleResponseAsync("POSPayout/GetCashTenderTypeForPayouts") : _POSPayoutService.GetCashTenderTypeForPayouts();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<decimal> GetPOSDrsAvailBalByuidSessionID(string sessionId, string paymentTypeName)
        {
            try
            {
                // Both sessionId and paymentTypeName go into the API route, and both branches
                // narrow the balance by session and tender.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultDecimalAsync("POSPayout/GetPOSDrsAvailBalByuidSessionID/" + sessionId + "/" + paymentTypeName) : _POSPayoutService.GetPOSDrsAvailBalByuidSessionID(sessionId, paymentTypeName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Local only: there is no IsApiAvail check, so this reads the local service even when the
        /// API is available, and it runs synchronously.
        /// </summary>
        public List<TenderTypesEntity> GetCashTenderTypesByDrawer(string sessionId)
        {
            try
            {
                return _POSPayoutService.GetCashTenderTypesByDrawer(sessionId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Local only and without a try/catch, so a service failure propagates directly to the
        /// caller.
        /// </summary>
        public CurrencyEntity GetAccountCurrency(string accountNumber)
        {
            return _POSPayoutService.GetAccountCurrency(accountNumber);
        }

        public async Task<string> GetExchangeRate(string customerCurrencycode, DateTime documentDate)
        {
            try
            {
                // On the API path the date is formatted by
                // CommonFunctions.ConvertToUniversalDateFormat before it goes into the route,
                // while the local service receives the DateTime itself. The rate comes back as a
                // string on both paths, so callers must parse it.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseString("Common/GetExchangeRate/" + customerCurrencycode + "/" + CommonFunctions.ConvertToUniversalDateFormat(documentDate)) : _POSPayoutService.GetExchangeRate(customerCurrencycode, documentDate);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
