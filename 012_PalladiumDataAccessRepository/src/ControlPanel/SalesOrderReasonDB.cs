/*
 * Sales-order reasons are listed, added, edited and deleted through either a
 * "SalesOrderReason/..." API route or a local SalesOrderReasonService. SharedConstants.IsApiAvail
 * is read on each call to pick the source. The service instance is created once in the constructor
 * and used by every local branch. No method here catches exceptions, so failures reach the caller
 * directly.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class SalesOrderReasonDB
    {
        #region Private Variable
        private readonly SalesOrderReasonService _salesOrderReasonService;
        #endregion

        public SalesOrderReasonDB()
        {
            _salesOrderReasonService = new SalesOrderReasonService();
        }

        /// <summary>
        /// The API route returns the entities directly. The local branch builds its list from
        /// GetAllSalesOrderReasons.
        /// </summary>
        public async Task<IEnumerable<SalesOrderReasonEntity>> GetSalesOrderReasonList()
        {
            IEnumerable<SalesOrderReasonEntity> taskResult;
            if (SharedConstants.IsApiAvail)
            {
                var route = $"SalesOrderReason/GetAllSalesOrderReasons";
                taskResult = await ServiceManager<SalesOrderReasonEntity>.GetResponseAsync(route);
            }
            else
            {
                taskResult = _salesOrderReasonService.GetAllSalesOrderReasons().ToList();
            }
            return taskResult;
        }

        /// <summary>
        /// Posts the new entity or passes it to the local service. The string result from either
        /// source is returned unchanged.
        /// </summary>
        public async Task<string> AddSalesOrderReason(SalesOrderReasonEntity salesOrderReasonEntity)
        {
            string taskResult;
            if (SharedConstants.IsApiAvail)
            {
                var route = $"SalesOrderReason/AddSalesOrderReason";
                taskResult = await ServiceManager<SalesOrderReasonEntity>.PostResponseAsync(route, salesOrderReasonEntity);
            }
            else
            {
                taskResult = _salesOrderReasonService.AddSalesOrderReason(salesOrderReasonEntity);
            }
            return taskResult;
        }

        /// <summary>
        /// Same pattern as AddSalesOrderReason, using the edit route and the local
        /// EditSalesOrderReason.
        /// </summary>
        public async Task<string> EditSalesOrderReason(SalesOrderReasonEntity salesOrderReasonEntity)
        {
            string taskResult;
            if (SharedConstants.IsApiAvail)
            {
                var route = $"SalesOrderReason/EditSalesOrderReason";
                taskResult = await ServiceManager<SalesOrderReasonEntity>.PostResponseAsync(route, salesOrderReasonEntity);
            }
            else
            {
                taskResult = _salesOrderReasonService.EditSalesOrderReason(salesOrderReasonEntity);
            }
            return taskResult;
        }

        /// <summary>
        /// The method is named DeleteSaleOrderReason, while the route and service call use
        /// DeleteSalesOrderReason. The code becomes the last route segment.
        /// </summary>
        public async Task<string> DeleteSaleOrderReason(string salesOrderReasonCode)
        {
            string taskResult;
            if (SharedConstants.IsApiAvail)
            {
                var route = $"SalesOrderReason/DeleteSalesOrderReason/{salesOrderReasonCode}";
                taskResult = await ServiceManager<SalesOrderReasonEntity>.DeleteResponseAsync(route);
            }
            else
            {
                // ToString makes the local delete result a string, matching the API branch.
                taskResult = _salesOrderReasonService.DeleteSalesOrderReason(salesOrderReasonCode).ToString();
            }
            return taskResult;
        }
    }
}
