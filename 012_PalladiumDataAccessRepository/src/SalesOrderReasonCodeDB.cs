/*
 * Loads sales order reason entities. The source is the API route
 * "SalesOrderReasonCode/GetSalesOrderReasonsData" when SharedConstants.IsApiAvail is true, and
 * otherwise a local SalesOrderReasonCodeService whose result is copied into a list.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
    /// <summary>
    /// DataBaseOperations For SalesOrderReasonCode
    /// </summary>
    public class SalesOrderReasonCodeDB
    {
        private SalesOrderReasonCodeService _salesOrderReasonCodeService;

        /// <summary>
        /// Constructor For SalesOrderReasonCodeDB
        /// </summary>
        public SalesOrderReasonCodeDB()
        {
            _salesOrderReasonCodeService = new SalesOrderReasonCodeService();
        }

        /// <summary>
        /// Despite its name, both branches fetch the full sales order reasons data, with no filter
        /// argument.
        /// </summary>
        public async Task<IEnumerable<SalesOrderReasonEntity>> GetSalesReserveUseInvoiceData()
        {
            try
            {
                IEnumerable<SalesOrderReasonEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<SalesOrderReasonEntity>.GetResponseAsync("SalesOrderReasonCode/GetSalesOrderReasonsData");
                }
                else
                {
                    // ToList enumerates the service result into a list before the method returns.
                    result = _salesOrderReasonCodeService.GetSalesOrderReasonsData().ToList();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
