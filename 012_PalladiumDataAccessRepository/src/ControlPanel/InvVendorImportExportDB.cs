/*
 * Reads vendor inventory items, a single vendor and a vendor mapping, imports vendor items, and
 * loads or saves vendor mappings. Each call goes to an API route through ServiceManager when
 * SharedConstants.IsApiAvail is true, or otherwise to an InvVendorImpExpService created once in
 * the constructor. API arguments travel in positional ArrayLists, so the order in which items are
 * added is the order the route reads. Session dates are converted with
 * ConvertToUniversalDateFormat only for the API payload.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class InvVendorImportExportDB
    {
        private readonly InvVendorImpExpService _invVendorImpExpService;
        public InvVendorImportExportDB()
        {
            _invVendorImpExpService = new InvVendorImpExpService();
        }

        public async Task<IEnumerable<InvVendorEntity>> GetInvVendorList(string vendName)
        {
            try
            {
                // The one-item list carries only vendName; on the local path the result is copied
                // into a list.
                var list = new System.Collections.ArrayList();
                list.Add(vendName);
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<InvVendorEntity>.PostResponseAsyncEntity("InvVendorImportExport/GetInvVendor", list);

                return _invVendorImpExpService.GetInvVendor(vendName).ToList();
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Returns one VendorEntity rather than a collection, which matches the
        /// PostResponseAsyncSingle call on the API path.
        /// </summary>
        public async Task<VendorEntity> GetVendorList(string textNumber)
        {
            try
            {
                var list = new System.Collections.ArrayList();
                list.Add(textNumber);
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<VendorEntity>.PostResponseAsyncSingle("InvVendorImportExport/GetVendor", list);

                return _invVendorImpExpService.GetVendor(textNumber);
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Looks up the mapping by textNumber through the GetVendorMapping route; LoadVendMapping
        /// below does a similar lookup by vendor name through a different route.
        /// </summary>
        public async Task<InvVendorMappingEntity> GetVendorMappingList(string textNumber)
        {
            try
            {
                var list = new System.Collections.ArrayList();
                list.Add(textNumber);
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<InvVendorMappingEntity>.PostResponseAsyncSingle("InvVendorImportExport/GetVendorMapping", list);

                return _invVendorImpExpService.GetVendorMapping(textNumber);
            }
            catch (Exception ex) { throw ex; }
        }

        public async Task<string> ImportInvVendor(ObservableCollection<InvVendorEntity> invVendorEntities, string currenyCode, DateTime dteSessionDate)
        {
            // The list is built before the try, so the date conversion runs on every call,
            // including local calls that use only the raw dteSessionDate.
            var list = new System.Collections.ArrayList();
            list.Add(invVendorEntities);
            list.Add(currenyCode);
            // The order is entities, currency code, then converted session date.
            list.Add(CommonFunctions.ConvertToUniversalDateFormat(dteSessionDate));
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("InvVendorImportExport/ImportInvVendor", list);

                return _invVendorImpExpService.ImportInvVendor(invVendorEntities, currenyCode, dteSessionDate);
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Adds isUpdatePreferred as a fourth item and posts to the same route as the collection
        /// overload, which sends only three items.
        /// </summary>
        public async Task<string> ImportInvVendor(InvVendorEntity invVendorEntities, string currenyCode, DateTime dteSessionDate, bool isUpdatePreferred)
        {
            var list = new System.Collections.ArrayList();
            list.Add(invVendorEntities);
            list.Add(currenyCode);
            list.Add(CommonFunctions.ConvertToUniversalDateFormat(dteSessionDate));
            list.Add(isUpdatePreferred);
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("InvVendorImportExport/ImportInvVendor", list);

                return _invVendorImpExpService.ImportInvVendor(invVendorEntities, currenyCode, dteSessionDate, isUpdatePreferred);
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Takes the vendor name as its single payload item and uses the LoadInvVendorMapping
        /// route.
        /// </summary>
        public async Task<InvVendorMappingEntity> LoadVendMapping(string vendName)
        {
            var list = new System.Collections.ArrayList();
            list.Add(vendName);
            if(SharedConstants.IsApiAvail)
                return await Common.Services.ServiceManager<InvVendorMappingEntity>.PostResponseAsyncSingle("InvVendorImportExport/LoadInvVendorMapping", list);
            
            return _invVendorImpExpService.LoadVendMapping(vendName);
        }

        public async Task<string> AddUpdateMapping(string textNumber, ObservableCollection<VendorMappingEntity> lstvendorMapping, bool btnMappingExists)
        {
            // The item order is textNumber, then the mapping rows, then btnMappingExists; the flag
            // is passed through unchanged on both paths.
            var list = new System.Collections.ArrayList();
            list.Add(textNumber);
            list.Add(lstvendorMapping);
            list.Add(btnMappingExists);

            if (SharedConstants.IsApiAvail)
                return await Common.Services.ServiceManager<string>.PostResponseAsync("InvVendorImportExport/AddUpdateMapping", list);

            // The local call gets the same three values directly, in the same order as the API
            // list.
            return _invVendorImpExpService.AddUpdateMapping(textNumber, lstvendorMapping, btnMappingExists);
        }
    }
}
