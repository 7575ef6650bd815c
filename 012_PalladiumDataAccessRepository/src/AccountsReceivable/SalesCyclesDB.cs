using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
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
    /// Loads, saves and deletes sales cycles together with their customer, item and price lists,
    /// either through the web API or through the local SalesCyclesService.
    /// </summary>
    public class SalesCyclesDB
    {
        private readonly SalesCyclesService _salesCyclesService;

        public SalesCyclesDB()
        {
            this._salesCyclesService = new SalesCyclesService();
        }

        /// <summary>
        /// File Name   : SalesCyclesDB.cs
        /// Description :
        /// Gets all the Sales Cycles
        /// Function Name: GetSalesCycles()
        /// Input params - NA
        /// Output Params -IEnumerable<SalesCyclesEntity>
        /// </summary>
        public async Task<IEnumerable<SalesCyclesEntity>> GetSalesCycles()
        {
            try
            {
                IEnumerable<SalesCyclesEntity> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    returndata = await ServiceManager<SalesCyclesEntity>.GetResponseAsync($"SalesCycles/GetSalesCycles");
                }
                else
                {
                    returndata = _salesCyclesService.GetSalesCycles().ToList();
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// File Name   : SalesCyclesDB.cs
        /// Description :
        /// Gets all the Customer Sales cycles
        /// Function Name: GetCustomersSalesCycles(string cycName)
        /// Input params -string cycName
        /// Output Params -IEnumerable<UserPickerSalesCyclesEntity>
        /// </summary>
        public async Task<IEnumerable<UserPickerSalesCyclesEntity>> GetCustomersSalesCycles(string cycName)
        {
            try
            {
                IEnumerable<UserPickerSalesCyclesEntity> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // cycName is sent as the last route segment, as on the local path it filters the cycle.
                    returndata = await ServiceManager<UserPickerSalesCyclesEntity>.GetResponseAsync($"SalesCycles/GetCustomersSalesCycles/" + cycName);
                }
                else
                {
                    returndata = _salesCyclesService.GetCustomersSalesCycles(cycName).ToList();
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// File Name   : SalesCyclesDB.cs
        /// Description :
        /// Gets the Inventory Sales cycles
        /// Function Name: GetInventorySalesCycles(string cycName)
        /// Input params - string cycName
        /// Output Params -IEnumerable<InventoryPickerSalesCyclesEntity>
        /// </summary>
        public async Task<IEnumerable<InventoryPickerSalesCyclesEntity>> GetInventorySalesCycles(string cycName)
        {
            try
            {
                IEnumerable<InventoryPickerSalesCyclesEntity> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // cycName is sent as the last route segment, as on the local path it filters the cycle.
                    returndata = await ServiceManager<InventoryPickerSalesCyclesEntity>.GetResponseAsync($"SalesCycles/GetInventorySalesCycles/" + cycName);
                }
                else
                {
                    returndata = this._salesCyclesService.GetInventorySalesCycles(cycName).ToList();
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// File Name   : SalesCyclesDB.cs
        /// Description :
        /// Deletes the Sales cycles
        /// Function Name: DeleteSalesCycle(string CycName)
        /// Input params -string CycName
        /// Output Params - string
        /// </summary>
        public async Task<string> DeleteSalesCycle(string CycName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // A delete is sent as a DELETE request with the cycle name as the last route
                    // segment. The result string is passed back as it is.
                    result = await ServiceManager<SalesCyclesEntity>.DeleteResponseAsync($"SalesCycles/DeleteSalesCycle/" + CycName);
                }
                else
                {
                    // The local result is turned into a string with ToString so both paths hand
                    // back the same return type.
                    result = this._salesCyclesService.DeleteSalesCycle(CycName).ToString();
                }
                return result;
            }
            catch (Exception exp)
            {
                throw exp;
            }
        }

        /// <summary>
        /// File Name   : SalesCyclesDB.cs
        /// Description :
        /// Gets all the Price lists Sales cycles
        /// Function Name: GetPriceListSalesCycles(string partNumber)
        /// Input params - string partNumber
        /// Output Params -IEnumerable<InvPriceEntity>
        /// </summary>
        public async Task<IEnumerable<InvPriceEntity>> GetPriceListSalesCycles(string partNumber)
        {
            try
            {
                IEnumerable<InvPriceEntity> returnData;
                if (SharedConstants.IsApiAvail)
                {
                    // partNumber is sent as the last route segment, so both paths filter by part.
                    returnData = await ServiceManager<InvPriceEntity>.GetResponseAsync($"SalesCycles/GetPriceListSalesCycles/" + partNumber);
                }
                else
                {
                    returnData = this._salesCyclesService.GetPriceListSalesCycles(partNumber).ToList();
                }
                return returnData;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// File Name   : SalesCyclesDB.cs
        /// Description :
        /// Save SalesCycle
        /// Function Name: SaveSalesCycle(string oldCycName, SalesCyclesEntity salesCyclesEntity, List<UserPickerSalesCyclesEntity> userPickerSalesCyclesEntities, List<InventoryPickerSalesCyclesEntity> inventoryPickerSalesCyclesEntities, bool isEdit)
        /// Input params - string oldCycName, SalesCyclesEntity salesCyclesEntity, List<UserPickerSalesCyclesEntity> userPickerSalesCyclesEntities, List<InventoryPickerSalesCyclesEntity> inventoryPickerSalesCyclesEntities, bool isEdit
        /// Output Params - string
        /// </summary>
        public async Task<string> SaveSalesCycle(string oldCycName, SalesCyclesEntity salesCyclesEntity, List<UserPickerSalesCyclesEntity> userPickerSalesCyclesEntities, List<InventoryPickerSalesCyclesEntity> inventoryPickerSalesCyclesEntities, bool isEdit)
        {
            try
            {

                // The arguments are posted as one untyped ArrayList, so the receiving side finds
                // each value by its position. Order: old name, cycle, customers, items, edit flag.
                // Reordering or adding items breaks that reading.
                ArrayList obj = new ArrayList
                {
                    oldCycName,
                    salesCyclesEntity,
                    userPickerSalesCyclesEntities,
                    inventoryPickerSalesCyclesEntities,
                    isEdit
                };
                string returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // Only the API path posts the list. The local path below takes the arguments
                    // one by one.
                    returndata = await ServiceManager<SalesCyclesEntity>.PostResponseAsync<ArrayList>($"SalesCycles/SaveSalesCycle", obj);
                }
                else
                {
                    // isEdit tells the service whether oldCycName names an existing cycle that is
                    // being changed.
                    returndata = _salesCyclesService.SaveSalesCycle(oldCycName, salesCyclesEntity,
                        userPickerSalesCyclesEntities, inventoryPickerSalesCyclesEntities, isEdit);
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
