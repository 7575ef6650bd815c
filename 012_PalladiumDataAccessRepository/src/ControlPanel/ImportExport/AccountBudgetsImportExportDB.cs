/*
 * Reads account budget rows, imports one budget entity and checks whether a GL number exists. Each
 * method picks, at call time, between a remote endpoint through ServiceManager and the local
 * AccountBudgetsImportExportService. SharedConstants.IsApiAvail is read on every call, so changing
 * it affects the next request without rebuilding this object. Both paths share one return type,
 * and exceptions go straight back to the caller.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities.ControlPanel;

namespace Palladium.DataAccess.Repository.ControlPanel.ImportExport
{
    public class AccountBudgetsImportExportDB
    {
        private readonly AccountBudgetsImportExportService _accountImportExportService;

        public AccountBudgetsImportExportDB()
        {
            _accountImportExportService = new AccountBudgetsImportExportService();
        }


        public async Task<IEnumerable<AcctMultiBudgetImportExportEntity>> GetAccountBudgets()
        {
            try
            {
                IEnumerable<AcctMultiBudgetImportExportEntity> data;
                // ToList in the local branch enumerates the service result at once. The caller
                // receives a filled list, and any error raised while enumerating surfaces inside
                // this try rather than later at the caller.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<AcctMultiBudgetImportExportEntity>.GetResponseAsync("AccountBudgetsImportExport/GetAccountBudgets");
                else
                    data = _accountImportExportService.GetAccountBudgets().ToList();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> ImportAccountBudget(AcctMultiBudgetImportExportEntity accountBudgetEntity)
        {
            try
            {
                // The entity is wrapped as the only element of the posted parameter list, while
                // the local call receives it as a plain argument.
                ArrayList parameters = new ArrayList { accountBudgetEntity };
                string data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.PostResponseAsync("AccountBudgetsImport/ImportAccountBudget", parameters);
                else
                    data = _accountImportExportService.ImportAccountBudget(accountBudgetEntity);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<bool> IsGLNumberExist(string glNumber)
        {
            try
            {
                bool data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetResponseResultBoolAsync("AccountBudgetsImport/IsGLNumberExist");
                else
                    data = _accountImportExportService.IsGLNumberExist(glNumber);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


    }
}
