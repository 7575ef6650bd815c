/*
 * Loads data for bulk processing of recurring sales entries: the full list of entries and a single
 * process-data record. Both methods read SharedConstants.IsApiAvail on each call to choose between
 * a SalesREBulk route via ServiceManager and the SalesREBulkService built in the constructor;
 * neither method takes arguments.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class SalesREBulkDB : BaseEntity
    {
        private readonly SalesREBulkService _salesREBulkService;

        public SalesREBulkDB()
        {
            _salesREBulkService = new SalesREBulkService();
        }
        public async Task<IEnumerable<SalesREEntity>> GetAllSalesREBulkData()
        {
            try
            {
                IEnumerable<SalesREEntity> getSalesREEntityList;
                if (SharedConstants.IsApiAvail)
                    getSalesREEntityList = await ServiceManager<SalesREEntity>.GetResponseAsync("SalesREBulk/GetAllSalesREBulkData");
                else
                    getSalesREEntityList = _salesREBulkService.GetAllSalesREBulkData();

                return getSalesREEntityList;
            }
            catch (Exception) { throw; }
        }

        public async Task<SalesREBulkPartialEntity> GetSalesREBulkProcessData()
        {
            try
            {
                SalesREBulkPartialEntity getSalesREBulkProcessDataList;
                if (SharedConstants.IsApiAvail)
                    getSalesREBulkProcessDataList = await ServiceManager<SalesREBulkPartialEntity>.GetSingleResponseAsync("SalesREBulk/GetSalesREBulkProcessData");
                else
                    getSalesREBulkProcessDataList = _salesREBulkService.GetSalesREBulkProcessData();

                return getSalesREBulkProcessDataList;
            }
            catch (Exception) { throw; }
        }
    }
}
