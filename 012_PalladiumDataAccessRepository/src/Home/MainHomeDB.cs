/*
 * Supplies the home dashboard with sales and purchase document counts, lost-sales rows and a
 * performance figure for one user over a date range. When SharedConstants.IsApiAvail is set, each
 * method formats the dates with CommonFunctions.ConvertToUniversalDateFormat and joins them with
 * the user name into a MainHome route. Otherwise it runs the MainHomeService call inside Task.Run,
 * so the synchronous query runs on a pool thread instead of the caller's thread. Exceptions from
 * either branch are rethrown.
 */
using Palladium.BusinessService.Home;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;



namespace Palladium.DataAccess.Repository.Home
{
    public class MainHomeDB
    {
        #region DECLARATION
        private readonly MainHomeService _mainHomeService;
        #endregion

        #region CONSTRUCTOR  
        public MainHomeDB()
        {
            _mainHomeService = new MainHomeService();
        }
        #endregion

        #region PUBLIC METHODS  

        /// <summary>
        /// Parameters run user, start, end, and the route segments follow that order, while the two
        /// methods below put the user name last.
        /// </summary>
        public async Task<DisplaySalesPurchaseDocCount> GetSalesPurchaseDocumentsCount(string currentUserName, DateTime startDate, DateTime endDate)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DisplaySalesPurchaseDocCount>.GetSingleResponseAsync("MainHome/GetSalesPurchaseDocumentsCount/" + currentUserName + "/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate));
                else
                    return await Task.Run(() =>
                    {
                        // The service receives the raw DateTime values, not the formatted strings
                        // used to build the route.
                        return _mainHomeService.GetSalesPurchaseDocumentsCountADO(currentUserName, startDate, endDate);
                    });
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Route segments run start date, finish date, then user name, matching the parameter
        /// order.
        /// </summary>
        public async Task<IEnumerable<DisplayLostSalesDataEntity>> GetLostSalesData(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DisplayLostSalesDataEntity>.GetResponseAsync("MainHome/GetLostSalesData/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(finishDate) + "/" + currentUserName);
                else
                    return await Task.Run(() =>
                    {
                        return _mainHomeService.GetLostSalesDataADO(startDate, finishDate, currentUserName);
                    });
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The API reply is read through ServiceManager&lt;string&gt; and converted by
        /// GetResponseResultDecimalAsync, so here the generic argument is not the result type.
        /// </summary>
        public async Task<decimal> GetPerformanceIndicatorData(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseResultDecimalAsync("MainHome/GetPerformanceIndicatorData/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(finishDate) + "/" + currentUserName);
                else
                    return await Task.Run(() =>
                    {
                        return _mainHomeService.GetPerformanceIndicatorData(startDate, finishDate, currentUserName);
                    });
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
