/*
 * Fetches the upsell item entities for one part number. When SharedConstants.IsApiAvail is true it
 * POSTs the part number as the request body; otherwise it asks a local InvUpsellItemsService
 * created in the constructor.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
    public class InvUpsellItemsDB
    {
        private readonly InvUpsellItemsService _inventoryUpsellService;

        public InvUpsellItemsDB()
        {
            _inventoryUpsellService = new InvUpsellItemsService();
        }

        /// <summary>
        /// Method to get data for inventory upsell items
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<InvUpsellItemsEntity>> GetInventoryUpsellData(string PartNumber)
        {
            try
            {
                IEnumerable<InvUpsellItemsEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    // The part number is the POST body itself, not wrapped in an ArrayList. The
                    // route is GetInvUpsellData rather than this method's name.
                    result = await ServiceManager<InvUpsellItemsEntity>.PostResponseAsyncEntity<string>("InvUpsellItems/GetInvUpsellData", PartNumber);
                }
                else
                {
                    result = _inventoryUpsellService.GetInvUpsellData(PartNumber);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
