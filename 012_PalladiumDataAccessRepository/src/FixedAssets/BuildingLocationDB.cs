/*
 * Routes building-location reads, adds and deletes either to a remote API through ServiceManager
 * or to an in-process BuildingLocationService, choosing on each call by
 * SharedConstants.IsApiAvail. Each method reads that flag when it runs, so changing it at runtime
 * changes the path of the next call without recreating this object. The service instance is
 * created once in the constructor and is used only on the local path. Both paths return the same
 * shape: a sequence of entities or a status string.
 */
using Palladium.BusinessService.FixedAssets;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Threading.Tasks;
using System.Linq;
using System.Collections.Generic;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.FixedAssets
{
    public class BuildingLocationDB
    {
        private readonly BuildingLocationService _buildingLocationService;

        public BuildingLocationDB() //Constructor
        {
            _buildingLocationService = new BuildingLocationService();
        }

        public async Task<IEnumerable<BuildingLocationEntity>> GetBuildingLocation()
        {
            try
            {                
                 IEnumerable<BuildingLocationEntity> buildingLocationEntity;
                if (SharedConstants.IsApiAvail)
                {
                    buildingLocationEntity = await ServiceManager<BuildingLocationEntity>.GetResponseAsync(@"BuildingLocation/GetBuildingLocation");
                }
                else
                {
                    // ToList enumerates the service's sequence here, inside the try, so any lazy
                    // query runs before the method returns rather than later when the caller reads
                    // it.
                    buildingLocationEntity = _buildingLocationService.GetBuildingLocation().ToList();
                } 
                return buildingLocationEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddBuildingLocation(BuildingLocationEntity buildingLocationEntity)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    status = await ServiceManager<String>.PostResponseAsync<BuildingLocationEntity>(@"BuildingLocation/AddBuildingLocation", buildingLocationEntity);
                }
                else
                {
                    status = _buildingLocationService.AddBuildingLocation(buildingLocationEntity);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteBuildingLocation(long id)
        {
            try
            {
                string status;

                if (SharedConstants.IsApiAvail)
                {

                    // The numeric id is appended as the last route segment; for example, id 42
                    // gives BuildingLocation/DeleteBuildingLocation/42.
                    status = await ServiceManager<BuildingLocationEntity>.DeleteResponseAsync(@"BuildingLocation/DeleteBuildingLocation/" + id);
                }
                else
                {
                    status = _buildingLocationService.DeleteBuildingLocation(id);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
