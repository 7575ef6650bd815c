/*
 * Lists, adds and deletes expense types. On each call it picks between the web API (through
 * ServiceManager) and a local ExpenseTypeService, based on SharedConstants.IsApiAvail. The service
 * is built once in the constructor and is used only when the flag is off. Add and delete return
 * whatever status string the chosen path produces.
 */
using Palladium.BusinessService.FixedAssets;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common;


namespace Palladium.DataAccess.Repository.FixedAssets
{
    public class ExpenseTypeDB
    {
        readonly ExpenseTypeService _expenseTypeService;
        public ExpenseTypeDB()
        {
            _expenseTypeService = new ExpenseTypeService();
        }

        //Display Expense types list
        public async Task<IEnumerable<ExpenseTypeEntity>> GetExpenseTypes()
        {
            try
            {
                 IEnumerable<ExpenseTypeEntity> expenseTypesEntity;

                if (SharedConstants.IsApiAvail)
                {
                    expenseTypesEntity = await ServiceManager<ExpenseTypeEntity>.GetResponseAsync(@"ExpenseType/GetExpenseTypes");
                }
                else
                {
                    // ToList enumerates the service result right away, so any failure while
                    // reading surfaces inside this try.
                    expenseTypesEntity = _expenseTypeService.GetExpenseTypes().ToList();
                }
                
                return expenseTypesEntity;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Add New Expense types
        public async Task<string> AddExpenseTypes(ExpenseTypeEntity expenseTypeEntity)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // The request body type is ExpenseTypeEntity, and the response is read as a
                    // status string.
                    status = await ServiceManager<String>.PostResponseAsync<ExpenseTypeEntity>(@"ExpenseType/AddExpenseTypes", expenseTypeEntity);
                }
                else
                {
                    status = _expenseTypeService.AddExpenseTypes(expenseTypeEntity);
                }
                
                return status;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteExpenseTypes(string code)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // The code is appended as the last route segment; an empty code leaves the
                    // route ending in a slash.
                    status = await ServiceManager<String>.DeleteResponseAsync(@"ExpenseType/DeleteExpenseTypes/" + code);
                }
                else
                {
                    status = _expenseTypeService.DeleteExpenseTypes(code);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
