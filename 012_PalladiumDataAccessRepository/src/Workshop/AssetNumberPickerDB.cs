/*
 * Loads the full asset list, either from the "Asset/GetAllAssets" route when
 * SharedConstants.IsApiAvail is true or from an in-process AssetService otherwise, and rethrows
 * any failure to the caller.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.FixedAssets;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.Workshop
{
    public class AssetNumberPickerDB
    {
        private readonly AssetService _assetService;

        public AssetNumberPickerDB()
        {
            _assetService = new AssetService();
        }

        public async Task<IEnumerable<AssetEntity>> GetAssetsList( )
        {
            try
            {
                // On the local path, ToList enumerates the result once into a list; the API result
                // is returned as ServiceManager produces it.
                return SharedConstants.IsApiAvail ? (await ServiceManager<AssetEntity>.GetResponseAsync("Asset/GetAllAssets")) : _assetService.GetAssetsList().ToList();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
