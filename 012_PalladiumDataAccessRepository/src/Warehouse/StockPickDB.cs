using Palladium.BusinessService.Warehouse;
using System;
using System.Collections;
using System.Collections.Generic;
using Palladium.Entities;
using System.Threading.Tasks;
using Palladium.Common;
using System.Linq;
using Palladium.Common.Services;
using Palladium.Common.Helpers;

namespace Palladium.DataAccess.Repository.Warehouse
{
    /// <summary>
    /// Each public method here picks between the web API and the local StockPickService by reading
    /// SharedConstants.IsApiAvail on every call, so the choice can change between two calls on the
    /// same instance.
    /// </summary>
    public class StockPickDB
    {
        /// <summary>
        /// Created once per instance and used only when the web API is not available.
        /// </summary>
        readonly StockPickService _stockPickService;
        public StockPickDB()
        {
            _stockPickService = new StockPickService();
        }

        /// <summary>
        /// get default values for notes
        /// </summary>
        /// <returns>Returns default values to populate in notes from TableEntity</returns>        
        public async Task<IEnumerable<CoOptEntity>> GetStockPickDefaultNotes()
        {
            try
            {
                // The flag is read inside the try, so any exception from either path goes to the
                // same catch.
                if (SharedConstants.IsApiAvail)
                {
                    // The route is fixed and sends no arguments, so the result depends only on
                    // server-side state.
                    return await ServiceManager<CoOptEntity>.GetResponseAsync("StockPick/GetStockPickDefaultNotes");
                }
                else
                {
                    // ToList runs the service query here, so results are loaded before the method
                    // returns rather than read later by the caller.
                    return _stockPickService.GetStockPickDefaultNotes().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used to Get Serial Count
        /// </summary>
        /// <returns>countof serial</returns>
        public async Task<int> GetInventorySerialTypesCount()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The count comes back as the bare integer body of the response rather than as
                    // an entity list.
                    return await ServiceManager<String>.GetResponseResultIntAsync("StockPick/GetInventorySerialTypesCount");
                }
                else
                {
                    return _stockPickService.GetInventorySerialTypesCount();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used to load document for conversion based on pick tickets data
        /// </summary>
        /// <param name="pickTicketsDocId">Pass pickTicketsDocId</param>
        /// <returns>returns documents for conversion</returns>
        public async Task<IEnumerable<PickTicketsEntity>> LoadDocumentForConversion(String pickTicketsDocId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The document id is placed directly in the URL path with no encoding. An id
                    // containing '/' or '?' would change the route.
                    return await ServiceManager<PickTicketsEntity>.GetResponseAsync("StockPick/LoadDocumentForConversion/" + pickTicketsDocId);
                }
                else
                {
                    // The local path is listed with ToList so both paths return loaded data.
                    return _stockPickService.LoadDocumentForConversion(pickTicketsDocId).ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used to load document for conversion based on pick tickets details
        /// </summary>
        /// <param name="pickTicketsDocId">Pass pickTicketsDocId</param>         
        public async Task<IEnumerable<PickTicketsDTEntity>> LoadDocumentForConversionDetails(String pickTicketsDocId, bool isLoadDocumentForConversion)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // bool.ToString gives "True" or "False", so the route ends in one of those two
                    // words.
                    return await ServiceManager<PickTicketsDTEntity>.GetResponseAsync("StockPick/LoadDocumentForConversionDetails/" + pickTicketsDocId + "/" + isLoadDocumentForConversion.ToString());
                }
                else
                {
                    return _stockPickService.LoadDocumentForConversionDetails(pickTicketsDocId, isLoadDocumentForConversion).ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get pick tickets detail serial data
        /// </summary>
        /// <param name="pickTicketsDocId">Pass pickTicketsDocId</param>
        /// <param name="isPickTickets">pass bool for set pick tickets</param>
        /// <returns>return detail serial data</returns>
        public async Task<IEnumerable<PickTicketsDTSerialEntity>> GetPickTicketsDetailSerialData(String pickTicketsDocId, bool isPickTickets = false)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The flag goes into the route as "True" or "False" after the document id.
                    // With the default false, the route ends in "/False".
                    return await ServiceManager<PickTicketsDTSerialEntity>.GetResponseAsync("StockPick/GetPickTicketsDetailSerialData/" + pickTicketsDocId + "/" + isPickTickets.ToString());
                }
                else
                {
                    // This local call passes the same flag as its second argument.
                    return _stockPickService.GetPickTicketsDetailSerialData(pickTicketsDocId, isPickTickets);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used to Get LotData  
        /// </summary>
        /// <param name="partNumber">pass part number</param>
        /// <param name="locationName">pass location name</param>
        /// <returns>return lot data</returns>
        public async Task<IEnumerable<InvLotExtEntity>> GetInventoryLotExtData(string partNumber, string locationName)
        {
            // Positional payload: the server reads the part number first and the location name
            // second, so the order of these Add calls must match it.
            ArrayList arrayList = new ArrayList();
            arrayList.Add(partNumber);
            arrayList.Add(locationName);

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Sent as a POST body rather than in the URL, so part and location names may
                    // contain characters that are not allowed in a path.
                    return await ServiceManager<InvLotExtEntity>.PostResponseAsyncEntity<ArrayList>("StockPick/GetInventoryLotExtData", arrayList);
                }
                else
                {
                    // The local service result is returned as is, without ToList, unlike the
                    // GET-based methods above.
                    return _stockPickService.GetInventoryLotExtData(partNumber, locationName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used to Get SerialData  
        /// </summary>
        /// <param name="partNumber">pass part number</param>
        /// <param name="locationName">pass location name</param>
        /// <returns>return serial data</returns>
        public async Task<IEnumerable<InvSerialExtEntity>> GetInventorySerialExtData(string partNumber, string locationName)
        {
            // Same two-item positional payload as the lot lookup: part number, then location name.
            ArrayList arrayList = new ArrayList();
            arrayList.Add(partNumber);
            arrayList.Add(locationName);
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InvSerialExtEntity>.PostResponseAsyncEntity<ArrayList>("StockPick/GetInventorySerialExtData", arrayList);
                }
                else
                {
                    return _stockPickService.GetInventorySerialExtData(partNumber, locationName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get stock user data
        /// </summary>
        /// <param name="pickTicketsDocId">Pass pickTicketsDocId</param>
        /// <returns>return pick ticket user data</returns>
        public async Task<PickTicketsEntity> GetStockPickUserData(String pickTicketsDocId)
        {
            try
            {
                // This list is built but only the plain id string is sent to the API and to the
                // service.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(pickTicketsDocId);
                if (SharedConstants.IsApiAvail)
                {
                    // The API receives the single document id string as the POST body.
                    return await ServiceManager<PickTicketsEntity>.PostResponseAsyncSingle<String>("StockPick/GetStockPickUserData", pickTicketsDocId);
                }
                else
                {
                    return _stockPickService.GetStockPickUserData(pickTicketsDocId);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// method to get credit hold data of a customer
        /// </summary>
        /// <param name="customerNumber">pass customerNumber</param>
        /// <returns>return credit hold flag</returns>
        public async Task<bool> GetCreditHoldsData(String customerNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The customer number goes in the URL path. The response body is read as a
                    // bool credit-hold flag.
                    return await ServiceManager<CustomerEntity>.GetResponseResultBoolAsync("StockPick/GetCreditHoldsData/" + customerNumber);
                }
                else
                {
                    return _stockPickService.GetCreditHoldsData(customerNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used to Get All Inventory Data
        /// </summary>
        /// <returns>returns all inventory data</returns>
        public async Task<IEnumerable<InvEntity>> GetAllInventoryData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Fetches every inventory row with no filter, so the response size grows with
                    // the inventory table.
                    return await ServiceManager<InvEntity>.GetResponseAsync("StockPick/GetAllInventoryData");
                }
                else
                {
                    return _stockPickService.GetAllInventoryData().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used to Get All Inventory Ext Data
        /// </summary>
        /// <returns>returns all inventory ext data</returns>
        public async Task<IEnumerable<InvExtEntity>> GetAllInventoryExtData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Unfiltered, like GetAllInventoryData, but for the extended inventory rows.
                    return await ServiceManager<InvExtEntity>.GetResponseAsync("StockPick/GetAllInventoryExtData");
                }
                else
                {
                    return _stockPickService.GetAllInventoryExtData().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// process document data by service manager or business service
        /// </summary>
        /// <param name="userName">pass userName</param>
        /// <param name="systemDate">pass systemDate</param>
        /// <param name="documentDate">pass documentDate</param>
        /// <param name="documentNumber">pass documentNumber</param>
        /// <param name="pickTicketNotes">pass pickTicketNotes</param>
        /// <param name="stockPickTicketsDTEntities">pass  stockPickTicketsDTEntities</param>
        /// <param name="tempGuid">pass tempGuid</param>
        /// <param name="invBinExtRowId">pass invBinExtRowId</param>
        /// <param name="isPickingAllow">pass isPickingAllow</param>
        /// <param name="isAdjusting">pass isAdjusting</param>
        /// <param name="customerName">pass customerName</param>
        /// <param name="serialNumberAdjust">pass serialNumberAdjust</param>
        /// <param name="isInvEntries">pass isInvEntries</param>
        /// <returns>processed document with multiple parameters</returns>
        public async Task<string> ProcessDocument(string userName, DateTime systemDate, DateTime documentDate, string documentNumber, string pickTicketNotes, List<PickTicketsDTEntity> stockPickTicketsDTEntities, string tempGuid, List<InvExtBinEntity> invBinExtRowId, bool isPickingAllow, bool isAdjusting, string customerName, List<SerialNumberAdjustEntity> serialNumberAdjust,bool isInvEntries)
        {
            // Positional payload of 13 items. The server reads them by index, so adding, removing
            // or reordering an Add shifts every later value.
            ArrayList arrayList = new ArrayList();

            arrayList.Add(userName);
            // Both dates are converted to a universal string form for the API payload. The local
            // call below takes the DateTime values directly.
            arrayList.Add(CommonFunctions.ConvertToUniversalDateFormat(systemDate));
            arrayList.Add(CommonFunctions.ConvertToUniversalDateFormat(documentDate));
            arrayList.Add(documentNumber);
            arrayList.Add(pickTicketNotes);
            // Lists are added as whole objects and serialized inside the payload, not flattened
            // into separate items.
            arrayList.Add(stockPickTicketsDTEntities);
            arrayList.Add(tempGuid);
            arrayList.Add(invBinExtRowId);
            arrayList.Add(isPickingAllow);
            arrayList.Add(isAdjusting);
            arrayList.Add(customerName);
            arrayList.Add(serialNumberAdjust);
            // The last item is index 12. Any new parameter must be added at the position the
            // server expects.
            arrayList.Add(isInvEntries);
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The response body is returned to the caller as a string.
                    return await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>("StockPick/ProcessDocument", arrayList);
                }
                else
                {
                    // The local service takes the same values by name, in the same order as the
                    // payload.
                    return _stockPickService.ProcessDocument(userName,systemDate, documentDate,documentNumber,pickTicketNotes,stockPickTicketsDTEntities,tempGuid,invBinExtRowId,isPickingAllow,isAdjusting,customerName,serialNumberAdjust, isInvEntries);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used NavigateDocumentNumberByCustomer for next or previous navigation
        /// </summary>
        /// <param name="customerName">Pass customer name</param>
        /// <param name="documentId">Pass document id</param>
        /// <param name="isPrevious">Pass navigation mode</param>
        /// <returns>Returns navigated number</returns>  
        public async Task<string> NavigateDocumentNumberByCustomer(String customerName, String documentId, bool isPrevious)
        {
            try
            {
                // Payload order is customer name, document id, then the direction flag.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(customerName);
                arrayList.Add(documentId);
                // isPrevious picks the direction: true moves to the previous document, false to
                // the next.
                arrayList.Add(isPrevious);
                if (SharedConstants.IsApiAvail)
                {
                    // Returns the document number found in the chosen direction from documentId
                    // for this customer.
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("StockPick/NavigateDocumentNumberByCustomer", arrayList);
                }
                else
                {
                    return _stockPickService.NavigateDocumentNumberByCustomer(customerName, documentId, isPrevious);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used NavigateDocumentNumber for next or previous navigation
        /// </summary>
        /// <param name="documentId">Pass document number</param>
        /// <param name="isPrevious">Pass navigation mode</param>
        /// <returns>Returns navigated number</returns>  
        public async Task<string> NavigateDocumentNumberByNumber(String documentId, bool isPrevious)
        {
            try
            {
                // Payload order is document id, then the direction flag.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(documentId);
                arrayList.Add(isPrevious);
                if (SharedConstants.IsApiAvail)
                {
                    // This route name has a StockPick suffix, unlike the method name, and must
                    // match the server route exactly.
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("StockPick/NavigateDocumentNumberByNumberForStockPick", arrayList);
                }
                else
                {
                    return _stockPickService.NavigateDocumentNumberByNumber(documentId, isPrevious);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Remove PickTickets
        /// </summary>
        /// <param name="documentNumber">Pass document number</param>
        /// <param name="userName">Pass userName</param>
        /// <param name="isPickingAllow">Pass isPickingAllow</param>
        /// <param name="documentDate">Pass documentDate</param>
        /// <param name="customerName">Pass customerName</param>
        /// <param name="serialNumberAdjust">Pass serialNumberAdjust</param>
        /// <param name="stockPickTicketsDTEntities">Pass stockPickTicketsDTEntities</param>
        /// <returns>Returns docNumber</returns>  
        public async Task<string> RemoveStockPick(String documentNumber, String userName, bool isPickingAllow, DateTime documentDate, string customerName, List<SerialNumberAdjustEntity> serialNumberAdjust, List<PickTicketsDTEntity> stockPickTicketsDTEntities)
        {
            try
            {
                // Seven-item positional payload that must match the server order: number, user,
                // picking flag, date, customer, serial adjustments, detail lines.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(documentNumber);
                arrayList.Add(userName);
                arrayList.Add(isPickingAllow);
                // The date goes in as a DateTime value, not through ConvertToUniversalDateFormat
                // as ProcessDocument does.
                arrayList.Add(documentDate);
                arrayList.Add(customerName);
                arrayList.Add(serialNumberAdjust);
                arrayList.Add(stockPickTicketsDTEntities);
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("StockPick/RemoveStockPick", arrayList);
                }
                else
                {
                    return _stockPickService.RemoveStockPick(documentNumber, userName, isPickingAllow, documentDate, customerName, serialNumberAdjust, stockPickTicketsDTEntities);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is used to Get SerialTypeData  
        /// </summary>
        /// <param name="partNumber">pass part number</param>        
        /// <returns>return serial type data</returns>
        public async Task<IEnumerable<InventorySerialTypesEntity>> GetInventorySerialTypeData(string partNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The part number goes in the URL path without encoding.
                    return await ServiceManager<InventorySerialTypesEntity>.GetResponseAsync("StockPick/GetInventorySerialTypeData/" + partNumber);
                }
                else
                {
                    return _stockPickService.GetInventorySerialTypeData(partNumber).ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get customer data 
        /// </summary>
        /// <param name="customerNumber">Pass customerNumber</param>
        /// <returns>returns customerEntity</returns>
        public async Task<CustomerEntity> GetCustomerInfo(string customerNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This route name differs from the method name (GetCustomerInfoByCustomerNo)
                    // and matches the local service method.
                    return await ServiceManager<CustomerEntity>.GetSingleResponseAsync("StockPick/GetCustomerInfoByCustomerNo/" + customerNumber);
                }
                else
                {
                    return _stockPickService.GetCustomerInfoByCustomerNo(customerNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
