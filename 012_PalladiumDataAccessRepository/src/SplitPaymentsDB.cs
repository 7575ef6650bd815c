/*
 * Looks up split payment data for point-of-sale documents: tender types for a drawer, existing
 * split payments and advance payment values for a document, lay-by tender types and an account
 * currency. Most methods choose on each call between the API, through ServiceManager, and the
 * SplitPaymentsService built in the constructor, based on SharedConstants.IsApiAvail.
 * GetTenderTypeForSplitPaymentsForVB is the exception: it is synchronous and always uses the local
 * service.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
    public class SplitPaymentsDB
    {
        SplitPaymentsService _splitPaymentsService;

        public SplitPaymentsDB()
        {
            _splitPaymentsService = new SplitPaymentsService();
        }

        public async Task<IEnumerable<TenderTypesEntity>> GetTenderTypeForSplitPayments(string pOSDrawer, bool isCashSale)
        {
            // Positional POST body with pOSDrawer first and isCashSale second.
            ArrayList _values = new ArrayList();
            _values.Add(pOSDrawer);
            _values.Add(isCashSale);
            try
            {
                IEnumerable<TenderTypesEntity> _tenderTypes;
                if (SharedConstants.IsApiAvail)
                {
                    _tenderTypes = await ServiceManager<TenderTypesEntity>.PostResponseAsyncEntity("SplitPayments/GetTenderTypeForSplitPayments", _values);
                }
                else
                {
                    // ToList forces the local query to run before the method returns, inside the
                    // try.
                    _tenderTypes = _splitPaymentsService.GetTenderTypeForSplitPayments(pOSDrawer, isCashSale).ToList();
                }
                return _tenderTypes;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Blocking counterpart of GetTenderTypeForSplitPayments that never checks IsApiAvail, so
        /// it uses only the local service even when the API flag is set.
        /// </summary>
        public IEnumerable<TenderTypesEntity> GetTenderTypeForSplitPaymentsForVB(string pOSDrawer, bool isCashSale)
        {
            ArrayList _values = new ArrayList();
            _values.Add(pOSDrawer);
            _values.Add(isCashSale);
            try
            {
                // ToList runs the query here, so its errors surface inside this try.
                return _splitPaymentsService.GetTenderTypeForSplitPayments(pOSDrawer, isCashSale).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<InvoiceDocSplitPmtEntity>> GetInvoiceDocSplitPmt(string documentNo)
        {
            try
            {
                IEnumerable<InvoiceDocSplitPmtEntity> _invoiceDocSplitPmt;
                if (SharedConstants.IsApiAvail)
                {
                    // documentNo is appended to the route as given.
                    _invoiceDocSplitPmt = await ServiceManager<InvoiceDocSplitPmtEntity>.GetResponseAsync("SplitPayments/GetInvoiceDocSplitPmt/" + documentNo);
                }
                else
                {
                    _invoiceDocSplitPmt = _splitPaymentsService.GetInvoiceDocSplitPmt(documentNo).ToList();
                }
                return _invoiceDocSplitPmt;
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
                decimal _advancePaymentValue;
                if (SharedConstants.IsApiAvail)
                {
                    // The API reply comes through the long-result helper and is converted with
                    // Convert.ToDecimal, so both branches yield a decimal.
                    _advancePaymentValue = Convert.ToDecimal(await ServiceManager<string>.GetResponseResultLongAsync("SplitPayments/GetAdvancePaymentValue/" + documentNo));
                }
                else
                {
                    _advancePaymentValue = _splitPaymentsService.GetAdvancePaymentValue(documentNo);
                }
                return _advancePaymentValue;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The API path calls the GetAdvancePaymentTenderTypesForLayBy route and reads the reply as
        /// TenderTypesEntity items. The local path calls GetAdvancePaymentTenderTypesForLayBy.
        /// </summary>
        public async Task<IEnumerable<TenderTypesEntity>> GetAdvancePaymentTenderTypesForLayBy(string documentNo)
        {
            try
            {
                IEnumerable<TenderTypesEntity> _tenderTypes;
                if (SharedConstants.IsApiAvail)
                {
                    _tenderTypes = await ServiceManager<TenderTypesEntity>.GetResponseAsync("SplitPayments/GetAdvancePaymentTenderTypesForLayBy/" + documentNo);
                }
                else
                {
                    // ToList on the local path runs the query inside the try and returns a
                    // finished list.
                    _tenderTypes = _splitPaymentsService.GetAdvancePaymentTenderTypesForLayBy(documentNo).ToList();
                }
                return _tenderTypes;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<CurrencyEntity> GetAccountCurrency(string accountNumber)
        {
            // Unlike the other methods, this one has no try/catch; exceptions from either path
            // still reach the caller, only without the catch-and-rethrow step.
            CurrencyEntity _currency;
            if (SharedConstants.IsApiAvail)
            {
                // The reply is read as one CurrencyEntity, with accountNumber as the last path
                // segment.
                _currency = await ServiceManager<CurrencyEntity>.GetSingleResponseAsync("SplitPayments/GetAccountCurrency/" + accountNumber);
            }
            else
            {
                _currency = _splitPaymentsService.GetAccountCurrency(accountNumber);
            }
            return _currency;
        }
    }
}
