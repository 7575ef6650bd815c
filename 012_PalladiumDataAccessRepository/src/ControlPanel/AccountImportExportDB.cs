/*
 * Reads accounts, account classes, GL segment setup and financial months, and imports accounts,
 * for the control panel. Each async method reads SharedConstants.IsApiAvail on every call: when it
 * is set, the method calls a relative route through ServiceManager, and otherwise it calls the
 * AccountImpExpService made in the constructor. Both paths return the same shape, so a caller
 * can't tell which one ran. Exceptions from either path are caught and thrown on to the caller.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class AccountImportExportDB
    {
        /// <summary>
        /// Made once per instance and reused by every local-branch call. GetFinancialMonths uses it
        /// whatever the flag says.
        /// </summary>
        private readonly AccountImpExpService _accountImportExportService;
        public AccountImportExportDB()
        {
            _accountImportExportService = new AccountImpExpService();
        }

        /// <summary>
        /// Get Account List
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<AccountImportExportEntity>> GetAccountList()
        {
            try
            {
                IEnumerable<AccountImportExportEntity> accountList;
                // The flag is read on each call, so changing it affects the next call without
                // rebuilding this object. On the local branch the flag is passed on to
                // GetAccounts, and there it has just been read as false.
                if (SharedConstants.IsApiAvail)
                    accountList = await ServiceManager<AccountImportExportEntity>.GetResponseAsync("AccountsImport/GetAccounts");
                else
                    accountList = _accountImportExportService.GetAccounts(SharedConstants.IsApiAvail).ToList();
                return accountList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Import Accounts
        /// </summary>
        /// <param name="accountEntities"></param>
        /// <param name="homeCurrency"></param>
        /// <param name="lstGridColsMonthsAndFields"></param>
        /// <param name="lstMonthsOfFinancialYears"></param>
        /// <returns></returns>
        public async Task<string> ImportAccounts(AccountImportExportEntity accountEntities, string homeCurrency, List<Tuple<string,int>> lstGridColsMonthsAndFields, List<Tuple<string,int>> lstMonthsOfFinancialYears )
        {
            try
            {
                // Positional payload for the API route: slot 0 is the account entity and slot 1 is
                // the home currency. Reordering the Add calls changes what each slot holds. The
                // two tuple lists go only to the local service call.
                var accountinds = new ArrayList();
                accountinds.Add(accountEntities);
                accountinds.Add(homeCurrency);
                string status;
                // The status string from whichever path runs is returned unchanged, including null
                // or empty.
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("AccountsImport/ImportAccounts", accountinds);
                else
                    status = _accountImportExportService.ImportAccounts(accountEntities, homeCurrency, SharedConstants.IsApiAvail, lstGridColsMonthsAndFields, lstMonthsOfFinancialYears);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets Financial Months
        /// </summary>
        /// <returns></returns>
        public string GetFinancialMonths()
        {
            try
            {
                // There is no API branch here. This method always uses the local service, whatever
                // the value of SharedConstants.IsApiAvail.
                return _accountImportExportService.GetFinancialYears();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetGLSegmentSetupList()
        {
            try
            {
                string GLSegment;
                // Both paths yield a single string. The API call is typed on
                // GLSegmentFormatSetupEntity but uses the string-result helper, so no entity list
                // is built.
                if (SharedConstants.IsApiAvail)
                    GLSegment = await ServiceManager<GLSegmentFormatSetupEntity>.GetResponseResultStringAsync("AccountsImport/GetGLAccountSegment");
                else
                    GLSegment = _accountImportExportService.GetGLAccountSegment();
                return GLSegment;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get the Accounts class
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<AccountClassEntity>> GetAccountsClass()
        {
            try
            {
                IEnumerable<AccountClassEntity> accountList;
                // ToList on the local branch runs the sequence inside the try. If the sequence is
                // lazy, any error raised while enumerating it surfaces here and not later in the
                // caller.
                if (SharedConstants.IsApiAvail)
                    accountList = await ServiceManager<AccountClassEntity>.GetResponseAsync("AccountsImport/GetAccountsClass");
                else
                    accountList = _accountImportExportService.GetAccountsClass().ToList();
                return accountList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //to get list of all account names from Account, Head office and Subsidiaries//
        /// <summary>
        /// Get list of all accounts
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<AccountEntity>> GetAllAccountsList()
        {
            try
            {
                IEnumerable<AccountEntity> allAccountsList;
                if (SharedConstants.IsApiAvail)
                    allAccountsList = await ServiceManager<AccountEntity>.GetResponseAsync("AccountsImport/GetAllAccountsList");
                else
                    allAccountsList = _accountImportExportService.GetAllAccountsList().ToList();
                return allAccountsList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
    }
}
