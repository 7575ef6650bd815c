/*
 * Reads three counts of account-security records. Each method picks a path per call from
 * SharedConstants.IsApiAvail: either a remote call through ServiceManager on an "AccountsSec/..."
 * route, or a direct call on the AccountsSecService made in the constructor. Because the flag is
 * read on every call, changing it affects later calls without rebuilding this object.
 */
using System;
using System.Collections;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class AccountsSecDB
    {
        /// <summary>
        /// Used only on the local path; the remote branches never touch it.
        /// </summary>
        private readonly AccountsSecService _accountsSecService;

        public AccountsSecDB()
        {
            _accountsSecService = new AccountsSecService();
        }

        public async Task<int> GetTotalCountFromAccountSec()
        {
            try
            {
                int totalCount;

                if (SharedConstants.IsApiAvail)
                    totalCount = await ServiceManager<string>.GetResponseResultIntAsync("AccountsSec/GetTotalCountFromAccountSec");
                else
                    totalCount = _accountsSecService.GetTotalCountFromAccountSec();

                return totalCount;
            }
            catch (Exception ex)
            {
                // Any exception from either path reaches the caller; nothing is logged or
                // swallowed here.
                throw ex;
            }
        }

        public async Task<int> GetTotalCountFromAccountSecByGLNUmber(string glNumber)
        {
            try
            {
                // The remote endpoint takes its arguments as a positional list, so the single GL
                // number goes in slot 0.
                var list = new ArrayList();
                list.Add(glNumber);

                int totalCount;

                if (SharedConstants.IsApiAvail)
                    totalCount = await ServiceManager<string>.PostResponseAsyncInt<ArrayList>("AccountsSec/GetTotalCountFromAccountSecByGLNUmber", list);
                else
                    totalCount = _accountsSecService.GetTotalCountFromAccountSecByGLNUmber(glNumber);

                return totalCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<int> GetCountAccountSecByGLNUmberAndUserName(string glNumber, string userName)
        {
            try
            {
                // Order matters: the GL number sits at index 0 and the user name at index 1,
                // matching the parameter order of the local call.
                var list = new ArrayList();
                list.Add(glNumber);
                list.Add(userName);

                int totalCount;

                if (SharedConstants.IsApiAvail)
                    totalCount = await ServiceManager<string>.PostResponseAsyncInt<ArrayList>("AccountsSec/GetCountAccountSecByGLNUmberAndUserName", list);
                else
                    totalCount = _accountsSecService.GetCountAccountSecByGLNUmberAndUserName(glNumber, userName);

                return totalCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
