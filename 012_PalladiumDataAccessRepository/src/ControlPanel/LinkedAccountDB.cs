/*
 * Linked-account data is read and saved, with an API-or-local switch on some methods and
 * local-only calls on others. The four async methods check SharedConstants.IsApiAvail on each
 * call. They then use either a "LinkedAccount/..." route or the LinkedAccountService built in the
 * constructor. The three synchronous methods at the end always call the local service directly,
 * whatever the flag says. Every method catches exceptions and throws them on to the caller.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class LinkedAccountDB
    {
        #region Private Variable

        /// <summary>
        /// One service instance, shared by every local branch and by the three local-only methods.
        /// </summary>
        private readonly LinkedAccountService _linkedAccountService;

        #endregion

        public LinkedAccountDB()
        {
            _linkedAccountService = new LinkedAccountService();
        }

        public async Task<IEnumerable<AccountEntity>> GetAllAccounts()
        {
            try
            {
                IEnumerable<AccountEntity> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"LinkedAccount/GetAllAccounts";
                    taskResult = await ServiceManager<AccountEntity>.GetResponseAsync(route);
                }
                else
                {
                    taskResult = _linkedAccountService.GetAllAccounts().ToList();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same route-or-service pattern as GetAllAccounts, using the "LY" variants of the route
        /// and the service method.
        /// </summary>
        public async Task<IEnumerable<AccountEntity>> GetAllAccountsLY()
        {
            try
            {
                IEnumerable<AccountEntity> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"LinkedAccount/GetAllAccountsLY";
                    taskResult = await ServiceManager<AccountEntity>.GetResponseAsync(route);
                }
                else
                {
                    taskResult = _linkedAccountService.GetAllAccountsLY().ToList();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saving returns a collection of LinkedAccountsSaveResultEntity rather than a status
        /// string, so the API branch uses PostResponseAsyncEntity.
        /// </summary>
        public async Task<IEnumerable<LinkedAccountsSaveResultEntity>> SaveLinkedAccount(LinkedAccountSaveRequestEntity pRequestEntity)
        {
            try
            {
                IEnumerable<LinkedAccountsSaveResultEntity> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"LinkedAccount/SaveLinkedAccount";
                    taskResult = await ServiceManager<LinkedAccountsSaveResultEntity>.PostResponseAsyncEntity(route, pRequestEntity);
                }
                else
                {
                    taskResult = _linkedAccountService.SaveLinkedAccount(pRequestEntity);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Fetches label entities for the linked-account screen from the API route or the local
        /// service. The result is turned into a list on the local branch.
        /// </summary>
        public async Task<IEnumerable<LinkedAccLabelDynamicEntity>> GetLinkAccountsDynamicLabels()
        {
            try
            {
                IEnumerable<LinkedAccLabelDynamicEntity> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"LinkedAccount/GetLinkAccountsDynamicLabels";
                    taskResult = await ServiceManager<LinkedAccLabelDynamicEntity>.GetResponseAsync(route);
                }
                else
                {
                    taskResult = _linkedAccountService.GetLinkAccountsDynamicLabels().ToList();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Synchronous and always local: no IsApiAvail check, so this runs against the local
        /// service even when the API is on.
        /// </summary>
        public decimal GetBalanceDueByAccountType(string strAccount, int intAccountType)
        {
            try
            {
                return _linkedAccountService.GetBalanceDueByAccountType(strAccount, intAccountType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Nullable return; the local service may give null. This method is always local as well.
        /// </summary>
        public DateTime? GetJournalDate(string strAccount)
        {
            try
            {
                return _linkedAccountService.GetJournalDate(strAccount);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// No return value and always local. Whatever the service does with pRequestEntity is not
        /// reported back here.
        /// </summary>
        public void CreateJournalEntriesToBalanceAccounts(LinkedAccountSaveRequestEntity pRequestEntity)
        {
            try
            {
                _linkedAccountService.CreateJournalEntriesToBalanceAccounts(pRequestEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
