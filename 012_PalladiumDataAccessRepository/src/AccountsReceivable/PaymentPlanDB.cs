/*
 * Supplies three payment plan helpers: a tax rate lookup, a plan insert and a currency symbol
 * lookup. Each goes to a PaymentPlan API route when SharedConstants.IsApiAvail is set, or to a
 * local PaymentPlanService otherwise. The service is created in the constructor and shared by the
 * three methods.
 */
using System;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common.Services;
using Palladium.Common;
using System.Threading.Tasks;
using System.Collections;
using Palladium.Entities;



namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class PaymentPlanDB
    {

        /// <summary>
        /// Not readonly, though in this class only the constructor assigns it.
        /// </summary>
        PaymentPlanService _paymentPlanService;
        public PaymentPlanDB()
        {
            _paymentPlanService = new PaymentPlanService();
        }

        public async Task<decimal> GetTaxRate(string taxCode)
        {
            try
            {

                // The tax code is wrapped in a one-element list and posted, instead of being
                // placed in the route as the currency lookup below does.
                var paramList = new ArrayList() { taxCode };
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncDecimal("PaymentPlan/GetTaxRate", paramList) : _paymentPlanService.GetTaxRate(taxCode);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<string> PaymentPlanInsert(PaymentPlanEntity paymentPlanEntityObject, string customerName)
        {
            try
            {
                // Positional list with the plan entity first and the customer name second.
                var paramList = new ArrayList();
                paramList.Add(paymentPlanEntityObject);
                paramList.Add(customerName);



                return SharedConstants.IsApiAvail ? await ServiceManager<CreditNoteReasonCodesEntity>.PostResponseAsync<ArrayList>("PaymentPlan/PaymentPlanInsert", paramList) : _paymentPlanService.PaymentPlanInsert(paymentPlanEntityObject, customerName);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<string> GetCurrencySymbol(string currencyCode)
        {
            try
            {
                // The currency code becomes the final route segment, and the symbol string comes
                // back from whichever branch runs.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("PaymentPlan/GetCurrencySymbol/" + currencyCode) : _paymentPlanService.GetCurrencySymbol(currencyCode);

            }
            catch (Exception exception)
            {
                throw exception;
            }

        }

    }
}
