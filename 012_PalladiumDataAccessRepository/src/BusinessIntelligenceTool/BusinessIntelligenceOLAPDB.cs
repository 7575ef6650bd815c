/*
 * Gives callers one async entry point for each business-intelligence operation: fetching OLAP
 * rows, and listing, saving, updating, tracking and deleting cube views. On every call it picks
 * one of two backends by reading SharedConstants.IsApiAvail. When the flag is true, the arguments
 * go to a BusinessIntelligence route through ServiceManager; otherwise the same arguments go
 * straight to a local BusinessIntelligenceOLAPService method. Remote posts pack the arguments into
 * an ArrayList in parameter order, while local calls take them as typed parameters. Because the
 * flag is read on each call, changing it affects the next call. Exceptions from either path are
 * caught and thrown again to the caller.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Threading.Tasks;
using Palladium.Entities;
using Palladium.BusinessService.BusinessIntelligenceTool;
using System.Data;
using Palladium.Common;
using Palladium.Common.Services;
using System.Data.SqlClient;

namespace Palladium.DataAccess.Repository.BusinessIntelligenceTool
{
    /// <summary>
    /// Holds no state besides the local service instance, so its methods can be called in any
    /// order.
    /// </summary>
    public class BusinessIntelligenceOLAPDB
    {
        /// <summary>
        /// Touched only in the local branches; it is created once per instance in the constructor
        /// and shared by every method.
        /// </summary>
        BusinessIntelligenceOLAPService _businessIntelligenceOLAPService;
        public BusinessIntelligenceOLAPDB()
        {
            _businessIntelligenceOLAPService = new BusinessIntelligenceOLAPService();
        }

        #region GetOLAPData
        /// <summary>
        /// Returns the first table of the result, or null when no data set comes back or the data
        /// set has no tables. For example, a data set with two tables yields only Tables[0]. spName
        /// travels as the first payload value on the remote path and as the first argument on the
        /// local path.
        /// </summary>
        public async Task<DataTable> GetOLAPData(string spName, string dateFilterName, DateTime fromDate, DateTime toDate, string dateFilterCriteria)
        {
            try
            {
                // The list carries no names, so each value is identified only by its position:
                // spName, dateFilterName, fromDate, toDate, dateFilterCriteria. Keep this order in
                // step with whatever reads the list.
                ArrayList values = new ArrayList();
                values.Add(spName);
                values.Add(dateFilterName);
                values.Add(fromDate);
                values.Add(toDate);
                values.Add(dateFilterCriteria);

                DataSet dsOLAPData;
                // Any value other than true selects the local service.
                if (SharedConstants.IsApiAvail == true)
                {
                    // The dataset variant of the post call matches the DataSet declared for the
                    // result.
                    dsOLAPData = await ServiceManager<DataSet>.PostResponseAsyncDataset<ArrayList>("BusinessIntelligence/GetOLAPViewData", values);
                }
                else
                {
                    dsOLAPData = _businessIntelligenceOLAPService.GetBITable(spName, dateFilterName, fromDate, toDate, dateFilterCriteria);
                }

                // Checks for both a null reply and a data set with zero tables, so Tables[0] is
                // never read when it does not exist; callers must therefore handle a null result.
                if (dsOLAPData != null && dsOLAPData.Tables.Count > 0)
                {
                    return dsOLAPData.Tables[0];
                }
                else
                {
                    return null;
                }
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }
        #endregion

        #region GetCubeList
        /// <summary>
        /// On the remote path the arguments go into the URL path. bool.ToString gives "True" or
        /// "False", so ("user1", "Sales", true) requests
        /// BusinessIntelligence/GetCubeViewsList/user1/Sales/True.
        /// </summary>
        public async Task<IEnumerable<BusinessIntelligenceCubeEntity>> GetCubeList(String currentUserName, String viewName, bool isAdmin)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(currentUserName);
                values.Add(viewName);
                values.Add(isAdmin);

                IEnumerable<BusinessIntelligenceCubeEntity> dsOLAPData;
                if (SharedConstants.IsApiAvail == true)
                {
                    dsOLAPData = await ServiceManager<BusinessIntelligenceCubeEntity>.GetResponseAsync("BusinessIntelligence/GetCubeViewsList/" + currentUserName + "/" + viewName + "/" + isAdmin.ToString());
                }
                else
                {
                    dsOLAPData = _businessIntelligenceOLAPService.GetCubeList(currentUserName, viewName, isAdmin);
                }

                // Returned exactly as either backend produced it, with no null or empty check
                // here, so an empty sequence reaches the caller unchanged.
                return dsOLAPData;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }
        #endregion

        #region InsertNewCube
        /// <summary>
        /// Returns the message text from whichever backend ran. The text is passed through without
        /// being inspected, so the caller must judge success or failure.
        /// </summary>
        public async Task<String> InsertNewCube(String strViewDefinition, String newCubeName, String viewName, bool isCustomView)
        {
            try
            {
                // Payload order is view definition, new cube name, view name, custom flag.
                ArrayList values = new ArrayList();
                values.Add(strViewDefinition);
                values.Add(newCubeName);
                values.Add(viewName);
                values.Add(isCustomView);
                String message;
                // When the flag is not true, no await runs, so the returned task has already
                // completed by the time the method returns.
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("BusinessIntelligence/InsertNewCubeView", values);
                }
                else
                {
                    message = _businessIntelligenceOLAPService.InsertNewCube(strViewDefinition, newCubeName, viewName, isCustomView);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }
        #endregion

        #region UpdateCube
        /// <summary>
        /// Same shape as InsertNewCube but targets UpdateCubeView. The payload order is definition,
        /// cube name, view name, custom flag.
        /// </summary>
        public async Task<String> UpdateCube(String strViewDefinition, String cubeName, String viewName, bool isCustomCube)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(strViewDefinition);
                values.Add(cubeName);
                values.Add(viewName);
                values.Add(isCustomCube);
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("BusinessIntelligence/UpdateCubeView", values);
                }
                else
                {
                    message = _businessIntelligenceOLAPService.UpdateCube(strViewDefinition, cubeName, viewName, isCustomCube);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }
        #endregion

        #region UpdateUserCubeView
        /// <summary>
        /// Sends the same four values as UpdateCube, adds userName as the fifth, and targets
        /// UpdateUserCubeView.
        /// </summary>
        public async Task<String> UpdateUserCubeView(String strViewDefinition, String cubeName, String viewName, bool isCustomCube, String userName)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(strViewDefinition);
                values.Add(cubeName);
                values.Add(viewName);
                values.Add(isCustomCube);
                values.Add(userName);
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("BusinessIntelligence/UpdateUserCubeView", values);
                }
                else
                {
                    message = _businessIntelligenceOLAPService.UpdateUserCubeView(strViewDefinition, cubeName, viewName, isCustomCube, userName);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }
        #endregion

        #region CubeTracking
        /// <summary>
        /// The timestamp comes from the caller rather than being read here, so the recorded time is
        /// whatever the caller passes. tType is forwarded unchanged in the fifth position.
        /// </summary>
        public async Task<String> CubeTracking(String cubeName, String viewName, DateTime now, String userName, int tType)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(cubeName);
                values.Add(viewName);
                values.Add(now);
                values.Add(userName);
                values.Add(tType);
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("BusinessIntelligence/CubeTracking", values);
                }
                else
                {
                    message = _businessIntelligenceOLAPService.CubeTracking(cubeName, viewName, now, userName, tType);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }

        }
        #endregion

        #region InsertUserCubeViews
        /// <summary>
        /// Payload order differs from InsertNewCube: the user name comes first and the view
        /// definition fourth, followed by the active flag.
        /// </summary>
        public async Task<String> InsertUserCubeViews(String userName, String newCubeName, String viewName, String strViewDefinition, bool isActive)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(userName);
                values.Add(newCubeName);
                values.Add(viewName);
                values.Add(strViewDefinition);
                values.Add(isActive);
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("BusinessIntelligence/InsertUserCubeViews", values);
                }
                else
                {
                    message = _businessIntelligenceOLAPService.InsertUserCubeViews(userName, newCubeName, viewName, strViewDefinition, isActive);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }
        #endregion

        #region DeleteView
        /// <summary>
        /// Sends the cube name and then the user name. The remote route and the local service
        /// method are both named DeleteCubeViews and receive the values in that order.
        /// </summary>
        public async Task<String> DeleteView(String cubeName, string userName)
        {
            try
            {
                ArrayList values = new ArrayList();
                values.Add(cubeName);
                values.Add(userName);
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ArrayList>("BusinessIntelligence/DeleteCubeViews", values);
                }
                else
                {
                    message = _businessIntelligenceOLAPService.DeleteCubeViews(cubeName, userName);
                }
                return message;
            }
            catch (Exception objException)
            {
                throw objException;
            }
        }
        #endregion
    }
}
