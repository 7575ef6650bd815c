using Palladium.BusinessService.Workshop;
using Palladium.Entities;
using System.Threading.Tasks;
using Palladium.Common.Services;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Palladium.BusinessService;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.Workshop
{

    /// <summary>
    /// DB class used to get the data for the serviceableItemTypes from Local DB  relevent to the function call.
    /// </summary>
    public class ServiceableItemTypesDB
    {
        /// <summary>
        /// The local business services are created eagerly in the constructor, so they exist even
        /// when every call goes to the web API and they are never used.
        /// </summary>
        private readonly ServiceableItemTypesService _serviceableItemTypesService;
		private readonly CommonWorkshopService _commonWorkshopService;

		/// <summary>
		/// Constructor defination
		/// </summary>
		public ServiceableItemTypesDB()
        {
            _serviceableItemTypesService = new ServiceableItemTypesService();
			_commonWorkshopService = new CommonWorkshopService();
		}

		/// <summary>
		/// GetServiceableItemTypes method defination used to get the data for serviceableItemTypes local DB
		/// </summary>
		/// <returns>IEnumerable returned ServiceableItemTypesEntity object</returns>
		public async Task<IEnumerable<ServiceableItemTypesEntity>> GetServiceableItemTypes()
        {
            try
            {
                // SharedConstants.IsApiAvail is read on every call, so a change of that flag while
                // the application runs takes effect from the next call on.
                if (SharedConstants.IsApiAvail)
                {
                    // The API path must match the route the web API exposes; renaming either side
                    // without the other breaks the online mode only.
                    return await ServiceManager<ServiceableItemTypesEntity>.GetResponseAsync("ServiceableItemTypes/GetServiceableItemTypes");
                }
                else
                {
                    // ToList runs the local query right away, so any database error surfaces here
                    // rather than later when the caller enumerates the result.
                    return _serviceableItemTypesService.GetServiceableItemTypes().ToList();
                }
            }
            catch
            {
                // A bare throw keeps the original stack trace; the try and catch add nothing else
                // and the exception reaches the caller unchanged.
                throw;
            }
        }


        /// <summary>
        /// GetFieldTypeList method defination used to get the FieldTypeList.
        /// </summary>
        /// <returns>IEnumerable returned FieldTypeMasterEntity object</returns>
        public async Task<IEnumerable<FieldTypeMasterEntity>> GetFieldTypeList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<FieldTypeMasterEntity>.GetResponseAsync("ServiceableItemTypes/GetFieldTypeList");
                }
                else
                {
                    return _serviceableItemTypesService.GetFieldTypeList().ToList();
                }

            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// GetServiceableItemTypesFromCode method defination used to get the ServiceableItemTypes from Code.
        /// </summary>
        /// <param name="serviceableItemCode">serviceableItemCode</param>
        /// <returns> returned ServiceableItemTypesEntity object</returns>
        public async Task<ServiceableItemTypesEntity> GetServiceableItemTypesFromCode(string serviceableItemCode)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The code is appended to the URL path as it is, so a code holding characters
                    // such as slash, question mark or hash changes the route the API receives.
                    return await ServiceManager<ServiceableItemTypesEntity>.GetSingleResponseAsync("ServiceableItemTypes/GetServiceableItemTypesFromCode/" + serviceableItemCode);
                }
                else
                {
                    return _serviceableItemTypesService.GetServiceableItemTypesFromCode(serviceableItemCode); ;
                }
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// GetServiceableItemTypeOptFieldsFromCode method defination used to get the optional fields of a serviceable item type.
        /// </summary>
        /// <param name="serviceableItemId">serviceableItemId</param>
        /// <returns>IEnumerable ServiceableItemTypeOptFieldsEntity</returns>
        public async Task<IEnumerable<ServiceableItemTypeOptFieldsEntity>> GetServiceableItemTypeOptFieldsFromCode(long serviceableItemId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This lookup lives under the CommonWorkshop route on the API but goes to
                    // CommonWorkshopService locally, not to the serviceable item types service.
                    return await ServiceManager<ServiceableItemTypeOptFieldsEntity>.GetResponseAsync("CommonWorkshop/GetServiceableItemTypeOptFieldsFromCode/" + serviceableItemId);
                }
                else
                {
                    return _commonWorkshopService.GetServiceableItemTypeOptFieldsFromCode(serviceableItemId);
                }
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// deleteServiceableItemType method defination used to delete the serviceable item type.
        /// </summary>
        /// <param name="serviceableItemTypeCode">serviceableItemTypeCode</param>
        /// <returns>string  deleteServiceableItemType</returns>
        public async Task<string> DeleteServiceableItemType(string serviceableItemTypeCode)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<DeliveryDriversEntity>.DeleteResponseAsync("ServiceableItemTypes/DeleteServiceableItemType/" + serviceableItemTypeCode);
                }
                else
                {
                    // The local service result is turned into text with ToString so that both
                    // branches hand the caller a string.
                    return _serviceableItemTypesService.DeleteServiceableItemType(serviceableItemTypeCode).ToString();
                }

            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// SaveServiceableItemType method defination used to save the serviceable items.
        /// </summary>
        /// <param name="serviceableItemTypeID">serviceableItemTypeID</param>
        /// <param name="serviceableItemTypeCode">serviceableItemTypeCode</param>
        /// <param name="serviceableItemTypeDescription">serviceableItemTypeDescription</param>
        /// <param name="isInactiveChecked">isInactiveChecked</param>
        /// <param name="currentUser">currentUser</param>
        /// <param name="isEditForm">isEditForm</param>
        /// <param name="optFieldsList">optFieldsList</param>
        /// <param name="frequencyService">frequencyService</param>
        /// <returns>string saveServiceableItemType</returns>
        public async Task<string> SaveServiceableItemType(long serviceableItemTypeID, string serviceableItemTypeCode, string serviceableItemTypeDescription, bool isInactiveChecked, string currentUser, bool isEditForm, List<ServiceableItemTypeOptFieldsEntity> optFieldsList, decimal frequencyService)
        {
            // The API receives the values by position, in this order, so the list order must match
            // what the SaveServiceableItemType endpoint reads; reordering the parameters here
            // without that side silently mixes up fields.
            ArrayList dataList = new ArrayList
            {
               serviceableItemTypeID,serviceableItemTypeCode,serviceableItemTypeDescription,isInactiveChecked,currentUser, isEditForm, optFieldsList, frequencyService
            };
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return  await ServiceManager<string>.PostResponseAsync("ServiceableItemTypes/SaveServiceableItemType", dataList);
                }
                else
                {
                    return _serviceableItemTypesService.SaveServiceableItemType(serviceableItemTypeID, serviceableItemTypeCode, serviceableItemTypeDescription, isInactiveChecked, currentUser, isEditForm, optFieldsList, frequencyService);
                }
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// Get the Count of Serviceable Item Type by SerItem.
        /// </summary>
        /// <param name="serviceableItemTypeId"> Serviceable Item Type Id </param>
        /// <returns> SerItem Count </returns>
        public async Task<int> GetCountOfServiceableItemTypeInUsed(long serviceableItemTypeId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The API result is read as an int, and the count is the number of places the
                    // item type is in use.
                    return await ServiceManager<string>.GetResponseResultIntAsync("ServiceableItemTypes/GetCountOfServiceableItemTypeInUsed/" + serviceableItemTypeId);
                }
                else
                {
                    return _serviceableItemTypesService.GetCountOfServiceableItemTypeInUsed(serviceableItemTypeId);
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
