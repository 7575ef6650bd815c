using System.Collections.Generic;
using System.Linq;
using Palladium.BusinessService.Warehouse;
using Palladium.Common;
using Palladium.Entities;
using System.Threading.Tasks;
using Palladium.Common.Services;
using System.Collections;

namespace Palladium.DataAccess.Repository.Warehouse
{

    /// <summary>
    /// DB class used to get the data for the Delivery drivers Setup from Local DB  relevent to the function call.
    /// </summary>
    public class DeliveryDB
    {
        private readonly DeliveryService _deliveryService;

        /// <summary>
        /// Constructor defination
        /// </summary>
        public DeliveryDB()
        {
            _deliveryService = new DeliveryService();
        }

        /// <summary>
        /// GetDeliveryDrivers method defination used to get the data for delivery drivers local DB
        /// </summary>
        /// <returns>IEnumerable returned DeliveryDriversEntity object</returns>
        public async Task<IEnumerable<DeliveryDriversEntity>> GetDeliveryDrivers()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<DeliveryDriversEntity>.GetResponseAsync("Delivery/GetDeliveryDrivers");
                }
                else
                {
                    return _deliveryService.GetDeliveryDrivers().ToList();
                }
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// GetDeliveryDriversOptFields method defination used to get the optional fields of delivery drivers from local DB  relevent.
        /// </summary>
        /// <returns>IEnumerable returned OptFieldsEntity object</returns>
        public async Task<IEnumerable<OptFieldsEntity>> GetDeliveryDriversOptFields()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<OptFieldsEntity>.GetResponseAsync("Delivery/GetDeliveryDriversOptFields");
                }
                else
                {
                    return _deliveryService.GetDeliveryDriversOptFields().ToList();
                }
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// GetFilesDeliveryDrivers method defination used to get the data file path from the local DB  relevent to the function call.
        /// </summary>
        /// <returns>IEnumerable returned DeliveryDriversFEntity object</returns>
        public async Task<IEnumerable<DeliveryDriversFEntity>> GetFilesDeliveryDrivers(string selectedDelDriver)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<DeliveryDriversFEntity>.GetResponseAsync("Delivery/GetFilesDeliveryDrivers/" + selectedDelDriver);
                }
                else
                {
                    return _deliveryService.GetFilesDeliveryDrivers(selectedDelDriver).ToList();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Get Service Type List
        /// </summary>
        /// <returns>IEnumerable returned ServiceTypesEntity object</returns>
        public async Task<IEnumerable<ServiceTypesEntity>> GetServiceTypeList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ServiceTypesEntity>.GetResponseAsync("Delivery/GetServiceTypeList");
                }
                else
                {
                    return _deliveryService.GetServiceTypeList().ToList();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// AddDeliveryDrivers method defination used to add the delivery driver details in local DB  relevently.
        /// </summary>
        /// <param name="deliveryDriversEntity">list containing the source of data</param>
        /// <param name="deliveryDriversFilesEntity">list containing the source of data</param>
        public async Task<string> AddDeliveryDrivers(DeliveryDriversEntity deliveryDriversEntity, List<DeliveryDriversFEntity> deliveryDriversFilesEntity)
        {
            // The entity must be first and the file list second, as the AddDeliveryDrivers API
            // reads them by position.
            ArrayList dataList = new ArrayList();
            dataList.Add(deliveryDriversEntity);
            dataList.Add(deliveryDriversFilesEntity);
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The response comes back as a string in both modes, so callers handle one
                    // result type whichever path is taken.
                    return await ServiceManager<ArrayList>.PostResponseAsync("Delivery/AddDeliveryDrivers", dataList);

                }
                else
                {
                    return _deliveryService.AddDeliveryDrivers(deliveryDriversEntity, deliveryDriversFilesEntity);
                }
            }
            catch (System.Exception ex)
            {
                // Throwing the caught exception again with throw ex resets its stack trace to this
                // method.
                throw ex;
            }
        }

        /// <summary>
        /// UpdateDeliveryDrivers method defination used to update the delivery driver details in local DB  relevent.
        /// </summary>
        /// <param name="deliveryDriversEntity">list containing the source of data</param>
        /// <param name="deliveryDriversFilesEntity">List SQL delivery driver files data</param>
        /// <param name="oldDeliveryDriverCode">Old delivery driver code when changing it</param>
        public async Task<string> UpdateDeliveryDrivers(DeliveryDriversEntity deliveryDriversEntity, List<DeliveryDriversFEntity> deliveryDriversFilesEntity, string oldDeliveryDriverCode)
        {
            // The update list carries the old driver code third, so the API can find the record
            // when the code itself is being changed.
            ArrayList dataList = new ArrayList();
            dataList.Add(deliveryDriversEntity);
            dataList.Add(deliveryDriversFilesEntity);
            dataList.Add(oldDeliveryDriverCode);
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ArrayList>.PostResponseAsync("Delivery/UpdateDeliveryDrivers", dataList);
                }
                else
                {
                    return _deliveryService.UpdateDeliveryDrivers(deliveryDriversEntity, deliveryDriversFilesEntity, oldDeliveryDriverCode);
                }
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// DeleteDeliveryDriver method definition used to Delete Delivery Driver.
        /// </summary>
        /// <param name="driverCode">driverCode </param>
        public async Task<string> DeleteDeliveryDriver(string driverCode)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The driver code is appended to the URL path without encoding, so it must not
                    // contain characters that would change the route.
                    return await ServiceManager<DeliveryDriversEntity>.DeleteResponseAsync("Delivery/DeleteDeliveryDriver/" + driverCode);
                }
                else
                {
                    // The local delete result is turned into text with ToString so both branches
                    // return a string.
                    return _deliveryService.DeleteDeliveryDriver(driverCode).ToString();
                }
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }
    }
}
