/*
 * Filters and imports inventory items for the control panel. Each method reads
 * SharedConstants.IsApiAvail on every call. When the flag is set, the method packs its arguments
 * into an ArrayList and posts it through ServiceManager. Otherwise it passes the same arguments
 * straight to the InvImportService made in the constructor. GetInventoryData returns the filtered
 * items, and ImportInventory takes a collection with the same format and type selectors and
 * returns a status string.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class InvImportDB
    {
        private readonly InvImportService _invImportService;
        public InvImportDB()
        {
            _invImportService = new InvImportService();
        }
        

        /// <summary>
        /// Get Inventory Data
        /// </summary>
        /// <param name="selectedFormat"></param>
        /// <param name="selectedInvType"></param>
        /// <param name="selectedStatus"></param>
        /// <param name="startCategory"></param>
        /// <param name="endCategory"></param>
        /// <param name="isInvSortDescription"></param>
        /// <returns>Filter Inventory Data</returns>
        public async Task<IEnumerable<InvEntity>> GetInventoryData(int selectedFormat, int selectedInvType, int selectedStatus, string startCategory, string endCategory, bool isInvSortDescription)
        {
            try
            {
                // The filter travels as six positional values in parameter order: format, type,
                // status, start category, end category and sort flag. The ints and the bool are
                // boxed, and the category strings may be null, which ArrayList accepts.
                var collInvFilters = new ArrayList();
                collInvFilters.Add(selectedFormat);
                collInvFilters.Add(selectedInvType);
                collInvFilters.Add(selectedStatus);
                collInvFilters.Add(startCategory);
                collInvFilters.Add(endCategory);
                collInvFilters.Add(isInvSortDescription);

                IEnumerable<InvEntity> invSearchFilter;
                // The read goes through the POST helper that returns an entity sequence, with the
                // six-item filter list as its payload.
                if (SharedConstants.IsApiAvail)
                    invSearchFilter = await ServiceManager<InvEntity>.PostResponseAsyncEntity<ArrayList>("InvImport/GetInventoryData", collInvFilters);
                else
                    invSearchFilter = _invImportService.GetInventoryData(selectedFormat, selectedInvType, selectedStatus, startCategory, endCategory, isInvSortDescription);
                return invSearchFilter;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Import Inventory
        /// </summary>
        /// <param name="inventoryEntities"></param>
        /// <param name="selectedFormat"></param>
        /// <param name="selectedInvType"></param>
        /// <returns></returns>
        public async Task<string> ImportInventory(ObservableCollection<InvEntity> inventoryEntities, int selectedFormat, int selectedInvType)
        {
            try
            {
                // Slot 0 holds the whole collection, slot 1 the format and slot 2 the type. The
                // local branch gets the same three values as separate arguments.
                var collInvEntities = new ArrayList();
                collInvEntities.Add(inventoryEntities);
                collInvEntities.Add(selectedFormat);
                collInvEntities.Add(selectedInvType);

                string status;
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("InvImport/ImportInventory", collInvEntities);
                else
                    status = _invImportService.ImportInventory(inventoryEntities, selectedFormat, selectedInvType);

                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
    }
}
