/*
 * Fetches a list of InvExtEntity records, either from the CompanyOptions/GetNegativeStockitemsData
 * API route through ServiceManager or from a local NegativeStockItemsService, chosen by
 * SharedConstants.IsApiAvail on each call. The service field, built in the constructor, is the
 * only state.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class NegativeStockItemsDB
    {
        private readonly NegativeStockItemsService _negativeStockItemsService;

        public NegativeStockItemsDB()
        {
            _negativeStockItemsService = new NegativeStockItemsService();
        }
 

        public async Task<IEnumerable<InvExtEntity>> GetNegativeStockitemsData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InvExtEntity>.GetResponseAsync("CompanyOptions/GetNegativeStockitemsData");
                }
                else
                {
                    // The local result is copied into a List. An exception on either path is
                    // caught and rethrown, and it reaches the caller when the returned Task is
                    // awaited.
                    return _negativeStockItemsService.GetNegativeStockitemsData().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
