/*
 * Runs a shipment enquiry over a date range. When SharedConstants.IsApiAvail is true it sends the
 * request to ShipmentEnquiry/GetShipmentEnquiryData through ServiceManager; otherwise it asks a
 * ShipmentEnquiriesService instance, whose result is copied into a List.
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
    public class ShipmentEnquiryDB
    {
        #region Private Variables
        private readonly ShipmentEnquiriesService _shipmentEnquiriesService;
        #endregion

        #region Constructor its very important to initialise all dependent services through constructor
        public ShipmentEnquiryDB()
        {
            _shipmentEnquiriesService = new ShipmentEnquiriesService();
        }
        #endregion

        #region Get Shipment Enquiry Data
        public async Task<IEnumerable<ShipmentEnquiryEntity>> GetShipmentEnquiryData(DateTime startDate, DateTime endDate, string id, bool isShipment, bool isCustomer)
        {
            try
            {
                // Both dates are converted with ConvertToUniversalDateFormat for the payload only;
                // the local call below still receives the original DateTime values. Items go by
                // position: start, end, id, isShipment, isCustomer.
                ArrayList objects = new ArrayList() { startDate.ConvertToUniversalDateFormat(), endDate.ConvertToUniversalDateFormat(), id, isShipment, isCustomer };

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentEnquiryEntity>.PostResponseAsyncEntity("ShipmentEnquiry/GetShipmentEnquiryData", objects);
                }
                else
                {
                    return _shipmentEnquiriesService.GetShipmentEnquiryData(startDate, endDate, id, isShipment, isCustomer).ToList();
                }
            }
            catch (Exception ex)
            {
                // Rethrown, so failures reach the awaiting caller.
                throw ex;
            }
        }
        #endregion
    }
}
