/*
 * Backs sales import and export with lookup reads and with imports of recurring invoices, lay-bys
 * and sales orders. The lookups cover customers, tender types, inventory, locations, tax codes,
 * sales people, prices, recurring invoices and Edcon order data. Each call goes to a
 * SalesImportExport API route through ServiceManager when SharedConstants.IsApiAvail is exactly
 * true, and to a local SalesImportExportService otherwise. Multi-argument posts pack values by
 * position into an ArrayList, while several lookups put their arguments into the URL path instead.
 * Each import has a collection overload and a single-record overload that share one route. For
 * lay-bys and sales orders, the single-record overload adds an isInsert flag.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class SalesImportExportDB
    {
        /// <summary>
        /// Created for every instance, even when every call goes over the API. Only the non-API
        /// branches touch it.
        /// </summary>
        private readonly SalesImportExportService _salesImportExportService;

        public SalesImportExportDB()
        {
            _salesImportExportService = new SalesImportExportService();
        }

        public async Task<string> GetFieldRecDoc13()
        {
            try
            {
                // The API branch reads the reply as one string through
                // GetResponseResultStringAsync rather than as an entity list.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.GetResponseResultStringAsync("SalesImportExport/GetFieldRecDoc13") : _salesImportExportService.GetFieldRecDoc13(); ;
                return response;
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }
         

        public async Task<string> GetFieldRecDoc14()
        {
            try
            {
                // Same shape as GetFieldRecDoc13, differing only in the route and the service
                // method.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.GetResponseResultStringAsync("SalesImportExport/GetFieldRecDoc14") : _salesImportExportService.GetFieldRecDoc14();
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<IEnumerable<CustomerEntity>> GetAllCustomer()
        {
            try
            {
                // This and the following GetAll lookups take no arguments. Each maps to a
                // parameterless GET route and an equally named service method, and returns the
                // sequence as received.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<CustomerEntity>.GetResponseAsync("SalesImportExport/GetAllCustomer") : _salesImportExportService.GetAllCustomer();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TenderTypesEntity>> GetAllTenderType()
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<TenderTypesEntity>.GetResponseAsync("SalesImportExport/GetAllTenderType") : _salesImportExportService.GetAllTenderType();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<IEnumerable<InvEntity>> GetAllInventory()
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<InvEntity>.GetResponseAsync("SalesImportExport/GetAllInventory") : _salesImportExportService.GetAllInventory();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
         
        public async Task<IEnumerable<InvLocEntity>> GetAllInvLocation()
        {
            try
            {
                // Locally nothing is awaited, so the service read runs on the calling thread
                // before the task completes. The other lookups behave the same way.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<InvLocEntity>.GetResponseAsync("SalesImportExport/GetAllInvLocation") : _salesImportExportService.GetAllInvLocation();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TaxCodeEntity>> GetAllTaxCodes()
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<TaxCodeEntity>.GetResponseAsync("SalesImportExport/GetAllTaxCodes") : _salesImportExportService.GetAllTaxCodes();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<SalesPersonEntity>> GetAllSalesPerson()
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<SalesPersonEntity>.GetResponseAsync("SalesImportExport/GetAllSalesPerson") : _salesImportExportService.GetAllSalesPerson();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<InvPriceEntity> GetStandardSP(string partNumber, string custName)
        {
            try
            {
                // Posted as [partNumber, custName] in that order. Swapping the adds would send the
                // customer name in the part number's position.
                var Data = new ArrayList();
                Data.Add(partNumber);
                Data.Add(custName);
              
                // PostResponseAsyncSingle reads the reply as a single InvPriceEntity rather than a
                // list, which matches this method's single-object return type.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<InvPriceEntity>.PostResponseAsyncSingle<ArrayList>("SalesImportExport/GetStandardSP", Data) : _salesImportExportService.GetStandardSP(partNumber, custName);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<SalesREEntity>> GetInvoiceRecurring()
        {
            try
            {
                // Returns the same SalesREEntity shape that ImportInvoiceRecurring accepts, so
                // records read here can be passed back to that import unchanged in type.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<SalesREEntity>.GetResponseAsync("SalesImportExport/GetInvoiceRecurring") : _salesImportExportService.GetInvoiceRecurring();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<string> ImportInvoiceRecurring(ObservableCollection<SalesREEntity> salesREEntities)
        {
            try
            {
                // The collection itself is the post body, with no ArrayList wrapper.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("SalesImportExport/ImportInvoiceRecurring", salesREEntities) : _salesImportExportService.ImportInvoiceRecurring(salesREEntities);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> ImportInvoiceRecurring(SalesREEntity salesREEntities)
        {
            try
            {
                // Posts one record as the body to the same route as the collection overload, so
                // that route receives either a single object or an array.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("SalesImportExport/ImportInvoiceRecurring", salesREEntities) : _salesImportExportService.ImportInvoiceRecurring(salesREEntities);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> ImportLayBysStandard(ObservableCollection<OrderDocEntity> SOStandardList, string userLBNumber, string userName)
        {
            try
            {
                // Posted by position as [orders, lay-by number, user name]. The single-record
                // overload adds isInsert as a fourth item, so this route sees lists of three or
                // four items.
                var Data = new ArrayList();
                Data.Add(SOStandardList);
                Data.Add(userLBNumber);
                Data.Add(userName);

                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("SalesImportExport/ImportLayBysStandard", Data) : _salesImportExportService.ImportLayBysStandard(SOStandardList, userLBNumber, userName);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<string> ImportLayBysStandard(OrderDocEntity SOStandardList, string userLBNumber, string userName, bool isInsert)
        {
            try
            {
                var Data = new ArrayList();
                Data.Add(SOStandardList);
                Data.Add(userLBNumber);
                Data.Add(userName);
                // isInsert goes last, after the same three values the collection overload sends.
                Data.Add(isInsert);
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("SalesImportExport/ImportLayBysStandard", Data) : _salesImportExportService.ImportLayBysStandard(SOStandardList, userLBNumber, userName, isInsert);
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> ImportSalesOrderStandard(ObservableCollection<OrderDocEntity> SOStandardList, string userSONumber, string userName)
        {
            try
            {
                // Same three-position layout as ImportLayBysStandard; only the route and the
                // service method differ.
                var Data = new ArrayList();
                Data.Add(SOStandardList);
                Data.Add(userSONumber);
                Data.Add(userName);

                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("SalesImportExport/ImportSalesOrderStandard", Data) : _salesImportExportService.ImportSalesOrderStandard(SOStandardList, userSONumber, userName);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<string> ImportSalesOrderStandard(OrderDocEntity SOStandardList, string userSONumber, string userName, bool isInsert)
        {
            try
            {
                var Data = new ArrayList();
                Data.Add(SOStandardList);
                Data.Add(userSONumber);
                Data.Add(userName);
                // As with lay-bys, isInsert is the fourth and last item after the order, sales
                // order number and user name.
                Data.Add(isInsert);
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("SalesImportExport/ImportSalesOrderStandard", Data) : _salesImportExportService.ImportSalesOrderStandard(SOStandardList, userSONumber, userName, isInsert);
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<IEnumerable<InvoiceDocEntity>> GetInvoiceData(DateTime startDate, DateTime endDate, string filterDateField)
        {
            try
            {
                var Data = new ArrayList();
                // Dates are converted with ConvertToUniversalDateFormat only for the API post,
                // while the local service receives the original DateTime values. Any change to
                // date handling must keep both branches in mind.
                Data.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
                Data.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate));
                Data.Add(filterDateField);
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<InvoiceDocEntity>.PostResponseAsyncEntity<ArrayList>("SalesImportExport/GetInvoiceData", Data) : _salesImportExportService.GetInvoiceData(startDate, endDate, filterDateField);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<IEnumerable<OrderDocEntity>> GetOrderDocData(DateTime startDate, DateTime endDate, string filterDateField, bool showActive, int docType)
        {
            try
            {
                // Five positions: start, end, date field name, active flag, document type. The
                // first two are formatted the same way as in GetInvoiceData.
                var Data = new ArrayList();
                Data.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
                Data.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate));
                Data.Add(filterDateField);
                Data.Add(showActive);
                Data.Add(docType);
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<OrderDocEntity>.PostResponseAsyncEntity<ArrayList>("SalesImportExport/GetOrderDocData", Data) : _salesImportExportService.GetOrderDocData(startDate, endDate, filterDateField, showActive, docType);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<int> GetSalesImportExportCustomerCount(string customerName)
        {
            try
            {
                // customerName is concatenated into the path unescaped, so it must fit in one path
                // segment. A null name yields the route with a trailing slash, because C# treats
                // null as empty in string concatenation. The int result comes from
                // GetResponseResultIntAsync; ServiceManager's string type argument is not the
                // result type here.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.GetResponseResultIntAsync("SalesImportExport/GetSalesImportExportCustomerCount/" + customerName) : _salesImportExportService.GetSalesImportExportCustomerCount(customerName);
                return response;
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        public async Task<int> GetSalesImportExportPartNumber(string partNumber)
        {
            try
            {
                // Same pattern as the customer count, with the part number as the path segment.
                // For example, part number "A1" requests
                // SalesImportExport/GetSalesImportExportPartNumber/A1.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.GetResponseResultIntAsync("SalesImportExport/GetSalesImportExportPartNumber/" + partNumber) : _salesImportExportService.GetSalesImportExportPartNumber(partNumber);
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<SOEdconEntity>> GetOrderInfo(string storeNumber, string customerGLN)
        {

            try
            {
                // The two path segments come in order store then GLN. For example, store "12" and
                // GLN "9" give SalesImportExport/GetSalesImportExportLoadOrderEdconOrderInfo/12/9.
                // The route name differs from this method's name.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<SOEdconEntity>.GetResponseAsync("SalesImportExport/GetSalesImportExportLoadOrderEdconOrderInfo/" + storeNumber+"/"+customerGLN) : _salesImportExportService.GetOrderInfo(storeNumber, customerGLN);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Over the API this calls the item-info route with partNumber and custNumber as path
        /// segments. Locally it calls the service's GetItemInfo with those same two values.
        /// </summary>
        public async Task<IEnumerable<SOEdconEntity>> GetItemInfo(string partNumber, string custNumber)
        {
            try
            {
                // A null custNumber leaves the path ending in a slash after partNumber, because
                // null concatenates as an empty string.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<SOEdconEntity>.GetResponseAsync("SalesImportExport/GetSalesImportExportLoadOrderEdconItemInfo/" + partNumber + "/" + custNumber) : _salesImportExportService.GetItemInfo(partNumber, custNumber);
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<SOEdconEntity>> GetStoreInfo(string storeNumber)
        {
            try
            {
                // One path segment only. An empty storeNumber leaves a trailing slash on the
                // route.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<SOEdconEntity>.GetResponseAsync("SalesImportExport/GetStoreInfo/" + storeNumber) : _salesImportExportService.GetStoreInfo(storeNumber);
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<SOEdconEntity>> GetItemInfoSoGame(string partNumber, string custNumber)
        {
            try
            {
                // Uses its own route but the same partNumber then custNumber path layout as
                // GetItemInfo, and returns the same entity type.
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<SOEdconEntity>.GetResponseAsync("SalesImportExport/GetItemInfoSoGame/" + partNumber + "/" + custNumber) : _salesImportExportService.GetItemInfoSoGame(partNumber, custNumber);
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }

}
