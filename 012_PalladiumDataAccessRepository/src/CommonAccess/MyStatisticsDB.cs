/*
 * Fetches lost-sales statistics rows for a date range, either for one named user or for every
 * user. SharedConstants.IsApiAvail sends each call to a ServiceManager route or to the
 * MyStatisticsService built in the constructor. Both methods format the dates only for the route;
 * the local service gets the DateTime values as passed.
 */
using Palladium.BusinessService;
using Palladium.Entities;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities.CommonEntity;
using Palladium.Model;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Common.Helpers;

namespace Palladium.DataAccess.Repository.CommonAccess
{
    public class MyStatisticsDB
    {
        private MyStatisticsService _myStatisticsService;

        public MyStatisticsDB()
        {
            _myStatisticsService = new MyStatisticsService();
        }

        public async Task<IEnumerable<DisplayLostSalesDataEntity>> GetMyStatisticsDataForCurrentUser(DateTime startDate, DateTime endDate, string UserName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Segments are joined with "/" in the order start date, end date, then
                    // UserName. UserName is inserted as it is, so a name containing "/" adds extra
                    // path segments, and an empty name leaves the route ending in "/".
                    return await ServiceManager<DisplayLostSalesDataEntity>.GetResponseAsync("MyStatistics/GetMyStatisticsDataForCurrentUser/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate) + "/" + UserName);
                }
                else
                {
                    return _myStatisticsService.GetMyStatisticsDataForCurrentUser(startDate, endDate, UserName);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        public async Task<IEnumerable<DisplayLostSalesDataEntity>> GetMyStatisticsDataForAllUser(DateTime startDate, DateTime endDate)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Same route shape as the per-user call without the final user segment, so the
                    // two formatted dates are the last two segments.
                    return await ServiceManager<DisplayLostSalesDataEntity>.GetResponseAsync("MyStatistics/GetMyStatisticsDataForAllUser/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate));
                }
                else
                {
                    return _myStatisticsService.GetMyStatisticsDataForAllUser(startDate, endDate);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
    }
}
