/*
 * Gives the warehouse screens one place to read and change delivery methods, their files, optional
 * fields, rate services and billing, and the shared service-type list. Each method checks
 * SharedConstants.IsApiAvail when it is called. When the flag is true, the method goes through
 * ServiceManager with a relative route such as DeliveryMethods/GetDeliveryMethods. Otherwise it
 * calls a local business service. Writes return a string result. Each exception is caught and
 * thrown again inside the async method, so callers meet it when they await the returned task.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.Warehouse;
using Palladium.Entities;
using Palladium.Common.Services;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.Warehouse
{
    public class DeliveryMethodsDB
    {
        /// <summary>
        /// Built once per instance and reused by the local branch of every method except
        /// GetServiceTypeList, which makes its own DeliveryService; the API branch never uses this
        /// field.
        /// </summary>
        private readonly DeliveryMethodsService _deliveryMethodService;

        public DeliveryMethodsDB()
        {
            _deliveryMethodService = new DeliveryMethodsService();
        }

        public async Task<IEnumerable<DeliveryMethodsEntity>> GetDeliveryMethods()
        {
            try
            {
                // The flag is read on every call, not cached at construction, so changing it
                // between calls moves later calls to the other source. When it is false no await
                // is reached and the task completes synchronously. ToList runs the local query
                // here instead of returning a deferred sequence.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DeliveryMethodsEntity>.GetResponseAsync("DeliveryMethods/GetDeliveryMethods");
                else
                    return _deliveryMethodService.GetDeliveryMethods().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<OptFieldsEntity>> GetDeliveryMethodsOptFields()
        {

            try
            {
                // Same choice as GetDeliveryMethods, but it fetches the optional-field
                // definitions, which come back as the shared OptFieldsEntity type.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<OptFieldsEntity>.GetResponseAsync("DeliveryMethods/GetDeliveryMethodsOptFields");
                else
                    return _deliveryMethodService.GetDeliveryMethodsOptFields().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<DeliveryMethodsFEntity>> GetFilesDeliveryMethods(string selectedDelMethod)
        {
            try
            {

                // selectedDelMethod is appended after the last slash as it stands: code DM01 gives
                // DeliveryMethods/GetFilesDeliveryMethods/DM01. A null code leaves the route
                // ending in a slash, because string concatenation treats null as empty.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DeliveryMethodsFEntity>.GetResponseAsync("DeliveryMethods/GetFilesDeliveryMethods/" + selectedDelMethod);
                else
                    return _deliveryMethodService.GetFilesDeliveryMethods(selectedDelMethod).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity>> GetRateServicesAndBillingDeliveryMethods(string selectedDelMethod)
        {
            try
            {
                // Rate services and billing come back as one combined display entity, keyed by the
                // same method code that is appended to the route.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DisplayDeliveryMethodRateServicesAndBillingEntity>.GetResponseAsync("DeliveryMethods/GetRateServicesAndBillingDeliveryMethods/" + selectedDelMethod);
                else
                    return _deliveryMethodService.GetRateServicesAndBillingDeliveryMethods(selectedDelMethod).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ServiceTypesEntity>> GetServiceTypeList()
        {
            // A new DeliveryService is built on every call, before the try and whatever the flag
            // says, so its constructor runs even when the API branch is taken. The route used here
            // sits under Delivery, not DeliveryMethods.
            DeliveryService deliveryService = new DeliveryService();
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ServiceTypesEntity>.GetResponseAsync("Delivery/GetServiceTypeList");
                else
                    return deliveryService.GetServiceTypeList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddDeliveryMethods(DeliveryMethodsEntity deliveryMethodsEntity, List<DeliveryMethodsFEntity> deliveryMethodsFilesEntity,
           List<DeliveryMethodRatesServicesEntity> deliveryMethodsRateServicesData, List<DeliveryMethodRateBillingEntity> deliveryMethodsRateBillingData)
        {
            // The four arguments are packed into one untyped ArrayList because the API branch
            // posts a single body. The positions are 0 method, 1 files, 2 rate services and 3 rate
            // billing, so reordering these Add calls changes what sits at each index of the posted
            // payload.
            System.Collections.ArrayList AddDelMethod = new System.Collections.ArrayList();
            AddDelMethod.Add(deliveryMethodsEntity);
            AddDelMethod.Add(deliveryMethodsFilesEntity);
            AddDelMethod.Add(deliveryMethodsRateServicesData);
            AddDelMethod.Add(deliveryMethodsRateBillingData);

            try
            {
                // The local branch ignores the ArrayList and passes the typed arguments straight
                // to the service.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<System.Collections.ArrayList>.PostResponseAsync<System.Collections.ArrayList>("DeliveryMethods/AddDeliveryMethods", AddDelMethod);
                else
                    return _deliveryMethodService.AddDeliveryMethods(deliveryMethodsEntity,deliveryMethodsFilesEntity,
                        deliveryMethodsRateServicesData,deliveryMethodsRateBillingData);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdateDeliveryMethods(DeliveryMethodsEntity deliveryMethodsEntity, List<DeliveryMethodsFEntity> deliveryMethodsFilesEntity,
            List<DeliveryMethodRatesServicesEntity> deliveryMethodsRateServicesEntity, List<DeliveryMethodRateBillingEntity> deliveryMethodsRateBillingsEntity, string oldDeliveryMethodCode)
        {
            // Same layout as in AddDeliveryMethods, with oldDeliveryMethodCode added at index 4.
            // Both branches receive the old code separately from the edited entity.
            System.Collections.ArrayList EditDelMethod = new System.Collections.ArrayList();
            EditDelMethod.Add(deliveryMethodsEntity);
            EditDelMethod.Add(deliveryMethodsFilesEntity);
            EditDelMethod.Add(deliveryMethodsRateServicesEntity);
            EditDelMethod.Add(deliveryMethodsRateBillingsEntity);
            EditDelMethod.Add(oldDeliveryMethodCode);

            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<System.Collections.ArrayList>.PostResponseAsync<System.Collections.ArrayList>("DeliveryMethods/UpdateDeliveryMethods", EditDelMethod);
                else
                    return _deliveryMethodService.UpdateDeliveryMethods(deliveryMethodsEntity,deliveryMethodsFilesEntity,
                        deliveryMethodsRateServicesEntity,deliveryMethodsRateBillingsEntity, oldDeliveryMethodCode);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteDeliveryMethod(string MethodCode)
        {
            try
            {
                // The method code becomes the last route segment, built the same way as in
                // GetFilesDeliveryMethods. The local result goes through ToString so that both
                // branches yield a string.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DeliveryMethodsEntity>.DeleteResponseAsync("DeliveryMethods/DeleteDeliveryMethod/" + MethodCode);
                else
                    return _deliveryMethodService.DeleteDeliveryMethod(MethodCode).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
