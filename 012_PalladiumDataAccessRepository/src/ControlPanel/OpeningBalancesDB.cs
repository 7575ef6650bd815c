/*
 * Loads terms, customers, vendors and inventory for opening balances, and posts customer, vendor
 * and inventory opening-balance lists. Each call goes to an OpeningBalances API route through
 * ServiceManager when SharedConstants.IsApiAvail is exactly true, and to a local
 * OpeningBalancesService otherwise. The term, customer and vendor calls are asynchronous. The
 * inventory read and post use ServiceManager's non-async GetResponse and PostResponse, so those
 * two return only after the call finishes. Each post sends the caller's list itself as the body,
 * with no wrapping list.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities; 

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class OpeningBalancesDB
    {
        /// <summary>
        /// Created in the constructor for every instance and used only on the non-API branches.
        /// </summary>
        private readonly OpeningBalancesService _openingBalancesService;

        public OpeningBalancesDB()
        {
            _openingBalancesService = new OpeningBalancesService();
        }

        public async Task<IEnumerable<TermEntity>> GetTermInfo()
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<TermEntity>.GetResponseAsync("OpeningBalances/GetTermInfo") : _openingBalancesService.GetTermInfo();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CustomerEntity>> GetCustomerInfo()
        {
            try
            {
                // The customer lookup here is separate from the one in the sales import code and
                // uses the OpeningBalances route.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<CustomerEntity>.GetResponseAsync("OpeningBalances/GetCustomerInfo") : _openingBalancesService.GetCustomerInfo();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> OpeningBalanceCustomers(List<OpeningBalanceEntity> custTransEntity)
        {
            try
            {
                // Customer and vendor balances both use OpeningBalanceEntity and differ only in
                // route and service method. A list meant for vendors passed here is therefore
                // posted as customer balances.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("OpeningBalances/OpeningBalanceCustomers", custTransEntity) : _openingBalancesService.OpeningBalanceCustomers(custTransEntity);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<VendorEntity>> GetVendorInfo()
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<VendorEntity>.GetResponseAsync("OpeningBalances/GetVendorInfo") : _openingBalancesService.GetVendorInfo();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> OpeningBalanceVendors(List<OpeningBalanceEntity> vendTransEntity)
        {
            try
            {
                // Mirrors OpeningBalanceCustomers with the vendor route and vendor service method.
                // The reply string is returned as received.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("OpeningBalances/OpeningBalanceVendors", vendTransEntity) : _openingBalancesService.OpeningBalanceVendors(vendTransEntity);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Synchronous, unlike the methods above. The method returns only after GetResponse or the
        /// service call has returned, so a caller on a UI thread waits for the whole round trip.
        /// </summary>
        public IEnumerable<InvExtEntity> GetInvInfo()
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? ServiceManager<InvExtEntity>.GetResponse("OpeningBalances/GetInvInfo") : _openingBalancesService.GetInvInfo();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public string OpeningBalanceInventory(List<OpeningBalanceInvEntity> openingBalanceInvList)
        {
            try
            {
                // Posts the inventory list as the body through the blocking PostResponse and
                // returns its string reply. An exception from either branch reaches the caller as
                // the same exception object.
                var response = SharedConstants.IsApiAvail == true ? ServiceManager<string>.PostResponse("OpeningBalances/OpeningBalanceInventory", openingBalanceInvList) : _openingBalancesService.OpeningBalanceInventory(openingBalanceInvList);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
