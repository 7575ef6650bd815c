/*
 * Loads the image records for one part number. The source is the API route
 * "InventoryImages/GetInventoryImages/{partNumber}" when SharedConstants.IsApiAvail is true, and a
 * local InventoryImagesService otherwise.
 */
using Palladium.BusinessService;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Services;

namespace Palladium.DataAccess.Repository
{
    public class InventoryImagesDB
    {
        private readonly InventoryImagesService _inventoryImagesService;

        public InventoryImagesDB()
        {
            _inventoryImagesService = new InventoryImagesService();
        }

        /// <summary>
        /// Method to get inventory images
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<InventoryImagesEntity>> GetInventoryImages(string partNumber)
        {
            try
            {
                IEnumerable<InventoryImagesEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    // The part number is concatenated into the path unchanged. A null partNumber
                    // concatenates as empty text, leaving the route ending in a slash.
                    result = await ServiceManager<InventoryImagesEntity>.GetResponseAsync("InventoryImages/GetInventoryImages/" + partNumber);
                }
                else
                {
                    result = _inventoryImagesService.GetInventoryImages(partNumber);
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
