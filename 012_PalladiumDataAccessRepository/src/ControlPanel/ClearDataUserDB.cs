/*
 * Deletes accounting, sales, purchase, inventory, banking and journal data, choosing one of two
 * routes on each call: when SharedConstants.IsApiAvail is true the request goes to a remote
 * ClearData endpoint through ServiceManager, otherwise it runs against a local ClearDataService
 * built on the SqlConnection given to the constructor. Date cut-offs are converted with
 * CommonFunctions.ConvertToUniversalDateFormat only on the remote route, where they are either
 * posted as a one-element ArrayList or appended to the URL of a DELETE request. The local route
 * receives the DateTime itself. Every method except the history listing hands back a string, and
 * every caught exception is rethrown to the caller.
 */
using Palladium.BusinessService.Common;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class ClearDataUserDB
    {
        /// <summary>
        /// The only holder of the constructor's SqlConnection, so that connection backs every
        /// local-branch call and is never touched by the remote branch.
        /// </summary>
        private readonly ClearDataService _clearDataService;

        public ClearDataUserDB(SqlConnection conn)
        {
            _clearDataService = new ClearDataService(conn);
        }

        public async Task<IEnumerable<AcctHistEntity>> GetAllAccountHistory()
        {
            try
            {
                // The flag is read fresh on every call rather than once per instance, so flipping
                // it between calls switches an existing object from local to remote handling or
                // back.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<AcctHistEntity>.GetResponseAsync("ClearData/GetAllAccountHistory");
                }
                else
                {
                    // ToList enumerates the service's sequence here, so any deferred query work,
                    // and any error it raises, happens inside this try rather than later when the
                    // caller iterates.
                    return _clearDataService.GetAllAccountHistory().ToList();
                }
            }
            catch (Exception ex)
            {
                // Exceptions from the remote call or the local service reach the caller as the
                // same exception object; nothing is swallowed, logged or wrapped.
                throw ex;
            }
        }

        public async Task<string> DeleteAcccountHistory(Guid yearId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The Guid is appended as a URL path segment using its default string form,
                    // hyphenated hex digits.
                    return await ServiceManager<AcctHistEntity>.DeleteResponseAsync("ClearData/DeleteAcccountHistory/" + yearId);
                }
                else
                {
                    // ToString turns whatever the service returns into the string that both
                    // branches of this method must yield.
                    return _clearDataService.DeleteAcccountHistory(yearId).ToString();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteBankReconData(DateTime clearOnBefore)
        {
            try
            {
                // The converted date is wrapped in an ArrayList because the remote endpoint
                // receives it as a posted list body; this list is built even when the local branch
                // runs and then goes unused.
                var obj = new ArrayList();
                obj.Add(CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("ClearData/DeleteBankReconData", obj);
                }
                else
                {
                    // The local call takes the original DateTime, not the converted text, so the
                    // two routes receive the cut-off in different forms.
                    return _clearDataService.DeleteBankReconData(clearOnBefore);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteInventoryTrackingData(DateTime clearOnBefore)
        {
            try
            {
                var obj = new ArrayList();
                // Same single-element list shape as the bank reconciliation request; only the
                // endpoint differs.
                obj.Add(CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("ClearData/DeleteInventoryTrackingData", obj);
                }
                else
                {
                    return _clearDataService.DeleteInventoryTrackingData(clearOnBefore);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<string> DeleteTaxSummaryData(DateTime clearOnBefore)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Unlike the posted variants, this cut-off travels inside the URL path of a
                    // DELETE request, so the converted text becomes part of the address.
                    return await ServiceManager<string>.DeleteResponseAsync("ClearData/DeleteTaxSummaryData/" + CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));
                }
                else
                {
                    // The service result is turned into a string so both routes return the same
                    // type.
                    return _clearDataService.DeleteTaxSummaryData(clearOnBefore).ToString();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteSalesInvoiceAndReceipts(DateTime clearOnBefore)
        {
            try
            {
                var obj = new ArrayList();
                // Sales invoice and receipt clearing uses the posted-list shape, one converted
                // date as the only element.
                obj.Add(CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("ClearData/DeleteSalesInvoiceAndReceipts", obj);
                }
                else
                {
                    return _clearDataService.DeleteSalesInvoiceAndReceipts(clearOnBefore);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteDocumentSalesModule(DateTime clearOnBefore)
        {
            try
            {
                var obj = new ArrayList();
                // Sales documents use the same posted single-date list as invoices and receipts.
                obj.Add(CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("ClearData/DeleteDocumentSalesModule", obj);
                }
                else
                {
                    return _clearDataService.DeleteDocumentSalesModule(clearOnBefore);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeletePurchaseAndPayment(DateTime clearOnBefore)
        {
            try
            {
                var obj = new ArrayList();
                // Purchase and payment clearing posts the same one-element date list.
                obj.Add(CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("ClearData/DeletePurchaseAndPayment", obj);
                }
                else
                {
                    return _clearDataService.DeletePurchaseAndPayment(clearOnBefore);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeletePurchaseModuleDocument(DateTime clearOnBefore)
        {
            try
            {
                var obj = new ArrayList();
                // Purchase module documents follow the same posted single-date pattern.
                obj.Add(CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("ClearData/DeletePurchaseModuleDocument", obj);
                }
                else
                {
                    return _clearDataService.DeletePurchaseModuleDocument(clearOnBefore);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Takes no cut-off date, so the remote call is a parameterless GET whose body comes back
        /// as the result string.
        /// </summary>
        public async Task<string> DeleteCustWithoutSales()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ArrayList>.GetResponseResultStringAsync("ClearData/DeleteCustWithoutSales");
                }
                else
                {
                    return _clearDataService.DeleteCustWithoutSales();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteInvModuleDoc(DateTime clearOnBefore)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Inventory module documents use the DELETE-with-date-in-path shape, like tax
                    // summaries.
                    return await ServiceManager<string>.DeleteResponseAsync("ClearData/DeleteInvModuleDoc/" + CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));
                }
                else
                {
                    return _clearDataService.DeleteInvModuleDoc(clearOnBefore).ToString();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> DeleteInvAssemblyDocument(DateTime clearOnBefore)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Assembly documents follow the same DELETE shape with the converted date as
                    // the last path segment.
                    return await ServiceManager<string>.DeleteResponseAsync("ClearData/DeleteInvAssemblyDocument/" + CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));
                }
                else
                {
                    return _clearDataService.DeleteInvAssemblyDocument(clearOnBefore).ToString();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteInvTrafDocument(DateTime clearOnBefore)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Same DELETE request as the other inventory document deletions; only the
                    // endpoint name differs.
                    return await ServiceManager<string>.DeleteResponseAsync("ClearData/DeleteInvTrafDocument/" + CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));
                }
                else
                {
                    return _clearDataService.DeleteInvTrafDocument(clearOnBefore).ToString();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteInvItemsWithoutSales()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Like the customer variant, this takes no date and issues a parameterless
                    // GET.
                    return await ServiceManager<ArrayList>.GetResponseResultStringAsync("ClearData/DeleteInvItemsWithoutSales");
                }
                else
                {
                    return _clearDataService.DeleteInvItemsWithoutSales();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteDepositSlips(DateTime clearOnBefore)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Deposit slips are cleared through the DELETE shape, with the converted
                    // cut-off embedded in the URL.
                    return await ServiceManager<string>.DeleteResponseAsync("ClearData/DeleteDepositSlips/" + CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));
                }
                else
                {
                    return _clearDataService.DeleteDepositSlips(clearOnBefore).ToString();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteJournalEntryDoc(DateTime clearOnBefore)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Journal entry documents use the same DELETE shape; the local branch again
                    // turns the service result into a string.
                    return await ServiceManager<string>.DeleteResponseAsync("ClearData/DeleteJournalEntryDoc/" + CommonFunctions.ConvertToUniversalDateFormat(clearOnBefore));
                }
                else
                {
                    return _clearDataService.DeleteJournalEntryDoc(clearOnBefore).ToString();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


    }
}
