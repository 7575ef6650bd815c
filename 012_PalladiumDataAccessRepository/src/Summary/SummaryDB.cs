/*
 * Gives callers six summary reads, and each fetches the same data one of two ways, chosen by a
 * check of SharedConstants.IsApiAvail inside the method. One way calls
 * ServiceManager.GetResponseAsync with a Summary/ route. The other calls the SummaryServices
 * instance that this class builds. No method depends on another or on call order, and the only
 * shared state is that service instance and the flag. On the local path each result is copied into
 * a List with ToList, and because that path has no await, the service runs synchronously before
 * the Task is returned.
 */
using Palladium.BusinessService.Summary;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.PartialEntities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Summary
{
    public class SummaryDB
    {
        #region Private Variables
        /// <summary>
        /// Built once per SummaryDB in the constructor and read only on the local branches; the API
        /// branches never touch it.
        /// </summary>
        private readonly SummaryServices _summaryService;
        #endregion

        #region Constructor its very important to initialise all dependent services through constructor
        public SummaryDB()
        {
            _summaryService = new SummaryServices();
        }

        #endregion

        #region Get Account Details List
        /// <summary>
        /// Returns account rows from the Summary/GetAccountDetailsList route when the flag is set,
        /// otherwise from the local service, materialised into a List.
        /// </summary>
        public async Task<IEnumerable<AccountEntity>> GetAccountDetailsList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<AccountEntity>.GetResponseAsync("Summary/GetAccountDetailsList");
                }
                else
                {
                    return _summaryService.GetAccountDetailsList().ToList();
                }
            }
            catch (Exception ex)
            {
                // Rethrows whatever either branch raised, so every failure still reaches the
                // caller when it awaits the Task.
                throw ex;
            }
        }

        #endregion

        #region Get Account Details List PY
        /// <summary>
        /// Same two-way read as GetAccountDetailsList, but for the PY rows typed as
        /// AccountsLYEntity, from Summary/GetAccountDetailsListPY.
        /// </summary>
        public async Task<IEnumerable<AccountsLYEntity>> GetAccountDetailsListPY()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<AccountsLYEntity>.GetResponseAsync("Summary/GetAccountDetailsListPY");
                }
                else
                {
                    return _summaryService.GetAccountDetailsListPY().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Get Invoice Doc P

        public async Task<IEnumerable<InvoiceDocPEntity>> GetInvoiceDocP()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InvoiceDocPEntity>.GetResponseAsync("Summary/GetInvoiceDocP");
                }
                else
                {
                    return _summaryService.GetInvoiceDocP().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Get Invoice Doc

        public async Task<IEnumerable<InvoiceDocEntity>> GetInvoiceDoc()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InvoiceDocEntity>.GetResponseAsync("Summary/GetInvoiceDoc");
                }
                else
                {
                    return _summaryService.GetInvoiceDoc().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Get Summary Detail Data CY
        /// <summary>
        /// The index is appended as the last path segment, so 3 requests
        /// Summary/GetSummaryDetailDataCY/3; on the local path the same int is passed straight to
        /// the service.
        /// </summary>
        public async Task<IEnumerable<SummaryDetailEntity>> GetSummaryDetailDataCY(int selectedListItemIndex)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<SummaryDetailEntity>.GetResponseAsync("Summary/GetSummaryDetailDataCY/" + selectedListItemIndex);
                }
                else
                {
                    return _summaryService.GetSummaryDetailDataCY(selectedListItemIndex).ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Get Summary Detail Data PY
        /// <summary>
        /// Mirrors GetSummaryDetailDataCY with the PY route and service method; both return
        /// SummaryDetailEntity, so callers tell the two apart only by which method they called.
        /// </summary>
        public async Task<IEnumerable<SummaryDetailEntity>> GetSummaryDetailDataPY(int selectedListItemIndex)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<SummaryDetailEntity>.GetResponseAsync("Summary/GetSummaryDetailDataPY/" + selectedListItemIndex);
                }
                else
                {
                    return _summaryService.GetSummaryDetailDataPY(selectedListItemIndex).ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

    }
}
