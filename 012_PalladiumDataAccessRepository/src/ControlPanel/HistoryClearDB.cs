/*
 * Routes the control panel's history clearing requests either to the remote API under
 * HistoryClear/ or to an in-process HistoryClearService, chosen on each call by
 * SharedConstants.IsApiAvail. Two methods read display data as lists, and UpdateHistory runs the
 * update and returns a string. They share only the service instance, so nothing here requires a
 * call order.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using System.Threading.Tasks;
using Palladium.Common.Services;
using Palladium.Common.Helpers;

#endregion

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class HistoryClearDB
    {
        #region Fields

        /// <summary>
        /// Constructed together with the repository and used only while the API flag is off.
        /// </summary>
        readonly HistoryClearService _historyClearService;

        #endregion
        #region Constructors

        public HistoryClearDB()
        {
            this._historyClearService = new HistoryClearService();
        }

        #endregion

        #region Method

        #region Public Methods
        /// <summary>
        /// The local branch calls ToList, so the service's rows are read before returning and any
        /// failure falls inside the try block.
        /// </summary>
        public async Task<IEnumerable<Entities.FinishHistoryDisplayEntity>> GetFinishEnteringHistoryData()
        {
            try
            {
                IEnumerable<Entities.FinishHistoryDisplayEntity> acctEntity;
                if (SharedConstants.IsApiAvail)
                {
                    acctEntity = await
                        ServiceManager<Entities.FinishHistoryDisplayEntity>.GetResponseAsync("HistoryClear/GetFinishEnteringHistoryData");
                }
                else
                {
                    acctEntity = _historyClearService.GetFinishEnteringHistoryData().ToList();
                }

                return acctEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Returns InvClearHistoryEntity rows, routed the same way as GetFinishEnteringHistoryData.
        /// </summary>
        public async Task<IEnumerable<Entities.InvClearHistoryEntity>> GetInventoryClearHistoryData()
        {
            try
            {
                IEnumerable<Entities.InvClearHistoryEntity> acctEntity;
                if (SharedConstants.IsApiAvail)
                {
                    acctEntity = await
                        ServiceManager<Entities.InvClearHistoryEntity>.GetResponseAsync("HistoryClear/GetInventoryClearHistoryData");
                }
                else
                {
                    acctEntity = _historyClearService.GetInventoryClearHistoryData().ToList();
                }

                return acctEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Triggers the update through a GET request on the API branch, read with the string result
        /// helper, and returns whichever string either branch produces.
        /// </summary>
        public async Task<string> UpdateHistory()
        {
            try
            {
                string val;
                if (SharedConstants.IsApiAvail)
                {

                    // ServiceManager<string> is used here, while the other calls in this class
                    // parameterise it with the entity they read.
                    val = await
                    ServiceManager<string>.GetResponseResultStringAsync("HistoryClear/UpdateHistory");
                }
                else
                {
                    val = _historyClearService.UpdateHistory();
                }

                return val;

            }
            catch (Exception ex)
            {

                throw ex;
            }

        }
        #endregion

        #endregion
    }
}
