/*
 * Reads and changes delivery routes, their optional fields and attached files, and fetches the
 * shared service-type list. Each call reads SharedConstants.IsApiAvail at that moment. When it is
 * true, ServiceManager is called with a DeliveryRoutes route; otherwise a local
 * DeliveryRoutesService is used. Writes send only the route and its files list, plus the previous
 * code on update. Exceptions are caught and rethrown inside each async method, so they reach the
 * caller through the awaited task.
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
    public class DeliveryRoutesDB
    {
        /// <summary>
        /// One service per instance, used only when the API flag is false and never by
        /// GetServiceTypeList.
        /// </summary>
        private readonly DeliveryRoutesService _deliveryRouteService;

        public DeliveryRoutesDB()
        {
            _deliveryRouteService = new DeliveryRoutesService();
        }

        public async Task<IEnumerable<DeliveryRoutesEntity>> GetDeliveryRoutes()
        {
            try
            {
                // Because the flag is checked per call, a false value makes the method finish
                // without awaiting. ToList materializes the local rows before they are returned.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DeliveryRoutesEntity>.GetResponseAsync("DeliveryRoutes/GetDeliveryRoutes");
                else
                    return _deliveryRouteService.GetDeliveryRoutes().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<OptFieldsEntity>> GetDeliveryRoutesOptFields()
        {

            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<OptFieldsEntity>.GetResponseAsync("DeliveryRoutes/GetDeliveryRoutesOptFields");
                else
                    return _deliveryRouteService.GetDeliveryRoutesOptFields().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<DeliveryRoutesFEntity>> GetFilesDeliveryRoutes(string selectedDelRoute)
        {
            try
            {
                // selectedDelRoute is appended unchanged after the final slash: route code R7
                // gives DeliveryRoutes/GetFilesDeliveryRoutes/R7, and null gives a route ending in
                // a slash.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DeliveryRoutesFEntity>.GetResponseAsync("DeliveryRoutes/GetFilesDeliveryRoutes/" + selectedDelRoute);
                else
                    return _deliveryRouteService.GetFilesDeliveryRoutes(selectedDelRoute).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ServiceTypesEntity>> GetServiceTypeList()
        {
            // Created before the try and whatever the flag says, so its construction happens on
            // every call even when ServiceManager answers. The route is under Delivery, shared
            // with the other delivery repositories.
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

        public async Task<string> AddDeliveryRoutes(DeliveryRoutesEntity deliveryRoutesEntity, List<DeliveryRoutesFEntity> deliveryRoutesFilesEntity)
        {
            // The API branch posts one ArrayList with the route entity at index 0 and its files
            // list at index 1. Changing the order of these Add calls changes the positions in the
            // payload.
            System.Collections.ArrayList AddRoute = new System.Collections.ArrayList();
            AddRoute.Add(deliveryRoutesEntity);
            AddRoute.Add(deliveryRoutesFilesEntity);

            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<System.Collections.ArrayList>.PostResponseAsync<System.Collections.ArrayList>("DeliveryRoutes/AddDeliveryRoutes", AddRoute);
                else
                    return _deliveryRouteService.AddDeliveryRoutes(deliveryRoutesEntity,deliveryRoutesFilesEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdateDeliveryRoutes(DeliveryRoutesEntity deliveryRoutesEntity, List<DeliveryRoutesFEntity> deliveryRoutesFilesEntity, string oldDeliveryRouteCode)
        {
            // Index 2 carries oldDeliveryRouteCode next to the entity and files. The local branch
            // gets the same three values as separate arguments.
            System.Collections.ArrayList UpdateRoute = new System.Collections.ArrayList();
            UpdateRoute.Add(deliveryRoutesEntity);
            UpdateRoute.Add(deliveryRoutesFilesEntity);
            UpdateRoute.Add(oldDeliveryRouteCode);

            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<System.Collections.ArrayList>.PostResponseAsync<System.Collections.ArrayList>("DeliveryRoutes/UpdateDeliveryRoutes", UpdateRoute);
                else
                    return _deliveryRouteService.UpdateDeliverRoutes(deliveryRoutesEntity, deliveryRoutesFilesEntity, oldDeliveryRouteCode);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteDeliveryRoute(string routeCode)
        {
            try
            {
                // The route code is the last segment of the delete route. The local result is
                // converted with ToString so that the method returns a string on both branches.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DeliveryRoutesEntity>.DeleteResponseAsync("DeliveryRoutes/DeleteDeliveryRoute/" + routeCode);
                else
                    return _deliveryRouteService.DeleteDeliveryRoute(routeCode).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
