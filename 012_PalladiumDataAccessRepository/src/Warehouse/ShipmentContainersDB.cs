/*
 * Forwards shipment-container operations: getting the last MS number, loading, navigating,
 * processing and removing container documents, looking up customer text, and flagging containers
 * as printed. Every method has the same shape. If SharedConstants.IsApiAvail is true, it sends a
 * request to a ShipmentContainers/ route through ServiceManager. Otherwise it calls the same-named
 * method on the ShipmentContainersService instance held in the field. Arguments for the API calls
 * go into an ArrayList in parameter order, so the endpoint receives them by position only.
 */
using Palladium.BusinessService.Warehouse;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Warehouse
{
    public class ShipmentContainersDB
    {
        #region Private Variables
        /// <summary>
        /// Created in the constructor and used only by the local branches; being readonly, it is
        /// never replaced after that.
        /// </summary>
        private readonly ShipmentContainersService _shipmentContainersService;
        #endregion

        #region Constructor its very important to initialise all dependent services through constructor
        public ShipmentContainersDB()
        {
            _shipmentContainersService = new ShipmentContainersService();
        }

        #endregion

        #region Get Last MS Number
        /// <summary>
        /// The long comes from GetResponseResultLongAsync itself; the ShipmentPickEntity type
        /// argument does not set the return type. Locally, the service's number is returned as is.
        /// </summary>
        public async Task<long> GetLastMSNumber()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentPickEntity>.GetResponseResultLongAsync("ShipmentContainers/GetLastMSNumber");
                }
                else
                {
                    return _shipmentContainersService.GetLastMSNumber();
                }
            }
            catch (Exception ex)
            {
                // Rethrows, so any failure from either path surfaces when the caller awaits the
                // Task.
                throw ex;
            }
        }
        #endregion

        #region Load Container
        /// <summary>
        /// Sends documentId as the single payload item and expects one ShipmentPartialEntity back
        /// through PostResponseAsyncSingle, matching the local service's single result.
        /// </summary>
        public async Task<ShipmentPartialEntity> LoadContainer(string documentId)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(documentId);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentPartialEntity>.PostResponseAsyncSingle("ShipmentContainers/LoadContainer", objects);
                }
                else
                {
                    return _shipmentContainersService.LoadContainer(documentId);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Get Customer Description

        /// <summary>
        /// Returns text, not an entity: PostResponseAsync yields a string even though it is invoked
        /// on ServiceManager&lt;CustomerEntity&gt;.
        /// </summary>
        public async Task<string> GetCustomerDescription(string customerName)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(customerName);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CustomerEntity>.PostResponseAsync("ShipmentContainers/GetCustomerDescription", objects);
                }
                else
                {
                    return _shipmentContainersService.GetCustomerDescription(customerName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region NavigateDocumentNumberByCustomer

        /// <summary>
        /// Payload order is customerName, documentId, isPrevious, matching the local call's
        /// argument order.
        /// </summary>
        public async Task<string> NavigateDocumentNumberByCustomer(string customerName, string documentId, bool isPrevious)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(customerName);
                objects.Add(documentId);
                objects.Add(isPrevious);

                if (SharedConstants.IsApiAvail)
                {
                    // The route segment is NavigateDocumentByCustomer, which differs from this
                    // method's name and from the route ShipmentsDB uses, so neither name can be
                    // derived from the other.
                    return await ServiceManager<string>.PostResponseAsync("ShipmentContainers/NavigateDocumentByCustomer", objects);
                }
                else
                {
                    return _shipmentContainersService.NavigateDocumentNumberByCustomer(customerName, documentId, isPrevious);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region NavigateDocumentNumberByNumber

        /// <summary>
        /// Sends four positional items: documentId, isPrevious, userName and isBPToolsMode.
        /// userName and isBPToolsMode are forwarded untouched on both paths.
        /// </summary>
        public async Task<string> NavigateDocumentNumberByNumber(string documentId, bool isPrevious, string userName, bool isBPToolsMode)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(documentId);
                objects.Add(isPrevious);
                objects.Add(userName);
                objects.Add(isBPToolsMode);

                if (SharedConstants.IsApiAvail)
                {
                    // As in the customer variant, the route is NavigateDocumentByNumber rather
                    // than the method name.
                    return await ServiceManager<string>.PostResponseAsync("ShipmentContainers/NavigateDocumentByNumber", objects);
                }
                else
                {
                    return _shipmentContainersService.NavigateDocumentNumberByNumber(documentId, isPrevious, userName, isBPToolsMode);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Process Document

        /// <summary>
        /// The whole ShipmentPartialEntity is one payload item, so the endpoint receives it as a
        /// single object rather than as separate fields.
        /// </summary>
        public async Task<string> ProcessDocument(ShipmentPartialEntity containerData)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(containerData);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("ShipmentContainers/ProcessDocument", objects);
                }
                else
                {
                    // Locally the entity goes to the service by reference, and with no await on
                    // this branch the processing finishes before the Task is returned.
                    return _shipmentContainersService.ProcessDocument(containerData);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Remove Container

        /// <summary>
        /// Sends only the document number; the string returned comes straight from whichever path
        /// ran.
        /// </summary>
        public async Task<string> RemoveContainer(string documentNumber)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(documentNumber);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("ShipmentContainers/RemoveContainer", objects);
                }
                else
                {
                    return _shipmentContainersService.RemoveContainer(documentNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Get Shipment User Data

        /// <summary>
        /// Returns one ShipmentEntity for the document, from
        /// ShipmentContainers/GetContainerUserData or from the service's GetContainerUserData.
        /// </summary>
        public async Task<ShipmentEntity> GetContainerUserData(string documentNumber)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(documentNumber);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentEntity>.PostResponseAsyncSingle("ShipmentContainers/GetContainerUserData", objects);
                }
                else
                {
                    return _shipmentContainersService.GetContainerUserData(documentNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get Container With Multi Customer

        /// <summary>
        /// Returns a sequence of ContainerEntity; the local branch hands back the service's result
        /// without ToList, so this method makes no copy.
        /// </summary>
        public async Task<System.Collections.Generic.IEnumerable<ContainerEntity>> GetContainerMultiCustomer(string documentNumber)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(documentNumber);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ContainerEntity>.PostResponseAsyncEntity("ShipmentContainers/GetContainerMultiCustomer", objects);
                }
                else
                {
                    return _shipmentContainersService.GetContainerMultiCustomer(documentNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region UpdatePrintedFlagForShipments
        /// <summary>
        /// isEmail defaults to false and is sent as the second payload item; omitting it still puts
        /// false in the list, so the payload always has two items.
        /// </summary>
        public async Task<string> UpdatePrintedFlagForShipmentContainer(string docNumber, bool isEmail = false)
        {
            try
            {
                ArrayList objectsArray = new ArrayList();
                objectsArray.Add(docNumber);
                objectsArray.Add(isEmail);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("ShipmentContainers/UpdatePrintedFlagForShipmentContainer", objectsArray);
                }
                else
                {
                    return _shipmentContainersService.UpdatePrintedFlagForShipmentContainer(docNumber, isEmail);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
