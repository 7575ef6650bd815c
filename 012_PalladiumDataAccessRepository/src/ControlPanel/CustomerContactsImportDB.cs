/*
 * Reads and imports customer contacts, sending each call to the API through ServiceManager when
 * SharedConstants.IsApiAvail is set and otherwise to a CustomersContactImportService created once
 * in the constructor. The import has a collection overload and a single-contact overload that
 * share one route, and entities are posted directly with no ArrayList wrapper.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class CustomerContactsImportDB
    {
        private readonly CustomersContactImportService _customersContactImportService;
        public CustomerContactsImportDB()
        {
            _customersContactImportService = new CustomersContactImportService();
        }

        public async Task<IEnumerable<CustomerContactsEntity>> GetCustomerContactsData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<CustomerContactsEntity>.GetResponseAsync("CustomersContactImport/GetCustomerContactsData");

                // The local result is returned as the service gives it, without the ToList copy
                // that the asset read makes.
                return _customersContactImportService.GetCustomerContactsData();
            }
            catch (Exception ex) { throw ex; }

        }
        public async Task<string> ImportCustomerContacts(ObservableCollection<CustomerContactsEntity> customerContactsEntities)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("CustomersContactImport/ImportCustomerContacts", customerContactsEntities);

                return _customersContactImportService.ImportCustomerContacts(customerContactsEntities);
            }
            catch (Exception ex) { throw ex; }
        }
        /// <summary>
        /// Despite the plural parameter name, this overload takes one contact and posts it to the
        /// same route as the collection overload.
        /// </summary>
        public async Task<string> ImportCustomerContacts(CustomerContactsEntity customerContactsEntities)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("CustomersContactImport/ImportCustomerContacts", customerContactsEntities);

                return _customersContactImportService.ImportCustomerContacts(customerContactsEntities);
            }
            catch (Exception ex) { throw ex; }
        }
    }
}
