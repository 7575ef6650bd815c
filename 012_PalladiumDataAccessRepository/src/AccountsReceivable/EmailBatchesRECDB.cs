/*
 * Gathers and removes email batch data for receivables documents. It reads invoice and order
 * details filtered by document type, status, date range and customer, finds customer records for
 * batches, and looks up invoice, order and quote form locations for a machine. Each method tests
 * SharedConstants.IsApiAvail on every call and either calls a ServiceManager HTTP helper or the
 * EmailBatchesRECService built in the constructor. Values for the API POST calls are packed into
 * an ArrayList in a fixed order, with dates converted by
 * CommonFunctions.ConvertToUniversalDateFormat. The local service receives the typed arguments
 * directly.
 */
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using System.Threading.Tasks;
using System.Web;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class EmailBatchesRECDB : BaseEntity
    {
        /// <summary>
        /// Not readonly, but only the constructor assigns it, and only the local branches read it.
        /// </summary>
        EmailBatchesRECService _emailBatchesRECService;
        public EmailBatchesRECDB()
        {
            _emailBatchesRECService = new EmailBatchesRECService();
        }

        public async Task<IEnumerable<InvoiceOrderDetailsEntity>> GetInvoiceOrderDetails(byte selectedDocType, byte selectedStatus, DateTime startDate, DateTime endDate, string customerName)
        {
            try
            {
                // The body holds five values by position: document type, status, start date, end
                // date and customer name. The two bytes are added as boxed byte values.
                ArrayList objCollection = new ArrayList();
                objCollection.Add(selectedDocType);
                objCollection.Add(selectedStatus);
                // Only the API copy of each date is converted; the local branch below gets the raw
                // DateTime.
                objCollection.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
                objCollection.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate));
                objCollection.Add(customerName);
                IEnumerable<InvoiceOrderDetailsEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<InvoiceOrderDetailsEntity>.PostResponseAsyncEntity<ArrayList>("EmailBatchesREC/GetInvoiceOrderDetails", objCollection);
                }
                else
                {
                    result = _emailBatchesRECService.GetInvoiceOrderDetails(selectedDocType, selectedStatus, startDate, endDate, customerName);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> RemoverSelectedEmailBatch(List<string> emailBatchIdList, byte documentType)
        {
            try
            {
                ArrayList objCollection = new ArrayList();
                // The id list goes in as one element and documentType as a second. The posted
                // ArrayList therefore always has two items, however many batch ids are selected.
                objCollection.Add(emailBatchIdList);
                objCollection.Add(documentType);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync<ArrayList>("EmailBatchesREC/RemoverSelectedEmailBatch", objCollection);
                }
                else
                {
                    // The local service takes the typed list and byte directly, without the
                    // ArrayList.
                    result = _emailBatchesRECService.RemoverSelectedEmailBatch(emailBatchIdList, documentType);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CustomerEntity>> GetCustomerListForEmailBatch()
        {
            {
                try
                {
                    IEnumerable<CustomerEntity> result;
                    if (SharedConstants.IsApiAvail)
                    {
                        // This route sits under the "CustomerPricelistSend/" prefix rather than
                        // "EmailBatchesREC/", while the local branch still uses the email-batch
                        // service.
                        result = await ServiceManager<CustomerEntity>.GetResponseAsync("CustomerPricelistSend/GetCustomerListForEmail");
                    }
                    else
                    {
                        result = _emailBatchesRECService.GetCustomerListForEmailBatch();
                    }
                    return result;
                }
                catch (Exception Ex) { throw Ex; }
            }
        }

        public async Task<CustomerEntity> GetCustomerForInvoiceEmailBatchesREC(string customerName)
        {
            try
            {
                CustomerEntity result;
                if (SharedConstants.IsApiAvail)
                {
                    // Reads one customer, with the name forming the last route segment; the order
                    // variant further down has the same shape on its own route.
                    result = await ServiceManager<CustomerEntity>.GetSingleResponseAsync("EmailBatchesREC/GetCustomerForInvoiceEmailBatchesREC/" + customerName);
                }
                else
                {
                    result = _emailBatchesRECService.GetCustomerForInvoiceEmailBatchesREC(customerName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> GetFormLocationForEmailBatchesREC(string iNVFormDocName, string machineName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Two values become two route segments. For example, document name "FormA" on
                    // machine "PC1" gives
                    // "EmailBatchesREC/GetFormLocationForEmailBatchesREC/FormA/PC1", and the reply
                    // is read as a single string.
                    result = await ServiceManager<string>.GetSingleResponseAsync("EmailBatchesREC/GetFormLocationForEmailBatchesREC/" + iNVFormDocName + "/" + machineName);
                }
                else
                {
                    result = _emailBatchesRECService.GetFormLocationForEmailBatchesREC(iNVFormDocName, machineName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<CustomerEntity> GetCustomerForOrderEmailBatchesREC(string customerName)
        {
            try
            {
                CustomerEntity result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CustomerEntity>.GetSingleResponseAsync("EmailBatchesREC/GetCustomerForOrderEmailBatchesREC/" + customerName);
                }
                else
                {
                    result = _emailBatchesRECService.GetCustomerForOrderEmailBatchesREC(customerName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }
        public async Task<string> GetFormLocationForOrderEmailBatchesREC(string iNVFormDocName, string machineName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Same two-segment shape as the invoice lookup, but on the order route and the
                    // order method of the local service.
                    result = await ServiceManager<string>.GetSingleResponseAsync("EmailBatchesREC/GetFormLocationForOrderEmailBatchesREC/" + iNVFormDocName + "/" + machineName);
                }
                else
                {
                    result = _emailBatchesRECService.GetFormLocationForOrderEmailBatchesREC(iNVFormDocName, machineName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> GetFormLocationForQuoteEmailBatchesREC(string iNVFormDocName, string machineName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Same two-segment shape again, for quote forms; only the route name and the
                    // local service method differ.
                    result = await ServiceManager<string>.GetSingleResponseAsync("EmailBatchesREC/GetFormLocationForQuoteEmailBatchesREC/" + iNVFormDocName + "/" + machineName);
                }
                else
                {
                    result = _emailBatchesRECService.GetFormLocationForQuoteEmailBatchesREC(iNVFormDocName, machineName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }
    }
}
