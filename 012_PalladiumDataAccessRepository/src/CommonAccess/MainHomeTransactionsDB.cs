/*
 * Fetches home-screen transaction rows for one transaction type from a start date, either through
 * a ServiceManager route or through MainHomeTransactionsService, as SharedConstants.IsApiAvail
 * decides at call time.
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
    public class MainHomeTransactionsDB
    {
        private MainHomeTransactionsService _mainHomeTransactionsService;

        public MainHomeTransactionsDB()
        {
            _mainHomeTransactionsService = new MainHomeTransactionsService();
        }

        public async Task<IEnumerable<DisplayDocsTransEntity>> GetMainHomeTransactionData(int transactionType,
            DateTime startDate)
        {
            try 
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The type and the date become path segments. For transactionType 3 the route
                    // is "MainHomeTransactions/GetMainHomeTransactionData/3/" followed by whatever
                    // CommonFunctions.ConvertToUniversalDateFormat returns for startDate, while
                    // the local branch gets the raw DateTime.
                    return await ServiceManager<DisplayDocsTransEntity>.GetResponseAsync("MainHomeTransactions/GetMainHomeTransactionData/" + transactionType + "/" + CommonFunctions.ConvertToUniversalDateFormat(startDate));
                }
                else
                {
                    return _mainHomeTransactionsService.GetMainHomeTransactionData(transactionType, startDate);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
    }
}
