/*
 * Fetches and imports customer item records, choosing on each call between a remote API route and
 * an in-process service object, depending on SharedConstants.IsApiAvail. Each method reads that
 * flag at call time, so the source can change between calls without rebuilding the repository.
 * Both import overloads post to the same route, one with a collection and one with a single
 * entity.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class CustomerItemsImportExportDB
    {
        /// <summary>
        /// Created once per repository instance in the constructor, even when every call ends up
        /// going to the API.
        /// </summary>
        private readonly CustomersItemsImportExportService _customersItemsImportExportService;
        public CustomerItemsImportExportDB()
        {
            _customersItemsImportExportService = new CustomersItemsImportExportService();
        }

        public async Task<IEnumerable<CustomerItemEntity>> GetCustomerItemsData(string customerName)
        {
            try
            {
                // The customer name is appended to the route unescaped, so an empty name leaves
                // the route ending in a slash.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CustomerItemEntity>.GetResponseAsync("CustomersItemsImportExport/GetCustomerItemsData/" + customerName);
                else
                    return _customersItemsImportExportService.GetCustomerItemsData(customerName);
            }
            catch (Exception)
            {
                // A bare throw rethrows with the stack intact, so failures from either branch
                // reach the caller as a faulted task.
                throw;
            }
        }

        public async Task<string> ImportCustomerItems(ObservableCollection<CustomerItemEntity> customerItemsEntities)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("CustomersItemsImportExport/ImportCustomerItems", customerItemsEntities);
                else
                    return _customersItemsImportExportService.ImportCustomerItems(customerItemsEntities);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Uses the same route as the collection overload, but the body is a single entity instead
        /// of a list.
        /// </summary>
        public async Task<string> ImportCustomerItems(CustomerItemEntity customerItemsEntities)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("CustomersItemsImportExport/ImportCustomerItems", customerItemsEntities);
                else
                    return _customersItemsImportExportService.ImportCustomerItems(customerItemsEntities);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
