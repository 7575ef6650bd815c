/*
 * Supplies the linked customer records, fetched from the remote API when
 * SharedConstants.IsApiAvail is true and from the in-process CustomerAddLinkedService otherwise,
 * with the flag read afresh on every call.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    /// <summary>
    /// Repository implementation for CustomerAddLinked.
    /// </summary>
    public class CustomerAddLinkedDB
    {
        /// <summary>
        /// Created once in the constructor and used only on the local path.
        /// </summary>
        private readonly CustomerAddLinkedService _customerAddLinkedService;

        /// <summary>
        /// CustomerAddLinkedDB class constructor.
        /// </summary>
        public CustomerAddLinkedDB()
        {
            _customerAddLinkedService = new CustomerAddLinkedService();
        }

        /// <summary>
        /// GetCustomerAddLinked method is used to get the linked Customer Information
        /// </summary>
        public async Task<IEnumerable<CustomerAddLinkedEntity>> GetCustomerAddLinked()
        {
            try
            {
                IEnumerable<CustomerAddLinkedEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    customerOrderFormSend = await ServiceManager<CustomerAddLinkedEntity>.GetResponseAsync("CustomerAddLinked/GetCustomerAddLinked");
                }
                else
                {
                    // ToList runs the service's query at once, so any error it raises surfaces
                    // inside this try block rather than later, when the caller enumerates.
                    customerOrderFormSend = _customerAddLinkedService.GetCustomerAddLinked().ToList();
                }

                return customerOrderFormSend;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

    }
}
