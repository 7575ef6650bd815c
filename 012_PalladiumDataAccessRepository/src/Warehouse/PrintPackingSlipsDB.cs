/*
 * Lists shipments for packing slips and records which shipments were printed, routing each call to
 * PrintPackingSlips/ routes through ServiceManager or to a PrintPackingSlipsService instance,
 * depending on SharedConstants.IsApiAvail.
 */
using Palladium.BusinessService.Warehouse;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Warehouse
{
    public class PrintPackingSlipsDB
    {
        #region Private Variables
        private readonly PrintPackingSlipsService _printPackingSlipsService;
        #endregion

        #region Constructor its very important to initialise all dependent services through constructor
        public PrintPackingSlipsDB()
        {
            _printPackingSlipsService = new PrintPackingSlipsService();
        }

        #endregion

        #region Get Shipment Packing Slip Data
        public async Task<System.Collections.Generic.IEnumerable<ShipmentEntity>> GetShipmentPackingSlipData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentEntity>.GetResponseAsync("PrintPackingSlips/GetShipmentPackingSlipData");
                }
                else
                {
                    // Unlike most reads in these repositories there is no ToList here, so the
                    // caller gets the service's sequence as returned.
                    return _printPackingSlipsService.GetShipmentPackingSlipData();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Set Shipment As Printed
        /// <summary>
        /// shipmentsIDs is sent as one string, the payload's only item, on both paths; this method
        /// does no splitting or joining of IDs.
        /// </summary>
        public async Task<string> SetShipmentAsPrinted(string shipmentsIDs)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(shipmentsIDs);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("PrintPackingSlips/SetShipmentAsPrinted", objects);
                }
                else
                {
                    // There is no await on this branch, so the service call runs synchronously
                    // before the returned Task completes.
                    return _printPackingSlipsService.SetShipmentAsPrinted(shipmentsIDs);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

    }
}
