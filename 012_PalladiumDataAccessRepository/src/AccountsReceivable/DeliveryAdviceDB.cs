/*
 * Supplies the delivery advice screens with document counts and IDs, company and serial/lot
 * settings, order lines with stock, cost and bin data, and user data. It also handles line
 * updates, document removal, processing, navigation and print marking. Every method asks
 * SharedConstants.IsApiAvail on each call: true sends the request through ServiceManager, false
 * calls the DeliveryAdviceService built in the constructor. All the API routes are DeliveryAdvice
 * routes except the one ProcessDeliveryAdvice uses, which is a Sales route. Lookups put their
 * arguments in the URL path, and the ServiceManager call is chosen by result shape: collection,
 * single entity, or a string, int, long or decimal value.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class DeliveryAdviceDB
    {
        /// <summary>
        /// Readonly and assigned only in the constructor. It is used by the non-API branch of every
        /// method.
        /// </summary>
        private readonly DeliveryAdviceService _deliveryAdviceService;
        public DeliveryAdviceDB()
        {
            _deliveryAdviceService = new DeliveryAdviceService();
        }
        public async Task<string> GetOrdDADocIDCount(string documentId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The document id becomes the last path segment. GetResponseResultStringAsync
                    // returns the response as one string rather than a parsed entity.
                    return await ServiceManager<string>.GetResponseResultStringAsync("DeliveryAdvice/GetOrdDADocIDCount/" + documentId);
                }

                return _deliveryAdviceService.GetOrdDADocIDCount(documentId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<long> GetJourID(string documentId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The type argument is string, while GetResponseResultLongAsync yields the
                    // long that this method returns.
                    return await ServiceManager<string>.GetResponseResultLongAsync("DeliveryAdvice/GetJourID/" + documentId);
                }

                return _deliveryAdviceService.GetJourID(documentId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> GetDimensionProfilesCount()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultStringAsync("DeliveryAdvice/GetDimensionProfilesCount");
                }

                return _deliveryAdviceService.GetDimensionProfilesCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<long> GetDeliveryAdviceNumber()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseResultLongAsync("DeliveryAdvice/GetDeliveryAdviceNumber");
                }

                return _deliveryAdviceService.GetDeliveryAdviceNumber();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<CoOptEntity> GetCompanyInformation()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // GetSingleResponseAsync returns one CoOptEntity instead of a collection.
                    return await ServiceManager<CoOptEntity>.GetSingleResponseAsync("DeliveryAdvice/GetCompanyInformation");
                }

                return _deliveryAdviceService.GetCompanyInformation();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<int> GetSerialLotTypes()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The route segment is GetSerialLotType. The result comes back as an int.
                    return await ServiceManager<string>.GetResponseResultIntAsync("DeliveryAdvice/GetSerialLotType");
                }

                return _deliveryAdviceService.GetSerialLotTypes();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<OrderDocDADTEntity>> GetOrderDocDADTData(string docNumber)
        {
            // There is no try block here, so failures from either branch propagate to the caller
            // as they are.
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<OrderDocDADTEntity>.GetResponseAsync("DeliveryAdvice/GetOrderDocDADTData/" + docNumber);
            }

            return _deliveryAdviceService.GetOrderDocDADTData(docNumber);
        }

        public async Task<OrderDocEntity> GetOrderDocLoadSO(string docNumber, string tempGuid)
        {
            if (SharedConstants.IsApiAvail)
            {
                // Two path segments follow the route. For example, docNumber "D100" and tempGuid
                // "abc" give "DeliveryAdvice/GetOrderDocLoadSO/D100/abc".
                return await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("DeliveryAdvice/GetOrderDocLoadSO/"+ docNumber + "/"+ tempGuid);
            }

            return _deliveryAdviceService.GetOrderDocLoadSO(docNumber, tempGuid);
        }

        public async Task<IEnumerable<OrderDocDADTEntity>> GetOrderDocDADTForLoadSO(string docNumber)
        {
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<OrderDocDADTEntity>.GetResponseAsync("DeliveryAdvice/GetOrderDocDADTForLoadSO/" + docNumber);
            }

            return _deliveryAdviceService.GetOrderDocDADTForLoadSO(docNumber);
        }

        public async Task<OrderDocDAEntity> GetUserData(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<OrderDocDAEntity>.GetSingleResponseAsync("DeliveryAdvice/GetDeliveryUsersData/" + docNumber);
                }

                return _deliveryAdviceService.GetUserData(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> OptDocLinesUpdate(List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity)
        {
            // The whole list of grid rows becomes element 0, so the posted body is a one-item list
            // that wraps them. The local branch receives the List directly.
            ArrayList arrayList = new ArrayList();
            arrayList.Add(optDocLinesGridDataFillEntity);

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // ServiceManager is typed on ArrayList here, but PostResponseAsync still
                    // returns the string this method promises.
                    return await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("DeliveryAdvice/DeliveryOptDocLinesUpdate", arrayList);
                }

                return _deliveryAdviceService.OptDocLinesUpdate(optDocLinesGridDataFillEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<OrderDocDADTEntity> GetStockQtyRemaining(string docNumber, string lineNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // For example, docNumber "D100" and lineNumber "2" give
                    // "DeliveryAdvice/GetStockQtyRemaining/D100/2".
                    return await ServiceManager<OrderDocDADTEntity>.GetSingleResponseAsync("DeliveryAdvice/GetStockQtyRemaining/" + docNumber + "/" + lineNumber);
                }

                return _deliveryAdviceService.GetStockQtyRemaining(docNumber, lineNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<GetInvInvExtDataEntity>> GetDataFromInvInvExt(string partNumber, string locName)
        {
            if (SharedConstants.IsApiAvail)
            {
                // The part number and location name are added unencoded as two path segments. A
                // '/' inside either one would shift the segments that follow.
                return await ServiceManager<GetInvInvExtDataEntity>.GetResponseAsync("DeliveryAdvice/GetDataFromInvInvExt/" + partNumber + "/" + locName);
            }

            return _deliveryAdviceService.GetDataFromInvInvExt(partNumber, locName);
        }

        public async Task<CustomSetDARemoveDocumentEntity> RemoveDocumentDML(CustomSetDARemoveDocumentEntity customSetDARemoveDocumentEntity)
        {
            try
            {
                // The collection initializer wraps the single entity as element 0 of the posted
                // list.
                ArrayList parameters = new ArrayList { customSetDARemoveDocumentEntity };

                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncSingle returns one CustomSetDARemoveDocumentEntity, the
                    // same type this method received.
                    return await ServiceManager<CustomSetDARemoveDocumentEntity>.PostResponseAsyncSingle<ArrayList>("DeliveryAdvice/RemoveDocumentDML", parameters);
                }
                return _deliveryAdviceService.RemoveDocumentDML(customSetDARemoveDocumentEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<decimal> GetCOG(string partNumber, string locName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseResultDecimalAsync returns the response as a decimal, matching
                    // the method's return type.
                    return await ServiceManager<string>.GetResponseResultDecimalAsync("DeliveryAdvice/GetCOG/" + partNumber + "/" + locName);
                }
                return _deliveryAdviceService.GetCOG(partNumber, locName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<OrderDocDADTEntity>> GetOrderDocDADTDataForRecord(string docNumber)
        {
            if (SharedConstants.IsApiAvail)
            {
                // The API branch requests the same GetOrderDocDADTData route as
                // GetOrderDocDADTData, while the local branch calls GetOrderDocDADTDataForRecord
                // on the service. The two paths therefore reach different server-side methods.
                return await ServiceManager<OrderDocDADTEntity>.GetResponseAsync("DeliveryAdvice/GetOrderDocDADTData/" + docNumber);
            }

            return _deliveryAdviceService.GetOrderDocDADTDataForRecord(docNumber);
        }
        public async Task<DAHelperEntity> ProcessDeliveryAdvice(DAHelperEntity daHelper)
        {
            try
            {
                ArrayList parameters = new ArrayList { daHelper };

                if (SharedConstants.IsApiAvail)
                {
                    // This call posts to the Sales/ProcessInvoice route rather than a
                    // DeliveryAdvice route, with the DAHelperEntity as element 0 of the list.
                    return await ServiceManager<DAHelperEntity>.PostResponseAsyncSingle<ArrayList>("Sales/ProcessInvoice", parameters);
                }
                return _deliveryAdviceService.ProcessDeliveryAdvice(daHelper);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> NavigateDocumentNumberByCustomer(string customerName, string documentId, bool isPrevious)
        {
            try
            {
                // The values sit at indexes 0 to 2: customerName, documentId, then the isPrevious
                // flag, which is passed through unchanged.
                ArrayList parameters = new ArrayList { customerName, documentId, isPrevious };

                if (SharedConstants.IsApiAvail)
                {
                    // The returned string is used as a document number, which is the same type the
                    // documentId argument takes.
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("DeliveryAdvice/NavigateDeliveryAdviceByCustomer", parameters);
                }
                return _deliveryAdviceService.NavigateDocumentNumberByCustomer(customerName, documentId, isPrevious);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> NavigateDocumentNumberByNumber(string documentId, bool isPrevious)
        {
            try
            {
                // Only two positions are used here: documentId at index 0 and isPrevious at index
                // 1.
                ArrayList parameters = new ArrayList { documentId, isPrevious };

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("DeliveryAdvice/NavigateDeliveryAdviceByNumber", parameters);
                }
                return _deliveryAdviceService.NavigateDocumentNumberByNumber(documentId, isPrevious);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<long> GetJournalId(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseResultIntAsync yields an int, which converts implicitly to the
                    // long this method returns.
                    return await ServiceManager<string>.GetResponseResultIntAsync("DeliveryAdvice/GetJournalId/" + docNumber);
                }
                return _deliveryAdviceService.GetJournalId(docNumber);
            }
            catch (Exception)
            {
                // A bare throw rethrows the caught exception with its original stack trace.
                throw;
            }
        }
        public async Task<IEnumerable<PickTicketsDTEntity>> GetPickTicketsBinData(string docNumber, string lineNumber, string partNumber, string location)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Four path segments are sent in order. For example, D100, 1, P9 and MAIN give
                    // "DeliveryAdvice/GetPickTicketsBinData/D100/1/P9/MAIN".
                    return await ServiceManager<PickTicketsDTEntity>.GetResponseAsync("DeliveryAdvice/GetPickTicketsBinData/" + docNumber + "/" + lineNumber + "/" + partNumber + "/" + location);
                }
                return _deliveryAdviceService.GetPickTicketsBinData(docNumber, lineNumber, partNumber, location);
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<IEnumerable<OrderDocDADTEntity>> GetOrderDocDADTBin(string docNumber)
        {
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<OrderDocDADTEntity>.GetResponseAsync("DeliveryAdvice/GetOrderDocDADTBin/" + docNumber);
            }

            return _deliveryAdviceService.GetOrderDocDADTBin(docNumber);
        }


        public async Task<string> UpdateOrderDocDAPrint(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The docNumber string is posted as the body itself, not wrapped in an
                    // ArrayList as in the other posts here.
                    return await ServiceManager<string>.PostResponseAsync("DeliveryAdvice/UpdateOrderDocDAPrint", docNumber);
                }

                // The local service returns the string result directly, with the same type as the
                // API branch.
                return _deliveryAdviceService.UpdateOrderDocDAPrint(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
