/*
 * Lists inventory locations, loads location rows filtered by location, inventory type and status,
 * imports edited rows and checks import counts for part numbers. Each method chooses its path per
 * call: if SharedConstants.IsApiAvail is exactly true it calls an InvLocImport API route through
 * ServiceManager, and otherwise it calls the local InvLocImportService. Whichever path runs, its
 * result is returned unchanged, and any exception from either path reaches the caller.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities; 

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class InvLocImportDB
    {
        /// <summary>
        /// Created for every instance, even when all calls go over the API. Only the non-API
        /// branches use it.
        /// </summary>
        private readonly InvLocImportService _invLocImportService;

        public InvLocImportDB()
        {
            _invLocImportService = new InvLocImportService();
        }

        public async Task<IEnumerable<InvLocEntity>> GetInvLocationList()
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<InvLocEntity>.GetResponseAsync("InvLocImport/GetInvLocation") : _invLocImportService.GetInvLocation();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<IEnumerable<ImportInvLocEntity>> GetInventoryLocData(string selectedLocation, int selectedInvType, int selectedStatus, bool isInvSortDescription)
        {
            try
            {
                // The API receives the four filters as one list in this order: location, inventory
                // type, status, then the sort-by-description flag. Reordering these adds changes
                // which value sits at each position of the posted body.
                var Data = new ArrayList();
                Data.Add(selectedLocation);
                Data.Add(selectedInvType);
                Data.Add(selectedStatus);
                Data.Add(isInvSortDescription);
                // On the local branch nothing is awaited, so the service query runs synchronously
                // on the calling thread before the returned task completes.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<ImportInvLocEntity>.PostResponseAsyncEntity<ArrayList>("InvLocImport/GetInventoryLocData", Data) : _invLocImportService.GetInventoryLocData(selectedLocation, selectedInvType, selectedStatus, isInvSortDescription);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> ImportInventoryLocations(ObservableCollection<ImportInvLocEntity> inventoryLocations)
        {
            try
            {
                // The collection itself is the post body here, with no wrapping list.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("InvLocImport/ImportInventoryLocation", inventoryLocations) : _invLocImportService.ImportInventoryLocation(inventoryLocations);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetCountInvLocImport(string partNumbers)
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("InvLocImport/GetCountInvLocImport", partNumbers) : _invLocImportService.GetCountInvLocImport(partNumbers);
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }   
    }
}
