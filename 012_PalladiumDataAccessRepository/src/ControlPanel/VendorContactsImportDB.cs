/*
 * Reads vendor contacts and imports them for the control panel. Each call reads
 * SharedConstants.IsApiAvail: when it is set, the call uses a ServiceManager route, and otherwise
 * it uses the VendorsContactImportService made in the constructor. ImportVendorContacts has two
 * overloads, a collection for bulk imports and a single entity for one-at-a-time imports. Both
 * post to the same route and return a status message.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class VendorContactsImportDB
    {
        private readonly VendorsContactImportService _vendorsContactImportService;
        public VendorContactsImportDB()
        {
            _vendorsContactImportService = new VendorsContactImportService();
        }

        /// <summary>
        /// Get Vendor Contacts Data
        /// </summary> 
        /// <returns>Vendor Contacts Data</returns>
        public async Task<IEnumerable<VendorContactsEntity>> GetVendorContactsData()
        {
            try
            {
                IEnumerable<VendorContactsEntity> vendorContactsEntities;
                // The sequence is returned without ToList on both paths. If the local service
                // returns a lazy sequence, its errors surface when the caller enumerates it,
                // outside this try.
                if (SharedConstants.IsApiAvail)
                    vendorContactsEntities = await ServiceManager<VendorContactsEntity>.GetResponseAsync("VendorsContactImport/GetVendorContactsData");
                else
                    vendorContactsEntities = _vendorsContactImportService.GetVendorContactsData();
                return vendorContactsEntities;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Import Vendor Contacts Entities
        /// </summary>
        /// <param name="vendorContactsEntities"></param>
        /// <returns>Message</returns>
        public async Task<string> ImportVendorContacts(ObservableCollection<VendorContactsEntity> vendorContactsEntities)
        {
            try
            {
                string status;
                // The collection is posted directly as the body, with no ArrayList wrapper.
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("VendorsContactImport/ImportVendorContacts", vendorContactsEntities);
                else
                    status = _vendorsContactImportService.ImportVendorContacts(vendorContactsEntities);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> ImportVendorContacts(VendorContactsEntity vendorContactsEntities)
        {
            try
            {
                string status;
                // Posts a single entity to the route that the collection overload also uses. The
                // local branch calls the single-item service overload.
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("VendorsContactImport/ImportVendorContacts", vendorContactsEntities);
                else
                    status = _vendorsContactImportService.ImportVendorContacts(vendorContactsEntities);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
