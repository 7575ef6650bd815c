/*
 * Reads and imports inventory bin-location records for a location. Calls go to a remote API when
 * SharedConstants.IsApiAvail is set and to a local service object otherwise. The import path packs
 * its two arguments into one list for the API post, but passes them separately to the local
 * service.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class InvImportExportBinLocDB
    {
        private readonly InvImportExportBinLocService _invImportExportBinLocService;
        public InvImportExportBinLocDB()
        {
            _invImportExportBinLocService = new InvImportExportBinLocService();
        }
        public async Task<IEnumerable<InvBinLocEntity>> GetInventoryBinLocData(string location)
        {
            try
            {
                // The location string is concatenated into the route without escaping.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvBinLocEntity>.GetResponseAsync("InvImportExportBinLoc/GetInventoryBinLocData/" + location);
                else
                    return _invImportExportBinLocService.GetInventoryBinLocData(location);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> ImportInvBinLoc(ObservableCollection<InvBinLocEntity> inventoryBinLocEntities, string selectedLocation)
        {
            try
            {
                // The API post takes a single body object, so the entities (index 0) and the
                // selected location (index 1) travel as one positional list. Reordering the Add
                // calls changes what the body holds at each index.
                ArrayList arlst = new ArrayList();
                arlst.Add(inventoryBinLocEntities);
                arlst.Add(selectedLocation);

                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("InvImportExportBinLoc/ImportInvBinLoc", arlst);
                else
                    return _invImportExportBinLocService.ImportInvBinLoc(inventoryBinLocEntities, selectedLocation);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
    }
}
