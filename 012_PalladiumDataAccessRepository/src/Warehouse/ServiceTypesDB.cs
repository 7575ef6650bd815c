/*
 * Adds, edits and deletes service types. On each call, SharedConstants.IsApiAvail decides between
 * ServiceManager and a local ServiceTypesService. Add and edit post the entity itself, not an
 * ArrayList, and all three methods return a string. Exceptions are caught and rethrown inside the
 * async method, so callers see them on the awaited task.
 */
using System;
using System.Threading.Tasks;
using Palladium.BusinessService.Warehouse;
using Palladium.Entities;
using Palladium.Common.Services;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.Warehouse
{
    public class ServiceTypesDB
    {
        /// <summary>
        /// Created once and used only when the API flag is false.
        /// </summary>
        private readonly ServiceTypesService _serviceTypeService;

        public ServiceTypesDB()
        {
            _serviceTypeService = new ServiceTypesService();
        }

        public async Task<string> AddServiceTypes(ServiceTypesEntity serviceTypesEntity)
        {
            try
            {
                // The entity is posted directly as the body. When the flag is false, no await is
                // reached and the task completes synchronously.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ServiceTypesEntity>.PostResponseAsync("ServiceTypes/AddServiceTypes", serviceTypesEntity);
                else
                    return _serviceTypeService.AddServiceTypes(serviceTypesEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> EditServiceTypes(ServiceTypesEntity serviceTypesEntity)
        {
            try
            {
                // Edit posts to its own route with the whole entity, so it carries no separate
                // previous code as the delivery updates do.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ServiceTypesEntity>.PostResponseAsync("ServiceTypes/EditServiceTypes", serviceTypesEntity);
                else
                    return _serviceTypeService.EditServiceTypes(serviceTypesEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteServiceTypes(string serviceTypeCode)
        {
            try
            {
                // serviceTypeCode is appended after the final slash as given. The local delete
                // result goes through ToString so that both branches return a string.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<StatusTypesEntity>.DeleteResponseAsync("ServiceTypes/DeleteServiceTypes/" + serviceTypeCode);
                else
                    return _serviceTypeService.DeleteServiceTypes(serviceTypeCode).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
