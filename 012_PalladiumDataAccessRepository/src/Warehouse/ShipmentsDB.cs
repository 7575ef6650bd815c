/*
 * Forwards shipment-document operations: last SH number, dimension factor, loading and navigating
 * shipments, building shipment data from picked rows, processing, removing and deleting, printed
 * flags, the customer lookup for email, report data and a container check. Nearly every method
 * checks SharedConstants.IsApiAvail. It then either sends a request to a Shipments/ or Common/
 * route through ServiceManager or calls the ShipmentsService instance held in the field. Arguments
 * for the API calls are packed in parameter order into an untyped ArrayList.
 * GetShipmentDataForReport has no local branch, and DeleteShipmentDocuments uses a CommonService
 * built per call instead of the field. Local branches contain no await, so they run synchronously
 * before the Task is returned.
 */
using Palladium.BusinessService;
using Palladium.BusinessService.Warehouse;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Warehouse
{
    public class ShipmentsDB
    {
        #region Private Variables
        /// <summary>
        /// Shared by every local branch except DeleteShipmentDocuments; created once in the
        /// constructor.
        /// </summary>
        private readonly ShipmentsService _shipmentsService;
        #endregion

        #region Constructor its very important to initialise all dependent services through constructor
        public ShipmentsDB()
        {
            _shipmentsService = new ShipmentsService();
        }

        #endregion

        #region Get Last SH Number
        /// <summary>
        /// The long comes from GetResponseResultLongAsync; the ShipmentPickEntity type argument
        /// does not set the result type.
        /// </summary>
        public async Task<long> GetLastSHNumber()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentPickEntity>.GetResponseResultLongAsync("Shipments/GetLastSHNumber");
                }
                else
                {
                    return _shipmentsService.GetLastSHNumber();
                }
            }
            catch (Exception ex)
            {
                // Rethrows, so a failure from either path surfaces when the caller awaits the
                // Task.
                throw ex;
            }
        }
        #endregion

        #region Get Dimension Factor
        /// <summary>
        /// Returns a decimal from GetResponseResultDecimalAsync on the API path, or the service's
        /// value locally; no rounding or conversion is done here.
        /// </summary>
        public async Task<decimal> GetDimensionFactor()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentPickEntity>.GetResponseResultDecimalAsync("Shipments/GetDimensionFactor");
                }
                else
                {
                    return _shipmentsService.GetDimensionFactor();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Load Shipment
        /// <summary>
        /// documentId is the only payload item; one ShipmentPartialEntity comes back from
        /// PostResponseAsyncSingle or from the service.
        /// </summary>
        public async Task<ShipmentPartialEntity> LoadShipment(string documentId)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(documentId);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentPartialEntity>.PostResponseAsyncSingle("Shipments/LoadShipment", objects);
                }
                else
                {
                    return _shipmentsService.LoadShipment(documentId);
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
        /// Payload order is customerName, documentId, isPrevious, the same order as the local call;
        /// the route here carries the full method name, unlike ShipmentContainersDB's
        /// NavigateDocumentByCustomer.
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
                    return await ServiceManager<string>.PostResponseAsync("Shipments/NavigateDocumentNumberByCustomer", objects);
                }
                else
                {
                    return _shipmentsService.NavigateDocumentNumberByCustomer(customerName, documentId, isPrevious);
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
        /// Sends four positional items (documentId, isPrevious, userName, isBPToolsMode) to a route
        /// named exactly like the method.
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
                    return await ServiceManager<string>.PostResponseAsync("Shipments/NavigateDocumentNumberByNumber", objects);
                }
                else
                {
                    return _shipmentsService.NavigateDocumentNumberByNumber(documentId, isPrevious, userName, isBPToolsMode);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Load Shipment DT Data
        /// <summary>
        /// The picked list and both flags make three payload items; the list is added as one item,
        /// so the endpoint gets the whole collection at position zero.
        /// </summary>
        public async Task<ShipmentPartialEntity> LoadShipmentDTData(List<ShipmentPickEntity> pickedShipments, bool isCustomerMultiple, bool isShipmentFromSO)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(pickedShipments);
                objects.Add(isCustomerMultiple);
                objects.Add(isShipmentFromSO);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentPartialEntity>.PostResponseAsyncSingle("Shipments/LoadShipmentDTData", objects);
                }
                else
                {
                    // Locally, the same list reference and flags go straight to the service, and
                    // this method makes no copy.
                    return _shipmentsService.LoadShipmentDTData(pickedShipments, isCustomerMultiple, isShipmentFromSO);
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
        /// The full ShipmentPartialEntity is the single payload item; locally the same object is
        /// handed to the service.
        /// </summary>
        public async Task<string> ProcessDocument(ShipmentPartialEntity shipmentData)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(shipmentData);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("Shipments/ProcessDocument", objects);
                }
                else
                {
                    return _shipmentsService.ProcessDocument(shipmentData);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion

        #region Remove Shipment

        /// <summary>
        /// Only the document number is sent; the returned string is whatever the chosen path
        /// produced.
        /// </summary>
        public async Task<string> RemoveShipment(string documentNumber)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(documentNumber);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("Shipments/RemoveShipment", objects);
                }
                else
                {
                    return _shipmentsService.RemoveShipment(documentNumber);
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
        /// Returns one ShipmentEntity for the document, from Shipments/GetShipmentUserData or from
        /// the service, with no further shaping here.
        /// </summary>
        public async Task<ShipmentEntity> GetShipmentUserData(string documentNumber)
        {
            try
            {
                ArrayList objects = new ArrayList();
                objects.Add(documentNumber);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ShipmentEntity>.PostResponseAsyncSingle("Shipments/GetShipmentUserData", objects);
                }
                else
                {
                    return _shipmentsService.GetShipmentUserData(documentNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Delete Shipment Documents
        public async Task<string> DeleteShipmentDocuments(string documentNumber)
        {
            try
            {
                // A new CommonService is built on each call; only the local branch calls it.
                CommonService commonService = new CommonService();
                ArrayList objects = new ArrayList() { documentNumber };

                if (SharedConstants.IsApiAvail)
                {
                    // Sends to the shared Common/DeleteDocument route rather than a Shipments/
                    // route, with the document number as the only item.
                    return await ServiceManager<DocumentsEntity>.PostResponseAsync("Common/DeleteDocument", objects);
                }
                else
                {
                    return commonService.DeleteDocument(documentNumber);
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
        /// isEmail defaults to false and is always sent as the second item, so the payload has two
        /// items even when the caller omits it.
        /// </summary>
        public async Task<string> UpdatePrintedFlagForShipments(string docNumber, bool isEmail = false)
        {
            try
            {
                ArrayList objectsArray = new ArrayList();
                objectsArray.Add(docNumber);
                objectsArray.Add(isEmail);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("Shipments/UpdatePrintedFlagForShipments", objectsArray);
                }
                else
                {
                    // Locally, both values go to the service unchanged.
                    return _shipmentsService.UpdatePrintedFlagForShipments(docNumber, isEmail);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Get CustomerInfoForEmail
        /// <summary>
        /// Sends number and isMultiCustomer in that order and expects one CustomerEntity back;
        /// locally, the service receives the same two values.
        /// </summary>
        public async Task<CustomerEntity> GetCustomerInfoForEmail(string number, bool isMultiCustomer)
        {
            try
            {
                ArrayList objects = new ArrayList() { number, isMultiCustomer };

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CustomerEntity>.PostResponseAsyncSingle("Shipments/GetCustomerInfoForEmail", objects);
                }
                else
                {
                    return _shipmentsService.GetCustomerInfoForEmail(number, isMultiCustomer);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region GetShipmentDataForReport
        /// <summary>
        /// Has no IsApiAvail check, so it always goes through ServiceManager, even when the other
        /// methods would take the local path.
        /// </summary>
        public async Task<DataSet> GetShipmentDataForReport(string docNumber)
        {
            try
            {
                // docNumber is appended as a path segment: for SH100 the route is
                // Shipments/GetShipmentDataForReport/SH100. The result is a DataSet rather than an
                // entity list.
                return await ServiceManager<DataSet>.GetDatasetAsResponseAsync("Shipments/GetShipmentDataForReport/" + docNumber);
            }
            catch (Exception ex)
            {
                // Rethrows whatever ServiceManager raised, so the caller sees it when awaiting.
                throw ex;
            }
        }
        #endregion

        #region Check Container shipment created for this shipment
        /// <summary>
        /// Returns an int from GetResponseResultIntAsync, whose string type argument does not set
        /// the result type; documentNumber is appended to the path as in GetShipmentDataForReport.
        /// </summary>
        public async Task<int> CheckContainerShipmentCreatedForThisShipment(string documentNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultIntAsync("Shipments/CheckContainerShipmentCreatedForThisShipment/" + documentNumber);
                }
                else
                {
                    // Locally, the service's int is returned unchanged.
                    return _shipmentsService.CheckContainerShipmentCreatedForThisShipment(documentNumber);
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
