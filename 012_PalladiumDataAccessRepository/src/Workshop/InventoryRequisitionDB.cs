/*
 * Supplies inventory requisition data: job numbers, work-in-progress component lines, serial
 * entries, stock units, invoice details and journal IDs. It also saves a requisition through
 * ProcessWIP. On each call, every method checks SharedConstants.IsApiAvail and either calls a
 * ServiceManager route or the in-process InventoryRequisitionService built in the constructor.
 * Lookups pass their arguments as URL path segments, and ProcessWIP posts the helper entity.
 * Failures from either path reach the caller.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Web.Script.Serialization;

namespace Palladium.DataAccess.Repository.Workshop
{
    public class InventoryRequisitionDB
    {
        /// <summary>
        /// Assigned only in the constructor and used only on the local path.
        /// </summary>
        private InventoryRequisitionService _inventoryRequisitionService;

        public InventoryRequisitionDB()
        {
            _inventoryRequisitionService = new InventoryRequisitionService();
        }

        public async Task<WorkshopWIPEntity> GetLatestIRnumberByProcessJob(string DocNumber)
        {
            try
            {
                // DocNumber is appended unencoded as the last path segment; for example, "J7"
                // gives "InventoryRequisition/GetLatestIRnumberByProcessJob/J7".
                return SharedConstants.IsApiAvail ? await ServiceManager<WorkshopWIPEntity>.GetSingleResponseAsync("InventoryRequisition/GetLatestIRnumberByProcessJob/" + DocNumber) : _inventoryRequisitionService.GetLatestIRnumberByProcessJob(DocNumber);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ProcessDocEntity>> GetJobNumbersForRequisition()
        {
            try
            {
                // Takes no argument: the whole list comes from one request or one service call.
                return SharedConstants.IsApiAvail ? (await ServiceManager<ProcessDocEntity>.GetResponseAsync("InventoryRequisition/GetJobNumbersForRequisition")) : _inventoryRequisitionService.GetJobNumbersForRequisition();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<Palladium.Entities.WorkshopWIPCompDTEntity>> GetProcessDocDTDataForRequisition(string docNumber)
        {
            
                // Written as an if/else with no try/catch, so an exception from either branch
                // reaches the caller directly.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<WorkshopWIPCompDTEntity>.GetResponseAsync("Sales/GetOrderDocumentDT/" + docNumber);
                }
                else
                {
                    return _inventoryRequisitionService.GetProcessDocDTDataForRequisition(docNumber);
                }
            
        }

        public async Task<WorkshopWIPCompDTEntity> GetSerialLotTypesForPartNumber(string partNumber, string barCode)
        {
            try
            {
                // partNumber and barCode fill two path segments in that order, and one
                // WorkshopWIPCompDTEntity is returned for the pair.
                return SharedConstants.IsApiAvail ? (await ServiceManager<WorkshopWIPCompDTEntity>.GetSingleResponseAsync("InventoryRequisition/GetSerialLotTypesForPartNumber/" + partNumber + "/" + barCode)) : _inventoryRequisitionService.GetSerialLotTypesForPartNumber(partNumber, barCode);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<RequisitionHelperEntity> ProcessWIP(RequisitionHelperEntity requisitionHelper)
        {
            try
            {
                var arrlist = new ArrayList();
                string JSONstring = new JavaScriptSerializer().Serialize(requisitionHelper);
                arrlist.Add(JSONstring);
                // The helper entity itself is the post payload rather than being wrapped in an
                // ArrayList, and the API reply is read back as a RequisitionHelperEntity, the same
                // type the local ProcessWIP returns.
                return SharedConstants.IsApiAvail ? await ServiceManager<RequisitionHelperEntity>.PostResponseAsyncSingle<RequisitionHelperEntity>("InventoryRequisition/ProcessWIP", requisitionHelper) : _inventoryRequisitionService.ProcessWIP(requisitionHelper); ;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<WorkshopWIPEntity> LoadWSWIP(string docNumber)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<WorkshopWIPEntity>.GetSingleResponseAsync("InventoryRequisition/LoadWSWIP/" + docNumber) : _inventoryRequisitionService.LoadWSWIP(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<WorkshopWIPCompDTEntity>> LoadSelectedProcessJobNumberData(string docNumber)
        {
            try
            {
                // Returns a collection of component lines for one document number, unlike
                // LoadWSWIP, which returns a single WorkshopWIPEntity for the same kind of
                // argument.
                return SharedConstants.IsApiAvail ? await ServiceManager<WorkshopWIPCompDTEntity>.GetResponseAsync("InventoryRequisition/LoadSelectedProcessJobNumberData/" + docNumber) : _inventoryRequisitionService.LoadSelectedProcessJobNumberData(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<WorkshopWIPCompDTEntity>> GetSelectedProcessJobDataFORIR(string docNumber, string partNumber)
        {
            try
            {
                // docNumber and partNumber become consecutive segments; for example, "J7" and
                // "P-1" give "InventoryRequisition/GetSelectedProcessJobDataFORIR/J7/P-1".
                return SharedConstants.IsApiAvail ? await ServiceManager<WorkshopWIPCompDTEntity>.GetResponseAsync("InventoryRequisition/GetSelectedProcessJobDataFORIR/" + docNumber + "/" + partNumber) : _inventoryRequisitionService.GetSelectedProcessJobDataFORIR(docNumber, partNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<WorkshopWIPCompDTEntity>> GetProcessJobDataFromWIPOnly(string docNumber)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<WorkshopWIPCompDTEntity>.GetResponseAsync("InventoryRequisition/GetProcessJobDataFromWIPOnly/" + docNumber) : _inventoryRequisitionService.GetProcessJobDataFromWIPOnly(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> FetchStockUnit(string docNumber)
        {
            try
            {
                // The stock unit is looked up by docNumber on both paths and returned as a string.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("InventoryRequisition/FetchStockUnit/" + docNumber) : _inventoryRequisitionService.FetchStockUnit(docNumber); ;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<WorkshopWIPCompDTEntity>> GetWSWorkInProgressData(string docNumber)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<WorkshopWIPCompDTEntity>.GetResponseAsync("InventoryRequisition/GetWSWorkInProgressData/" + docNumber) : _inventoryRequisitionService.GetWSWorkInProgressData(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ManWIPCompInvSerialEntity>> GetWSWIPCompInvSerial(string docNumber)
        {
            try
            {
                // Serial rows come back as ManWIPCompInvSerialEntity items, a different type from
                // the component lines that the neighbouring methods return.
                return SharedConstants.IsApiAvail ? await ServiceManager<ManWIPCompInvSerialEntity>.GetResponseAsync("InventoryRequisition/GetWSWIPCompInvSerial/" + docNumber) : _inventoryRequisitionService.GetWSWIPCompInvSerial(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<WSInvoiceDocEntity> GetInvoiceDocIDDetailData(string docNumber)
        {
            try
            {
                // Returns a single WSInvoiceDocEntity for the document number.
                return SharedConstants.IsApiAvail ? await ServiceManager<WSInvoiceDocEntity>.GetSingleResponseAsync("InventoryRequisition/GetInvoiceDocIDDetailData/" + docNumber) : _inventoryRequisitionService.GetInvoiceDocIDDetailData(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<long> GetJournalIdFromCodeInvReq(string docNumber)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("InventoryRequisition/GetJournalIdFromCodeInvReq/" + docNumber) : _inventoryRequisitionService.GetJournalIdFromCodeInvReq(docNumber);
            }
            catch (Exception)
            {
                // The bare throw passes the caught exception on with its original stack trace.
                throw;
            }
        }

    }
}
