/*
 * Loads vendors for a set of selected part numbers from PurchaseReorderFilterVendorsService, which
 * is called directly with no API check. The two constructors differ only in whether the service
 * receives a connection string.
 */
using Palladium.BusinessService;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository
{
    public class PurchaseReorderFilterVendorsDB
    {
        private readonly PurchaseReorderFilterVendorsService _purchaseReorderFilterVendorsService;


        public PurchaseReorderFilterVendorsDB()
        {
            _purchaseReorderFilterVendorsService = new PurchaseReorderFilterVendorsService();
        }
        public PurchaseReorderFilterVendorsDB(string connectionString)
        {

            // A null or empty string falls back to the parameterless service, matching the default
            // constructor.
            if (!string.IsNullOrEmpty(connectionString))
            {

                _purchaseReorderFilterVendorsService = new PurchaseReorderFilterVendorsService(connectionString);

            }
            else
            {
                _purchaseReorderFilterVendorsService = new PurchaseReorderFilterVendorsService();
            }

        }

        public async Task<IEnumerable<VendorEntity>> GetVendorsList(string selectedPartNumbers)
        {
            try
            {
                // With no await, the call and ToList finish before the task is returned.
                return _purchaseReorderFilterVendorsService.GetVendors(selectedPartNumbers).ToList();
               
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }



    }
}
