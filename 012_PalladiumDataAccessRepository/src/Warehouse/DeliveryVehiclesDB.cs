/*
 * Reads and changes delivery vehicles, their optional fields and attached files, and fetches the
 * shared service-type list. SharedConstants.IsApiAvail is checked on every call. When it is true,
 * ServiceManager is given a DeliveryVehicles route; otherwise the DeliveryVehiclesService held in
 * a field does the work. Add and update post an ArrayList of the vehicle and its files, with the
 * previous code added on update. Each caught exception is rethrown from the async method, so it
 * appears when the returned task is awaited.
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
    public class DeliveryVehiclesDB
    {
        /// <summary>
        /// Shared by every local-branch call on this instance except GetServiceTypeList, which
        /// builds its own DeliveryService.
        /// </summary>
        private readonly DeliveryVehiclesService _deliveryVehicleService;

        public DeliveryVehiclesDB()
        {
            _deliveryVehicleService = new DeliveryVehiclesService();
        }

        public async Task<IEnumerable<DeliveryVehiclesEntity>> GetDeliveryVehicles()
        {
            try
            {
                // With the flag false, the method never awaits and returns a completed task.
                // ToList copies the local results into a list at this point instead of deferring
                // the query.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DeliveryVehiclesEntity>.GetResponseAsync("DeliveryVehicles/GetDeliveryVehicles");
                else
                    return _deliveryVehicleService.GetDeliveryVehicles().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<OptFieldsEntity>> GetDeliveryVehiclesOptFields()
        {

            try
            {
                // Optional-field definitions use the shared OptFieldsEntity type and follow the
                // same flag check as the other reads.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<OptFieldsEntity>.GetResponseAsync("DeliveryVehicles/GetDeliveryVehiclesOptFields");
                else
                    return _deliveryVehicleService.GetDeliveryVehiclesOptFields().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<DeliveryVehiclesFEntity>> GetFilesDeliveryVehicles(string selectedDelVehicle)
        {
            try
            {

                // selectedDelVehicle becomes the last route segment as given: vehicle code V12
                // gives DeliveryVehicles/GetFilesDeliveryVehicles/V12. A null code leaves the
                // route ending in a slash.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DeliveryVehiclesFEntity>.GetResponseAsync("DeliveryVehicles/GetFilesDeliveryVehicles/" + selectedDelVehicle);
                else
                    return _deliveryVehicleService.GetFilesDeliveryVehicles(selectedDelVehicle).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ServiceTypesEntity>> GetServiceTypeList()
        {
            // Built ahead of the try on every call, so it is constructed even when the API branch
            // answers. The route is under Delivery, not DeliveryVehicles.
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

        public async Task<string> AddDeliveryVehicles(DeliveryVehiclesEntity deliveryVehiclesEntity, List<DeliveryVehiclesFEntity> deliveryVehiclesFilesEntity)
        {
            // Index 0 holds the vehicle entity and index 1 its files list. The positions follow
            // the order of these Add calls.
            System.Collections.ArrayList AddVehicles = new System.Collections.ArrayList();
            AddVehicles.Add(deliveryVehiclesEntity);
            AddVehicles.Add(deliveryVehiclesFilesEntity);

            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<System.Collections.ArrayList>.PostResponseAsync<System.Collections.ArrayList>("DeliveryVehicles/AddDeliveryVehicles", AddVehicles);
                else
                    return _deliveryVehicleService.AddDeliveryVehicles(deliveryVehiclesEntity, deliveryVehiclesFilesEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdateDeliveryVehicles(DeliveryVehiclesEntity deliveryVehiclesEntity, List<DeliveryVehiclesFEntity> deliveryVehiclesFilesEntity, string oldDeliveryVehicleCode)
        {
            // oldDeliveryVehicleCode goes in at index 2 after the entity and files. The local
            // branch receives the same three values as typed arguments.
            System.Collections.ArrayList UpdateVehicles = new System.Collections.ArrayList();
            UpdateVehicles.Add(deliveryVehiclesEntity);
            UpdateVehicles.Add(deliveryVehiclesFilesEntity);
            UpdateVehicles.Add(oldDeliveryVehicleCode);

            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<System.Collections.ArrayList>.PostResponseAsync<System.Collections.ArrayList>("DeliveryVehicles/UpdateDeliveryVehicles", UpdateVehicles);
                else
                    return _deliveryVehicleService.UpdateDeliverVehicles(deliveryVehiclesEntity, deliveryVehiclesFilesEntity, oldDeliveryVehicleCode);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteDeliveryVehicle(string vehicleCode)
        {
            try
            {
                // The vehicle code is appended as the last route segment. ToString on the local
                // result makes both branches return a string.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DeliveryVehiclesEntity>.DeleteResponseAsync("DeliveryVehicles/DeleteDeliveryVehicle/" + vehicleCode);
                else
                    return _deliveryVehicleService.DeleteDeliveryVehicle(vehicleCode).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
