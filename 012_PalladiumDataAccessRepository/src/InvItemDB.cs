/*
 * Wraps inventory master operations so each one runs either through the web API or in-process,
 * chosen per call by SharedConstants.IsApiAvail. With the flag set, arguments go to an InvItems
 * route through ServiceManager (the forecasting read uses a Common route), either in the URL path
 * for reads or as a posted body. With the flag clear, the same arguments go straight to the
 * InvItemService instance built in the constructor. Each method returns whatever the chosen branch
 * produced, and failures are rethrown to the caller. The local branch never awaits, so those calls
 * complete synchronously on the caller's thread.
 */
using Palladium.BusinessService;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Web.UI;
using Palladium.Entities;
using Palladium.Common;
using System.Collections;
using Palladium.Common.Services;
using Palladium.BusinessService.Inventory;


namespace Palladium.DataAccess.Repository
{
    public class InvItemDB
    {
        /// <summary>
        /// Created once per repository instance and used only when the API flag is off, so the
        /// in-process path needs no setup beyond construction.
        /// </summary>
        private readonly InvItemService _invItemService;
        public InvItemDB()
        {
            _invItemService = new InvItemService();


        }
        public async Task<IEnumerable<InventoryEntity>> GetGridInventoryMaster(Boolean dealerToolsMode, String userName)
        {
            IEnumerable<InventoryEntity> inventoryEntity;
            // The flag is read on every call, so changing it at runtime moves later calls between
            // API and local without recreating this object.
            if (SharedConstants.IsApiAvail)
            {
                // bool.ToString() yields "True" or "False", so with dealerToolsMode true and
                // userName "admin" the route becomes InvItems/GetGridInventoryMaster/True/admin.
                // userName is inserted as given, so its whole text becomes part of the path.
                inventoryEntity = await ServiceManager<InventoryEntity>.GetResponseAsync("InvItems/GetGridInventoryMaster/" + dealerToolsMode.ToString() + "/" + userName);
            }
            else
            {
                // Receives the typed bool and string directly, with no route formatting involved.
                inventoryEntity = _invItemService.GetGridInventoryMaster(dealerToolsMode, userName);
            }
            return inventoryEntity;
        }

        public async Task<IEnumerable<InventoryLocationEntity>> GetInventoryLocationDetails(string partNumber)
        {
            IEnumerable<InventoryLocationEntity> inventoryEntity;
            if (SharedConstants.IsApiAvail)
            {
                // The part number is appended to the route unchanged, so a value containing a
                // slash would add path segments.
                inventoryEntity = await ServiceManager<InventoryLocationEntity>.GetResponseAsync("InvItems/GetInventoryLocationDetails/" + partNumber);
            }
            else
            {
                inventoryEntity = _invItemService.GetInventoryLocationDetails(partNumber);
            }
            return inventoryEntity;
        }

        /// <summary>
        /// Update Barcode in INV_MASTER
        /// </summary>
        public async Task<string> UpdateBarcode(string barcode, string partNumber, bool isBarcodeSelected)
        {
            try
            {
                // The values travel as an untyped list, and their order (barcode, part number,
                // selection flag) is all that identifies each one. Reordering these Add calls
                // changes what the endpoint receives.
                var parameters = new ArrayList();
                parameters.Add(barcode);
                parameters.Add(partNumber);
                parameters.Add(isBarcodeSelected);
                string barcodeResult;
                if (SharedConstants.IsApiAvail)
                {
                    // The list is the posted body, and the string the endpoint returns is passed
                    // back unchanged.
                    barcodeResult = await ServiceManager<string>.PostResponseAsync("InvItems/UpdateBarcode", parameters);
                }
                else
                {
                    barcodeResult = _invItemService.UpdateBarcode(barcode, partNumber, isBarcodeSelected);
                }
                return barcodeResult;
            }
            catch (Exception ex)
            {
                // Any failure from either branch, including one from the awaited API call, reaches
                // the caller through this rethrow.
                throw ex;
            }
        }

        /// <summary>
        /// GET INV_COST_UPDATER custom entity
        /// </summary>
        public async Task<IEnumerable<InvCostUpdaterCustomEntity>> GetInvCostUpdaterData()
        {
            try
            {
                IEnumerable<InvCostUpdaterCustomEntity> InvItemEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // No arguments are sent, so the route alone selects the data.
                    InvItemEntity = await ServiceManager<InvCostUpdaterCustomEntity>.GetResponseAsync("InvItems/GetInvCostUpdaterData");
                }
                else
                {
                    InvItemEntity = _invItemService.GetInvCostUpdaterData();
                }
                return InvItemEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Updates the INV_COST_UPDATER
        /// </summary>
        public async Task<string> UpdateInvCostData(IEnumerable<InvCostUpdaterCustomEntity> invCostDataList)
        {
            try
            {
                string updateResult;
                if (SharedConstants.IsApiAvail)
                {
                    // The whole list is posted in one request, and the local branch also takes it
                    // as one collection, so the update is handed over as a single batch in both
                    // modes.
                    updateResult =await ServiceManager<String>.PostResponseAsync("InvItems/UpdateInvCostData", invCostDataList);
                }
                else
                {
                    updateResult = _invItemService.UpdateInvCostData(invCostDataList);
                }
                return updateResult;
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get forecasting information from UDP_INV_FORECASTING_INFO
        /// </summary>
        public async Task<IEnumerable<LoadInvForeCastingCustomEntity>> LoadInvForecastingData(GetInvForecastingSetEntity getInvForecastingSetEntity)
        {
            try
            {
                IEnumerable<LoadInvForeCastingCustomEntity> loadInvForeCastingCustomEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // Uses the Common route instead of InvItems, and posts the criteria object as
                    // a typed entity rather than a positional list.
                    loadInvForeCastingCustomEntity = await ServiceManager<LoadInvForeCastingCustomEntity>.PostResponseAsyncEntity<GetInvForecastingSetEntity>("Common/LoadInvForecastingData", getInvForecastingSetEntity);
                }
                else
                {
                    // ToList enumerates the service result immediately, so any deferred query runs
                    // here and the caller gets a materialized list.
                    loadInvForeCastingCustomEntity = _invItemService.LoadInvForecastingData(getInvForecastingSetEntity).ToList();
                }
                return loadInvForeCastingCustomEntity;
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdateForecastingInformation(IEnumerable<LoadInvForeCastingCustomEntity> invForeCastingDataList)
        {
            try
            {
                string updateResult;
                if (SharedConstants.IsApiAvail)
                {
                    updateResult = await ServiceManager<String>.PostResponseAsync("InvItems/UpdateForecastingInformation", invForeCastingDataList);
                }
                else
                {
                    updateResult = _invItemService.UpdateForecastingInformation(invForeCastingDataList);
                }
                return updateResult;
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get warehouse data based on inventory part number and product location
        /// </summary>
        public async Task<WarehouseDetailCustomEntity> GetWarehouseData(Boolean IsCompanyChecked, string partNumber, string locationName)
        {
            try
            {
                // The collection initializer fixes the posted order as company flag, part number,
                // then location name.
                var parameters = new ArrayList(){ IsCompanyChecked, partNumber, locationName };
                WarehouseDetailCustomEntity warehouseDetailCustomEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncSingle is used here because one warehouse entity is
                    // expected rather than a sequence.
                    warehouseDetailCustomEntity = await ServiceManager<WarehouseDetailCustomEntity>.PostResponseAsyncSingle<ArrayList>("InvItems/GetWarehouseData", parameters);
                }
                else
                {
                    warehouseDetailCustomEntity = _invItemService.GetWarehouseData(IsCompanyChecked, partNumber, locationName);
                }
                return warehouseDetailCustomEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<OptFieldValueEntity>> GetWebtoreAttributesOptFields(bool isEdit, string partNumber, int Module)
        {
            try
            {
                // The posted order is isEdit, partNumber, Module, and the int Module is posted as
                // a number.
                var parameters = new ArrayList(){ isEdit, partNumber, Module };
                IEnumerable<OptFieldValueEntity> optFieldValueEntity;
                if (SharedConstants.IsApiAvail)
                {
                    optFieldValueEntity = await ServiceManager<OptFieldValueEntity>.PostResponseAsyncEntity<ArrayList>("InvItems/GetWebtoreAttributesOptFields", parameters);
                }
                else
                {
                    // Like the forecasting read, the local result is materialized with ToList
                    // before it is returned.
                    optFieldValueEntity = _invItemService.GetWebtoreAttributesOptFields(isEdit,partNumber,Module).ToList();
                }
                return optFieldValueEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
