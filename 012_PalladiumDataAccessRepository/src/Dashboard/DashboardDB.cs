/*
 * Serves dashboard data: it saves, lists, fetches, updates and deletes stored dashboard view
 * definitions, records view-tracking entries, and supplies vendor, customer and sales-person
 * lists. Every method reads SharedConstants.IsApiAvail on each call. It then calls either a
 * Dashboard route through ServiceManager or the matching method of a local DashboardService. Reads
 * that take arguments put them in the URL path, while writes post an ArrayList whose positions
 * carry the arguments. The local path takes the same arguments as typed parameters. Results are
 * returned as produced, and exceptions are caught and thrown again.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.BusinessService.Dashboard;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.Dashboard
{
    public class DashboardDB
    {
        /// <summary>
        /// Used only when the flag is not true; built once per instance in the constructor.
        /// </summary>
        DashboardService _bIDashboardService;
        public DashboardDB()
        {
            _bIDashboardService = new DashboardService();
        }

        /// <summary>
        /// Both backends call InsertDashboardView, so this stores a dashboard view. Payload order
        /// is definition, description, view name, custom flag.
        /// </summary>
        public async Task<String> InsertNewCube(String strViewDefinition, String viewDecription, String newViewName, bool isCustomView)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(strViewDefinition);
                values.Add(viewDecription);
                values.Add(newViewName);
                values.Add(isCustomView);
                String message;
                // When the flag is not true, no await runs, so the task is already complete when
                // it is returned.
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("Dashboard/InsertDashboardView", values);
                }
                else
                {
                    message = _bIDashboardService.InsertDashboardView(strViewDefinition, viewDecription, newViewName, isCustomView);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// Remote reads put userName and isAdmin in the URL; ("user1", true) requests
        /// Dashboard/GetDashboardViewList/user1/True, since bool.ToString yields "True".
        /// </summary>
        public async Task<IEnumerable<DashboardViewEntity>> GetDashboardViewList(String userName, bool isAdmin)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(userName);
                values.Add(isAdmin);

                IEnumerable<DashboardViewEntity> dsOLAPData;
                if (SharedConstants.IsApiAvail == true)
                {
                    dsOLAPData = await ServiceManager<DashboardViewEntity>.GetResponseAsync("Dashboard/GetDashboardViewList/" + userName + "/" + isAdmin.ToString());
                }
                else
                {
                    // The local result is returned without ToList, so whatever sequence the
                    // service produces is handed back as is for the caller to enumerate.
                    dsOLAPData = _bIDashboardService.GetDashboardViewList(userName, isAdmin);
                }

                return dsOLAPData;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// Returns a sequence rather than a single view. The view name forms the last URL segment,
        /// as in Dashboard/GetDashboardViewByViewName/Sales.
        /// </summary>
        public async Task<IEnumerable<DashboardViewEntity>> GetDashboardViewByViewName(String viewName)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(viewName);
                IEnumerable<DashboardViewEntity> dsOLAPData;
                if (SharedConstants.IsApiAvail == true)
                {
                    dsOLAPData = await ServiceManager<DashboardViewEntity>.GetResponseAsync("Dashboard/GetDashboardViewByViewName/" + viewName);
                }
                else
                {
                    dsOLAPData = _bIDashboardService.GetDashboardViewByViewName(viewName);
                }

                return dsOLAPData;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// Takes no arguments; both backends are asked for the vendor category list as a whole.
        /// </summary>
        public async Task<IEnumerable<VendorEntity>> GetVendorCategoryList()
        {
            try
            {
                IEnumerable<VendorEntity> dsOLAPData;
                if (SharedConstants.IsApiAvail == true)
                {
                    dsOLAPData = await ServiceManager<VendorEntity>.GetResponseAsync("Dashboard/GetVendorCategoryList");
                }
                else
                {
                    dsOLAPData = _bIDashboardService.GetVendorCategoryList();
                }

                return dsOLAPData;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// The route and the service method are both named GetDashVendorList; a category of "Parts"
        /// requests Dashboard/GetDashVendorList/Parts.
        /// </summary>
        public async Task<IEnumerable<VendorEntity>> GetVendorList(String categoryName)
        {
            try
            {
                IEnumerable<VendorEntity> dsOLAPData;
                if (SharedConstants.IsApiAvail == true)
                {
                    dsOLAPData = await ServiceManager<VendorEntity>.GetResponseAsync("Dashboard/GetDashVendorList/" + categoryName);
                }
                else
                {
                    dsOLAPData = _bIDashboardService.GetDashVendorList(categoryName);
                }

                return dsOLAPData;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// Takes no arguments and returns the customer categories from either backend unchanged.
        /// </summary>
        public async Task<IEnumerable<CustomerCategoriesEntity>> GetCustomerCategoryList()
        {
            try
            {
                IEnumerable<CustomerCategoriesEntity> dsOLAPData;
                if (SharedConstants.IsApiAvail == true)
                {
                    dsOLAPData = await ServiceManager<CustomerCategoriesEntity>.GetResponseAsync("Dashboard/GetCustomerCategoryList");
                }
                else
                {
                    dsOLAPData = _bIDashboardService.GetCustomerCategoryList();
                }

                return dsOLAPData;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// Returns CustomerDetailEntity items for one category through GetDashCustomerList on both
        /// paths, with the category as the last URL segment remotely.
        /// </summary>
        public async Task<IEnumerable<CustomerDetailEntity>> GetCustomerList(String categoryName)
        {
            try
            {
                IEnumerable<CustomerDetailEntity> dsOLAPData;
                if (SharedConstants.IsApiAvail == true)
                {
                    dsOLAPData = await ServiceManager<CustomerDetailEntity>.GetResponseAsync("Dashboard/GetDashCustomerList/" + categoryName);
                }
                else
                {
                    dsOLAPData = _bIDashboardService.GetDashCustomerList(categoryName);
                }

                return dsOLAPData;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// Takes no arguments; both paths call GetDashSalesPersonsList.
        /// </summary>
        public async Task<IEnumerable<SalesPersonEntity>> GetSalesPersonsList()
        {
            try
            {
                IEnumerable<SalesPersonEntity> dsOLAPData;
                if (SharedConstants.IsApiAvail == true)
                {
                    dsOLAPData = await ServiceManager<SalesPersonEntity>.GetResponseAsync("Dashboard/GetDashSalesPersonsList");
                }
                else
                {
                    dsOLAPData = _bIDashboardService.GetDashSalesPersonsList();
                }

                return dsOLAPData;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// Posts the definition first and the view name second; the local UpdateDashboardView
        /// receives the same two values in that order.
        /// </summary>
        public async Task<String> UpdateDashboardView(String strViewDefinition, String viewName)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(strViewDefinition);
                values.Add(viewName);
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("Dashboard/UpdateDashboardView", values);
                }
                else
                {
                    message = _bIDashboardService.UpdateDashboardView(strViewDefinition, viewName);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// Even a single value is wrapped in an ArrayList, so the remote route receives a
        /// one-element list, while the local call takes the name directly.
        /// </summary>
        public async Task<string> DeleteDashboardView(String viewName)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(viewName);
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("Dashboard/DeleteDashboardView", values);
                }
                else
                {
                    message = _bIDashboardService.DeleteDashboardView(viewName);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }

        /// <summary>
        /// The timestamp comes from the caller. Payload order is view name, user name, date, tType,
        /// and the local InsertTrackingDashboardView receives the same four values in that order.
        /// </summary>
        public async Task<String> InsertTrackingDashboardView(String viewName, String userName, DateTime sysDate, int tType)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(viewName);
                values.Add(userName);
                values.Add(sysDate);
                values.Add(tType);
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("Dashboard/InsertTrackingDashboardView", values);
                }
                else
                {
                    message = _bIDashboardService.InsertTrackingDashboardView(viewName, userName, sysDate, tType);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }
    }
}
