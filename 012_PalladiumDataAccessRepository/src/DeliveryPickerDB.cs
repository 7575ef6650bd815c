/*
 * Fetches delivery-picker data through one of two paths chosen on each call by
 * SharedConstants.IsApiAvail. When the flag is true, ServiceManager is asked by route string. When
 * it is false, the DeliveryPickerService created in the constructor answers directly. Both methods
 * return an IEnumerable and rethrow any exception unchanged, so callers see the same error from
 * either path.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Entities.CommonEntity;

namespace Palladium.DataAccess.Repository
{
    public class DeliveryPickerDB
    {
        private readonly DeliveryPickerService _deliveryPickerService;

        public DeliveryPickerDB()
        {
            _deliveryPickerService = new DeliveryPickerService();
        }

        /// <summary>
        /// Async method getting a list of Delivery Options Fields
        /// </summary>
        /// <returns>IEnumerable<OptFieldsEntity></returns>
        public async Task<IEnumerable<OptFieldsEntity>> GetDeliveryOptFields()
        {
            try
            {
                // When the flag is false nothing is awaited, so the method finishes synchronously,
                // and ToList enumerates the service's sequence here before the method returns.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<OptFieldsEntity>
                    .GetResponseAsync("DeliveryPicker/GetDeliveryOptFields")
                    : _deliveryPickerService.GetDeliveryOptFields().ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }


        /// <summary>
        /// Get Delivery List
        /// </summary>
        /// <param name="deliveryType"></param>
        /// <param name="isSortByCode"></param>
        /// <returns></returns>
        public async Task<IEnumerable<DeliveryPickEntity>> GetDeliveryList(int deliveryType, bool isSortByCode)
        {
            try
            {
                // Arguments are boxed into the list in parameter order, deliveryType then
                // isSortByCode, and only the posted branch uses the list.
                var arrayList = new ArrayList { deliveryType, isSortByCode };

                return SharedConstants.IsApiAvail
                   ? await ServiceManager<DeliveryPickEntity>.PostResponseAsyncEntity("DeliveryPicker/GetDeliveryList", arrayList)
                    : _deliveryPickerService.GetDeliveryList(deliveryType, isSortByCode).ToList();

            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
