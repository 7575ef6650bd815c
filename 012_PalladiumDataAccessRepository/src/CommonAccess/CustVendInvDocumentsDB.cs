/*
 * Serves three lists, of customers, vendors and inventory items, and fetches each one by one of
 * two paths that the static SharedConstants.IsApiAvail flag picks on every call. When the flag is
 * set, a fixed route string is passed to ServiceManager and awaited. Otherwise the
 * CustVendInvDocumentsService created in the constructor is called directly. The three methods
 * share only that service instance and keep no state between calls, so they can be called in any
 * order.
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

namespace Palladium.DataAccess.Repository.CommonAccess
{
    public class CustVendInvDocumentsDB
    {
        /// <summary>
        /// Created once per instance in the constructor, even if every call takes the route branch
        /// and never uses it.
        /// </summary>
        private CustVendInvDocumentsService _custVendInvDocumentsService;

        public CustVendInvDocumentsDB()
        {
            _custVendInvDocumentsService = new CustVendInvDocumentsService();
        }

        public async Task<IEnumerable<CustomerEntity>> GetTop20Customers()
        {
            try
            {
                // Read on every call, so changing the flag at runtime reroutes the next call
                // without rebuilding this object.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CustomerEntity>.GetResponseAsync("CustVendInvDocuments/GetTop20Customers");
                }
                else
                {
                    // This branch has no await, so the async method completes synchronously on the
                    // caller's thread and returns a task that has already finished.
                    return _custVendInvDocumentsService.GetTop20Customers();
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
        
        public async Task<IEnumerable<VendorEntity>> GetTop20Vendors()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<VendorEntity>.GetResponseAsync("CustVendInvDocuments/GetTop20Vendors");
                }
                else
                {
                    return _custVendInvDocumentsService.GetTop20Vendors();
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
        
        public async Task<IEnumerable<InvEntity>> GetTop20Inventory()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InvEntity>.GetResponseAsync("CustVendInvDocuments/GetTop20Inventory");
                }
                else
                {
                    return _custVendInvDocumentsService.GetTop20Inventory();
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
    }
}
