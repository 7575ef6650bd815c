/*
 * Reads and writes customer trading and delivery times, sending each call either to the remote API
 * through ServiceManager or to a CustomerTradingTimesService created with the instance. The choice
 * is made per call from SharedConstants.IsApiAvail, so both paths must give results of the same
 * shape. Reads are keyed by customer name, and for single days also by a day string, while the
 * delete and add calls return an int from whichever path was taken.
 */
using Palladium.BusinessService;
using System;
using Palladium.Entities;
using Palladium.Common.Services;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common;

namespace Palladium.DataAccess.Repository
{
    public class CustomerTradingTimesDB
    {
        private readonly CustomerTradingTimesService _customerTradingTimesService;

        public CustomerTradingTimesDB()
        {
            _customerTradingTimesService = new CustomerTradingTimesService();
        }

        /// <summary>
        /// Returns the enabled days for one customer and enquiry type; both values are joined into
        /// the route as they are, so each must fit in one path segment, for example Acme and D give
        /// CustomerTradingTimes/GetCustomerEnabledDaysByEnquiryType/Acme/D.
        /// </summary>
        public async Task<IEnumerable<CustomerTradingTimesEntity>> GetCustomerEnabledDaysByEnquiryType(string custName, string type)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CustomerTradingTimesEntity>.GetResponseAsync("CustomerTradingTimes/GetCustomerEnabledDaysByEnquiryType/" + custName + "/" + type);
                }
                else
                {
                    return _customerTradingTimesService.GetCustomerEnabledDaysByEnquiryType(custName, type);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// A customer's trading hours on one day ("1" Sunday to "7" Saturday).
        /// </summary>
        public async Task<CustomerTradingTimesEntity> GetCustomerTradingTimes(string custName, string day)
        {
            // Without a try block, an exception from either path reaches the caller through the
            // awaited task unchanged.
            return SharedConstants.IsApiAvail
                ? await ServiceManager<CustomerTradingTimesEntity>.GetSingleResponseAsync("CustomerTradingTimes/GetCustomerTradingTimes/" + custName + "/" + day)
                : _customerTradingTimesService.GetCustomerTradingTimes(custName, day);
        }

        /// <summary>
        /// A customer's delivery hours on one day ("1" Sunday to "7" Saturday).
        /// </summary>
        public async Task<CustomerTradingTimesEntity> GetCustomerDelTimes(string custName, string day)
        {
            // Same pattern as GetCustomerTradingTimes, but against the delivery-hours route and
            // service method.
            return SharedConstants.IsApiAvail
                ? await ServiceManager<CustomerTradingTimesEntity>.GetSingleResponseAsync("CustomerTradingTimes/GetCustomerDelTimes/" + custName + "/" + day)
                : _customerTradingTimesService.GetCustomerDelTimes(custName, day);
        }

        public async Task<int> DeleteCustomerTradingTimes(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultIntAsync("CustomerTradingTimes/DeleteCustomerTradingTimes/" + customerName);
                }
                else
                {
                    return _customerTradingTimesService.DeleteCustomerTradingTimes(customerName);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// On the local path the whole list goes to the service in one call, and the int it returns
        /// is passed back.
        /// </summary>
        public async Task<int> AddCustomerTradingTimes(List<CustomerTradingTimesEntity> customerTradingTimesEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<String>.GetResponseResultIntAsync("CustomerTradingTimes/AddCustomerTradingTimes/" + customerTradingTimesEntity);
                }
                else
                {
                    return _customerTradingTimesService.AddCustomerTradingTimes(customerTradingTimesEntity);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CustomerTradingTimesEntity>> FindCustomerTradingTimes(string custName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The API result is returned as it comes, with no ToList.
                    return await ServiceManager<CustomerTradingTimesEntity>.GetResponseAsync("CustomerTradingTimes/FindCustomerTradingTimes/" + custName);
                }

                // ToList runs the service's sequence here, inside the try, so the caller receives
                // a filled list rather than a deferred query.
                return _customerTradingTimesService.FindCustomerTradingTimes(custName).ToList();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
