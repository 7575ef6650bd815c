/*
 * Fetches and saves budget and target data (account and department budgets in CY and PY form,
 * customer, sales-person and inventory targets, and named multi-budgets). Each call goes either to
 * a remote API or to an in-process BudgetsTargetsService. Every method reads
 * SharedConstants.IsApiAvail at call time. When it is true, the method sends a GET or POST to a
 * "BudgetsTargets/..." route through ServiceManager; otherwise it calls the same-named method on
 * the single service instance the constructor creates. Posting methods pack their arguments into a
 * positional ArrayList for the API path but pass them separately to the service.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// Database class for Budgets & Targets operations
    /// </summary>
    public class BudgetsTargetsDB
    {
        /// <summary>
        /// The one service instance used by every method's non-API branch; readonly, so it stays
        /// fixed for the life of this object.
        /// </summary>
        private readonly BudgetsTargetsService _budgetsTargetsService;

        /// <summary>
        /// Default constructor
        /// </summary>
        public BudgetsTargetsDB()
        {
            // Built unconditionally, even though calls made while IsApiAvail is true never use it.
            _budgetsTargetsService = new BudgetsTargetsService();
        }

        #region all accounts

        /// <summary>
        /// This method will get all the accounts Budgets CY.
        /// </summary>
        /// <returns>List of Accounts Budgets CY</returns>
        public async Task<IEnumerable<AcctBudgetEntity>> GetAllAccountsCY()
        {
            try
            {
                IEnumerable<AcctBudgetEntity> lstAccBudgets;
                // IsApiAvail is read on each call rather than cached, so changing it between calls
                // switches an existing instance between the API and the local service.
                if (SharedConstants.IsApiAvail)
                {
                    // The route text must match the API endpoint exactly; the returned sequence is
                    // passed back as received.
                    lstAccBudgets = await ServiceManager<AcctBudgetEntity>.GetResponseAsync("BudgetsTargets/GetAllAccountsCY");
                }
                else
                {
                    // ToList forces enumeration here, so any exception raised while reading the
                    // service's sequence is thrown inside this try, and the caller gets a fully
                    // loaded list.
                    lstAccBudgets = _budgetsTargetsService.GetAllAccountsCY().ToList();
                }

                return lstAccBudgets;
            }
            catch (Exception ex)
            {
                // Exceptions from either branch go back to the caller; nothing is logged or
                // translated on the way.
                throw ex;
            }
        }

        /// <summary>
        /// This method will get all the accounts Budgets PY.
        /// </summary>
        /// <returns>List of Accounts Budgets PY</returns>
        public async Task<IEnumerable<AcctBudgetsLYEntity>> GetAllAccountsPY()
        {
            try
            {
                IEnumerable<AcctBudgetsLYEntity> lstAccBudgets;
                if (SharedConstants.IsApiAvail)
                {
                    // The PY route, the AcctBudgetsLYEntity type and the service method differ
                    // from the CY version, so changes to one must be kept paired with the others.
                    lstAccBudgets = await ServiceManager<AcctBudgetsLYEntity>.GetResponseAsync("BudgetsTargets/GetAllAccountsPY");
                }
                else
                {
                    // Materialized with ToList for the same reason as in GetAllAccountsCY.
                    lstAccBudgets = _budgetsTargetsService.GetAllAccountsPY().ToList();
                }

                return lstAccBudgets;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region all Dept

        /// <summary>
        /// This method will get all the Departments Budgets CY.
        /// </summary>
        /// <returns>List of Departments Budgets</returns>
        public async Task<IEnumerable<AccountsDeptBEntity>> GetAllDepartmentsBudgets()
        {
            try
            {
                IEnumerable<AccountsDeptBEntity> lstDeptBudgets;
                if (SharedConstants.IsApiAvail)
                {
                    // The route is fixed with no parameters, so this always returns the full
                    // department budget set from the endpoint.
                    lstDeptBudgets = await ServiceManager<AccountsDeptBEntity>.GetResponseAsync("BudgetsTargets/GetAllDepartmentsBudgets");
                }
                else
                {
                    lstDeptBudgets = _budgetsTargetsService.GetAllDepartmentsBudgets().ToList();
                }

                return lstDeptBudgets;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method will get all the Departments Budgets PY.
        /// </summary>
        /// <returns>List of Departments Budgets</returns>
        public async Task<IEnumerable<AccountsDeptBLYEntity>> GetAllDepartmentsBudgetsPY()
        {
            try
            {
                IEnumerable<AccountsDeptBLYEntity> lstDeptBudgets;
                if (SharedConstants.IsApiAvail)
                {
                    // Same pairing rule as the account PY call: route, AccountsDeptBLYEntity type
                    // and service method change together.
                    lstDeptBudgets = await ServiceManager<AccountsDeptBLYEntity>.GetResponseAsync("BudgetsTargets/GetAllDepartmentsBudgetsPY");
                }
                else
                {
                    lstDeptBudgets = _budgetsTargetsService.GetAllDepartmentsBudgetsPY().ToList();
                }

                return lstDeptBudgets;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Sales target

        /// <summary>
        /// This method wiull get all customer targets.
        /// </summary>
        /// <returns>List of CustomersTEntity</returns>
        public async Task<IEnumerable<CustomersTEntity>> GetAllCustomerTargets()
        {
            try
            {
                IEnumerable<CustomersTEntity> lstCustomerTarget;
                if (SharedConstants.IsApiAvail)
                {
                    // Each target method follows the same pattern; only the route, the entity type
                    // and the service method vary.
                    lstCustomerTarget = await ServiceManager<CustomersTEntity>.GetResponseAsync("BudgetsTargets/GetAllCustomerTargets");
                }
                else
                {
                    lstCustomerTarget = _budgetsTargetsService.GetAllCustomerTargets().ToList();
                }

                return lstCustomerTarget;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method wiull get all Sales Person targets.
        /// </summary>
        /// <returns>List of SalesPersonsTEntity</returns>
        public async Task<IEnumerable<SalesPersonsTEntity>> GetAllSalesPersonsTargets()
        {
            try
            {
                IEnumerable<SalesPersonsTEntity> lstSalesPersonTarget;
                if (SharedConstants.IsApiAvail)
                {
                    // The sales-person route uses the exact method name as its last segment, as
                    // the other target routes do.
                    lstSalesPersonTarget = await ServiceManager<SalesPersonsTEntity>.GetResponseAsync("BudgetsTargets/GetAllSalesPersonsTargets");
                }
                else
                {
                    lstSalesPersonTarget = _budgetsTargetsService.GetAllSalesPersonsTargets().ToList();
                }

                return lstSalesPersonTarget;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method wiull get all Inventory  targets.
        /// </summary>
        /// <returns>List of InvTEntity</returns>
        public async Task<IEnumerable<InvTEntity>> GetAllInventoryTargets()
        {
            try
            {
                IEnumerable<InvTEntity> lstInventoryTarget;
                if (SharedConstants.IsApiAvail)
                {
                    // Inventory targets come back as InvTEntity; the caller receives whichever
                    // branch's sequence was produced.
                    lstInventoryTarget = await ServiceManager<InvTEntity>.GetResponseAsync("BudgetsTargets/GetAllInventoryTargets");
                }
                else
                {
                    lstInventoryTarget = _budgetsTargetsService.GetAllInventoryTargets().ToList();
                }

                return lstInventoryTarget;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region add budget target(GL & Department)

        /// <summary>
        /// The method will save or update the Budget or targets Entity and return the result (success or error message) as string value
        /// </summary>
        /// <param name="lstBudgets">List<object> budgets</param>
        /// <param name="budgetType">int budgetType</param>
        /// <returns>string result</returns>
        public async Task<string> SaveBudgets(ObservableCollection<BudgetTargetDisplayEntity> budgets, int budgetType)
        {
            try
            {
                // The ArrayList is positional: budgets sits at index 0 and budgetType at index 1.
                // Reordering the Add calls reorders the posted payload.
                ArrayList paraList = new ArrayList();
                paraList.Add(budgets);
                paraList.Add(budgetType);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The type argument ArrayList is the posted body's type; the string result
                    // comes back unchanged from either branch.
                    result = await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("BudgetsTargets/SaveBudgets", paraList);
                }
                else
                {
                    // The local branch takes the typed arguments directly, so the ArrayList built
                    // above goes unused on this path.
                    result = _budgetsTargetsService.SaveBudgets(budgets, budgetType);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region all budget list

        /// <summary>
        /// This method will get all the budgets list.
        /// </summary>
        /// <returns>List of Budgets</returns>
        public async Task<IEnumerable<AcctBudgetEntity>> GetAllBudgetsList(bool isGLAccount)
        {
            try
            {
                IEnumerable<AcctBudgetEntity> lstBudgets;
                if (SharedConstants.IsApiAvail)
                {
                    // isGLAccount is appended through bool's string conversion, so true yields the
                    // route "BudgetsTargets/GetAllBudgetsList/True" and false ends in "/False".
                    lstBudgets = await ServiceManager<AcctBudgetEntity>.GetResponseAsync("BudgetsTargets/GetAllBudgetsList/" + isGLAccount);
                }
                else
                {
                    lstBudgets = _budgetsTargetsService.GetAllBudgetsList(isGLAccount).ToList();
                }

                return lstBudgets;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method will get all the GL Budgets records.
        /// </summary>
        /// <returns>List of  GL Budgets</returns>
        public async Task<IEnumerable<AcctBudgetEntity>> GetGLBudgets(string budgetName)
        {
            try
            {
                IEnumerable<AcctBudgetEntity> lstGLBudgets;
                if (SharedConstants.IsApiAvail)
                {
                    // budgetName is concatenated as-is onto the route as a path segment; a null or
                    // empty name leaves the route ending in "GetGLBudgets/".
                    lstGLBudgets = await ServiceManager<AcctBudgetEntity>.GetResponseAsync("BudgetsTargets/GetGLBudgets/" + budgetName);
                }
                else
                {
                    // The local call passes the same name straight to the service, with no route
                    // involved.
                    lstGLBudgets = _budgetsTargetsService.GetGLBudgets(budgetName).ToList();
                }

                return lstGLBudgets;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method will get all the department Budgets records.
        /// </summary>
        /// <returns>List of Department Budgets</returns>
        public async Task<IEnumerable<AccountsDeptBEntity>> GetDeptBudgets(string budgetName)
        {
            try
            {
                IEnumerable<AccountsDeptBEntity> lstDeptBudgets;
                if (SharedConstants.IsApiAvail)
                {
                    // The same path-segment rule as GetGLBudgets applies, but results are typed as
                    // AccountsDeptBEntity rather than AcctBudgetEntity.
                    lstDeptBudgets = await ServiceManager<AccountsDeptBEntity>.GetResponseAsync("BudgetsTargets/GetDeptBudgets/" + budgetName);
                }
                else
                {
                    lstDeptBudgets = _budgetsTargetsService.GetDeptBudgets(budgetName).ToList();
                }

                return lstDeptBudgets;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The method will save or update the Budget Entity and return the result (success or error message) as string value
        /// </summary>
        /// <param name="lstBudgets">List<BudgetTargetDisplayEntity> budgets</param>
        /// <returns>string result</returns>
        public async Task<string> SaveMultiBudgets(ObservableCollection<BudgetTargetDisplayEntity> budgets, bool isGLAccount, string budgetName, string budgetDesc, bool isEdit, bool isInactive)
        {
            try
            {
                // There are six positional slots in this order: budgets, isGLAccount, budgetName,
                // budgetDesc, isEdit, isInactive. The local call below takes the same six in the
                // same order.
                ArrayList paraList = new ArrayList();
                paraList.Add(budgets);
                paraList.Add(isGLAccount);
                paraList.Add(budgetName);
                paraList.Add(budgetDesc);
                paraList.Add(isEdit);
                paraList.Add(isInactive);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The whole budget collection and its header fields go out in one POST body,
                    // so a single call saves both the lines and the name-level settings.
                    result = await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("BudgetsTargets/SaveMultiBudgets", paraList);
                }
                else
                {
                    result = _budgetsTargetsService.SaveMultiBudgets(budgets, isGLAccount, budgetName, budgetDesc, isEdit, isInactive);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The method will delete the Budget or targets Entity and return the result (success or error message) as string value
        /// </summary>
        /// <param name="lstBudgets">List<object> budgets</param>
        /// <returns>string result</returns>
        public async Task<string> DeleteMultiBudget(bool isGLAccount, string budgetName)
        {
            try
            {
                // There are two slots, isGLAccount at 0 and budgetName at 1. Unlike the GET
                // methods, the name travels in the body rather than in the route.
                ArrayList paraList = new ArrayList();
                paraList.Add(isGLAccount);
                paraList.Add(budgetName);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("BudgetsTargets/DeleteMultiBudget", paraList);
                }
                else
                {
                    result = _budgetsTargetsService.DeleteMultiBudget(isGLAccount, budgetName);
                }

                return result;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to check whether the Budget is a CapEx Budget
        /// </summary>
        /// <returns></returns>
        public async Task<string> CheckBudgetIsCapexBudget(string budgetName)
        {
            try
            {
                // A one-element list is posted even for a single name, keeping the same body shape
                // as the other POST methods here.
                ArrayList paraList = new ArrayList();
                paraList.Add(budgetName);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The answer comes back as a string rather than a bool, so callers must
                    // interpret its text from either branch.
                    result = await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("BudgetsTargets/CheckBudgetIsCapexBudget", paraList);
                }
                else
                {
                    result = _budgetsTargetsService.CheckBudgetIsCapexBudget(budgetName);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
