/*
 * Supplies data for importing sales items: the inventory records and the name for a customer id.
 * Each is taken from a SalesItemImport route through ServiceManager when
 * SharedConstants.IsApiAvail is true, or from the instance's SalesItemImportService otherwise.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System.Collections.Generic;
using System.Threading.Tasks;
using System;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class SalesItemImportDB : BaseEntity
    {
        private readonly SalesItemImportService _salesItemImportService;

        public SalesItemImportDB()
        {
            _salesItemImportService = new SalesItemImportService();
        }

        /// <summary>
        /// Has no try block, but exceptions still pass out exactly as they do from the wrapped
        /// methods, whose catch only rethrows.
        /// </summary>
        public async Task<IEnumerable<InvEntity>> GetInvDataForSalesImport()
        {
            IEnumerable<InvEntity> getinvEntityList;
            if (SharedConstants.IsApiAvail)
                getinvEntityList = await ServiceManager<InvEntity>.GetResponseAsync("SalesItemImport/GetInvDataForSalesImport");
            else
                getinvEntityList = _salesItemImportService.GetInvDataForSalesImport();

            return getinvEntityList;

        }

        public async Task<string> GetCustomerName(string customerId)
        {
            try
            {
                string customerEntityList;
                if (SharedConstants.IsApiAvail)
                    customerEntityList = await ServiceManager<string>.GetResponseResultStringAsync("SalesItemImport/GetCustomerName/"+customerId);
                else
                    customerEntityList = _salesItemImportService.GetCustomerName(customerId);

                return customerEntityList;
            }
            catch (Exception) { throw; }
        }
    }
}
