/*
 * Reads shipments available for picking and marks picked shipments as shipped. It uses
 * ShipmentPicker/ routes through ServiceManager when SharedConstants.IsApiAvail is true and a
 * ShipmentPickerService instance otherwise. Arguments for the API calls are packed in parameter
 * order into an ArrayList.
 */
using Palladium.BusinessService.Warehouse;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Warehouse
{
    public class ShipmentPickerDB
    {
        #region Private Variables
        /// <summary>
        /// Constructed once per instance and used only when IsApiAvail is false.
        /// </summary>
        private readonly ShipmentPickerService _shipmentPickerService;
        #endregion

        #region Constructor its very important to initialise all dependent services through constructor
        public ShipmentPickerDB()
        {
            _shipmentPickerService = new ShipmentPickerService();
        }

        #endregion

        #region Get Shipment Picker Data
        public async Task<IEnumerable<ShipmentPickEntity>> GetShipmentPickerData(string id, bool isCustomer, DateTime startDate, DateTime endDate, bool isShipmentsFromSO, bool isAdjusting = false, string adjustingDocnumber = "",
            string userName = "", bool isBPToolsMode = false)
        {
            try
            {
                // Nine items in parameter order, defaults included; startDate and endDate go in as
                // DateTime values without ConvertToUniversalDateFormat, unlike the sessionDate in
                // MarkAsShipped below.
                ArrayList objects = new ArrayList() { id, isCustomer, startDate, endDate, isShipmentsFromSO, isAdjusting, adjustingDocnumber, userName, isBPToolsMode };

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentPickEntity>.PostResponseAsyncEntity("ShipmentPicker/GetShipmentPickerData", objects);
                }
                else
                {
                    // ToList copies the service's result, so the caller gets a List, and the
                    // service runs before the Task returns.
                    return _shipmentPickerService.GetShipmentPickerData(id, isCustomer, startDate, endDate, isShipmentsFromSO, isAdjusting, 
                        adjustingDocnumber, userName, isBPToolsMode).ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Mark As Shipped
        public async Task<string> MarkAsShipped(List<ShipmentPickEntity> shipmentList, string userSHNumber, string userName, string customerName, DateTime sessionDate)
        {
            try
            {
                // sessionDate is converted with ConvertToUniversalDateFormat only for the payload;
                // the local branch passes the original DateTime. The whole shipmentList is a
                // single payload item.
                ArrayList objects = new ArrayList() { shipmentList, userSHNumber, userName, customerName, sessionDate.ConvertToUniversalDateFormat() };

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("ShipmentPicker/MarkAsShipped", objects);
                }
                else
                {
                    return _shipmentPickerService.MarkAsShipped(shipmentList, userSHNumber, userName, customerName, sessionDate);
                }
            }
            catch (Exception ex)
            {
                // Rethrows, so the awaiting caller sees any failure.
                throw ex;
            }
        }
        #endregion
    }
}
