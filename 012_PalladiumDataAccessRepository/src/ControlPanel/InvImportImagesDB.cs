/*
 * Manages inventory part images: listing part numbers, loading images for a part, saving image
 * records, and deleting them by part or by image id. Every method checks
 * SharedConstants.IsApiAvail on each call. It then either awaits a ServiceManager route or calls
 * the InvImportImagesService instance built in the constructor. Routes use two prefixes,
 * InvImportImages and InvImport, as written.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class InvImportImagesDB
    {
        private readonly InvImportImagesService _invImportImagesService;
        public InvImportImagesDB()
        {
            _invImportImagesService = new InvImportImagesService();
        }

        public async Task<IEnumerable<InventoryImagesEntity>> GetAllInventoryPartNumber()
        {
            try
            {
                // When the flag is false this method never awaits, so the local service runs
                // synchronously on the caller's thread and the returned task is already complete.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InventoryImagesEntity>.GetResponseAsync("InvImportImages/GetInventoryPartNumber");
                else
                    return _invImportImagesService.GetAllInventoryPartNumber();
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<ImageDataEntity>> GetImagesByPartNumber(string partNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ImageDataEntity>.GetResponseAsync("InvImport/GetImagesByPartNumber");
                else
                    return _invImportImagesService.GetImagesByPartNumber(partNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> SaveInventoryImages(IEnumerable<InventoryImagesEntity> inventoryImagesEntity)
        {
            try
            {
                // Posts the whole sequence as one body, while the local branch passes the same
                // sequence straight to the service.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<IEnumerable<InventoryImagesEntity>>.PostResponseAsync("InvImportImages/SaveInventoryImages", inventoryImagesEntity);
                else
                    return _invImportImagesService.SaveInventoryImages(inventoryImagesEntity);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> DeleteImagesByPartName(string strPartNumber)
        {
            try
            {
                // The part number is sent as the post body here, not as a route segment as in the
                // read methods of the other repositories.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<IEnumerable<string>>.PostResponseAsync("InvImport/DeleteImagesByPartName", strPartNumber);
                else
                    return _invImportImagesService.DeleteImagesByPartName(strPartNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> DeleteImagesById(long imgId)
        {
            try
            {
                // The image id is posted as the body, while the local branch takes the long id
                // directly as a parameter.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<IEnumerable<string>>.PostResponseAsync("InvImport/DeleteImagesById", imgId);
                else
                    return _invImportImagesService.DeleteImagesById(imgId);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
