/*
 * Reads and imports customer delivery locations, routing each call to the API through
 * ServiceManager when SharedConstants.IsApiAvail is true and to a
 * CustomersDelLocImportExportService built once in the constructor otherwise. Both import
 * overloads, one for a collection and one for a single location, use the same route and post the
 * entity directly.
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
    public class CustomersDelLocImportExportDB
    {
        private readonly CustomersDelLocImportExportService _customersDelLocImportExportService;
        public CustomersDelLocImportExportDB()
        {
            _customersDelLocImportExportService = new CustomersDelLocImportExportService();
        }

        public async Task<IEnumerable<CustomerLocEntity>> GetCustomerDelLocData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<CustomerLocEntity>.GetResponseAsync("CustomersDelLocImport/GetCustomerDelLoc");

                // The local read's result is passed back as returned by the service, with no copy
                // into a list.
                return _customersDelLocImportExportService.GetCustomerDelLocData();
            }
            catch (Exception ex) { throw ex; }

        }
        public async Task<string> ImportCustomerDelLoc(ObservableCollection<CustomerLocEntity> customersLocEntities)
        {
            try
            {
                if(SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("CustomersDelLocImport/ImportCustomerDelLoc", customersLocEntities);

                return _customersDelLocImportExportService.ImportCustomerDelLoc(customersLocEntities);
            }
            catch (Exception ex) { throw ex; }
        }
        /// <summary>
        /// Takes a single CustomerLocEntity although the parameter name is plural, and posts it to
        /// the same route as the collection overload.
        /// </summary>
        public async Task<string> ImportCustomerDelLoc(CustomerLocEntity customersLocEntities)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("CustomersDelLocImport/ImportCustomerDelLoc", customersLocEntities);

                return _customersDelLocImportExportService.ImportCustomerDelLoc(customersLocEntities);
            }
            catch (Exception ex) { throw ex; }
        }
    }
}
