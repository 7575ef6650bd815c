/*
 * Sends general-ledger reads and GL posting either to GLEntry API routes or to a local
 * GLEntryService, choosing by SharedConstants.IsApiAvail on each call. The reads return the trial
 * count, account lists, account security and legend rows, department counts, and balances, each
 * with a matching LY variant where present. Commit posts one GL entry together with its journal
 * lines and returns a GLEntryReturnEntity. For the API, calls with more than one argument pack
 * their values into an ArrayList in a fixed order, while the local branch receives them as
 * ordinary parameters.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Common.Helpers;
using Palladium.Entities;
using System.Threading.Tasks;
using Palladium.Entities.PointOfSale;

namespace Palladium.DataAccess.Repository
{
    public class GLEntryDB
    {
        /// <summary>
        /// Created once in the constructor and read by the local branches.
        /// </summary>
        readonly GLEntryService _GLEntryService;
        public GLEntryDB()
        {
            _GLEntryService = new GLEntryService();
        }

        public async Task<int> GetTrialCount()
        {
            try
            {
                int result;
                if (SharedConstants.IsApiAvail)
                {
                    // ServiceManager is typed on JournalEntity here, but only an int is read from
                    // the reply.
                    result = await ServiceManager<JournalEntity>.GetResponseResultIntAsync("GLEntry/GetTrialCount");

                }
                else
                {
                    // The local service takes an int argument, passed as 0 here; the API route
                    // carries no value.
                    result = _GLEntryService.GetTrialCount(0);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<IEnumerable<AccountEntity>> GetAccountList()
        {
            try
            {
                IEnumerable<AccountEntity> accVal;
                if (SharedConstants.IsApiAvail)
                {
                    accVal = await ServiceManager<AccountEntity>.GetResponseAsync("GLEntry/GetAccountList");

                }
                else
                {
                    // ToList enumerates the service's accounts inside the try, so any enumeration
                    // error is thrown from this method.
                    accVal = _GLEntryService.GetAllAccounts().ToList();
                }
                return accVal;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<IEnumerable<AccountsSecEntity>> GetAccountSec(string accountNo)
        {
            try
            {
                ArrayList myArrayList = new ArrayList();
                // A single account number is still posted inside an ArrayList, so the body is a
                // one-element array.
                myArrayList.Add(accountNo);

                IEnumerable<AccountsSecEntity> accountSec;
                if (SharedConstants.IsApiAvail)
                {

                    accountSec = await ServiceManager<AccountsSecEntity>.PostResponseAsyncEntity<ArrayList>("GLEntry/GetAccountSec", myArrayList);

                }
                else
                {
                    accountSec = _GLEntryService.GetAccountSec(accountNo);
                }
                return accountSec;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<int> GetCountFromAccountDept(string gLNumber, int department)
        {
            try
            {
                // Index 0 holds the GL number and index 1 the boxed department.
                // PostResponseAsyncInt reads the reply as an int.
                ArrayList myArrayList = new ArrayList();
                myArrayList.Add(gLNumber);
                myArrayList.Add(department);
                int deptCount;
                if (SharedConstants.IsApiAvail)
                {

                    deptCount = await ServiceManager<AccountsDeptEntity>.PostResponseAsyncInt<ArrayList>("GLEntry/GetCountFromAccountDept", myArrayList);

                }
                else
                {
                    deptCount = _GLEntryService.GetCountFromAccountDept(gLNumber, department);
                }
                return deptCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Packs its arguments the same way as GetCountFromAccountDept, but calls the LY route and
        /// service operation.
        /// </summary>
        public async Task<int> GetCountFromAccountDeptLY(string gLNumber, int department)
        {
            try
            {
                ArrayList myArrayList = new ArrayList();
                myArrayList.Add(gLNumber);
                myArrayList.Add(department);
                int deptCount;
                if (SharedConstants.IsApiAvail)
                {
                    deptCount = await ServiceManager<AccountsDeptEntity>.PostResponseAsyncInt<ArrayList>("GLEntry/GetCountFromAccountDeptLY", myArrayList);

                }
                else
                {
                    deptCount = _GLEntryService.GetCountFromAccountDeptLY(gLNumber, department);
                }
                return deptCount;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<IEnumerable<AccountsLegendEntity>> GetAllAccountsLegend()
        {
            try
            {
                IEnumerable<AccountsLegendEntity> accVal;
                if (SharedConstants.IsApiAvail)
                {
                    accVal = await ServiceManager<AccountsLegendEntity>.GetResponseAsync("GLEntry/GetAllAccountsLegend");

                }
                else
                {
                    // The local legend rows are returned without ToList, as the service produced
                    // them.
                    accVal = _GLEntryService.GetAllAccountsLegend();
                }
                return accVal;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<decimal> GetGLBalance()
        {
            try
            {
                decimal gLEntryBalance;
                if (SharedConstants.IsApiAvail)
                {
                    // The balance is parsed as a decimal by GetResponseResultDecimalAsync.
                    gLEntryBalance = await ServiceManager<AccountEntity>.GetResponseResultDecimalAsync("GLEntry/GetGLBalance");

                }
                else
                {
                    gLEntryBalance = _GLEntryService.GetGLBalance();
                }
                return gLEntryBalance;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// LY counterpart of GetGLBalance; only the route, the ServiceManager type argument and the
        /// service operation differ.
        /// </summary>
        public async Task<decimal> GetGLBalanceLY()
        {
            try
            {
                decimal gLEntryBalance;
                if (SharedConstants.IsApiAvail)
                {
                    gLEntryBalance = await ServiceManager<AccountsLYEntity>.GetResponseResultDecimalAsync("GLEntry/GetGLBalanceLY");

                }
                else
                {
                    gLEntryBalance = _GLEntryService.GetGLBalanceLY();
                }
                return gLEntryBalance;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<GLEntryReturnEntity> Commit(GLEntryEntity GLEntry, List<JournalEntry> journalEntries)
        {
            try
            {
                // The GL entry sits at index 0 and the journal list at index 1.
                // PostResponseAsyncSingle reads back one GLEntryReturnEntity.
                ArrayList myArrayList = new ArrayList();
                myArrayList.Add(GLEntry);
                myArrayList.Add(journalEntries);

                GLEntryReturnEntity responseOfflineTransaction;
                if (SharedConstants.IsApiAvail)
                {

                    responseOfflineTransaction = await ServiceManager<GLEntryReturnEntity>.PostResponseAsyncSingle<ArrayList>("GLEntry/Commit", myArrayList);

                }
                else
                {

                    // The local commit takes a third long argument, passed as 0L here.
                    responseOfflineTransaction = _GLEntryService.Commit(GLEntry, journalEntries, 0L);


                }
                return responseOfflineTransaction;
            }
            catch (Exception)
            {
                // A bare throw rethrows the caught exception and keeps its original stack trace.
                throw;
            }

        }

    }
}
