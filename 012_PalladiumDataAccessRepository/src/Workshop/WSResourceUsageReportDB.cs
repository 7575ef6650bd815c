/*
 * Runs the resource usage report queries against either the web API or the local
 * WSResourceUsageService. The choice is made on each call by SharedConstants.IsApiAvail. In API
 * mode each method packs its arguments into an ArrayList and posts it to a WSResourceUsageReport
 * route. Otherwise it passes the same arguments directly to the matching service method.
 * LoadInvLocSec takes the user name. The two report methods take item or part lists, a location
 * and a date range.
 */
using System.Collections;
using Palladium.BusinessService.Workshop;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Workshop
{
    public class WSResourceUsageReportDB
    {
        private WSResourceUsageService _WSResourceUsageService;

        /// <summary>
        /// The local service is created here whether or not the API flag is set, so it exists even
        /// when every call goes online.
        /// </summary>
        public WSResourceUsageReportDB()
        {
            _WSResourceUsageService = new WSResourceUsageService();
        }
      
        /// <summary>
        /// LoadInvLocSec used to get the InvLocSecEntity details
        /// </summary>
        /// <returns>returns list of InvLocSecEntity object</returns>
        public async Task<IEnumerable<InvLocSecEntity>> LoadInvLocSec(string userName)
        {
            try
            {
                // The single user name is still wrapped in a list, because the API post helper
                // takes its arguments as a list.
                ArrayList arrList = new ArrayList { userName };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InvLocSecEntity>.PostResponseAsyncEntity("WSResourceUsageReport/LoadInvLocSec", arrList);
                }
                else
                {

                    // Locally the user name is passed directly, with no list.
                    return  _WSResourceUsageService.LoadInvLocSec(userName);
                    
                }
            }
            catch
            {
                // A bare throw keeps the original stack trace, so errors from either branch reach
                // the caller unchanged.
                throw;
            }
        }

        /// <summary>
        /// GetResourceUsageReportData used to get the WSResourceUsageReportEntity details
        /// </summary>
        /// <returns>returns list of WSResourceUsageReportEntity object</returns>
        public async Task<IEnumerable<WSResourceUsageReportEntity>> GetResourceUsageReportData(string itemList, string location, bool isInactive, FilterItemsEnum filter, DateTime startDate, DateTime finishDate, bool isSummary, string moduleType)
        {
            try
            {

                // Here the dates are put in the list as DateTime values, not converted to a
                // universal date string as the job history report does.
                ArrayList arrList = new ArrayList
                {
                    itemList,location, isInactive, filter, startDate, finishDate, isSummary, moduleType
                };
                // The flag is read again on each call, so if it changes between calls, one call
                // can go online and the next locally.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<WSResourceUsageReportEntity>.PostResponseAsyncEntity("WSResourceUsageReport/GetResourceUsageReportData", arrList);
                }
                else
                {

                    
                    return _WSResourceUsageService.GetResourceUsageReportData(itemList, location, isInactive, filter, startDate, finishDate, isSummary, moduleType);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// GetResourceUsageDetailTrackingReportData used to get the WSResourceUsageDetailReportTrackingEntity details
        /// </summary>
        /// <returns>returns list of WSResourceUsageDetailReportTrackingEntity object</returns>
        public async Task<IEnumerable<WSResourceUsageDetailReportTrackingEntity>> GetResourceUsageDetailTrackingReportData(string partNumberList, string location, DateTime startDate, DateTime finishDate)
        {
            try
            {
                // The values must stay in this order, part numbers, location, start, finish, to
                // match what the API endpoint reads. As in the summary report, the dates are sent
                // as DateTime values.
                ArrayList arrList = new ArrayList
                {
                    partNumberList,location, startDate, finishDate
                };

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<WSResourceUsageDetailReportTrackingEntity>.PostResponseAsyncEntity("WSResourceUsageReport/GetResourceUsageDetailTrackingReportData", arrList);
                }
                else
                {

                    return  _WSResourceUsageService.GetResourceUsageDetailTrackingReportData(partNumberList, location, startDate, finishDate);
                   
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
