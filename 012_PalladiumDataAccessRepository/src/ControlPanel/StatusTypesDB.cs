/*
 * Gives the control panel read, add, edit and delete access to status types. Each call goes either
 * to the web API through ServiceManager or to an in-process StatusTypesService.
 * SharedConstants.IsApiAvail is read afresh on every call, so a change to it takes effect on the
 * next call without rebuilding this object. On the local branch the service method runs
 * synchronously, so the async method completes without awaiting anything.
 */
namespace Palladium.DataAccess.Repository.ControlPanel
{
    using Palladium.BusinessService.ControlPanel;
    using Palladium.Common;
    using Palladium.Common.Services;
    using Palladium.Entities;
    using System;
    using System.Linq;
    using System.Threading.Tasks;

    /// <summary>
    /// Implements the status type DB layer
    /// </summary>
    public class StatusTypesDB
    {
        /// <summary>
        /// Created once per instance and used only when the API is not available.
        /// </summary>
        readonly StatusTypesService _statusTypesService;

        /// <summary>
        /// Constructor for Status Types DB
        /// </summary>
        public StatusTypesDB()
        {
            _statusTypesService = new StatusTypesService();
        }

        /// <summary>
        /// Get status type list.
        /// </summary>
        public async Task<System.Collections.Generic.IEnumerable<StatusTypesEntity>> GetStatusTypesList()
        {
            try
            {
                // ToList reads the local sequence here, inside the try, so a read failure surfaces
                // from this call rather than later when the caller enumerates.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<StatusTypesEntity>.GetResponseAsync("StatusTypes/GetAllStatusTypes")
                    : _statusTypesService.GetAllStatusTypes().ToList();
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Add new status Type.
        /// </summary>
        public async Task<string> AddStatusType(StatusTypesEntity statusTypesEntity)
        {
            try
            {
                // The entity is posted as the request body. The string result from either branch
                // is handed back unchanged.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<StatusTypesEntity>.PostResponseAsync("StatusTypes/AddStatusTypes", statusTypesEntity)
                    : _statusTypesService.AddStatusTypes(statusTypesEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Edit Status Type.
        /// </summary>
        public async Task<string> EditStatusType(StatusTypesEntity statusTypesEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<StatusTypesEntity>.PostResponseAsync("StatusTypes/EditStatusTypes", statusTypesEntity)
                    : _statusTypesService.EditStatusTypes(statusTypesEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delete Status Type.
        /// </summary>
        public async Task<string> DeleteStatusType(string statusTypeCode)
        {
            try
            {
                // The code is appended to the route as a path segment. Whatever the local delete
                // returns is turned into its string form so both branches fit Task<string>.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<StatusTypesEntity>.DeleteResponseAsync("StatusTypes/DeleteStatusType/" + statusTypeCode)
                    : _statusTypesService.DeleteStatusTypes(statusTypeCode).ToString();
            }
            catch (Exception ex)
            {
                // Exceptions from either branch reach the caller through this rethrow.
                throw ex;
            }
        }
    }
}
