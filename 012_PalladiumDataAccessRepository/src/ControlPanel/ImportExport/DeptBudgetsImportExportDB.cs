/*
 * Serves department budget data for import: listing budgets and department names, importing one
 * budget row and checking a GL number. Each call goes either to a remote endpoint through
 * ServiceManager or to the local DeptBudgetsImportExportService, according to
 * SharedConstants.IsApiAvail. The service object is created with the instance and used only on the
 * local path. Nothing is cached between calls, so every request reaches one of the two backends
 * afresh.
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
    public class DeptBudgetsImportExportDB
    {
        private readonly DeptBudgetsImportExportService _deptImportExportService;

        public DeptBudgetsImportExportDB()
        {
            _deptImportExportService = new DeptBudgetsImportExportService();
        }


        public async Task<IEnumerable<DeptMultiBudgetImportExportEntity>> GetDepartmentBudgets()
        {
            try
            {
                IEnumerable<DeptMultiBudgetImportExportEntity> data;
                // Local results are copied into a list with ToList, so enumeration finishes before
                // the method returns and any failure while reading is caught by this try.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<DeptMultiBudgetImportExportEntity>.GetResponseAsync("DepartmentBudgetsImport/GetDepartmentBudgets");
                else
                    data = _deptImportExportService.GetDepartmentBudgets().ToList();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetDepartments()
        {
            // Unlike its neighbours this method has no try block; an exception from either branch
            // reaches the caller the same way, just without passing through a catch and rethrow.
            IEnumerable<string> data;
            if (SharedConstants.IsApiAvail)
                data = await ServiceManager<string>.GetResponseAsync("DepartmentBudgetsImport/GetDepartmentBudgets");
            else
                data = _deptImportExportService.GetDepartments().ToList();

            return data;
        }


        public async Task<string> ImportDepartmentBudget(DeptMultiBudgetImportExportEntity DepartmentBudgetEntity)
        {
            try
            {
                // The whole budget entity is carried as the single element of the positional list
                // for the remote post; the local import takes it directly.
                ArrayList parameters = new ArrayList { DepartmentBudgetEntity };
                string data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.PostResponseAsync("DepartmentBudgetsImport/ImportDepartmentBudget", parameters);
                else
                    data = _deptImportExportService.ImportDepartmentBudget(DepartmentBudgetEntity);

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
                // Both branches yield a bool directly, so no conversion or parsing follows the
                // call.
                bool data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetResponseResultBoolAsync("AccountBudgetsImport/IsGLNumberExist");
                else
                    data = _deptImportExportService.IsGLNumberExist(glNumber);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
