/*
 * Fetches the list of co-op entries, either from the OrderItemImport API route or from an
 * in-process OrderItemImportService, chosen by SharedConstants.IsApiAvail on each call.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Common.Services;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class OrderItemImportDB: BaseEntity
    {
        private readonly OrderItemImportService _orderItemImportService;

        public OrderItemImportDB()
        {
            _orderItemImportService = new OrderItemImportService();
        }

        public async Task<IEnumerable<CoOptEntity>> GetCoOpts()
        {
            try
            {
                // ToList enumerates the local service's result immediately, so enumeration errors
                // surface inside this try.
                return SharedConstants.IsApiAvail ? await ServiceManager<CoOptEntity>.GetResponseAsync($"OrderItemImport/GetCoOpts") : _orderItemImportService.GetCoOpts().ToList();
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
    }
}
