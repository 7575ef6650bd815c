/*
 * Fetches the full list of serviceable item types for a picker. When
 * Common.SharedConstants.IsApiAvail is true it uses a ServiceManager GET; otherwise it uses the
 * local ServiceableItemTypePickerService.
 */
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Palladium.DataAccess.Repository.Workshop
{
    public class ServiceableItemTypePickerDB
    {
        //local variable
        private readonly BusinessService.Workshop.ServiceableItemTypePickerService _serviceableItemTypePickerService;

        /// <summary>
        /// Initializing while calling the class object.
        /// </summary>
        public ServiceableItemTypePickerDB()
        {
            // The field is readonly and is set only here, so each picker repository keeps one
            // service for its whole lifetime.
            _serviceableItemTypePickerService = new BusinessService.Workshop.ServiceableItemTypePickerService();
        }

        /// <summary>
        /// Call Method/Function to get serviceable item type List
        /// </summary>
        /// <returns></returns>
        public async System.Threading.Tasks.Task<IEnumerable<ServiceableItemTypesEntity>> GetServiceableItemTypeList()
        {
            try
            {
                IEnumerable<ServiceableItemTypesEntity> serviceableItemTypesEntityList;
                if (Common.SharedConstants.IsApiAvail)
                {
                    serviceableItemTypesEntityList = await ServiceManager<ServiceableItemTypesEntity>.GetResponseAsync("ServiceableItemTypePicker/GetServiceableItemTypeList");
                }
                else
                {
                    // ToList forces the local sequence to be read inside the try block, matching
                    // the already materialised data the API path returns.
                    serviceableItemTypesEntityList = _serviceableItemTypePickerService.GetServiceableItemTypeList().ToList();
                }
                return serviceableItemTypesEntityList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
